' Shows a webcam preview, counts down, takes a still photo, and lets the user retake it or accept
' it. The constructor stores the settings and language, then calls Localize, which fills in the
' label texts and calls InitWebcamView. InitWebcamView picks one of three camera controls and
' starts the countdown timer. On each tick the count goes down by one; at zero the tick handler
' captures from the control that init chose, shows the result and reveals the Retake/Next buttons.
' Next closes the dialog with OK, and the caller then reads WebCamImage.
Imports System.Drawing.Drawing2D
Imports Alnovik.ApplicationFramework
Imports Camera_NET
Imports SolveZo.BusinessObjects

''' <summary>
''' WebCam dialog
''' </summary>
''' <remarks></remarks>
Public Class WebCamDialogUI
    Implements ILocalizable

#Region " PRIVATE VARIABLE "

    ''' <summary>
    ''' The countdown value, starting at 5. Each tick lowers it by one, Retake sets it back to 5
    ''' whatever its starting value was, and the label text is built from it.
    ''' </summary>
    Public secondsTocapturePhoto As Integer = 5
    Private _capturePhotowebCam As Image = Nothing
    Private _localSettings As SolveZoLocalSettings
    Private _globalSettings As SolveZoGlobalSettings
    Private _language As VisitorLanguage
    ''' <summary>
    ''' Set to True only in InitWebcamView, when a configured device index is valid. It then decides
    ''' the capture source in the tick handler and whether Next closes camSelected.
    ''' </summary>
    Private _isUseSelectedCam As Boolean = False

#End Region

#Region " CONSTRUCTORS "

    Sub New(ByVal localSettings As SolveZoLocalSettings, ByVal globalSettings As SolveZoGlobalSettings, ByVal language As VisitorLanguage)

        ' Allows a transparent back colour on the form, which the Load handler relies on when it
        ' sets the LightBlue transparency key.
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)

        InitializeComponent()

        ' set properties
        _localSettings = localSettings
        _globalSettings = globalSettings
        _language = language

        'localize
        Localize()

        ' Handles pending window messages so the controls that Localize and InitWebcamView just
        ' changed get repainted.
        System.Windows.Forms.Application.DoEvents() ' Refresh UI

    End Sub
#End Region

#Region " ILOCALIZABLE IMPLEMENTATION "

    ''' <summary>
    ''' Localize form based on selected language
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Localize() Implements ILocalizable.Localize

        lblWebCamHeader.Text = _language.GetElementValue("WebCamHeaderTextLable")
        lblTakePhotoInSec.Text = _language.GetElementValue("WebCamPhotoTakenInSecTextLable")
        ' The localized text has a literal "10" that becomes a format slot. For example, "Photo in
        ' 10 sec" with the value 5 becomes "Photo in 5 sec". Every "10" in the text is replaced.
        lblTakePhotoInSec.Text = String.Format(lblTakePhotoInSec.Text.Replace("10", "{0}"), secondsTocapturePhoto)
        lblRetake.Text = _language.GetElementValue("WebCamRetakeButton")
        lblNext.Text = _language.GetElementValue("WebCamNextButton")

        ' Camera setup runs from here, so any later call to Localize starts the previews and the
        ' timer again.
        InitWebcamView()

    End Sub

#End Region

