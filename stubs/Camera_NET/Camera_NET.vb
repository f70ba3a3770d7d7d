' Stand-in for the Camera_NET webcam library (DirectShow), because it is outside code that is not
' served here and this machine has no camera: the device list is always empty, so the programs take
' their no-camera path.
Namespace Camera_NET

    ''' <summary>A video input device: its moniker and name.</summary>
    Public Class CameraDevice
        Public Property Mon As Object
        Public Property Name As String
    End Class

    ''' <summary>Lists the video input devices of this machine.</summary>
    Public Class CameraChoice
        Public ReadOnly Property Devices As New List(Of CameraDevice)

        ''' <summary>Finds the devices again; none are found here.</summary>
        Public Sub UpdateDeviceList()
            Devices.Clear()
        End Sub
    End Class

    ''' <summary>A control that shows the picture of a camera.</summary>
    Public Class CameraControl
        Inherits UserControl

        Public Property DirectShowLogFilepath As String = ""
        Private _moniker As Object

        Public Sub SetCamera(moniker As Object, resolution As Object)
            If moniker Is Nothing Then Throw New ArgumentNullException(NameOf(moniker))
            _moniker = moniker
        End Sub

        Public Sub CloseCamera()
            _moniker = Nothing
        End Sub

        ''' <summary>The current picture; with no camera set, Nothing.</summary>
        Public Function SnapshotOutputImage() As Bitmap
            If _moniker Is Nothing Then Return Nothing
            Dim bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height))
            DrawToBitmap(bmp, New Rectangle(0, 0, bmp.Width, bmp.Height))
            Return bmp
        End Function
    End Class

End Namespace
