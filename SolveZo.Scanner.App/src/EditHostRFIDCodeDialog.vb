' Shows a message built from a localized template, with "%s" replaced by the host name, and keeps
' the window above ordinary windows while it is open. The constructor raises it into the topmost
' band through the user32 SetWindowPos call. Either button drops it to the bottom of the z-order
' and then closes it.
Imports System
Imports System.Runtime.InteropServices

Public Class EditHostRFIDCodeDialog
#Region "Var/Constants"
    ''' <summary>
    ''' uFlags is typed as the enum below, so callers combine named bits with Or. The Boolean result
    ''' is False when the call fails.
    ''' </summary>
    Public Declare Function SetWindowPos Lib "user32.dll" ( _
      ByVal hWnd As IntPtr, _
      ByVal hWndInsertAfter As IntPtr, _
      ByVal X As Int32, _
      ByVal Y As Int32, _
      ByVal cx As Int32, _
      ByVal cy As Int32, _
      ByVal uFlags As SetWindowPosFlags) As Boolean

    Public Enum SetWindowPosFlags As UInteger
        SWP_ASYNCWINDOWPOS = &H4000
        SWP_DEFERERASE = &H2000
        SWP_DRAWFRAME = &H20
        ''' <summary>
        ''' This shares &amp;H20 with SWP_DRAWFRAME, as SWP_NOREPOSITION shares &amp;H200 with
        ''' SWP_NOOWNERZORDER, so each pair is interchangeable.
        ''' </summary>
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

    ''' <summary>
    ''' These are the special hWndInsertAfter values: 1 means bottom, -2 clears topmost, 0 means top
    ''' and -1 makes the window topmost.
    ''' </summary>
    Private ReadOnly HWND_BOTTOM As IntPtr = New IntPtr(1)
    Private ReadOnly HWND_NOTOPMOST As IntPtr = New IntPtr(-2)
    Private ReadOnly HWND_TOP As IntPtr = New IntPtr(0)
    Private ReadOnly HWND_TOPMOST As IntPtr = New IntPtr(-1)
#End Region

    Public Sub New(ByVal hostName As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        lblHeader.Visible = False
        lblInfo.Text = ScannerController.Singleton.Resources.Strings.ScannerApp_EditHostRFIDNumberDialog_MessageInfo.Replace("%s", hostName)
        ' NOMOVE and NOSIZE make the 0, 0, 500, 500 arguments ignored, so only the z-order
        ' changes. NOACTIVATE leaves focus where it was.
        SetWindowPos(Me.Handle, HWND_TOPMOST, 0, 0, 500, 500, SetWindowPosFlags.SWP_NOMOVE Or SetWindowPosFlags.SWP_NOSIZE Or SetWindowPosFlags.SWP_NOACTIVATE)
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
        CloseMe()
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        CloseMe()
    End Sub

    ''' <summary>
    ''' Both buttons close through here the same way. Sending the window to HWND_BOTTOM first drops
    ''' its topmost position before it closes.
    ''' </summary>
    Private Sub CloseMe()
        SetWindowPos(Me.Handle, HWND_BOTTOM, 0, 0, 500, 500, SetWindowPosFlags.SWP_NOMOVE Or SetWindowPosFlags.SWP_NOSIZE Or SetWindowPosFlags.SWP_NOACTIVATE)
        Me.Close()
    End Sub
End Class
