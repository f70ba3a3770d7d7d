Imports SolveZo.BusinessObjects
Imports System.Threading
Imports SolveZo.Common

''' <summary>
''' Issues a physical RCO access card at sign-in: the visitor holds the card at the RFID reader,
''' the scanner program (RCO reader service, pipe "SolveZo_Pipe_Rco_Server") passes the card ID
''' back over this dialog's own pipe, and RCOAnimationDialog then fetches or creates the card's
''' PIN for the visitor's access group. Cancel leaves rcopinnumber empty.
''' </summary>
Public Class RCODialog
    Inherits Form

    Private ReadOnly _globalSettings As SolveZoGlobalSettings
    Private ReadOnly _localSettings As SolveZoLocalSettings
    Private ReadOnly _language As VisitorLanguage
    Private ReadOnly _accessgroupvisitorid As Integer
    Private ReadOnly _visitorName As String
    Private _pipeManager As NamedPipeManager
    Private ReadOnly _listenServer As String = "SolveZo_Pipe_Manager_Server_Rco_" & Guid.NewGuid.ToString

    Public rcopinnumber As String = String.Empty
    Public rcocardidentitynum As Int64 = 0
    Public rcowebapiresponse As WebServiceApiResponse

    Private ReadOnly _lblHeader As New Label With {.Dock = DockStyle.Top, .Height = 60, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Microsoft Sans Serif", 20.0!, FontStyle.Bold)}
    Private ReadOnly _lblInfo As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Microsoft Sans Serif", 16.0!)}
    Private WithEvents _btnCancel As New Alnovik.ApplicationFramework.VisualButton With {.Dock = DockStyle.Bottom, .Height = 60}

    Private Delegate Sub PipeMessageDelegate(ByVal data As String)

    Public Sub New(ByVal globalSettings As SolveZoGlobalSettings, ByVal localSettings As SolveZoLocalSettings, ByVal language As VisitorLanguage, ByVal accessgroupvisitorid As Integer, ByVal visitorName As String)
        _globalSettings = globalSettings
        _localSettings = localSettings
        _language = language
        _accessgroupvisitorid = accessgroupvisitorid
        _visitorName = visitorName
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        TopMost = True
        ClientSize = New Size(654, 338)
        BackColor = Color.FromArgb(localSettings.WebCamBackColor)
        Controls.Add(_lblInfo)
        Controls.Add(_lblHeader)
        Controls.Add(_btnCancel)
        _lblHeader.Text = language.GetElementValue("Card activation")
        _lblInfo.Text = language.GetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.")
        _btnCancel.Text = language.GetElementValue("Cancel")
    End Sub

    Private Sub RCODialog_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        _pipeManager = New NamedPipeManager
        AddHandler _pipeManager.PipeMessage, AddressOf PipeMessage
        _pipeManager.StartListen(_listenServer)
        Dim t As New Thread(Sub() Call New NamedPipeManager().Send("server:" & _listenServer, "SolveZo_Pipe_Rco_Server", 1000))
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub PipeMessage(ByVal data As String)
        If InvokeRequired Then
            BeginInvoke(New PipeMessageDelegate(AddressOf PipeMessage), data)
            Return
        End If
        Dim cardId As String = data.Trim()
        If cardId = String.Empty OrElse DialogResult <> DialogResult.None Then Return
        RemoveHandler _pipeManager.PipeMessage, AddressOf PipeMessage
        _pipeManager.StopListen()
        Using anim As New RCOAnimationDialog(_globalSettings, _localSettings, _language, _accessgroupvisitorid, cardId, _visitorName)
            anim.ShowDialog(Me)
            rcowebapiresponse = anim.rcowebapiresponse
            If rcowebapiresponse IsNot Nothing AndAlso rcowebapiresponse.IsSuccess Then
                rcopinnumber = anim.rcopinnumber
                rcocardidentitynum = anim.rcocardidentitynum
            End If
        End Using
        If rcowebapiresponse Is Nothing Then rcowebapiresponse = New WebServiceApiResponse With {.IsSuccess = False}
        DialogResult = DialogResult.Yes
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles _btnCancel.Click
        RemoveHandler _pipeManager.PipeMessage, AddressOf PipeMessage
        _pipeManager.StopListen()
        DialogResult = DialogResult.Cancel
    End Sub

End Class
