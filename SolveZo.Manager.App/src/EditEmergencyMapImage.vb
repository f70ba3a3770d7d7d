''' <summary>
''' Picks the emergency map image the kiosk shows.
''' </summary>
Public Class EditEmergencyMapImage
    Inherits FieldEditDialog

    Public Property EmergencyMapImage As Image

    Public Sub New(ByVal image As Image)
        MyBase.New()
        EmergencyMapImage = image
        imgBox.Dock = DockStyle.Fill
        imgBox.Image = image
    End Sub

    Public Overloads Function ShowDialog() As DialogResult
        If Not ShowFields(Nothing) Then Return DialogResult.Cancel
        If imgBox.ImageChanged Then EmergencyMapImage = imgBox.Image
        Return DialogResult.OK
    End Function

End Class
