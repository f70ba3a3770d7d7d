Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes
Imports System.ComponentModel
Imports Alnovik.Common
' see also http://www.codeproject.com/KB/audio-video/ScreenCapturingUsingDX.aspx?fid=1413859&df=90&mpp=25&noise=1&sort=Position&view=Quick&fr=76&select=2856092 for another method of capturing las web, based on DirectDraw instead of DirectShow

' DirectShowLib:  http://directshownet.sourceforge.net/
Imports DirectShowLib

Public Partial Class WebCamDirectShow
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Only Stopped and Running are ever assigned in this class.
    ''' </summary>
    Public Enum PlayState As Integer
        Stopped = 0
        Paused = 1
        Running = 2
        Init = 3
    End Enum

#Region "Member variables"

    ''' <summary> State of the media control class. </summary>
    Dim CurrentState As PlayState = PlayState.Stopped

    ''' <summary>
    ''' Parsing "0X8000" as hex gives 32768, so WM_GRAPHNOTIFY is 32769. GetInterfaces asks
    ''' DirectShow to post graph events to this control under that id.
    ''' </summary>
    Dim D As Integer = Convert.ToInt32("0X8000", 16)
    ''' <summary> Message id for events from DirectShow. </summary>
    Public WM_GRAPHNOTIFY As Integer = D + 1

    Private VideoWindow As IVideoWindow = Nothing
    ''' <summary> The media control interface. </summary>
    Dim MediaControl As IMediaControl = Nothing
    ''' <summary> Interface for receiving events. </summary>
    Dim MediaEventEx As IMediaEventEx = Nothing
    ''' <summary> Main graph builder.  Used to create the filter graph. </summary>
    Dim GraphBuilder As IGraphBuilder = Nothing
    ''' <summary> Used to build capture part of the graph. </summary>
    Dim CaptureGraphBuilder As ICaptureGraphBuilder2 = Nothing
    ''' <summary> Used to register the filter graph for debugging.  Run GraphEdt
    ''' from a DirectX 9 (or later) SDK, choose "Connect to remote graph", and select
    ''' the item that shows the process id of this application. </summary>
    Dim rot As DsROTEntry = Nothing

    ''' <summary>
    ''' This is set only after StartPreview fully succeeds and is cleared by StopPreview. Dispose
    ''' releases the interfaces only while it is True.
    ''' </summary>
    Private _active As Boolean = False

#End Region