#Region " EVENT HANDLER "

    Private Sub tmCapturePhoto_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmCapturePhoto.Tick
        'count down the seconds, take the photo at 0
        secondsTocapturePhoto = secondsTocapturePhoto - 1

        lblTakePhotoInSec.Text = _language.GetElementValue("WebCamPhotoTakenInSecTextLable")
        lblTakePhotoInSec.Text = String.Format(lblTakePhotoInSec.Text.Replace("10", "{0}"), secondsTocapturePhoto)

        ' The photo is taken only when the count reaches exactly zero. The timer is stopped below,
        ' so the count never goes negative.
        If secondsTocapturePhoto = 0 Then

            ' The capture source must match the control that InitWebcamView started.
            ' _isUseSelectedCam tells the selected Camera_NET device apart from camDirectShow.
            If _localSettings.UseDirectShowWebCam = True Then
                If _isUseSelectedCam = True Then
                    _capturePhotowebCam = camSelected.SnapshotOutputImage()
                End If

                If _isUseSelectedCam = False Then
                    _capturePhotowebCam = camDirectShow.CaptureImage()
                End If
            Else
                _capturePhotowebCam = camView.CaptureImage()
            End If

            lblWebCamHeader.Text = _language.GetElementValue("WebCamConfirmationTextLable")
            ' The full-size capture stays in _capturePhotowebCam for WebCamImage; only the picture
            ' box shows the resized result.
            WEbCamPic.Image = Helpers.ResizeImage(_capturePhotowebCam, WEbCamPic.Width, WEbCamPic.Height, True)

            WEbCamPic.Visible = True
            lblTakePhotoInSec.Visible = False
            lblTakePhotoInSec.SendToBack()
            pnlButtons.Visible = True
            pnlButtons.BringToFront()
            tmCapturePhoto.Stop()
        End If


    End Sub

    ''' <summary>
    ''' Stops the timer and both previews whichever one was running. camSelected is closed here only
    ''' when it was used, because init already closed it otherwise.
    ''' </summary>
    Private Sub pbCheckIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNext.Click, pbNEXT.Click

        tmCapturePhoto.Stop()

        camDirectShow.StopPreview()
        camView.StopPreview()

        If _isUseSelectedCam = True Then
            camSelected.CloseCamera()
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Hides the last photo and restarts the countdown. The old image stays in _capturePhotowebCam
    ''' until the next capture replaces it.
    ''' </summary>
    Private Sub pbCheckout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRetake.Click, pbRETAKE.Click

        tmCapturePhoto.Start()
        WEbCamPic.Visible = False
        pnlButtons.Visible = False
        lblTakePhotoInSec.Visible = True
        lblTakePhotoInSec.BringToFront()

        secondsTocapturePhoto = 5
        lblWebCamHeader.Text = _language.GetElementValue("WebCamHeaderTextLable")
        lblTakePhotoInSec.Text = _language.GetElementValue("WebCamPhotoTakenInSecTextLable")
        lblTakePhotoInSec.Text = String.Format(lblTakePhotoInSec.Text.Replace("10", "{0}"), secondsTocapturePhoto)
    End Sub

#End Region

#Region " PRIVATE METHODS "


    ''' <summary>
    ''' Initilize Web cam  view
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitWebcamView()

        ' Any exception is shown in a message box and the dialog stays open. The size and location
        ' syncing below is skipped when an earlier step throws.
        Try
            With _localSettings     'Local setting xml path
                'If the WebCam setting is true  
                If .UseWebCam Then

                    'Only start the webcam when a capture device is connected
                    If WebCamDirectShow.IsCaptureDeviceConnect Then

                        If .UseDirectShowWebCam Then

                            'Otherwise use the WebCamDirectShow class
                            camView.Visible = False

                            If _localSettings.UseSelectedWebCam = True Then

                                'Camera_Net is another third party class used for selected web cam.

                                Dim cameraChoice = New Camera_NET.CameraChoice

                                cameraChoice.UpdateDeviceList()

                                ' The stored index is used only when it is not -1 and is below the
                                ' device count. With two devices, index 1 selects the second
                                ' camera, while index 2 falls back to camDirectShow.
                                If (cameraChoice.Devices.Count > _localSettings.SelectedWebCamIndex) AndAlso _localSettings.SelectedWebCamIndex <> -1 Then
                                    camDirectShow.Visible = False
                                    camSelected.SetCamera(cameraChoice.Devices(_localSettings.SelectedWebCamIndex).Mon, Nothing)
                                    _isUseSelectedCam = True
                                End If

                            End If


                            If _isUseSelectedCam = False Then
                                camSelected.Visible = False

                                'stop Selected webcam, if not used
                                camSelected.CloseCamera()

                                'Start webcam view
                                camDirectShow.StartPreview()
                            End If

                        Else    'Otherwise use the WebCamView2 class
                            camDirectShow.Visible = False
                            camSelected.Visible = False

                            ' The first video source is used, and only if at least one exists.
                            If (WebCamView2.GetVideoSourceList.Count > 0) Then
                                camView.VideoSourceIndex = 0
                                camView.StartPreview(_globalSettings.WebCamPreviewRate)
                            End If
                        End If

                        lblWebCamHeader.Visible = True
                        lblTakePhotoInSec.Visible = True
                        lblTakePhotoInSec.BringToFront()

                        pnlButtons.Visible = False
                        pnlButtons.SendToBack()

                        ' The countdown starts only when a capture device is connected. Without
                        ' one, no photo is taken and WebCamImage stays as it was.
                        tmCapturePhoto.Start()

                    End If
                Else    'If the WebCam setting is false, then just don't bother running it
                    camDirectShow.Visible = False
                    camView.Visible = False
                    camSelected.Visible = False
                    lblTakePhotoInSec.Visible = False
                End If
            End With

            'sync image size
            camView.Size = camDirectShow.Size
            camSelected.Size = camDirectShow.Size
            WEbCamPic.Size = camDirectShow.Size

            camView.Location = camDirectShow.Location
            camSelected.Location = camDirectShow.Location
            WEbCamPic.Location = camDirectShow.Location

        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error")
        End Try




    End Sub

