' Waits for a card read delivered over a named pipe, then looks up or creates that card's record
' through the global settings' card system and accepts the dialog. The constructor opens a
' listening pipe with a unique name and starts a background thread that announces that name to a
' fixed server pipe every half second, so the server can reply to this dialog. Replies arrive in
' PipeMessage, which moves onto the UI thread, queries the card and fills the public result
' fields. It then clicks Accept and tears down the pipe and the thread.
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework
Imports System.Threading

Public Class RcoScanDailog
    Private mtick As Integer = 0
    Private _globalSettings As SolveZoGlobalSettings
    Private _localSettings As SolveZoLocalSettings
    Public _language As VisitorLanguage
    ''' <summary>
    ''' "0" marks "no pin known"; if it still holds "0" after the lookup, PipeMessage creates a new
    ''' card instead.
    ''' </summary>
    Public rcopinnumber As String = "0"
    Public rcocardidentitynum As Int64 = 0
    Public rcowebapiresponse As WebServiceApiResponse
    Public _accessgroupvisitorid As Integer
    Private _pipeManager As NamedPipeManager
    ''' <summary>
    ''' Set once in InitPipeManager and sent with every announcement, so the server knows where to
    ''' send the card read.
    ''' </summary>
    Private _listenServer As String = String.Empty
    Private _startSendToPipeServerThread As System.Threading.Thread = Nothing
    ''' <summary>
    ''' Checked on each pass of the announcement loop; ClosePipeManager clears it to end the loop.
    ''' </summary>
    Private _runThread As Boolean = True
    Private _rcocardname As String = String.Empty

    Public Sub New(ByVal globalSettings As SolveZoGlobalSettings, ByVal language As VisitorLanguage, ByVal accessgroupvisitorid As Integer, ByVal rcocardname As String)
        InitializeComponent()
        _globalSettings = globalSettings
        _language = language
        _accessgroupvisitorid = accessgroupvisitorid
        _rcocardname = rcocardname
        ' Listening begins in the constructor, before Load has filled in the labels.
        InitPipeManager()
    End Sub

    Private Sub RcoScanDailog_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = _language.GetElementValue("Card activation")
        lblInfoTextHeader.Text = _language.GetElementValue("Card activation")
        lblInfoText.Text = _language.GetElementValue("Activate your pass card in RFID reader To the right. Wait for green light before remove card.")
        lblTryAgain.Text = String.Empty
        btnCancel.Text = ManagerApplication.Singleton.Resources.Strings.ButtonCancel
        txtCardId.Text = ""
    End Sub
    Private Sub InitPipeManager()
        _pipeManager = New NamedPipeManager
        Dim guid As System.Guid = System.Guid.NewGuid()
        ' The GUID suffix gives each dialog instance its own pipe name, so open dialogs don't
        ' collide.
        _listenServer = "SolveZo_Pipe_RcoCardRead_Server_" & guid.ToString()
        _pipeManager.StartListen(_listenServer)
        AddHandler Me._pipeManager.PipeMessage, AddressOf Me.PipeMessage

        _runThread = True
        ' Marked as a background thread so it does not keep the process alive once the dialog is
        ' gone.
        _startSendToPipeServerThread = New Thread(AddressOf Me.StartSendToPipeServer)
        _startSendToPipeServerThread.IsBackground = True
        _startSendToPipeServerThread.Start()
    End Sub
    Private Sub StartSendToPipeServer()
        ' A failed send is logged and the loop carries on with the next attempt.
        Do While (_runThread)
            Try
                SendToPipeServer()
                System.Threading.Thread.Sleep(500)
            Catch ex As Exception
                LogEvent.AddEventLog(Me, "RCO:StartSendToPipeServer:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' Sends "server:&lt;listen pipe name&gt;" to the fixed server pipe through a new
    ''' NamedPipeManager on each call.
    ''' </summary>
    Private Sub SendToPipeServer()
        Dim data As String = String.Empty
        data = String.Format("server:{0}", _listenServer)

        Dim outboundPipe As New NamedPipeManager()
        outboundPipe.Send(data, "SolveZo_Pipe_Rco_Server", 1000)
    End Sub


    Private Sub ClosePipeManager()
        If Me._pipeManager IsNot Nothing Then
            RemoveHandler Me._pipeManager.PipeMessage, AddressOf Me.PipeMessage
            Me._pipeManager.StopListen()
        End If
        ' Clearing the field makes a later call, such as the one from Disposed, skip the
        ' unregister step.
        Me._pipeManager = Nothing
        _runThread = False
        Try
            If Not _startSendToPipeServerThread Is Nothing Then
                If _startSendToPipeServerThread.IsAlive Then
                    _startSendToPipeServerThread.Abort()
                End If
            End If
        Catch ex As Exception
            LogEvent.AddEventLog(Me, "RCO:ClosePipeManager:" & ex.Message, "SolveZo", EventLogEntryType.Information, 0)
            Threading.Thread.Sleep(550)
        Finally
            _startSendToPipeServerThread = Nothing
        End Try
        SendToPipeServer()
    End Sub
    Private Delegate Sub PipeMessageDelegate(ByVal NewMessage As String)
    Private Sub PipeMessage(ByVal data As String)
        'data sent from the pipe server
        Try
            ' Pipe events arrive off the UI thread, so the call is re-entered on the UI thread
            ' with the same data.
            If InvokeRequired Then
                Invoke(New PipeMessageDelegate(AddressOf PipeMessage), New Object() {data})
            Else
                txtCardId.Text = data
                ' An empty message is ignored and the dialog keeps waiting.
                If txtCardId.Text <> "" Then
                    lblTryAgain.Text = String.Empty
                    rcowebapiresponse = _globalSettings.RcoRCardM5SystemSetting.GetRcoCardDetail(txtCardId.Text, _accessgroupvisitorid)
                    If rcowebapiresponse.IsSuccess Then
                        rcopinnumber = rcowebapiresponse.CardPinNum
                        ' An empty identity leaves the earlier value in place, 0 if none was set;
                        ' for example, "12345" becomes 12345.
                        If rcowebapiresponse.CardIdentityNum <> String.Empty Then
                            'convert from sstring to int64
                            rcocardidentitynum = Convert.ToInt64(rcowebapiresponse.CardIdentityNum)
                        End If
                    End If
                    ' Covers both a failed lookup and a successful lookup that returned pin "0".
                    If rcopinnumber = "0" Then
                        ' Date.Today is midnight, so the booking starts at 00:00 today;
                        ' ApplyVaildDates turns the current time into the period end.
                        Dim startdate As DateTime = Date.Today
                        Dim enddate As DateTime = Date.Now
                        Dim timeperiodend As DateTime = ValidDateManager.ApplyVaildDates(_globalSettings, startdate, enddate)
                        Dim bookingtime As String = ValidDateManager.GetRCOtimeBooking(startdate.Date, startdate.TimeOfDay, timeperiodend.TimeOfDay)
                        rcowebapiresponse = _globalSettings.RcoRCardM5SystemSetting.CreateRcoCardDetail(txtCardId.Text, _accessgroupvisitorid, _rcocardname, bookingtime)
                        rcopinnumber = rcowebapiresponse.CardPinNum
                        If rcowebapiresponse.CardIdentityNum <> String.Empty Then
                            'convert from sstring to int64
                            rcocardidentitynum = Convert.ToInt64(rcowebapiresponse.CardIdentityNum)
                        End If
                        ' Both branches accept the dialog and then shut down the pipe, so only the
                        ' first non-empty card read is handled.
                        btnAccept.PerformClick()
                        ClosePipeManager()
                    Else
                        'pass card already exist so we cant create new one
                        btnAccept.PerformClick()
                        ClosePipeManager()
                    End If
                End If
            End If
        Catch ex As Exception
            ' Errors, including a non-numeric identity that Convert.ToInt64 rejects, are logged
            ' and the dialog stays open.
            LogEvent.AddEventLog("RCO:PipeMessage", ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try
    End Sub


    ''' <summary>
    ''' Also covers the case where the dialog closes without any card read, so the thread and
    ''' listener still stop.
    ''' </summary>
    Private Sub RcoScanDailog_Disposed(sender As Object, e As EventArgs) Handles MyBase.Disposed
        ClosePipeManager()
    End Sub


End Class
