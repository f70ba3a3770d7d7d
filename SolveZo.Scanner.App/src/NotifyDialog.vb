' A modal notification form raises itself above other windows, colours and enlarges its text by
' occasion type, and closes itself when Timer1 first ticks. Both ShowDialog overloads run the same
' steps in order: make the window topmost, start the timer, call InitializeMe, fill the labels,
' then block in the base ShowDialog. The timer is started before the modal loop begins, so its
' tick ends that loop.
Imports System.Runtime.InteropServices

Public Class NotifyDialog
#Region "Instance Variables"
    ''' <summary>
    ''' These are the special insert-after handles that SetWindowPos accepts in place of a real
    ''' window handle to choose a z-order position.
    ''' </summary>
    Private ReadOnly HWND_BOTTOM As New IntPtr(1)
    Private ReadOnly HWND_NOTOPMOST As New IntPtr(-2)
    Private ReadOnly HWND_TOP As New IntPtr(0)
    Private ReadOnly HWND_TOPMOST As New IntPtr(-1)

#End Region



#Region "Enums"
    ''' <summary>
    ''' Flags are combined with Or. Some names share a value, such as SWP_DRAWFRAME and
    ''' SWP_FRAMECHANGED, so either name sends the same bit.
    ''' </summary>
    Public Enum SetWindowPosFlags As UInteger
        SWP_ASYNCWINDOWPOS = &H4000
        SWP_DEFERERASE = &H2000
        SWP_DRAWFRAME = &H20
        SWP_FRAMECHANGED = &H20
        SWP_HIDEWINDOW = &H80
        SWP_NOACTIVATE = &H10
        SWP_NOCOPYBITS = &H100
        SWP_NOMOVE = &H2
        SWP_NOOWNERZORDER = &H200
        SWP_NOREDRAW = &H8
        SWP_NOREPOSITION = &H200
        SWP_NOSENDCHANGING = &H400
        SWP_NOSIZE = &H1
        SWP_NOZORDER = &H4
        SWP_SHOWWINDOW = &H40
    End Enum

    <DllImport("user32.dll", EntryPoint:="SetWindowPos", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> _
    Public Shared Function SetWindowPos(ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal uFlags As SetWindowPosFlags) As Boolean
    End Function
#End Region

#Region "Public Methods"
    Public Overloads Function ShowDialog(ByVal header As String, ByVal hostName As String, ByVal occasionType As ScannerHelper.OccasionTypes) As Boolean
        ' SWP_NOMOVE and SWP_NOSIZE make the 0, 0, 500, 500 arguments ignored, so only the z-order
        ' changes. SWP_NOACTIVATE leaves focus where it was.
        SetWindowPos(Handle, HWND_TOPMOST, 0, 0, 500, 500, SetWindowPosFlags.SWP_NOACTIVATE Or SetWindowPosFlags.SWP_NOMOVE Or SetWindowPosFlags.SWP_NOSIZE)
        Timer1.Start()
        InitializeMe(occasionType)
        lblHeader.Text = header
        lblVisitorInfo.Text = hostName
        lblValidDate.Visible = False
        lblValidDateHeader.Visible = False
        ' This blocks until Timer1_Tick calls Close.
        MyBase.ShowDialog()
    End Function

    Public Overloads Function ShowDialog(ByVal visitorOccassion As SolveZo.BusinessObjects.VisitOccasion, ByVal header As String, ByVal occasionType As ScannerHelper.OccasionTypes) As Boolean
        SetWindowPos(Handle, HWND_TOPMOST, 0, 0, 500, 500, SetWindowPosFlags.SWP_NOACTIVATE Or SetWindowPosFlags.SWP_NOMOVE Or SetWindowPosFlags.SWP_NOSIZE)
        Timer1.Start()
        InitializeMe(occasionType)
        If visitorOccassion.Visitor.HasIdentity Then
            ' The name is shown only for a visitor with an identity, and a local setting can still
            ' hide it.
            lblVisitorInfo.Visible = Not ScannerController.Singleton.LocalSettings.HideVisitorNameAtSignInOutFromScannerMessageAtKiosk
            lblVisitorInfo.Text = visitorOccassion.Visitor.FullName & Environment.NewLine & _
                visitorOccassion.Visitor.Company

        Else
            ' A visitor with no identity falls back to the host's name.
            lblVisitorInfo.Text = visitorOccassion.Host.FullName
        End If

        lblHeader.Text = header
        ' The valid-to row appears only when manual log-out is forced and the visitor has an
        ' identity. Otherwise both labels are hidden.
        If ScannerController.Singleton.GlobalSettings.ForceManualLogOut AndAlso visitorOccassion.Visitor.HasIdentity Then
            lblValidDateHeader.Text = ScannerController.Singleton.Resources.Strings.VisitOccasionListUI_lvwOccasionsValidToCol
            lblValidDate.Visible = True
            lblValidDateHeader.Visible = True
            If visitorOccassion.ValidToTime.HasValue Then
                lblValidDate.Text = visitorOccassion.ValidToTime.ToFormatString(True)
            Else
                ' With no end time set, the label is cleared so that no earlier text remains.
                lblValidDate.Text = String.Empty
            End If
        Else
            lblValidDate.Visible = False
            lblValidDateHeader.Visible = False
        End If
        MyBase.ShowDialog()
    End Function
#End Region

#Region "Private Methods"
    Private Sub InitializeMe(ByVal occasionType As ScannerHelper.OccasionTypes)
        ' Occasion types other than CheckIn and CheckOut keep the header's designer colour.
        Select Case occasionType
            Case ScannerHelper.OccasionTypes.CheckIn
                lblHeader.ForeColor = Color.Green
            Case ScannerHelper.OccasionTypes.CheckOut
                lblHeader.ForeColor = Color.IndianRed
        End Select

        If occasionType <> ScannerHelper.OccasionTypes.NotifyNotExpired Then
            SetLargeFont()
        End If
    End Sub

    Private Sub SetLargeFont()
        lblHeader.Font = New Font("Tahoma", 24, FontStyle.Bold, GraphicsUnit.Point, 0)
        lblVisitorInfo.Font = New Font("Tahoma", 24, FontStyle.Bold, GraphicsUnit.Point, 0)
        ' The shift adds up, so each extra call on the same instance moves the label down another
        ' 30 pixels.
        lblVisitorInfo.Top += 30
    End Sub

#End Region

#Region "Event Handlers"
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The window is sent to the bottom of the z-order before closing, which undoes the topmost
        ' state set when it was shown.
        SetWindowPos(Handle, HWND_BOTTOM, 0, 0, 500, 500, SetWindowPosFlags.SWP_NOACTIVATE Or SetWindowPosFlags.SWP_NOMOVE Or SetWindowPosFlags.SWP_NOSIZE)
        Me.Close()
    End Sub


#End Region

End Class