#End Region

#Region " PUBLIC PROPERTY "
    ''' <summary>
    ''' Get/Set web cam captured photo
    ''' </summary>
    ''' <remarks></remarks>
    Public Property WebCamImage() As Image
        Get
            ' Returns Nothing until a capture happens or a caller sets it. After a retake it still
            ' holds the previous photo.
            Return _capturePhotowebCam
        End Get
        Set(ByVal value As Image)
            _capturePhotowebCam = value
        End Set
    End Property

#End Region

    Private Sub WebCamDialogUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Make the form background transparent
        TransparencyKey = System.Drawing.Color.LightBlue
        BackColor = System.Drawing.Color.LightBlue

        'make sure the form is centered
        Me.CenterToScreen()
    End Sub
    ''' <summary>
    ''' Fills a rounded rectangle, inset by one pixel on each side, with WebCamBackColor at alpha
    ''' 125. FromArgb(alpha, clBack) keeps the stored colour's RGB and replaces its alpha.
    ''' </summary>
    Private Sub WebCamDialogUI_Paint(sender As Object, e As PaintEventArgs)

        Dim radius As Integer = 20
        Dim alpha As Integer = 125
        Dim clBack As Color = Color.FromArgb(_localSettings.WebCamBackColor)
        Dim rc As Rectangle = ClientRectangle
        rc.X += 1
        rc.Y += 1
        rc.Width -= 2
        rc.Height -= 2

        Using objPath As GraphicsPath = GetPath(rc, radius)

            Using br As Brush = New SolidBrush(Color.FromArgb(alpha, clBack))
                e.Graphics.FillPath(br, objPath)
            End Using

        End Using

    End Sub

    ''' <summary>
    ''' Builds a rounded-rectangle path. The radius is doubled into an arc diameter, so 20 becomes
    ''' 40, then clamped to the height and width: a 100x30 rectangle gets 30. Corner arcs run
    ''' clockwise from the top left, and a radius of zero or less gives a plain rectangle.
    ''' </summary>
    Protected Function GetPath(ByVal rc As Rectangle, ByVal r As Integer) As GraphicsPath
        Dim x As Integer = rc.X
        Dim y As Integer = rc.Y
        Dim w As Integer = rc.Width
        Dim h As Integer = rc.Height

        r <<= 1

        Dim objPath As New GraphicsPath

        If r > 0 Then

            If r > h Then
                r = h
            End If
            If r > w Then
                r = w
            End If
            objPath.AddArc(x, y, r, r, 180, 90)
            objPath.AddArc(x + w - r, y, r, r, 270, 90)
            objPath.AddArc(x + w - r, y + h - r, r, r, 0, 90)
            objPath.AddArc(x, y + h - r, r, r, 90, 90)
            objPath.CloseFigure()

        Else
            objPath.AddRectangle(rc)
        End If

        'return
        Return objPath
    End Function

    ''' <summary>
    ''' Draws the same rounded, semi-transparent fill as the form handler onto pnlCam, sized from
    ''' the form's ClientRectangle rather than the panel's.
    ''' </summary>
    Private Sub pnlCam_Paint(sender As Object, e As PaintEventArgs) Handles pnlCam.Paint
        Dim radius As Integer = 20
        Dim alpha As Integer = 125
        Dim clBack As Color = Color.FromArgb(_localSettings.WebCamBackColor)
        Dim rc As Rectangle = ClientRectangle
        rc.X += 1
        rc.Y += 1
        rc.Width -= 2
        rc.Height -= 2

        Using objPath As GraphicsPath = GetPath(rc, radius)

            Using br As Brush = New SolidBrush(Color.FromArgb(alpha, clBack))
                e.Graphics.FillPath(br, objPath)
            End Using

        End Using
    End Sub
End Class
