Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessObjects


Public Class EditPicture
    Implements ILocalizable

    'private variable
    Private _badge As Badge = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Show form as modal and return result as boolean.
    ''' </summary>
    ''' <param name="owner">Sets the parent form.</param>
    ''' <param name="badge">Sets the parent objekt.</param>
    ''' <returns>Return as boolean value.</returns>
    Public Overloads Function ShowDialog(ByVal owner As IWin32Window, ByVal badge As Badge) As Boolean

        ' Localize runs before the form is shown, so the designer texts are never visible.
        Localize()

        ' UpdateObject writes to _badge, so it must be set before the dialog can return OK.
        _badge = badge

        ShowObject(_badge)

        If MyBase.ShowDialog(owner) = Windows.Forms.DialogResult.OK Then
            ' Picks and clears change only the preview until OK. Cancel or closing the window
            ' leaves the badge's logo as it was.
            UpdateObject(_badge)
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Method thet localize all control on this form control.
    ''' </summary>
    Public Sub Localize() Implements ILocalizable.Localize

        With ManagerApplication.Singleton.Resources.Strings


            btnOK.Text = .ButtonOK
            btnCancel.Text = .ButtonCancel


            'Button section..
            btnCancel.Text = .ButtonCancel
            btnLogoImageSelect.Text = .VisitorScreenSettingsUI_btnLogoImageSelect
            btnLogoImageClear.Text = .VisitorScreenSettingsUI_btnLogoImageClear

            'Label section....
            lblLogo.Text = .BadgePrintSettingsUI_lblLogo
            lblPrinterInfo.Text = .BadgePrintSettingsUI_lblPrinterInfo


        End With

    End Sub

    ''' <summary>
    ''' Show the object proporty in form control.
    ''' </summary>
    Private Sub ShowObject(ByVal badge As Badge)
        ' The badge must have a BadgePrintLayout. A Nothing logo shows an empty preview.
        picLogo.Image = badge.BadgePrintLayout.LogoImage
    End Sub

    ''' <summary>
    ''' Update badge object with control values.
    ''' </summary>
    Private Sub UpdateObject(ByVal badge As Badge)
        _badge.BadgePrintLayout.LogoImage = picLogo.Image
    End Sub

    ''' <summary>
    ''' Form buttons
    ''' </summary>
    Private Sub btnLogoImageClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLogoImageClear.Click
        ClearImage(picLogo)
    End Sub

    Private Sub btnLogoImageSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLogoImageSelect.Click
        SelectImage(picLogo)
    End Sub

    Private Sub ClearImage(ByVal pic As PictureBox)

        ' Nothing is saved as the logo if OK follows.
        pic.Image = Nothing

    End Sub

    Private Sub SelectImage(ByVal pic As PictureBox)

        Dim openImageDialog As New OpenImageFileDialog()
        Dim selectedImage As Image

        If openImageDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            selectedImage = openImageDialog.SelectedImage

            ' If the dialog returns OK without an image, the preview stays unchanged.
            If Not selectedImage Is Nothing Then

                'check file size 
                Dim fileSizeMB As Long = Helpers.GetFileInMB(openImageDialog.SelectedImageFileName)
                ' The size is checked only after the image has loaded. A reported size of exactly
                ' 1 passes. On rejection the preview keeps its previous image.
                If fileSizeMB > 1 Then
                    ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.MaxOneMBImageSize_MaxFileSizeMessage, ManagerApplication.Singleton.Resources.Strings.MaxOneMBImageSize_MaxFileSizeHeader)
                    selectedImage.Dispose()
                    Exit Sub
                End If

                'set the picture box
                pic.Image = selectedImage
            End If
        End If

    End Sub


End Class
