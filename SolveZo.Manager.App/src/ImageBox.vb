' A user control that shows one picture, with a "no photo" label whenever the picture is Nothing,
' and lets the user take a photo, browse for one or clear it. Each action can start from a side
' button or from a context menu, and both routes call the same TakePhoto, BrowsePhoto and
' ClearPhoto methods. Taken and browsed images are resized to the picture box's current size
' before they are shown. The _imageChanged flag records those user edits, and the host reads and
' resets it through ImageChanged. ShowButtonOptions and ViewChangeOptions choose which buttons the
' layout shows.
Imports System.ComponentModel
Imports Alnovik.ApplicationFramework.Helpers
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices

Public Class ImageBox

#Region "Fields"

    ''' <summary>
    ''' Only the take, browse and clear actions set this flag, and nothing here clears it. A host
    ''' can assign Image to load a stored picture without marking it changed, and must reset the
    ''' flag itself.
    ''' </summary>
    Private _imageChanged As Boolean = False
    Private _showButtonOptions As Boolean = True

#End Region

#Region "Properties"

    Public Property ImageChanged() As Boolean
        Get
            Return _imageChanged
        End Get
        Set(ByVal Value As Boolean)
            _imageChanged = Value
        End Set
    End Property


    ''' <summary>
    ''' Besides storing the picture, the setter keeps the "no photo" label visible exactly when the
    ''' picture is Nothing. It does not touch _imageChanged.
    ''' </summary>
    Public Property Image() As Image
        Get
            Return ExPictureBox.Image
        End Get
        Set(ByVal Value As Image)
            ExPictureBox.Image = Value
            lblPictureNotAvailable.Visible = ExPictureBox.Image Is Nothing

        End Set
    End Property


    ''' <summary>
    ''' Sets the panel and the picture box to the same width, and the getter reads the picture box.
    ''' Taken and browsed images are scaled to this width, so set it before loading a photo.
    ''' </summary>
    <Category("PictureBoxSize")> _
    <Description("Size of PictureBox in Pixels")> _
    <Browsable(True)> _
    Public Property PictureBoxWidth() As Integer
        Get
            Return ExPictureBox.Width
        End Get
        Set(ByVal Value As Integer)
            pnlPictureBox.Width = Value
            ExPictureBox.Width = Value
        End Set
    End Property


    ''' <summary>
    ''' Works the same way as PictureBoxWidth, but for height.
    ''' </summary>
    <Category("PictureBoxSize")> _
    <Description("Size of PictureBox in Pixels")> _
    <Browsable(True)> _
    Public Property PictureBoxHeight() As Integer
        Get
            Return ExPictureBox.Height
        End Get
        Set(ByVal Value As Integer)
            pnlPictureBox.Height = Value
            ExPictureBox.Height = Value
        End Set
    End Property

    Public Property ShowButtonOptions() As Boolean
        Get
            Return _showButtonOptions
        End Get
        Set(ByVal value As Boolean)
            _showButtonOptions = value
            ' True hides the Options button (row 3) and shows the side column of buttons, as the
            ' wide, low boxes that set it expect. False does the reverse. Row 3 and column 1 are
            ' always set opposite, so only one set of controls shows.
            If _showButtonOptions Then
                TableLayoutPanel1.RowStyles(3).SizeType = SizeType.Absolute
                TableLayoutPanel1.RowStyles(3).Height = 0
                TableLayoutPanel1.ColumnStyles(1).SizeType = SizeType.AutoSize
            Else
                TableLayoutPanel1.ColumnStyles(1).SizeType = SizeType.Absolute
                TableLayoutPanel1.ColumnStyles(1).Width = 0
                TableLayoutPanel1.RowStyles(3).SizeType = SizeType.AutoSize
            End If

        End Set
    End Property