#Region "Direct Show Code"

    Public Sub New()
        InitializeComponent()
    End Sub

    Public ReadOnly Property IsActive() As Boolean
        Get
            Return _active
        End Get
    End Property

    ''' <summary> Stop playback and reset to beginning. </summary>
    Public Sub StopPreview()
        ' This only stops the graph. Releasing the interfaces is left to closeinterfaces.
        ChangePreviewState(False)
        _active = False
    End Sub

    Public Sub StartPreview()
        ' Any failure is caught and only shown in lnkInfo, so callers never receive the exception,
        ' and IsActive keeps its previous value.
        Try
            CaptureVideo()
            ResizeVideoWindow()
            _active = True
        Catch ex As Exception
            lnkInfo.Text = CommonApplication.Singleton.Resources.Strings.WebCamView_ErrorConnectingToVideoSource
        End Try

    End Sub

    ''' <summary> Capture an image. </summary>
    Public Function CaptureImage() As Image
        ' This returns Nothing until StartPreview succeeds and again after StopPreview.
        If IsActive Then
            Dim capture As New ScreenCapture
            Return capture.CaptureWindow(Me.Handle)
        Else
            Return Nothing
        End If

    End Function


    ''' <summary> Capture the preview stream. </summary>
    Private Sub CaptureVideo()
        Dim hr As Integer = 0
        Dim sourceFilter As IBaseFilter = Nothing

        ' Get DirectShow interfaces
        GetInterfaces()

        ' Attach the filter graph to the capture graph
        hr = Me.CaptureGraphBuilder.SetFiltergraph(Me.GraphBuilder)
        ' ThrowExceptionForHR throws only for failure HRESULTs; success codes such as S_FALSE
        ' pass.
        DsError.ThrowExceptionForHR(hr)

        ' Use the first video capture device on the device list.
        ' Note, if you already have the correct IBaseFilter you can skip
        ' these steps.
        sourceFilter = FindCaptureDevice()

        Try
            ' Add Capture filter to our graph.
            hr = Me.GraphBuilder.AddFilter(sourceFilter, "Video Capture")
            ' The capture filter must be in the graph before RenderStream can connect its preview pin.
            DsError.ThrowExceptionForHR(hr)

            ' Render the preview pin on the video capture filter
            hr = Me.CaptureGraphBuilder.RenderStream(PinCategory.Preview, MediaType.Video, sourceFilter, Nothing, Nothing)
            DsError.ThrowExceptionForHR(hr)
        Catch
            Marshal.ReleaseComObject(sourceFilter)
            Throw
        End Try

        ' Now that the filter has been added to the graph and we have
        ' rendered its stream, we can release it.
        Marshal.ReleaseComObject(sourceFilter)

        ' RenderStream has added the video renderer, and the graph's IVideoWindow works only once
        ' a renderer exists, so this call must come after it.
        SetupVideoWindow()

        ' Add our graph to the running object table, which will allow
        ' the GraphEdit application to "spy" on our graph
        Me.rot = New DsROTEntry(GraphBuilder)

        ' Start previewing video data
        hr = MediaControl.Run

        ' Run can return S_FALSE while the graph is still changing state, and that does not throw.
        DsError.ThrowExceptionForHR(hr)

        ' Remember current state
        Me.CurrentState = PlayState.Running

    End Sub


    ''' <summary> Get the interfaces. </summary>
    Private Sub GetInterfaces()
        Dim hr As Integer = 0

        ' An earlier graph is released before a new one is built.
        If Not (Me.MediaEventEx Is Nothing) Then
            closeinterfaces()
        End If

        ' An exception is thrown if cast fail
        Me.GraphBuilder = DirectCast(New FilterGraph(), IGraphBuilder)
        Me.CaptureGraphBuilder = DirectCast(New CaptureGraphBuilder2(), ICaptureGraphBuilder2)
        ' These three casts query the same filter graph object; no new COM object is created.
        Me.MediaControl = DirectCast(Me.GraphBuilder, IMediaControl)
        Me.VideoWindow = DirectCast(Me.GraphBuilder, IVideoWindow)
        Me.MediaEventEx = DirectCast(Me.GraphBuilder, IMediaEventEx)

        ' Reading Me.Handle creates the window handle if needed, so graph events have a target
        ' before the graph runs.
        hr = Me.MediaEventEx.SetNotifyWindow(Me.Handle, WM_GRAPHNOTIFY, IntPtr.Zero)
        DsError.ThrowExceptionForHR(hr)

    End Sub

    ''' <summary> Find the capture device. </summary>
    Public Function FindCaptureDevice() As IBaseFilter
        Debug.WriteLine("Start the Sub FindCaptureDevice")


        Dim hr As Integer = 0
        Dim devices As IEnumMoniker = Nothing

        ' Moniker
        Dim mons(0) As IMoniker

        ' An object for dealing with the BaseFilter
        Dim filter As Object = Nothing

        ' Create the system device enumerator
        Dim devEnum As ICreateDevEnum = DirectCast(New CreateDevEnum(), ICreateDevEnum)

        ' Create an enumerator for the video capture devices
        hr = devEnum.CreateClassEnumerator(FilterCategory.VideoInputDevice, devices, 0)
        Debug.WriteLine("Create an enumerator for the video capture devices : " + DsError.GetErrorText(hr))

        ' When the category holds no device, CreateClassEnumerator returns S_FALSE and leaves
        ' devices as Nothing, which the check below turns into an exception.
        DsError.ThrowExceptionForHR(hr)

        Marshal.ReleaseComObject(devEnum)

        If devices Is Nothing Then
            Throw New ApplicationException("No video capture device was detected.\r\n\r\nThis sample requires a video capture device, such as a USB WebCam,\r\nto be installed and working properly.  The sample will now close.")
        End If

        ' Search next filter
        Dim hr2 As Integer = devices.[Next](mons.Length, mons, IntPtr.Zero)

        ' Is it found?
        If hr2 = 0 Then

            ' Next was asked for one moniker, and 0 (S_OK) means exactly one came back.
            Dim g As Guid = GetType(IBaseFilter).GUID

            ' extract the moniker with the IBaseFilter
            ' arguments with default. The meaning of the arguments are
            ' IBindCtx** (not used)
            ' IMoniker* pmkToLeft (not used)
            ' REFIID riid
            ' void ** ppv
            mons(0).BindToObject(Nothing, Nothing, g, filter)

        Else

            Marshal.ReleaseComObject(devices)
            Throw New ApplicationException("Unable to access video capture device!")
        End If

        ' Release COM objects
        Marshal.ReleaseComObject(mons(0))
        ' Only the first device found is used; the rest of the enumeration is discarded.
        Marshal.ReleaseComObject(devices)


        ' return filter with BaseFilter 
        Return DirectCast(filter, IBaseFilter)
    End Function


    ''' <summary>
    ''' This is Shared, so a camera can be checked for without creating the control. It returns
    ''' False for an empty device category, but still throws when the enumerator cannot be created.
    ''' </summary>
    Public Shared Function IsCaptureDeviceConnect() As Boolean

        Debug.WriteLine("Start the Sub FindCaptureDevice")


        Dim hr As Integer = 0
        Dim devices As IEnumMoniker = Nothing

        ' Moniker
        Dim mons(0) As IMoniker

        ' An object for dealing with the BaseFilter
        Dim filter As Object = Nothing

        Dim devEnum As ICreateDevEnum = DirectCast(New CreateDevEnum(), ICreateDevEnum)

        ' Create an enumerator for the video capture devices
        hr = devEnum.CreateClassEnumerator(FilterCategory.VideoInputDevice, devices, 0)

        DsError.ThrowExceptionForHR(hr)


        If Marshal.IsComObject(devEnum) Then Marshal.ReleaseComObject(devEnum)

        If devices Is Nothing Then
            Return False
        End If

        ' Search next filter
        Dim hr2 As Integer = devices.[Next](mons.Length, mons, IntPtr.Zero)

        ' Is it found?
        If hr2 = 0 Then

            Dim g As Guid = GetType(IBaseFilter).GUID

            mons(0).BindToObject(Nothing, Nothing, g, filter)
            Marshal.ReleaseComObject(filter)

        Else

            Marshal.ReleaseComObject(devices)
            Return False

        End If


        Marshal.ReleaseComObject(mons(0))
        Marshal.ReleaseComObject(devices)

        Return True

    End Function


    ''' <summary> Setup the video window. </summary>
    Public Sub SetupVideoWindow()
        Dim hr As Integer = 0

        ' This control becomes the owner, and the Child style then keeps the video inside its
        ' client area.
        hr = Me.VideoWindow.put_Owner(Me.Handle)
        DsError.ThrowExceptionForHR(hr)

        ' Make the preview video fill our window
        hr = Me.VideoWindow.put_WindowStyle(WindowStyle.Child Or WindowStyle.ClipChildren)
        DsError.ThrowExceptionForHR(hr)

        ' Make the video window visible, now that it is properly positioned
        hr = Me.VideoWindow.put_Visible(OABool.True)
        DsError.ThrowExceptionForHR(hr)

    End Sub


    ''' <summary> Look for some particular events. </summary>
    Protected Overrides Sub WndProc(ByRef m As Message)
        Select Case m.Msg
            Case WM_GRAPHNOTIFY
                HandleGraphEvent()
        End Select

        If Not (Me.VideoWindow Is Nothing) Then
            Me.VideoWindow.NotifyOwnerMessage(m.HWnd, m.Msg, m.WParam, m.LParam)

        End If


        MyBase.WndProc(m)
    End Sub


    ''' <summary> Obtain and process events from DirectShow. </summary>
    Public Sub HandleGraphEvent()


        Dim hr As Integer = 0

        ' Make sure that we don't access the media event interface
        ' after it has already been released.
        If Me.MediaEventEx Is Nothing Then

            Return

        End If

        ' GetEvent with timeout 0 returns at once, and a nonzero result means the queue is empty
        ' and ends the loop. Every fetched event's parameters must be freed.
        Dim evCode As EventCode
        Dim evParam1, evParam2 As IntPtr

        ' Process all queued events
        Do While Me.MediaEventEx.GetEvent(evCode, evParam1, evParam2, 0) = 0

            ' Free memory associated with callback, since we're not using it
            hr = Me.MediaEventEx.FreeEventParams(evCode, evParam1, evParam2)

            DsError.ThrowExceptionForHR(hr)
        Loop
    End Sub


    ''' <summary> Release the DirectShow interfaces. </summary>
    Public Sub closeinterfaces()

        ' Stop media playback
        If Not (Me.MediaControl Is Nothing) Then

            ' The order matters: stop the graph, stop the notifications, then hide and detach the
            ' video window, so no message or window outlives the released interfaces.
            Me.MediaControl.StopWhenReady()

        End If

        Me.CurrentState = PlayState.Stopped

        ' Stop receiving events 
        If Not (Me.MediaEventEx Is Nothing) Then

            ' A zero handle stops event messages to this control.
            Me.MediaEventEx.SetNotifyWindow(IntPtr.Zero, WM_GRAPHNOTIFY, IntPtr.Zero)

        End If

        ' Relinquish ownership (IMPORTANT!) after hiding video window
        If Not (Me.VideoWindow Is Nothing) Then
            Me.VideoWindow.put_Visible(OABool.False)
            ' Clearing the owner before release keeps the video window from staying a child of
            ' this control.
            Me.VideoWindow.put_Owner(IntPtr.Zero)

        End If


        If Not (Me.rot Is Nothing) Then

            Me.rot.Dispose()
            Me.rot = Nothing
        End If

        ' Release DirectShow interfaces
        Marshal.ReleaseComObject(Me.MediaControl)
        Me.MediaControl = Nothing

        Marshal.ReleaseComObject(Me.MediaEventEx)
        Me.MediaEventEx = Nothing

        Marshal.ReleaseComObject(Me.VideoWindow)
        Me.VideoWindow = Nothing

        Marshal.ReleaseComObject(Me.GraphBuilder)
        Me.GraphBuilder = Nothing

        Marshal.ReleaseComObject(Me.CaptureGraphBuilder)
        Me.CaptureGraphBuilder = Nothing

    End Sub


    ''' <summary> Change the preview state. </summary>
    Public Sub ChangePreviewState(ByVal showVideo As Boolean)
        Dim hr As Integer = 0

        ' If the media control interface isn't ready, don't call it
        If Me.MediaControl Is Nothing Then
            Debug.WriteLine("MediaControl is nothing")
            Return
        End If

        If showVideo Then
            ' Run is skipped when the state is already Running, while a stop is always requested
            ' whatever the current state.
            If Me.CurrentState <> PlayState.Running Then

                ' Start previewing video data
                Debug.WriteLine("Start previewing video data")
                hr = Me.MediaControl.Run()
                Me.CurrentState = PlayState.Running
            End If
        Else

            ' Stop previewing video data
            Debug.WriteLine("Stop previewing video data")
            hr = Me.MediaControl.StopWhenReady()
            Me.CurrentState = PlayState.Stopped

        End If

    End Sub


    ''' <summary> Resize the video preview window to take the whole client area. </summary>
    Public Sub ResizeVideoWindow()
        ' Resize the video preview window to match owner window size
        If Not (Me.VideoWindow Is Nothing) Then
            ' This does nothing until StartPreview has created the interfaces, and nothing in this
            ' class calls it on resize.
            Me.VideoWindow.SetWindowPosition(0, 0, Me.ClientSize.Width, Me.ClientSize.Height)
        End If
    End Sub

#End Region

End Class
