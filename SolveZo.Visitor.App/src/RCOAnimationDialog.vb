' Shows a translucent rounded dialog while a background thread looks up an RCO card record and its
' PIN for the given card and access group visitor, and creates the record if the lookup yields a
' PIN of "0". The Load handler starts GetPinNumber on that thread. The thread writes rcopinnumber,
' rcocardidentitynum and rcowebapiresponse, or sets timertick to 1 if creation fails. The
' tmrClearForm timer polls these fields on the UI thread and clicks btnAccept once a PIN other
' than "0" or the failure flag appears.
Imports System.Drawing.Drawing2D
Imports System.Threading
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

Public Class RCOAnimationDialog
    Private _globalSettings As SolveZoGlobalSettings
    Private _localSettings As SolveZoLocalSettings
    Public _language As VisitorLanguage
    Public _accessgroupvisitorid As Integer
    Public _cardid As String
    ''' <summary>
    ''' "0" means no PIN has been obtained yet; the timer treats any other value as completion.
    ''' </summary>
    Public rcopinnumber As String = "0"
    Public rcocardidentitynum As Int64 = 0
    ''' <summary>
    ''' Set to 1 by the worker thread only when card creation fails, which tells the timer to close
    ''' the dialog without a PIN.
    ''' </summary>
    Private timertick As Integer = 0
    Public rcowebapiresponse As WebServiceApiResponse
    Private _startSendToPipeServerThread As Thread = Nothing
    Private _runThread As Boolean = True
    Private _rcocardname As String = String.Empty
    Private Delegate Sub PipeMessageDelegate()
    Public rfidconnect As Boolean = False

    Public Sub New(ByVal globalSettings As SolveZoGlobalSettings, ByVal localSettings As SolveZoLocalSettings, ByVal language As VisitorLanguage, ByVal accessgroupvisitorid As Integer, ByVal cardid As String, ByVal rcocardname As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _globalSettings = globalSettings
        _localSettings = localSettings
        _language = language
        _accessgroupvisitorid = accessgroupvisitorid
        _cardid = cardid
        _rcocardname = rcocardname
    End Sub

    Private Sub RCOAnimationDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        ' Because TransparencyKey matches BackColor, the unpainted form background becomes
        ' see-through, leaving only the rounded rectangle drawn in Paint.
        TransparencyKey = Color.LightBlue
        BackColor = Color.LightBlue
        Me.lblRCO.Text = _language.GetElementValue("Card activation is in process")

        ' Runs the web lookups off the UI thread so the animation stays responsive; as a
        ' background thread it does not keep the process alive.
        _startSendToPipeServerThread = New Thread(AddressOf GetPinNumber)
        _startSendToPipeServerThread.IsBackground = True
        _startSendToPipeServerThread.Start()
    End Sub

    Private Sub GetPinNumber()
        ' On success, the PIN is copied, and the identity number is converted only when it is
        ' non-empty, because Convert.ToInt64 throws on text that is not numeric.
        rcowebapiresponse = _globalSettings.RcoRCardM5SystemSetting.GetRcoCardDetail(_cardid, _accessgroupvisitorid)
        If rcowebapiresponse.IsSuccess = True Then
            rcopinnumber = rcowebapiresponse.CardPinNum
            If Not (rcowebapiresponse.CardIdentityNum = String.Empty) Then
                rcocardidentitynum = Convert.ToInt64(rcowebapiresponse.CardIdentityNum)
            End If
        End If
        ' This tests the response's PIN, not rcopinnumber, so a lookup that returns "0" leads to
        ' creating a new card record.
        If rcowebapiresponse.CardPinNum = "0" Then
            Dim startnow As DateTime = System.DateTime.Today
            Dim endnow As DateTime = DateTime.Now
            ' The booking runs from today's midnight to the end time chosen by ApplyVaildDates
            ' from the range today to now.
            Dim rcovaliddate As DateTime = ValidDateManager.ApplyVaildDates(_globalSettings, startnow, endnow)
            Dim rcoBookingtimes = ValidDateManager.GetRCOtimeBooking(startnow.Date, startnow.TimeOfDay, rcovaliddate.TimeOfDay)
            rcowebapiresponse = _globalSettings.RcoRCardM5SystemSetting.CreateRcoCardDetail(_cardid, _accessgroupvisitorid, _rcocardname, rcoBookingtimes)
            If rcowebapiresponse.IsSuccess = True Then
                rcopinnumber = rcowebapiresponse.CardPinNum
                If Not (rcowebapiresponse.CardIdentityNum = String.Empty) Then
                    rcocardidentitynum = Convert.ToInt64(rcowebapiresponse.CardIdentityNum)
                End If
            Else
                ' Leaves rcopinnumber at "0" and signals failure to the timer instead.
                timertick = 1
            End If
        End If
    End Sub

    Private Sub RCOAnimationDialog_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles Me.Paint
        ' Draws at radius 20 with alpha 125 over WebCamBackColor, inset by 1 pixel on each side of
        ' the client area.
        Dim r As Integer = 20
        Dim opacity As Integer = 125
        Dim c As Color = Color.FromArgb(_localSettings.WebCamBackColor)
        Dim rc As Rectangle = ClientRectangle
        rc.X += 1
        rc.Y += 1
        rc.Width -= 2
        rc.Height -= 2
        ' fill a rounded rectangle
        Using path As GraphicsPath = GetPath(rc, r)
            Using br As Brush = New SolidBrush(Color.FromArgb(opacity, c))
                e.Graphics.FillPath(br, path)
            End Using
        End Using
    End Sub

    Protected Function GetPath(ByVal rc As Rectangle, ByVal r As Integer) As GraphicsPath
        Dim x As Integer = rc.X
        Dim y As Integer = rc.Y
        Dim w As Integer = rc.Width
        Dim h As Integer = rc.Height
        ' Doubles the radius into an arc diameter, so 20 becomes 40; it is then clamped to the
        ' height and width so the arcs fit.
        r <<= 1

        Dim p As GraphicsPath = New GraphicsPath()

        If r > 0 Then
            If r > h Then ' Fix corner radius if too big
                r = h
            End If

            If r > w Then
                r = w
            End If


            ' The four quarter arcs start at 180, 270, 0 and 90 degrees and trace the shape
            ' clockwise; CloseFigure draws the final edge back to the start.
            p.AddArc(x, y, r, r, 180, 90)                  ' top left
            p.AddArc(x + w - r, y, r, r, 270, 90)          ' top right
            p.AddArc(x + w - r, y + h - r, r, r, 0, 90)    ' lower right
            p.AddArc(x, y + h - r, r, r, 90, 90)           ' lower left

            p.CloseFigure()
        Else
            p.AddRectangle(rc)
        End If

        Return p
    End Function


    Private Sub tmrClearForm_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrClearForm.Tick
        If rcopinnumber <> "0" Then
            If Not _startSendToPipeServerThread Is Nothing Then
                If _startSendToPipeServerThread.IsAlive Then
                    _startSendToPipeServerThread.Abort()
                End If
            End If
            btnAccept.PerformClick()
        End If

        ' This check is independent of the PIN check, so either completion or failure aborts a
        ' live worker and accepts the dialog.
        If timertick = 1 Then
            If Not _startSendToPipeServerThread Is Nothing Then
                If _startSendToPipeServerThread.IsAlive Then
                    _startSendToPipeServerThread.Abort()
                End If
            End If
            btnAccept.PerformClick()
        End If
    End Sub

End Class
