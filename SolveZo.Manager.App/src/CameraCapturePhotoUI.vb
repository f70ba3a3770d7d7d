Imports Camera_NET

''' <summary>
''' Takes a photo with the first camera of this PC. Without a camera the Take button stays disabled.
''' </summary>
Public Class CameraCapturePhotoUI
    Inherits Form

    Private ReadOnly camera As New CameraControl With {.Dock = DockStyle.Fill}
    Private WithEvents btnTake As New Button With {.Dock = DockStyle.Bottom, .Text = "Take Photo"}
    Private _captureImage As Image

    Public Sub New()
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(340, 300)
        Controls.AddRange(New Control() {camera, btnTake})
        Dim choice As New CameraChoice
        choice.UpdateDeviceList()
        If choice.Devices.Count > 0 Then
            camera.SetCamera(choice.Devices(0).Mon, Nothing)
        Else
            btnTake.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The photo taken; Nothing until one is.
    ''' </summary>
    Public ReadOnly Property CaptureImage As Image
        Get
            Return _captureImage
        End Get
    End Property

    Private Sub btnTake_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTake.Click
        _captureImage = camera.SnapshotOutputImage()
        DialogResult = DialogResult.OK
    End Sub

    Private Sub CameraCapturePhotoUI_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        camera.CloseCamera()
    End Sub

End Class
