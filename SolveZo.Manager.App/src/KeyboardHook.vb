''' <summary>
''' Raised when a barcode reader has typed a code.
''' </summary>
Public Delegate Sub BarcodeDetectedEventHandler(ByVal barcode As String)

''' <summary>
''' Sees every key pressed in the program's windows before the focused control gets it, so that a
''' barcode reader typing into the program can be told from a person.
''' </summary>
Public Class KeyboardHook
    Implements IMessageFilter, IDisposable

    Private Const WM_KEYDOWN As Integer = &H100

    Public Event KeyDown(ByVal key As Keys)

    Public Sub New()
        Application.AddMessageFilter(Me)
    End Sub

    Private Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
        If m.Msg = WM_KEYDOWN Then
            RaiseEvent KeyDown(CType(m.WParam.ToInt32 And Keys.KeyCode, Keys))
        End If
        Return False
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Application.RemoveMessageFilter(Me)
    End Sub

End Class
