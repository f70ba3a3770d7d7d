' Stand-in for DirectShowLib (the .NET wrapper of Windows DirectShow), because DirectShow and its
' capture devices do not exist on this machine and the library is not served here. Only the members
' the webcam control calls are present. The device enumerator finds no capture device, so the
' control's own "no video source" path runs; the graph objects do nothing and report success.
Imports System.Runtime.InteropServices
Imports System.Runtime.InteropServices.ComTypes

Public Enum OABool
    [False] = 0
    [True] = -1
End Enum

<Flags()> _
Public Enum WindowStyle
    Child = &H40000000
    ClipChildren = &H2000000
    ClipSiblings = &H4000000
End Enum

Public Enum EventCode
    Complete = &H1
    UserAbort = &H2
    ErrorAbort = &H3
End Enum

Public NotInheritable Class FilterCategory
    Public Shared ReadOnly VideoInputDevice As New Guid("860BB310-5D01-11d0-BD3B-00A0C911CE86")
End Class

Public NotInheritable Class PinCategory
    Public Shared ReadOnly Preview As New Guid("fb6c4282-0353-11d1-905f-0000c0cc16ba")
End Class

Public NotInheritable Class MediaType
    Public Shared ReadOnly Video As New Guid("73646976-0000-0010-8000-00AA00389B71")
End Class

Public NotInheritable Class DsError
    ''' <summary>
    ''' Failure codes (negative) throw; success codes such as S_FALSE pass.
    ''' </summary>
    Public Shared Sub ThrowExceptionForHR(ByVal hr As Integer)
        If hr < 0 Then Marshal.ThrowExceptionForHR(hr)
    End Sub

    Public Shared Function GetErrorText(ByVal hr As Integer) As String
        If hr < 0 Then Return String.Format("Error 0x{0:X8}", hr)
        Return If(hr = 0, "No error.", "Success code " & hr)
    End Function
End Class

<Guid("56a86895-0ad4-11ce-b03a-0020af0ba770")> _
Public Interface IBaseFilter
End Interface

Public Interface IGraphBuilder
    Function AddFilter(ByVal pFilter As IBaseFilter, ByVal pName As String) As Integer
End Interface

Public Interface ICaptureGraphBuilder2
    Function SetFiltergraph(ByVal pfg As IGraphBuilder) As Integer
    Function RenderStream(ByVal pCategory As Guid, ByVal pType As Guid, ByVal pSource As Object, ByVal pfCompressor As IBaseFilter, ByVal pfRenderer As IBaseFilter) As Integer
End Interface

Public Interface IMediaControl
    Function Run() As Integer
    Function StopWhenReady() As Integer
End Interface

Public Interface IMediaEventEx
    Function SetNotifyWindow(ByVal hwnd As IntPtr, ByVal lMsg As Integer, ByVal lInstanceData As IntPtr) As Integer
    Function GetEvent(ByRef lEventCode As EventCode, ByRef lParam1 As IntPtr, ByRef lParam2 As IntPtr, ByVal msTimeout As Integer) As Integer
    Function FreeEventParams(ByVal lEvCode As EventCode, ByVal lParam1 As IntPtr, ByVal lParam2 As IntPtr) As Integer
End Interface

Public Interface IVideoWindow
    Function put_Owner(ByVal owner As IntPtr) As Integer
    Function put_WindowStyle(ByVal style As WindowStyle) As Integer
    Function put_Visible(ByVal visible As OABool) As Integer
    Function NotifyOwnerMessage(ByVal hwnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer
    Function SetWindowPosition(ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer) As Integer
End Interface

Public Interface ICreateDevEnum
    Function CreateClassEnumerator(ByVal pType As Guid, ByRef ppEnumMoniker As IEnumMoniker, ByVal dwFlags As Integer) As Integer
End Interface

''' <summary>
''' The filter graph: it holds no filters, so every call succeeds and no event is ever queued.
''' </summary>
Public Class FilterGraph
    Implements IGraphBuilder, IMediaControl, IMediaEventEx, IVideoWindow

    Private Const E_ABORT As Integer = &H80004004

    Public Function AddFilter(ByVal pFilter As IBaseFilter, ByVal pName As String) As Integer Implements IGraphBuilder.AddFilter
        Return If(pFilter Is Nothing, E_ABORT, 0)
    End Function
    Public Function Run() As Integer Implements IMediaControl.Run
        Return 0
    End Function
    Public Function StopWhenReady() As Integer Implements IMediaControl.StopWhenReady
        Return 0
    End Function
    Public Function SetNotifyWindow(ByVal hwnd As IntPtr, ByVal lMsg As Integer, ByVal lInstanceData As IntPtr) As Integer Implements IMediaEventEx.SetNotifyWindow
        Return 0
    End Function
    Public Function GetEvent(ByRef lEventCode As EventCode, ByRef lParam1 As IntPtr, ByRef lParam2 As IntPtr, ByVal msTimeout As Integer) As Integer Implements IMediaEventEx.GetEvent
        Return E_ABORT
    End Function
    Public Function FreeEventParams(ByVal lEvCode As EventCode, ByVal lParam1 As IntPtr, ByVal lParam2 As IntPtr) As Integer Implements IMediaEventEx.FreeEventParams
        Return 0
    End Function
    Public Function put_Owner(ByVal owner As IntPtr) As Integer Implements IVideoWindow.put_Owner
        Return 0
    End Function
    Public Function put_WindowStyle(ByVal style As WindowStyle) As Integer Implements IVideoWindow.put_WindowStyle
        Return 0
    End Function
    Public Function put_Visible(ByVal visible As OABool) As Integer Implements IVideoWindow.put_Visible
        Return 0
    End Function
    Public Function NotifyOwnerMessage(ByVal hwnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer Implements IVideoWindow.NotifyOwnerMessage
        Return 0
    End Function
    Public Function SetWindowPosition(ByVal left As Integer, ByVal top As Integer, ByVal width As Integer, ByVal height As Integer) As Integer Implements IVideoWindow.SetWindowPosition
        Return 0
    End Function
End Class

Public Class CaptureGraphBuilder2
    Implements ICaptureGraphBuilder2

    Public Function SetFiltergraph(ByVal pfg As IGraphBuilder) As Integer Implements ICaptureGraphBuilder2.SetFiltergraph
        Return 0
    End Function
    Public Function RenderStream(ByVal pCategory As Guid, ByVal pType As Guid, ByVal pSource As Object, ByVal pfCompressor As IBaseFilter, ByVal pfRenderer As IBaseFilter) As Integer Implements ICaptureGraphBuilder2.RenderStream
        Return If(pSource Is Nothing, &H80004003, 0)
    End Function
End Class

''' <summary>
''' The system device enumerator. This machine has no capture device in any category, so it
''' answers S_FALSE and no enumerator, as DirectShow does for an empty category.
''' </summary>
Public Class CreateDevEnum
    Implements ICreateDevEnum

    Public Function CreateClassEnumerator(ByVal pType As Guid, ByRef ppEnumMoniker As IEnumMoniker, ByVal dwFlags As Integer) As Integer Implements ICreateDevEnum.CreateClassEnumerator
        ppEnumMoniker = Nothing
        Return 1
    End Function
End Class

''' <summary>
''' Running-object-table entry for graph debugging; there is no table to register in.
''' </summary>
Public Class DsROTEntry
    Implements IDisposable

    Public Sub New(ByVal graph As Object)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
    End Sub
End Class
