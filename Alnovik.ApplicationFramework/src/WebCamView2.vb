''' <summary>
''' Shows a live video preview inside this control through the avicap32 capture API. StartPreview
''' creates a zero-sized child capture window, connects it to the driver at VideoSourceIndex, sets
''' overlay, scaling and preview rate, and then sizes it inside the control. StopPreview disconnects
''' and destroys that window. The window handle and the active flag are shared state, and
''' CaptureImage returns a frame only while the preview is active, fetching it through the
''' clipboard. GetVideoSourceList lists the driver descriptions for indexes 0 to 9, and problems are
''' reported through lnkInfo's text.
''' </summary>
Public Class WebCamView2

#Region "Windows API Consts"
    ''' <summary>
    ''' Every capture message below is an offset from this base. For example, DRIVER_CONNECT is
    ''' &amp;H400+10 = 1034.
    ''' </summary>
    Private Const WM_CAP_START As Integer = &H400

    Private Const WS_CHILD As Integer = &H40000000
    Private Const WS_VISIBLE As Integer = &H10000000

    Private Const WM_CAP_DRIVER_CONNECT As Integer = WM_CAP_START + 10
    Private Const WM_CAP_DRIVER_DISCONNECT As Integer = WM_CAP_START + 11
    Private Const WM_CAP_EDIT_COPY As Integer = WM_CAP_START + 30
    Private Const WM_CAP_SEQUENCE As Integer = WM_CAP_START + 62
    Private Const WM_CAP_FILE_SAVEAS As Integer = WM_CAP_START + 23
    Private Const WM_CAP_SET_OVERLAY As Integer = WM_CAP_START + 51
    Private Const WM_CAP_SET_SCALE As Integer = WM_CAP_START + 53
    Private Const WM_CAP_SET_PREVIEWRATE As Integer = WM_CAP_START + 52
    Private Const WM_CAP_SET_PREVIEW As Integer = WM_CAP_START + 50
    Private Const WM_CAP_DRIVER_GET_CAPS As Integer = WM_CAP_START + 14

    Private Const SWP_NOMOVE As Integer = &H2
    Private Const SWP_NOSIZE As Integer = 1
    Private Const SWP_NOZORDER As Integer = &H4
    Private Const HWND_BOTTOM As Integer = 1

#End Region

#Region "Windows API"
    Private Declare Function capGetDriverDescriptionA Lib "avicap32.dll" (ByVal wDriverIndex As Short, ByRef lpszName As String, ByVal cbName As Integer, ByRef lpszVer As String, ByVal cbVer As Integer) As Boolean

    Private Declare Function capCreateCaptureWindowA Lib "avicap32.dll" (ByRef lpszWindowName As String, ByVal dwStyle As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Short, ByVal hWnd As Integer, ByVal nID As Integer) As Integer

    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer

    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal Msg As Integer, ByVal wParam As Integer, ByRef lParam As String) As Integer

    Private Declare Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As Integer, ByVal Msg As Integer, ByVal wParam As Integer, ByRef lParam As CAPDRIVERCAPS) As Integer

    Private Declare Function SetWindowPos Lib "user32" (ByVal hwnd As Integer, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer

    Private Declare Function DestroyWindow Lib "user32" (ByVal hwnd As Integer) As Boolean

#End Region

    ''' <summary>
    ''' -1 means no source has been chosen, and StartPreview refuses to start in that case.
    ''' </summary>
    Private _videoSource As Integer = -1
    ''' <summary>
    ''' 0 means no capture window exists. StopPreview checks it before disconnecting, and
    ''' StartPreview resets it to 0 on failure.
    ''' </summary>
    Private _captureHwnd As Integer
    Private _active As Boolean = False

    Public Property VideoSourceIndex() As Integer
        Get
            Return _videoSource
        End Get
        Set(ByVal value As Integer)
            _videoSource = value
        End Set
    End Property

    Public ReadOnly Property IsActive() As Boolean
        Get
            Return _active
        End Get
    End Property

    Public Sub StopPreview()
        If _captureHwnd <> 0 Then
            SendMessage(_captureHwnd, WM_CAP_DRIVER_DISCONNECT, _videoSource, 0)
            DestroyWindow(_captureHwnd)
            _captureHwnd = 0
        End If
        ' Active is cleared even when no window existed, so IsActive is False after any stop.
        _active = False
    End Sub

    Public Shared Function GetVideoSourceList() As System.Collections.Specialized.StringCollection
        Dim driverNames As New System.Collections.Specialized.StringCollection()
        ' Both buffers are 80 spaces long to match the 80-character sizes passed to the driver
        ' call. The same buffers are reused for each index.
        Dim strName As String = New String(ChrW(32), 80)
        Dim strVer As String = New String(ChrW(32), 80)
        ' Indexes with no driver are skipped. If there is a gap, a name's position in the list no
        ' longer equals the driver index that VideoSourceIndex expects.
        For i As Short = 0 To 9
            If capGetDriverDescriptionA(i, strName, 80, strVer, 80) Then
                driverNames.Add(strName.Trim)
            End If
        Next

        Return driverNames
    End Function

    Public Function CaptureImage() As Image
        Dim imageInClipboard As IDataObject
        Dim img As Image
        If Me.IsActive Then
            ' Copies the current frame to the clipboard, replacing whatever was there, and then
            ' reads it back as a Bitmap. Nothing is returned when inactive or when no bitmap is
            ' present.
            SendMessage(_captureHwnd, WM_CAP_EDIT_COPY, 0, 0)
            imageInClipboard = Clipboard.GetDataObject()
            If imageInClipboard.GetDataPresent(GetType(Bitmap)) Then
                img = CType(imageInClipboard.GetData(GetType(Bitmap)), Image)
                Return img
            End If
        End If
        Return Nothing
    End Function

    Public Sub StartPreview(ByVal previewRateMs As Integer)
        If _videoSource < 0 Then
            ' The message is wrapped in Try so a failure looking up the resource string cannot
            ' stop the early exit.
            Try
                lnkInfo.Text = CommonApplication.Singleton.Resources.Strings.WebCamView_NoVideoSourceSpecified
            Catch ex As Exception
            End Try

            Exit Sub
        End If

        ' Any previous window is released first, so restarting with another source or rate does
        ' not leak a capture window.
        StopPreview()

        ' Created with zero size because SetWindowPos sizes it once the driver is set up.
        _captureHwnd = capCreateCaptureWindowA("my_capture_window", WS_VISIBLE Or WS_CHILD, 0, 0, 0, 0, Me.Handle.ToInt32, 0)

        ' OrElse sends the connect message only when a window was created. On failure, _active
        ' stays False because StopPreview already cleared it.
        If _captureHwnd = 0 OrElse SendMessage(_captureHwnd, WM_CAP_DRIVER_CONNECT, _videoSource, 0) = 0 Then
            Try
                lnkInfo.Text = CommonApplication.Singleton.Resources.Strings.WebCamView_ErrorConnectingToVideoSource
            Catch ex As Exception
            End Try

            DestroyWindow(_captureHwnd)
            _captureHwnd = 0
            Exit Sub
        End If

        Dim driverCaps As CAPDRIVERCAPS
        ' The struct size goes in wParam so the driver knows how much it may fill. Overlay is
        ' turned on only when the driver reports support for it.
        SendMessage(_captureHwnd, WM_CAP_DRIVER_GET_CAPS, Runtime.InteropServices.Marshal.SizeOf(CObj(driverCaps)), driverCaps)
        If (driverCaps.fHasOverlay <> 0) Then
            SendMessage(_captureHwnd, WM_CAP_SET_OVERLAY, 1, 0)
        End If

        ' Scaling stretches frames to the window size, and the preview rate is the number of
        ' milliseconds between preview frames.
        SendMessage(_captureHwnd, WM_CAP_SET_SCALE, 1, 0)
        SendMessage(_captureHwnd, WM_CAP_SET_PREVIEWRATE, previewRateMs, 0)
        SendMessage(_captureHwnd, WM_CAP_SET_PREVIEW, 1, 0)
        ' Insets the window by 3 px on each side, so a 200x150 control gets a window at (3,3) that
        ' is 194x144. With SWP_NOZORDER, the HWND_BOTTOM argument has no effect.
        SetWindowPos(_captureHwnd, HWND_BOTTOM, 3, 3, Me.Width - 6, Me.Height - 6, SWP_NOZORDER)

        _active = True
    End Sub

    ''' <summary>
    ''' The driver writes into this layout, so it must stay eleven 32-bit integers in this order.
    ''' </summary>
    Private Structure CAPDRIVERCAPS
        Dim wDeviceIndex As Integer
        Dim fHasOverlay As Integer
        Dim fHasDlgVideoSource As Integer
        Dim fHasDlgVideoFormat As Integer
        Dim fHasDlgVideoDisplay As Integer
        Dim fCaptureInitialized As Integer
        Dim fDriverSuppliesPalettes As Integer
        Dim hVideoIn As Integer
        Dim hVideoOut As Integer
        Dim hVideoExtIn As Integer
        Dim hVideoExtOut As Integer
    End Structure

End Class
