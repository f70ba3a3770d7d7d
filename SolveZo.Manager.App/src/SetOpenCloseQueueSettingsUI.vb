' Edits the queue's open and break times for each weekday and a closed-queue message for each
' language, then saves them through BsLocalSettingsSave. Each weekday 0 (Sunday) to 6 has an
' open-times check box, a break-times check box and hour and minute combo boxes. All of these are
' reached by name: a field prefix plus the day digit is looked up with Controls.Find. The
' constructor fills the language list, then setList copies the stored settings into the controls,
' and the check box handlers enable and reset the matching combos. On OK, getList rebuilds the
' settings list from the controls, and the code validates it, stores the message for the selected
' language, saves, and passes the settings to ManagerApplication.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

Public Class SetOpenCloseQueueSettingsUI
    ''' <summary>
    ''' The settings object passed in; btnOk_Click writes the edited message into it and saves it.
    ''' </summary>
    Private _localSettings As SolveZoLocalSettings
    ''' <summary>
    ''' Taken from the settings in the constructor; setList reads it and btnOk_Click clears and
    ''' refills it from the controls.
    ''' </summary>
    Private _lstOpenCloseQueueSetting As List(Of OpenCloseQueueSetting)
    ''' <summary>
    ''' Name prefixes for the per-day combos; adding the day digit gives a control name, e.g.
    ''' strCmbOpenStartTimeHour &amp; 3 gives "cmbOpenStartTimeHour3".
    ''' </summary>
    Dim strCmbOpenStartTimeHour As String = "cmbOpenStartTimeHour"
    Dim strCmbOpenStartTimeMinute As String = "cmbOpenStartTimeMinute"
    Dim strCmbOpenCloseTimeHour As String = "cmbOpenCloseTimeHour"
    Dim strCmbOpenCloseTimeMinute As String = "cmbOpenCloseTimeMinute"
    Dim strCmbBreakStartTimeHour As String = "cmbBreakStartTimeHour"
    Dim strCmbBreakStartTimeMinute As String = "cmbBreakStartTimeMinute"
    Dim strCmbBreakCloseTimeHour As String = "cmbBreakCloseTimeHour"
    Dim strCmbBreakCloseTimeMinute As String = "cmbBreakCloseTimeMinute"

    ''' <summary>
    ''' Check box prefixes built the same way; Localize shows that suffix 0 is Sunday and 6 is
    ''' Saturday, matching DayNo.
    ''' </summary>
    Dim strChkOpenTimes As String = "chkOpenTimes"
    Dim strChkBreakTimes As String = "chkBreakTimes"

    Public Sub New(ByRef LocalSettings As SolveZoLocalSettings)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _localSettings = LocalSettings
        ' setList reads this list below, so it must be assigned before that call.
        _lstOpenCloseQueueSetting = LocalSettings.OpenCloseQueueSettings

        ' LoadLanguage must run before setList, because setList reads cmbLanguage.SelectedItem to
        ' choose which message to show.
        LoadLanguage()
        setList()

    End Sub

    Private Sub LoadLanguage()
        cmbLanguage.Items.Clear()
        ' The items are VisitorLanguage objects; cmbLanguage_Format supplies their displayed text.
        For Each lan As SolveZo.BusinessObjects.VisitorLanguage In ManagerApplication.Singleton.GlobalSettings.VisitorScreenLanguage.LanguageList
            cmbLanguage.Items.Add(lan)
        Next
        ' Setting index 0 needs at least one language in the list. It also raises
        ' SelectedIndexChanged, which loads that language's message before setList sets it again.
        cmbLanguage.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Runs from the Load handler, so the translated texts replace the designer texts before the
    ''' form is shown.
    ''' </summary>
    Public Sub Localize()
        Dim manStr As Common.ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        hdrTop.InfoHeaderText = manStr.SetOpenCloseQueueSettingsUI_hdrTopInfoHeaderText
        hdrTop.InfoText = manStr.SetOpenCloseQueueSettingsUI_hdrTopInfoText
        Me.Text = manStr.SetOpenCloseQueueSettingsUI_hdrTopInfoText
        Me.lblMessage.Text = manStr.SetOpenCloseQueueSettingsUI_messageLabelText
        Me.lblOpentimes.Text = manStr.SetOpenCloseQueueSettingsUI_opentimesLabeltext
        Me.lblClosedbreak.Text = manStr.SetOpenCloseQueueSettingsUI_closedbreakLabeltext
        ' Day check boxes 0 to 6 run from Sunday to Saturday, the same numbering that DayNo and
        ' the control name suffixes use.
        Me.chkOpenTimes0.Text = manStr.SetOpenCloseQueueSettingsUI_Chksundaytext
        Me.chkOpenTimes1.Text = manStr.SetOpenCloseQueueSettingsUI_Chkmondaytext
        Me.chkOpenTimes2.Text = manStr.SetOpenCloseQueueSettingsUI_Chktuesdaytext
        Me.chkOpenTimes3.Text = manStr.SetOpenCloseQueueSettingsUI_Chkwednesdaytext
        Me.chkOpenTimes4.Text = manStr.SetOpenCloseQueueSettingsUI_Chkthursdaytext
        Me.chkOpenTimes5.Text = manStr.SetOpenCloseQueueSettingsUI_Chkfridaytext
        Me.chkOpenTimes6.Text = manStr.SetOpenCloseQueueSettingsUI_Chksaturdaytext
        Me.lblLanguage.Text = manStr.SetOpenCloseQueueSettingsUI_lblLanguagetext
        btnOk.Text = manStr.ButtonOK
        btnCancel.Text = manStr.ButtonCancel
        'set message position after translation
        txtMessage.Left = lblMessage.Right + 5
        manStr = Nothing
    End Sub


    ''' <summary>
    ''' Maps 0 to 6 onto Sunday to Saturday; any other number returns "Day".
    ''' </summary>
    Private Function getDayNameByDayNo(ByVal dayno As Integer) As String
        If dayno = 0 Then
            Return "Sunday"
        ElseIf dayno = 1 Then
            Return "Monday"
        ElseIf dayno = 2 Then
            Return "Tuesday"
        ElseIf dayno = 3 Then
            Return "Wednesday"
        ElseIf dayno = 4 Then
            Return "Thursday"
        ElseIf dayno = 5 Then
            Return "Friday"
        ElseIf dayno = 6 Then
            Return "saturday"
        End If
        Return "Day"
    End Function

    ''' <summary>
    ''' Rebuilds the list from all seven days. Each call appends at most one entry, so the list ends
    ''' with between 0 and 7 entries, one for each day whose open box is checked.
    ''' </summary>
    Private Sub getList()
        getOpenCloseQueueSetting(0)
        getOpenCloseQueueSetting(1)
        getOpenCloseQueueSetting(2)
        getOpenCloseQueueSetting(3)
        getOpenCloseQueueSetting(4)
        getOpenCloseQueueSetting(5)
        getOpenCloseQueueSetting(6)

    End Sub
    ''' <summary>
    ''' Pushes the stored settings into the controls, then loads the message for the selected
    ''' language.
    ''' </summary>
    Private Sub setList()
        ' Entries are applied in list order; a day with no entry keeps its controls as the
        ' designer left them.
        For Each obj As OpenCloseQueueSetting In _lstOpenCloseQueueSetting
            setOpenCloseQueueSetting(obj)
        Next
        ''----------------------Message-----------------
        txtMessage.rtb.WordWrap = False
        ' The English text is set first and serves as the fallback; the Select below replaces it
        ' with the selected language's text.
        txtMessage.RichText = _localSettings.OpenCloseQueueMessageEng
        ' The IDs must match VisitorLanguage IDs exactly; any other ID falls through to the
        ' English message.
        Select Case CType(cmbLanguage.SelectedItem, SolveZo.BusinessObjects.VisitorLanguage).ID
            Case "_language_id_swe"
                txtMessage.RichText = _localSettings.OpenCloseQueueMessageSwe
            Case "_language_id_no"
                txtMessage.RichText = _localSettings.OpenCloseQueueMessageNor
            Case "_language_id_den"
                txtMessage.RichText = _localSettings.OpenCloseQueueMessageDen
            Case "_language_id_ger"
                txtMessage.RichText = _localSettings.OpenCloseQueueMessageGer
            Case "_language_id_pol"
                txtMessage.RichText = _localSettings.OpenCloseQueueMessagePol
            Case "_language_id_aus"
                txtMessage.RichText = _localSettings.OpenCloseQueueMessageAus
            Case "_language_id_fin"
                txtMessage.RichText = _localSettings.OpenCloseQueueMessageFin
            Case "_language_id_lat"
                txtMessage.RichText = _localSettings.OpenCloseQueueMessageLat
            Case "_language_id_est"
                txtMessage.RichText = _localSettings.OpenCloseQueueMessageEst
            Case "_language_id_itl"
                txtMessage.RichText = _localSettings.OpenCloseQueueMessageItl
            Case Else
                txtMessage.RichText = _localSettings.OpenCloseQueueMessageEng
        End Select
    End Sub

    ''' <summary>
    ''' Fills all eight combos of one day with hour items 00-23 or minute items 00-59, each reset to
    ''' "00".
    ''' </summary>
    Private Sub fillDayWiseComboBoxes(ByVal dayNo As Integer)
        setComboBoxValidItemValues(strCmbOpenStartTimeHour & dayNo, getComboBoxValidItemValues(23))
        setComboBoxValidItemValues(strCmbOpenStartTimeMinute & dayNo, getComboBoxValidItemValues(59))
        setComboBoxValidItemValues(strCmbOpenCloseTimeHour & dayNo, getComboBoxValidItemValues(23))
        setComboBoxValidItemValues(strCmbOpenCloseTimeMinute & dayNo, getComboBoxValidItemValues(59))

        setComboBoxValidItemValues(strCmbBreakStartTimeHour & dayNo, getComboBoxValidItemValues(23))
        setComboBoxValidItemValues(strCmbBreakStartTimeMinute & dayNo, getComboBoxValidItemValues(59))
        setComboBoxValidItemValues(strCmbBreakCloseTimeHour & dayNo, getComboBoxValidItemValues(23))
        setComboBoxValidItemValues(strCmbBreakCloseTimeMinute & dayNo, getComboBoxValidItemValues(59))
    End Sub

    ''' <summary>
    ''' Builds the zero-padded strings from 0 to maxValue inclusive; 23 gives 24 items "00" to "23",
    ''' and 59 gives 60 items "00" to "59".
    ''' </summary>
    Private Function getComboBoxValidItemValues(ByVal maxValue As Integer) As List(Of String)
        Dim lstNumbers As New List(Of String)
        For i As Integer = 0 To maxValue
            lstNumbers.Add(i.ToString("00"))
        Next
        Return lstNumbers
    End Function

    Private Sub setComboBoxValidItemValues(ByVal cmbName As String, ByVal lstValues As List(Of String))
        ' Passing True searches nested containers too, so combos inside panels are found. Only the
        ' first match is used, and a name with no control is skipped without error.
        Dim cmbBoxes() As Control = Me.Controls.Find(cmbName, True)
        If cmbBoxes.Length > 0 Then
            Dim cmbBox As ComboBox = cmbBoxes(0)
            cmbBox.Items.Clear()
            For Each item As String In lstValues
                cmbBox.Items.Add(item)
            Next
            ' Selecting index 0 resets the combo to "00".
            cmbBox.SelectedIndex = 0
        End If
    End Sub

    Private Sub setOpenCloseQueueSetting(ByVal obj As OpenCloseQueueSetting)
        ' Check boxes are set before the combos. A change fires the CheckedChanged handler, which
        ' refills the day's combos and resets them to "00", so setting the combos first would lose
        ' their values.
        setCheckBoxValue(strChkOpenTimes & obj.DayNo, obj.IsOpenTimes)
        setCheckBoxValue(strChkBreakTimes & obj.DayNo, obj.IsBreakTimes)
        If obj.IsOpenTimes Then
            ' Times are "HH:mm" strings; "08:30" splits into "08" and "30". Each part must equal a
            ' zero-padded combo item to be selected.
            setComboValue(strCmbOpenStartTimeHour & obj.DayNo, obj.OpenStartTime.Split(":")(0))
            setComboValue(strCmbOpenStartTimeMinute & obj.DayNo, obj.OpenStartTime.Split(":")(1))
            setComboValue(strCmbOpenCloseTimeHour & obj.DayNo, obj.OpenCloseTime.Split(":")(0))
            setComboValue(strCmbOpenCloseTimeMinute & obj.DayNo, obj.OpenCloseTime.Split(":")(1))
        End If
        ' Here the break times are applied whether or not IsOpenTimes is set.
        If obj.IsBreakTimes Then
            setComboValue(strCmbBreakStartTimeHour & obj.DayNo, obj.BreakStartTime.Split(":")(0))
            setComboValue(strCmbBreakStartTimeMinute & obj.DayNo, obj.BreakStartTime.Split(":")(1))
            setComboValue(strCmbBreakCloseTimeHour & obj.DayNo, obj.BreakCloseTime.Split(":")(0))
            setComboValue(strCmbBreakCloseTimeMinute & obj.DayNo, obj.BreakCloseTime.Split(":")(1))
        End If
    End Sub

    ''' <summary>
    ''' Reads one day's controls into a new setting and appends it only when the open box is
    ''' checked. Break times are also read only in that case, so a day with just the break box
    ''' checked adds no entry. No value is returned, and getList ignores the result.
    ''' </summary>
    Private Function getOpenCloseQueueSetting(ByVal dayNo As Integer) As Integer
        Dim obj As New OpenCloseQueueSetting
        obj.DayNo = dayNo

        obj.IsOpenTimes = getCheckBoxValue(strChkOpenTimes & dayNo)
        If obj.IsOpenTimes Then
            ' An hour "09" and a minute "05" give "09:05", the same format that
            ' setOpenCloseQueueSetting splits.
            obj.OpenStartTime = getComboValue(strCmbOpenStartTimeHour & dayNo) & ":" & getComboValue(strCmbOpenStartTimeMinute & dayNo)
            obj.OpenCloseTime = getComboValue(strCmbOpenCloseTimeHour & dayNo) & ":" & getComboValue(strCmbOpenCloseTimeMinute & dayNo)

            obj.IsBreakTimes = getCheckBoxValue(strChkBreakTimes & dayNo)
            If obj.IsBreakTimes Then
                obj.BreakStartTime = getComboValue(strCmbBreakStartTimeHour & dayNo) & ":" & getComboValue(strCmbBreakStartTimeMinute & dayNo)
                obj.BreakCloseTime = getComboValue(strCmbBreakCloseTimeHour & dayNo) & ":" & getComboValue(strCmbBreakCloseTimeMinute & dayNo)
            End If
            _lstOpenCloseQueueSetting.Add(obj)
        End If
    End Function

    ''' <summary>
    ''' Returns the selected item's text, or "" when no control has that name.
    ''' </summary>
    Private Function getComboValue(ByVal cmbName As String) As String
        Dim cmbBoxes() As Control = Me.Controls.Find(cmbName, True)
        If cmbBoxes.Length > 0 Then
            Dim cmbBox As ComboBox = cmbBoxes(0)
            Return cmbBox.SelectedItem.ToString()
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Returns Nothing when the name is not found. The check box handlers use the result directly,
    ''' so all four combos of each day must exist.
    ''' </summary>
    Private Function getComboBoxByName(ByVal cmbName As String) As ComboBox
        Dim cmbBoxes() As Control = Me.Controls.Find(cmbName, True)
        If cmbBoxes.Length > 0 Then
            Dim cmbBox As ComboBox = cmbBoxes(0)
            Return cmbBox
        End If
        Return Nothing
    End Function

    Private Sub setComboValue(ByVal cmbName As String, ByVal cmbValue As String)
        Dim cmbBoxes() As Control = Me.Controls.Find(cmbName, True)
        If cmbBoxes.Length > 0 Then
            Dim cmbBox As ComboBox = cmbBoxes(0)
            ' Selection works by matching the string against the combo's items.
            cmbBox.SelectedItem = cmbValue
        End If
    End Sub

    ''' <summary>
    ''' Returns False for a missing control, so a day without that check box counts as unchecked.
    ''' </summary>
    Private Function getCheckBoxValue(ByVal chkBoxName As String) As Boolean
        Dim chkBoxes() As Control = Me.Controls.Find(chkBoxName, True)
        If chkBoxes.Length > 0 Then
            Dim chkBox As CheckBox = chkBoxes(0)
            Return chkBox.Checked
        End If
        Return False
    End Function

    Private Sub setCheckBoxValue(ByVal chkBoxName As String, ByVal chkBoxValue As Boolean)
        Dim chkBoxes() As Control = Me.Controls.Find(chkBoxName, True)
        If chkBoxes.Length > 0 Then
            Dim chkBox As CheckBox = chkBoxes(0)
            chkBox.Checked = chkBoxValue
        End If
    End Sub


    '-------------------------------------------------------------------------------

    Private Sub SetOpenCloseQueueSettingsUI_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Localize()
    End Sub

    ''' <summary>
    ''' Shared by all seven open-times boxes. The day comes from Tag, which must hold the same digit
    ''' as the control's name suffix.
    ''' </summary>
    Private Sub chkOpenTimes_CheckedChanged(sender As Object, e As EventArgs) Handles chkOpenTimes1.CheckedChanged, chkOpenTimes0.CheckedChanged, chkOpenTimes6.CheckedChanged, chkOpenTimes5.CheckedChanged, chkOpenTimes4.CheckedChanged, chkOpenTimes3.CheckedChanged, chkOpenTimes2.CheckedChanged
        Dim chkBox As CheckBox = CType(sender, CheckBox)
        Dim status As Boolean = chkBox.Checked
        Dim dayNo As Integer = Convert.ToInt32(chkBox.Tag)

        ' Checking or unchecking enables or disables that day's four open-time combos.
        getComboBoxByName(strCmbOpenStartTimeHour & dayNo).Enabled = status
        getComboBoxByName(strCmbOpenStartTimeMinute & dayNo).Enabled = status
        getComboBoxByName(strCmbOpenCloseTimeHour & dayNo).Enabled = status
        getComboBoxByName(strCmbOpenCloseTimeMinute & dayNo).Enabled = status

        ' The combos are refilled and reset to "00" on every change, both when the box is checked
        ' and when it is cleared.
        setComboBoxValidItemValues(strCmbOpenStartTimeHour & dayNo, getComboBoxValidItemValues(23))
        setComboBoxValidItemValues(strCmbOpenStartTimeMinute & dayNo, getComboBoxValidItemValues(59))
        setComboBoxValidItemValues(strCmbOpenCloseTimeHour & dayNo, getComboBoxValidItemValues(23))
        setComboBoxValidItemValues(strCmbOpenCloseTimeMinute & dayNo, getComboBoxValidItemValues(59))
    End Sub

    ''' <summary>
    ''' Works like the open-times handler, for the four break combos; it does not look at the day's
    ''' open box.
    ''' </summary>
    Private Sub chkBreakTimes_CheckedChanged(sender As Object, e As EventArgs) Handles chkBreakTimes1.CheckedChanged, chkBreakTimes6.CheckedChanged, chkBreakTimes5.CheckedChanged, chkBreakTimes4.CheckedChanged, chkBreakTimes3.CheckedChanged, chkBreakTimes2.CheckedChanged, chkBreakTimes0.CheckedChanged
        Dim chkBox As CheckBox = CType(sender, CheckBox)
        Dim status As Boolean = chkBox.Checked
        Dim dayNo As Integer = Convert.ToInt32(chkBox.Tag)
        getComboBoxByName(strCmbBreakStartTimeHour & dayNo).Enabled = status
        getComboBoxByName(strCmbBreakStartTimeMinute & dayNo).Enabled = status
        getComboBoxByName(strCmbBreakCloseTimeHour & dayNo).Enabled = status
        getComboBoxByName(strCmbBreakCloseTimeMinute & dayNo).Enabled = status

        setComboBoxValidItemValues(strCmbBreakStartTimeHour & dayNo, getComboBoxValidItemValues(23))
        setComboBoxValidItemValues(strCmbBreakStartTimeMinute & dayNo, getComboBoxValidItemValues(59))
        setComboBoxValidItemValues(strCmbBreakCloseTimeHour & dayNo, getComboBoxValidItemValues(23))
        setComboBoxValidItemValues(strCmbBreakCloseTimeMinute & dayNo, getComboBoxValidItemValues(59))
    End Sub

    ''' <summary>
    ''' Cancel leaves _localSettings untouched. txtMessage is disposed before closing, as in
    ''' btnOk_Click.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        txtMessage.Dispose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows each language's LanguageDisplayName in the combo; items that are not VisitorLanguage
    ''' fall back to ToString.
    ''' </summary>
    Private Sub cmbLanguage_Format(sender As Object, e As System.Windows.Forms.ListControlConvertEventArgs) Handles cmbLanguage.Format
        If (e.DesiredType Is GetType(String)) Then
            If (TypeOf e.ListItem Is SolveZo.BusinessObjects.VisitorLanguage) Then
                e.Value = CType(e.ListItem, SolveZo.BusinessObjects.VisitorLanguage).LanguageDisplayName
            Else
                e.Value = e.ListItem.ToString()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Switching language loads that language's stored message into the editor. This handler does
    ''' not store the text that was typed for the previous language.
    ''' </summary>
    Private Sub cmbLanguage_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbLanguage.SelectedIndexChanged
        Select Case CType(cmbLanguage.SelectedItem, SolveZo.BusinessObjects.VisitorLanguage).ID
            Case "_language_id_swe"
                txtMessage.RTFText = _localSettings.OpenCloseQueueMessageSwe
            Case "_language_id_no"
                txtMessage.RTFText = _localSettings.OpenCloseQueueMessageNor
            Case "_language_id_den"
                txtMessage.RTFText = _localSettings.OpenCloseQueueMessageDen
            Case "_language_id_ger"
                txtMessage.RTFText = _localSettings.OpenCloseQueueMessageGer
            Case "_language_id_pol"
                txtMessage.RTFText = _localSettings.OpenCloseQueueMessagePol
            Case "_language_id_aus"
                txtMessage.RTFText = _localSettings.OpenCloseQueueMessageAus
            Case "_language_id_fin"
                txtMessage.RTFText = _localSettings.OpenCloseQueueMessageFin
            Case "_language_id_lat"
                txtMessage.RTFText = _localSettings.OpenCloseQueueMessageLat
            Case "_language_id_est"
                txtMessage.RTFText = _localSettings.OpenCloseQueueMessageEst
            Case "_language_id_itl"
                txtMessage.RTFText = _localSettings.OpenCloseQueueMessageItl
            Case Else
                txtMessage.RTFText = _localSettings.OpenCloseQueueMessageEng
        End Select
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' Clearing first means getList builds the list only from the current controls.
        _lstOpenCloseQueueSetting.Clear()
        getList()
        Dim OpenCloseSettingsIsOk As Boolean = True

        If _lstOpenCloseQueueSetting.Count > 0 Then
            For Each obj As OpenCloseQueueSetting In _lstOpenCloseQueueSetting
                ' A checked section whose start and end are both "00:00" is rejected. For example,
                ' open checked with 00:00-00:00 shows the message, while 00:00-17:00 passes. Or
                ' evaluates both sides.
                If ((obj.IsOpenTimes AndAlso obj.OpenStartTime = "00:00" AndAlso obj.OpenCloseTime = "00:00") Or (obj.IsBreakTimes AndAlso obj.BreakStartTime = "00:00" AndAlso obj.BreakCloseTime = "00:00")) Then
                    OpenCloseSettingsIsOk = False
                    MessageBox.Show("Please fill  details properly")
                    Exit For
                End If
            Next
        End If

        ' On failure the form stays open and nothing is saved.
        If Not OpenCloseSettingsIsOk Then
            Exit Sub
        End If

        ' Only the editor text for the language selected now is written into the settings.
        Select Case CType(cmbLanguage.SelectedItem, SolveZo.BusinessObjects.VisitorLanguage).ID
            Case "_language_id_swe"
                _localSettings.OpenCloseQueueMessageSwe = txtMessage.RTFText
            Case "_language_id_no"
                _localSettings.OpenCloseQueueMessageNor = txtMessage.RTFText
            Case "_language_id_den"
                _localSettings.OpenCloseQueueMessageDen = txtMessage.RTFText
            Case "_language_id_ger"
                _localSettings.OpenCloseQueueMessageGer = txtMessage.RTFText
            Case "_language_id_pol"
                _localSettings.OpenCloseQueueMessagePol = txtMessage.RTFText
            Case "_language_id_aus"
                _localSettings.OpenCloseQueueMessageAus = txtMessage.RTFText
            Case "_language_id_fin"
                _localSettings.OpenCloseQueueMessageFin = txtMessage.RTFText
            Case "_language_id_lat"
                _localSettings.OpenCloseQueueMessageLat = txtMessage.RTFText
            Case "_language_id_est"
                _localSettings.OpenCloseQueueMessageEst = txtMessage.RTFText
            Case "_language_id_itl"
                _localSettings.OpenCloseQueueMessageItl = txtMessage.RTFText
            Case Else
                _localSettings.OpenCloseQueueMessageEng = txtMessage.RTFText
        End Select

        ' The settings are saved first and then handed to the application, and only after that is
        ' the form closed.
        Dim service As BsLocalSettingsSave = New BsLocalSettingsSave(_localSettings)
        service.Execute()
        ManagerApplication.Singleton.SetNewLocalSettings(_localSettings)
        txtMessage.Dispose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the settings of the one day whose open box is checked to the other six days.
    ''' </summary>
    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click

        Dim dayNo As String = ""
        For i As Int16 = 0 To 6
            If getCheckBoxValue(strChkOpenTimes & i) Then
                ' With days 1 and 3 checked this builds "1,3,", which TrimEnd turns into "1,3".
                dayNo += i & ","
            End If
        Next
        dayNo = dayNo.TrimEnd(",")
        ' A comma means more than one day is checked, so copying stops. The translated message is
        ' used when the application singleton is available, otherwise the English text.
        If dayNo.Contains(",") Then
            Dim msg As String = "Please select first row for copy"
            If ManagerApplication.SingletonAvailable Then
                msg = ManagerApplication.Singleton.Resources.Strings.SetOpenCloseQueueSettingsUI_Messagetext
            End If
            MessageBox.Show(msg)
            Exit Sub
        End If
        ' An empty string means no day is checked.
        If dayNo = "" Then
            MessageBox.Show("Please select atleast one row for copy")
            Exit Sub
        End If
        ' Exactly one digit is left here, e.g. "2" gives day 2.
        Dim selectedDay As Int32 = Int32.Parse(dayNo)

        Dim obj As New OpenCloseQueueSetting
        obj.DayNo = selectedDay

        ' This is always True, because the chosen day was picked for its checked open box, so open
        ' times are always copied.
        obj.IsOpenTimes = getCheckBoxValue(strChkOpenTimes & selectedDay)
        If obj.IsOpenTimes Then
            obj.OpenStartTime = getComboValue(strCmbOpenStartTimeHour & selectedDay) & ":" & getComboValue(strCmbOpenStartTimeMinute & selectedDay)
            obj.OpenCloseTime = getComboValue(strCmbOpenCloseTimeHour & selectedDay) & ":" & getComboValue(strCmbOpenCloseTimeMinute & selectedDay)

            obj.IsBreakTimes = getCheckBoxValue(strChkBreakTimes & selectedDay)
            If obj.IsBreakTimes Then
                obj.BreakStartTime = getComboValue(strCmbBreakStartTimeHour & selectedDay) & ":" & getComboValue(strCmbBreakStartTimeMinute & selectedDay)
                obj.BreakCloseTime = getComboValue(strCmbBreakCloseTimeHour & selectedDay) & ":" & getComboValue(strCmbBreakCloseTimeMinute & selectedDay)
            End If
        End If

        ' If only Monday (1) is checked with 09:00-17:00 and no break, the other six days get
        ' their open box checked, 09:00-17:00 set and their break box cleared. Reusing obj with a
        ' new DayNo works because setOpenCloseQueueSetting only reads it.
        For j As Int16 = 0 To 6
            If Not j = selectedDay Then
                obj.DayNo = j
                setOpenCloseQueueSetting(obj)
            End If
        Next

    End Sub

End Class
