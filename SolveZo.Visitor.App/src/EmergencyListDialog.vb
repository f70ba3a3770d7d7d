' Shows the current list of active visit occasions, closes itself after a countdown, and can send
' and print emergency reports. ShowDialog is the entry point: it stores the local settings that
' SetLanguage and the timer read, loads the list, then blocks in the modal loop. Each timer tick
' updates the countdown label, shows a pending print notice on the second tick, and hides the
' dialog once the configured count is reached. The buttons let the user leave early, print a copy,
' or trigger the emergency print and mail.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports SolveZo.Manager.App

Imports Alnovik.BusinessServices

Public Class EmergencyListDialog

    ''' <summary>
    ''' Ticks counted since the timer started; reset to zero whenever the dialog hides so the next
    ''' showing starts its countdown fresh.
    ''' </summary>
    Private _tick As Integer = 0

    Private _localSettings As SolveZo.BusinessObjects.SolveZoLocalSettings

    ''' <summary>
    ''' Printer name returned by PrintEmergency in emergency-only mode; a non-empty value means the
    ''' print notice is still pending, and clearing it makes the notice appear once.
    ''' </summary>
    Private _printerName As String = String.Empty

    ''' <summary>
    ''' Template whose "(s)" placeholder is replaced with the number of remaining ticks.
    ''' </summary>
    Private _textPageClose As String = String.Empty
    Private _textPrintingEmergencyReport As String = String.Empty
    Private _textPrintingCopyReport As String = String.Empty

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        _tick += 1

        ' With a countdown of 30, the first tick replaces "(s)" with 29.
        lblCountDownHeader.Text = _textPageClose.Replace("(s)", (_localSettings.EmergencyListDialogCountDown - _tick).ToString)

        If _printerName <> String.Empty Then
            ' The notice waits until the second tick, after the dialog is already on screen.
            If _tick = 2 Then
                MessageBox.Show(_textPrintingEmergencyReport & _printerName, "SolveZo Emergency", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                _printerName = String.Empty
            End If
        End If

        ' Reaching the configured count stops the timer and hides the dialog, which ends the modal
        ' ShowDialog call.
        If _tick = _localSettings.EmergencyListDialogCountDown Then
            _tick = 0
            Timer1.Stop()
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Settings must be stored first, because SetLanguage and Timer1_Tick both read them.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal lang As VisitorLanguage, ByVal solveZoLocalUserSettings As SolveZoLocalUserSettings, ByVal localSettings As SolveZoLocalSettings) As Boolean
        _localSettings = localSettings

        SetLanguage(lang)

        ' In emergency-only mode the copy and activation buttons are hidden, Exit moves into the
        ' activation button's place, and the mail is sent and the report printed as soon as the
        ' dialog opens.
        If _localSettings.EmergencyListDialog = SolveZoLocalSettings.EmergencyListDialogOptions.EmergencyOnly Then
            btnPrintCopy.Visible = False
            btnEmergencyActivation.Visible = False
            btnExit.Left = btnEmergencyActivation.Left
            Dim getList As New GetEmergencyList(_localSettings.LocationId)
            getList.SendEmergencyMail()
            _printerName = getList.PrintEmergency
        End If

        ' The countdown starts before the list is loaded, so loading time counts toward it.
        Timer1.Start()

        ' The list view is set up and its columns are created before GetCurrentList fills it.
        lvwOccasions.Init(OccasionListViewType.EmergencyOccasion, Nothing)
        lvwOccasions.SetSaveColumnInformation(False)
        lvwOccasions.SetResourse(VisitorApplication.Singleton.Resources)
        lvwOccasions.CreateColumns(solveZoLocalUserSettings)
        lvwOccasions.ForceAscending()

        GetCurrentList()

        MyBase.ShowDialog(Me.Owner)
    End Function


    Private Sub SetLanguage(ByVal lang As VisitorLanguage)
        lblHeader.Text = VisitorApplication.Singleton.Resources.Strings.EmergencyListDialog_header

        _textPageClose = VisitorApplication.Singleton.Resources.Strings.EmergencyListDialog_pageClose
        _textPrintingCopyReport = VisitorApplication.Singleton.Resources.Strings.EmergencyListDialog_msgPrintingCopy
        _textPrintingEmergencyReport = VisitorApplication.Singleton.Resources.Strings.EmergencyListDialog_msgPrintingEmergency

        btnExit.Text = lang.GetElementValue("EmergencyListExit")
        btnPrintCopy.Text = lang.GetElementValue("EmergencyListPrintACopy")
        btnEmergencyActivation.Text = lang.GetElementValue("EmergencyListActivation")
        ' Shows the full count before the first tick arrives.
        lblCountDownHeader.Text = _textPageClose.Replace("(s)", _localSettings.EmergencyListDialogCountDown.ToString)
    End Sub

    Private Sub GetCurrentList()

        Dim globalSettings As SolveZoGlobalSettings = VisitorApplication.Singleton.GlobalSettings

        ' Requests images, only visits active under the global date settings, and only
        ' user-defined fields.
        Dim listOptions As New IVisitOccasionServices.GetListOptions
        listOptions.GetImages = True
        listOptions.SetDateFilterActiveVisits(globalSettings)
        listOptions.FieldFilter = IVisitOccasionServices.FieldFilterType.UserDefinedOnly

        Dim session = New ServiceSession()
        Dim getListService = New BsOccasionGetList(globalSettings.UserDefinedFields, listOptions)
        session.ExecuteDataContextService(getListService)

        Dim visits As New List(Of VisitOccasion)
        visits = getListService.Result

        lvwOccasions.Items.Clear()

        For Each occasion As VisitOccasion In visits
            lvwOccasions.AddOccasion(occasion, False)
        Next

        ' The list view is left empty in both branches.
        If visits.Count = 0 Then
            'Create a empty visit to force ColumnWidht
            Dim emptyVisit = New VisitOccasion
            lvwOccasions.AddOccasion(emptyVisit, False)
            lvwOccasions.Items.Clear()
        End If
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        ' Same reset as at the end of the countdown, so a later showing starts from zero.
        _tick = 0
        Timer1.Stop()
        Me.Hide()
    End Sub

    Private Sub btnPrintCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintCopy.Click
        Dim getList As New GetEmergencyList(_localSettings.LocationId)
        ' Each click prints through a new GetEmergencyList, and the returned printer name is
        ' appended to the message.
        MessageBox.Show(_textPrintingCopyReport & getList.PrintEmergency(), "SolveZo Emergency", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    Private Sub btnEmergencyActivation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmergencyActivation.Click
        Dim getList As New GetEmergencyList(_localSettings.LocationId)
        ' Activation prints the list first, then sends the emergency mail.
        getList.PrintEmergencyListDialog()
        getList.SendEmergencyMail()
    End Sub

    Private Sub EmergencyListDialog_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' Draws a solid black border around the client area on every repaint.
        ControlPaint.DrawBorder(e.Graphics, Me.ClientRectangle, Color.Black, ButtonBorderStyle.Solid)
    End Sub

End Class
