''' <summary>
''' Shows a caller-supplied map image in a dialog: the constructor stores it, Load scales a copy to
''' the picture box, and Disposed frees only that copy.
''' </summary>
Public Class EmergencyExitMapDialog

    Private _emergencyMapImage As Image = Nothing
    Private _scaledMapImage As Image = Nothing

    Public Sub New(ByVal emergencyMapImage As Image)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _emergencyMapImage = emergencyMapImage
    End Sub

    Private Sub EmergencyExitMapDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If _emergencyMapImage IsNot Nothing Then
            ' The image is scaled to the picture box's client area; without an image the box stays
            ' empty.
            _scaledMapImage = Alnovik.ApplicationFramework.Helpers.ProportionImage(_emergencyMapImage, pbEmergencyMapImage.ClientSize.Width, pbEmergencyMapImage.ClientSize.Height)
            pbEmergencyMapImage.Image = _scaledMapImage
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub EmergencyExitMapDialog_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' The original stays with the caller, and the reference check skips disposal if the helper
        ' returned that same object.
        If _scaledMapImage IsNot Nothing AndAlso Not Object.ReferenceEquals(_scaledMapImage, _emergencyMapImage) Then
            _scaledMapImage.Dispose()
        End If
        _scaledMapImage = Nothing
    End Sub
End Class
