''' <summary>
''' Builds a bordered WinForms Label that the user can drag and resize with the mouse. MouseDown
''' records the press point and starts a drag. MouseMove then resizes the label when the pointer is
''' in the bottom-right corner zone, and moves it otherwise. MouseUp ends the drag and pulls
''' negative edges back to zero. Click and hover mark the label as selected, every move or resize
''' sets DataDirty, and the handlers and properties act on whichever label CreateContol made last.
''' </summary>
Public Class LabelControl : Inherits AbstractControlFactory


    Public Overrides Function CreateControl() As System.Windows.Forms.Control
        Return CreateContol("")
    End Function
    Private WithEvents label As Label


    Dim control_Selected As Boolean
    Dim mouse_Clicked As Boolean
    Dim dragInProgress As Boolean
    Dim resizeInProgress As Boolean
    ''' <summary>
    ''' Pointer position inside the label at MouseDown, held fixed so each move shifts the label by
    ''' the pointer's offset from it.
    ''' </summary>
    Dim dropX As Integer
    Dim dropY As Integer

    Public Overrides Function CreateContol(ByRef controlInfo As Object) As Control
        label = New Label
        label.Text = CStr(controlInfo)
        label.BorderStyle = BorderStyle.FixedSingle
        ' With AutoSize off, a size set by dragging or through ControlSize is kept instead of
        ' being fitted to the text.
        label.AutoSize = False

        Return label
    End Function

    ''' <summary>
    ''' Indicates if label is selected or not.
    ''' </summary>
    Private Sub label_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles label.Click
        ControlSelected = True
        SelectedControl = label

    End Sub

    Private Sub label_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles label.MouseUp
        ' Clearing the flag makes later MouseMove events only update the cursor.
        dragInProgress = False
        MouseClicked = False
        ' The left and top edges are held at zero on release.
        If label.Left < 0 Then
            label.Left = 0
        End If
        If label.Top < 0 Then
            label.Top = 0
        End If
    End Sub

    ''' <summary>
    ''' Capture the drop point and mark dragInProgress.
    ''' </summary>
    Private Sub label_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles label.MouseDown
        dragInProgress = True
        MouseClicked = True
        dropX = e.X
        dropY = e.Y

    End Sub

    ''' <summary>
    ''' If resize verify.true do size control.
    ''' If dragInProgress, do move control.
    ''' </summary>
    Private Sub label_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles label.MouseMove
        ' The corner zone is the last 10 pixels on both axes, so for a 120 by 40 label it needs
        ' e.X from 110 and e.Y from 30.
        If (e.X >= label.Width - 10 And e.Y >= label.Height - 10) Then
            resizeInProgress = True
            label.Cursor = Cursors.SizeNWSE
            If dragInProgress Then
                ' e.X and e.Y are relative to the label, so the pointer becomes the new
                ' bottom-right corner: a pointer at (130, 45) gives a 130 by 45 label.
                label.Size = New Size(e.X, e.Y)
                DataDirty = True
            End If
        Else
            resizeInProgress = False
            label.Cursor = Cursors.SizeAll

            If dragInProgress Then
                ' A label at (100, 50) pressed at (5, 8), with the pointer now at (12, 10), moves
                ' to (107, 52).
                Dim newLabelLoc As Point = New Point(label.Location.X + (e.X - dropX),
                                                    label.Location.Y + (e.Y - dropY))

                label.Location = newLabelLoc
                DataDirty = True
            End If

        End If

    End Sub

    ''' <summary>
    ''' Get and set control size
    ''' </summary>
    Public Overrides Property ControlSize As System.Drawing.Size
        Set(value As System.Drawing.Size)
            label.Size = value
        End Set
        Get
            Return label.Size
        End Get
    End Property

    ''' <summary>
    ''' Get and set control location
    ''' </summary>
    Public Overrides Property ControlLocation As System.Drawing.Point
        Set(value As System.Drawing.Point)
            label.Location = value
        End Set
        Get
            Return label.Location
        End Get
    End Property

    ''' <summary>
    ''' Hovering selects the label just as a click does.
    ''' </summary>
    Private Sub label_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles label.MouseHover
        Me.ControlSelected = True
        SelectedControl = label

    End Sub
End Class
