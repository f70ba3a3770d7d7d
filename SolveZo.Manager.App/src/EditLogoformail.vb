''' <summary>
''' Edits the logo image held by a MailSettings object through a dialog with a picture box. Load
''' copies the settings' image into picLogo and writes it straight back. The select and clear
''' buttons change only the picture box. OK copies the box's image into MailSettings and closes with
''' DialogResult.OK. Cancel closes with DialogResult.Cancel and copies nothing more.
''' </summary>
Public Class EditLogoformail
    Implements Alnovik.ApplicationFramework.ILocalizable
    Public MailSettings As New SolveZo.BusinessObjects.MailSettings
    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            btnOK.Text = .ButtonOK
            btnCancel.Text = .ButtonCancel
            btnCancel.Text = .ButtonCancel
            btnLogoImageSelect.Text = .VisitorScreenSettingsUI_btnLogoImageSelect
            btnLogoImageClear.Text = .VisitorScreenSettingsUI_btnLogoImageClear
            lblLogo.Text = .BadgePrintSettingsUI_lblLogo
        End With
    End Sub
    Private Sub btnLogoImageClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogoImageClear.Click
        ClearImage(picLogo)
    End Sub
    Private Sub ClearImage(ByVal pic As System.Windows.Forms.PictureBox)
        pic.Image = Nothing
    End Sub
    Private Sub btnLogoImageSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogoImageSelect.Click
        SelectImage(picLogo)
    End Sub
    Private Sub SelectImage(ByVal pic As System.Windows.Forms.PictureBox)
        Dim fd As New Alnovik.ApplicationFramework.OpenImageFileDialog

        If fd.ShowDialog() = DialogResult.OK Then
            Dim image As System.Drawing.Image = fd.SelectedImage
            If image IsNot Nothing Then
                ' Only images that load successfully reach the size check.
                Dim imageFileSizeInMB As Long = Alnovik.ApplicationFramework.Helpers.GetFileInMB(fd.SelectedImageFileName)
                ' Files whose reported size is over 1 are rejected, and a message is shown. The
                ' image already in the picture box stays as it was.
                If imageFileSizeInMB > 1 Then
                    ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.MaxOneMBImageSize_MaxFileSizeMessage, ManagerApplication.Singleton.Resources.Strings.MaxOneMBImageSize_MaxFileSizeHeader)
                    ' The rejected image is never assigned to the picture box, so it is disposed
                    ' here.
                    image.Dispose()
                    Exit Sub
                End If
                pic.Image = image
            End If
        End If

    End Sub
    Public Sub New(ByVal _mailsetting As SolveZo.BusinessObjects.MailSettings)

        InitializeComponent()
        ' This replaces the default instance created by the field initializer, so all edits go to
        ' the caller's settings object.
        MailSettings = _mailsetting


    End Sub
    Private Sub EditLogoformail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Localize()
        ShowObject(Me.picLogo)
        ' This writes the image just shown back to the settings, so the stored value is unchanged
        ' at load.
        UpdateObject(Me.picLogo)
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The image is saved before DialogResult is set, so the caller sees the edited value once
        ' the dialog returns OK.
        UpdateObject(Me.picLogo)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub ShowObject(ByVal pic As System.Windows.Forms.PictureBox)
        Me.picLogo.Image = MailSettings.Logoimageformail
    End Sub
    Private Sub UpdateObject(ByVal pic As System.Windows.Forms.PictureBox)
        MailSettings.Logoimageformail = picLogo.Image
    End Sub

End Class