#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Only False has an effect. It detaches the context menu and collapses both column 1 and row
    ''' 3, so neither the side buttons nor the Options button show. True does not restore them; only
    ''' setting ShowButtonOptions again rebuilds the layout.
    ''' </summary>
    Public Sub ViewChangeOptions(ByVal viewChangeOptions As Boolean)
        If Not viewChangeOptions Then
            ExPictureBox.ContextMenuStrip = Nothing
            TableLayoutPanel1.ColumnStyles(1).SizeType = SizeType.Absolute
            TableLayoutPanel1.ColumnStyles(1).Width = 0
            TableLayoutPanel1.RowStyles(3).SizeType = SizeType.Absolute
            TableLayoutPanel1.RowStyles(3).Height = 0
        End If
    End Sub

    ''' <summary>
    ''' Nothing here calls this, so the host must call it to set texts. Buttons and their matching
    ''' menu items get the same strings, some from the application's shared resources and some
    ''' fixed.
    ''' </summary>
    Public Sub Localize()
        With ManagerApplication.Singleton.Resources.Strings
            Me.lblPictureNotAvailable.Text = .VisitInfoUI_TextNoPhoto
            Me.btnShowPhotoOptions.Text = "Options"
            Me.btnTakePhoto.Text = "Take Photo"
            Me.btnBrowsePhoto.Text = .EditVisitorUI_btnBrowse
            Me.btnClearPhoto.Text = .EditVisitorUI_btnClear

            Me.TakePhotoContextMenuItem.Text = "Take Photo"
            Me.BrowsePhotoContextMenuItem.Text = .EditVisitorUI_btnBrowse
            Me.ClearPhotoContextMenuItem.Text = .EditVisitorUI_btnClear

        End With
    End Sub

    Public Sub TakePhoto()
        Using captureUI As New CameraCapturePhotoUI()
        ' A cancelled dialog, or OK with no captured image, leaves both the picture and the flag
        ' unchanged.
        If captureUI.ShowDialog() = DialogResult.OK Then
            If captureUI.CaptureImage IsNot Nothing Then
                ' The capture is scaled to the picture box's current width and height before it is
                ' shown.
                ExPictureBox.Image = ResizeImage(captureUI.CaptureImage, ExPictureBox.Width, ExPictureBox.Height, True)
                ExPictureBox.Refresh()
                _imageChanged = True
                lblPictureNotAvailable.Visible = ExPictureBox.Image Is Nothing
            End If
        End If
        End Using
    End Sub

    Public Sub BrowsePhoto()
        ' The filter string lists the accepted extensions. The dialog returns the loaded picture
        ' through SelectedImage.
        Dim openImageDialog As New OpenImageFileDialog
        openImageDialog.extName = "Image file (*.bmp,*.jpg,*.jpeg,*.gif,*.png)|*.bmp;*.jpeg;*.jpg;*.gif;*.png"
        If openImageDialog.ShowDialog() = DialogResult.OK Then
            Dim selectedImage As Image = openImageDialog.SelectedImage
            If selectedImage IsNot Nothing Then
                ' As in TakePhoto, the image is fitted to the box's current size, and the flag is
                ' set only when a picture was actually returned.
                ExPictureBox.Image = ResizeImage(selectedImage, ExPictureBox.Width, ExPictureBox.Height, True)
                ExPictureBox.Refresh()
                _imageChanged = True
                lblPictureNotAvailable.Visible = ExPictureBox.Image Is Nothing
            End If
        End If
    End Sub

#End Region

#Region "Private Methods"

    Private Sub ClearPhoto()
        ' This must run before the image is cleared. Clearing an empty box leaves the flag as it
        ' was.
        _imageChanged = _imageChanged OrElse ExPictureBox.Image IsNot Nothing
        ExPictureBox.Image = Nothing
        ExPictureBox.Refresh()
        lblPictureNotAvailable.Visible = ExPictureBox.Image Is Nothing
    End Sub

#End Region

#Region "Event Methods"

    ''' <summary>
    ''' The context menu items mirror the side buttons, so each route runs the same method and
    ''' behaves the same way.
    ''' </summary>
    Private Sub TakePhotoContextMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TakePhotoContextMenuItem.Click
        TakePhoto()
    End Sub

    Private Sub BrowsePhotoContextMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BrowsePhotoContextMenuItem.Click
        BrowsePhoto()
    End Sub

    Private Sub ClearPhotoContextMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClearPhotoContextMenuItem.Click
        ClearPhoto()
    End Sub

#End Region


    ''' <summary>
    ''' These handlers serve the side column of buttons that ShowButtonOptions = True shows.
    ''' </summary>
    Private Sub btnTakePhoto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTakePhoto.Click
        TakePhoto()
    End Sub


    Private Sub btnBrowsePhoto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowsePhoto.Click
        BrowsePhoto()
    End Sub


    Private Sub btnClearPhoto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClearPhoto.Click
        ClearPhoto()
    End Sub


    Private Sub btnShowPhotoOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowPhotoOptions.Click
        ' The point is in the button's own client coordinates, so the menu opens just above the
        ' button.
        Me.ExPictureBoxContextMenuStrip.Show(Me.btnShowPhotoOptions, New Point(-5, -Me.ExPictureBoxContextMenuStrip.Height - 5))
    End Sub
End Class
