''' <summary>
''' Lets the user choose an image for a QR code guide page, by loading a file, by clicking one of
''' two preset scanner pictures, or by clearing it, and shows the choice in a preview box. The
''' constructor stores the starting image, a packed ARGB background colour and a close time in
''' seconds, then calls Localize to push these and the resource strings into the controls. The
''' container panel paints itself as a semi-transparent rounded rectangle in the stored colour,
''' using GetPath for the outline. Later choices change only the controls, not the stored fields.
''' </summary>
Public Class AddQrCodeGuideImage
    Private _QrCodeGuideImage As Image
    Private _QrCodeGuidPageBackColor As Integer
    ''' <summary>
    ''' The constructor always overwrites this default with the value it is given.
    ''' </summary>
    Public _QrCodeGuidPageCloseTime As Integer = 5 'default Close time is 5 seconds

    Public Sub New(ByVal QrCodeGuideImage As Image, ByVal QrCodeGuidPageBackColor As Integer, ByVal QrCodeGuidPageCloseTime As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _QrCodeGuideImage = QrCodeGuideImage
        _QrCodeGuidPageBackColor = QrCodeGuidPageBackColor
        ' The fields must be set before Localize runs, because Localize copies them into the
        ' controls.
        _QrCodeGuidPageCloseTime = QrCodeGuidPageCloseTime

        Localize()

    End Sub

    Private Sub Localize()

        ' With no starting image, the preview keeps whatever the designer gave it.
        If _QrCodeGuideImage IsNot Nothing Then
            Me.picQrCodeGuideImage.Image = _QrCodeGuideImage
        End If

        Me.numSecondsQrCodeClose.Value = _QrCodeGuidPageCloseTime
        Me.lblHeader.Text = ManagerApplication.Singleton.Resources.Strings.LocalSettingsUI_lblQrCodeGuideMainHeaderText
        Me.lblQrCodeGuideHeader.Text = ManagerApplication.Singleton.Resources.Strings.LocalSettingsUI_lblQrCodeGuideHeaderText
        Me.lblQrCodeGuide.Text = ManagerApplication.Singleton.Resources.Strings.LocalSettingsUI_lblQrCodeGuideNoteText
        Me.lblFormCloseTime.Text = ManagerApplication.Singleton.Resources.Strings.LocalSettingsUI_lblQrCodeGuideCloseFormText

        Me.btnBackImageSelect.Text = ManagerApplication.Singleton.Resources.Strings.VisitorScreenSettingsUI_btnBackImageSelect
        Me.btnBackImageClear.Text = ManagerApplication.Singleton.Resources.Strings.VisitorScreenSettingsUI_btnBackImageClear
        Me.btnOk.Text = ManagerApplication.Singleton.Resources.Strings.ButtonOK
        Me.grpSelectedImage.Text = ManagerApplication.Singleton.Resources.Strings.VisitorScreenSettingsUI_GrpSelectedImageText
        Me.grpSelectImage.Text = ManagerApplication.Singleton.Resources.Strings.VisitorScreenSettingsUI_GrpSelectImageText
        Me.Text = ManagerApplication.Singleton.Resources.Strings.VisitorScreenSettingsUI_HeaderText

    End Sub

    Private Sub btnBackImageSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackImageSelect.Click

        Dim dlg As Alnovik.ApplicationFramework.OpenImageFileDialog = New Alnovik.ApplicationFramework.OpenImageFileDialog()
        ' If the dialog is cancelled or yields no image, the preview is left unchanged.
        If (dlg.ShowDialog() = DialogResult.OK) Then
            Dim selectedImage As Image = dlg.SelectedImage
            If (selectedImage Is Nothing) Then
                Return
            Else

                ' Files above 1 by this helper's count are rejected with a message. The rejected
                ' image is disposed because nothing else holds it.
                Dim FileSize As Long = Alnovik.ApplicationFramework.Helpers.GetFileInMB(dlg.SelectedImageFileName)
                If FileSize > 1 Then
                    ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.MaxOneMBImageSize_MaxFileSizeMessage, ManagerApplication.Singleton.Resources.Strings.MaxOneMBImageSize_MaxFileSizeHeader)
                    selectedImage.Dispose()
                Else

                    If picQrCodeGuideImage.Name = Me.picQrCodeGuideImage.Name Then
                        picQrCodeGuideImage.Image = selectedImage
                    Else
                        picQrCodeGuideImage.Image = Alnovik.ApplicationFramework.Helpers.ResizeImage(selectedImage, picQrCodeGuideImage.Width, picQrCodeGuideImage.Height, True)
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub btnBackImageClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackImageClear.Click
        picQrCodeGuideImage.Image = Nothing
    End Sub

    Private Sub picVl122Scanner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picVl122Scanner.Click
        ' The preview shares the preset picture's background image object rather than a copy.
        picQrCodeGuideImage.Image = picVl122Scanner.BackgroundImage
    End Sub

    Private Sub picZebraScanner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picZebraScanner.Click
        picQrCodeGuideImage.Image = picZebraScanner.BackgroundImage
    End Sub


    Private Sub pnlContainer_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlContainer.Paint
        Dim RoundCornorRadius As Integer = 20
        Dim Threadshold As Integer = 125
        ' The stored integer is read as packed ARGB. Its own alpha is replaced below.
        Dim panelColor As System.Drawing.Color = System.Drawing.Color.FromArgb(_QrCodeGuidPageBackColor)
        Dim rect As Rectangle = pnlContainer.ClientRectangle
        ' The rectangle is shrunk by one pixel on each side. For a 300x200 panel it becomes (1, 1,
        ' 298, 198), so the outline stays inside the client area.
        rect.X += 1 'rect.X may be -1 or 0 depends on background image. 
        rect.Y += 1
        rect.Width -= 2
        rect.Height -= 2

        'to use the transparentcy.

        Using path As Drawing2D.GraphicsPath = GetPath(rect, RoundCornorRadius) ' Gets the arc for the corner of the rectangle
            ' Alpha 125 of 255 lets the panel's background show through about half of the fill.
            Using fillBrush As System.Drawing.Brush = New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(Threadshold, panelColor)) 'If the background color is whiten make it Threshold < 140 else make it higher 
                e.Graphics.FillPath(fillBrush, path)
            End Using
        End Using
    End Sub

    ''' <param name="rc">Rectangle of the control</param>
    ''' <param name="r">Radius of Corner</param>
    ''' <returns>returns a Path of the Rectangle</returns>
    Protected Function GetPath(ByVal rc As Rectangle, ByVal r As Integer) As Drawing2D.GraphicsPath
        ' AddArc takes a bounding box, so the radius is doubled to a diameter. For example, a
        ' radius of 20 gives 40x40 boxes at each corner.
        Dim x As Integer = rc.X
        Dim y As Integer = rc.Y
        Dim w As Integer = rc.Width
        Dim h As Integer = rc.Height

        ' double the radius
        r <<= 1
        ' create and return a GraphicsPath object
        Dim path As Drawing2D.GraphicsPath = New Drawing2D.GraphicsPath()
        ' A zero or negative radius stays zero or negative after doubling, so the shape becomes a
        ' plain rectangle.
        If r > 0 Then
            ' force the radius to be within the limits
            If r > h Then r = h
            ' The diameter is capped by height and then width. For a 298x30 rectangle with radius
            ' 20, the diameter of 40 drops to 30 and the short sides become half circles.
            If r > w Then r = w
            ' add four arcs and three lines for the contour of the shape
            path.AddArc(x, y, r, r, 180, 90)
            path.AddArc(x + w - r, y, r, r, 270, 90)
            path.AddArc(x + w - r, y + h - r, r, r, 0, 90)
            path.AddArc(x, y + h - r, r, r, 90, 90)
            path.CloseFigure()
        Else
            path.AddRectangle(rc) 'no round corners
        End If

        ' The caller owns the returned path and must dispose it, as the Paint handler does with
        ' Using.
        Return path
    End Function

End Class
