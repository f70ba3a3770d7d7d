' Shows a GDPR notice in the visitor's language in an embedded browser, with either agree and
' disagree buttons or a single close button, plus an optional e-mail field. ShowMe must run before
' either button is clicked, because it stores the language, settings and mode that the click
' handlers and SendMail read. Each button hides the control and records the choice in
' IsConsentAgreed. Both handlers then pass any entered address, with the shown document, to the
' SendGDPRMail command.
#Region " Imports "

Imports System.ComponentModel.TypeConverter

Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

#End Region

Public Class GDPRInfoUI

#Region " Members "

    Private _langauge As VisitorLanguage = Nothing
    Private _mGDPRSettings As GDPRSettings = Nothing
    ''' <summary>
    ''' Carries the flag that ShowMe received, so listeners know where the notice was opened from.
    ''' </summary>
    Public Event GDPRUIClosed(ByVal isFromStartPage As Boolean)
    ''' <summary>
    ''' Reset to False by every ShowMe and set True only by btnAgree.
    ''' </summary>
    Public IsConsentAgreed As Boolean = False
    Dim _isConsent As Boolean = False
    Dim _isfromstartpage As Boolean = False
    Dim _plainText As Label
#End Region

#Region " Public Methods "
    ''' <summary>
    ''' Shows the GDPR Page.
    ''' </summary>
    Public Sub ShowMe(ByVal langauge As VisitorLanguage, ByVal mGDPRSettings As GDPRSettings, ByVal isConsent As Boolean, Optional ByVal isfromstartpage As Boolean = False)
        _langauge = langauge
        _mGDPRSettings = mGDPRSettings
        _isConsent = isConsent
        _isfromstartpage = isfromstartpage
        ' Takes the first document whose LanguageID matches; with no match, an empty HTML body is
        ' shown.
        Dim document As GDPRDocument = _mGDPRSettings.GDPRDocumentList.Where(Function(a) a.LanguageID = _langauge.ID).FirstOrDefault()
        Dim text As String = "<html><body>" & vbNewLine & _
                             "</body></html>"
        If document IsNot Nothing Then
            text = String.Format("<html><body>" & vbNewLine & _
                                 "{0}" & vbNewLine & _
                                 "</body></html>", document.GDPRDocumentText)
        End If
        WebBrowser1.Navigate("about:blank")
        If WebBrowser1.Document Is Nothing Then
            ' A WebBrowser without an engine (Mono) opens no document: the notice is shown as
            ' plain text in the browser's place instead.
            If _plainText Is Nothing Then _plainText = New Label With {.Bounds = WebBrowser1.Bounds, .Anchor = WebBrowser1.Anchor, .BackColor = Color.White, .UseMnemonic = False} : ShadowPanel1.Controls.Add(_plainText) : _plainText.BringToFront()
            ' The regex strips every tag and HtmlDecode turns entities into characters. The label
            ' is created once and reused on later calls.
            _plainText.Text = Net.WebUtility.HtmlDecode(System.Text.RegularExpressions.Regex.Replace(text, "<[^>]*>", String.Empty)).Trim()
        Else
            WebBrowser1.Document.OpenNew(False)
            WebBrowser1.Document.Write((text))
            WebBrowser1.Refresh()
        End If

        ' Without consent mode, btnAgree serves as the close button with a Close caption.
        If isConsent = True Then
            btnAgree.Visible = True
            btnDisagree.Visible = True
            btnAgree.Text = _langauge.GetElementValue("AgreeButton")
            btnDisagree.Text = _langauge.GetElementValue("DisagreeButton")
        Else
            btnAgree.Visible = True
            btnDisagree.Visible = False
            btnAgree.Text = _langauge.GetElementValue("CloseButton")
        End If

        IsConsentAgreed = False
        MyBase.Visible = True
        MyBase.BringToFront()
        MyBase.Select()
        If _mGDPRSettings.SendMailActivated = True Then
            lblGDPRMailID.Text = _langauge.GetElementValue("EmailForGDPRText")
            ' The field starts out holding its own watermark text, which SendMail treats as no
            ' address.
            txtGDPRMailID.Text = _langauge.GetElementValue("HelpTextLabel")
            txtGDPRMailID.WatermarkText = _langauge.GetElementValue("HelpTextLabel")
            lblGDPRMailID.Visible = True
            pnlGDPRMailID.Visible = True
            pnlGDPRMailID.Left = lblGDPRMailID.Right + 2
            ' When the text box runs into the buttons, the panel shrinks to fit; for example, a
            ' footer of 800, panel left of 300 and buttons 250 wide give a width of 230.
            If txtGDPRMailID.Right >= tlpButtons.Left Then
                pnlGDPRMailID.Width = pnlFooter.Width - pnlGDPRMailID.Left - tlpButtons.Width - 20
                txtGDPRMailID.Width = pnlGDPRMailID.Width
            End If
            txtGDPRMailID.Font = lblGDPRMailID.Font
            txtGDPRMailID.Select()
        Else
            lblGDPRMailID.Visible = False
            pnlGDPRMailID.Visible = False
        End If

    End Sub

#End Region

#Region " Private Methods "

    Private Sub btnAgree_Click(sender As Object, e As EventArgs) Handles btnAgree.Click
        IsConsentAgreed = True
        MyBase.Visible = False
        ' GDPRUIClosed is raised only when the button acted as Close, not as Agree.
        If _isConsent = False Then
            RaiseEvent GDPRUIClosed(_isfromstartpage)
        End If
        SendMail()
    End Sub

    Private Sub btnDisagree_Click(sender As Object, e As EventArgs) Handles btnDisagree.Click
        IsConsentAgreed = False
        MyBase.Visible = False
        SendMail()
    End Sub

    Private Sub SendMail()
        ' Mails only when sending is enabled and the field holds something other than blanks or
        ' the watermark text.
        If _mGDPRSettings.SendMailActivated = True AndAlso txtGDPRMailID.Text.Trim() <> String.Empty AndAlso txtGDPRMailID.Text <> txtGDPRMailID.WatermarkText Then
            VisitorApplication.Singleton.Commands.SendGDPRMail.Execute(txtGDPRMailID.Text.Trim(), WebBrowser1.DocumentText)
        End If
    End Sub
#End Region

End Class
