' Upgrade steps that move the stored global settings, and in one case the local settings, from one
' version number to the next. Each step ends by writing its own number into
' _globalSettings.GlobalVersion. Most steps loop over VisitorScreenLanguage.LanguageList and call
' SetElementValue on entries picked by ID, either for one ID only or with an Else branch that
' gives every other entry a default text. Step 117 moves midnight import times back one day, step
' 118 swaps two placeholder tokens in per-location message templates, step 119 removes one badge,
' and step 127 fills in an empty global language ID. Because the version number is assigned last,
' an exception inside a step leaves the previous number in place.
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessServices


Partial Public Class GlobalSettingsVersionManager

    ''' <summary>
    ''' Rewrites five scheduled import times: the text import in the local settings, plus four
    ''' import times in _globalSettings. A time is changed only when its time of day is exactly
    ''' midnight. Only the local settings are saved here, through SaveLocalSettings; the global
    ''' values are changed in memory on _globalSettings.
    ''' </summary>
    Private Sub UpgradeGlobalVersion117()

        Dim localSettings As SolveZoLocalSettings = LoadLocalSettings()
        ' Only Hour and Minute are tested, so the stored date and the seconds play no part. A
        ' value of 00:00:30 on any date matches, while 00:01 does not.
        If localSettings.ImportTextSetting.ImportAtTime.Hour = 0 AndAlso localSettings.ImportTextSetting.ImportAtTime.Minute = 0 Then
            ' Rebuilds the value as today's date at 00:00:00, and the next line moves it back one
            ' day. Run at 14:30 on day D, the result is D-1 at 00:00:00, whatever date was stored
            ' before.
            localSettings.ImportTextSetting.ImportAtTime = New DateTime(Date.Now.Year, Date.Now.Month, Date.Now.Day, 0, 0, 0)
            localSettings.ImportTextSetting.ImportAtTime = localSettings.ImportTextSetting.ImportAtTime.AddDays(-1)
            ' The save sits inside the If, so the local settings are written only when the text
            ' import time was actually changed.
            SaveLocalSettings(localSettings)
        End If

        ' The same midnight rule is applied to the AD import time, and then to the three host
        ' import settings below. None of these global values is saved in this method.
        If _globalSettings.ImportADAtTime.Hour = 0 AndAlso _globalSettings.ImportADAtTime.Minute = 0 Then
            _globalSettings.ImportADAtTime = New DateTime(Date.Now.Year, Date.Now.Month, Date.Now.Day, 0, 0, 0)
            _globalSettings.ImportADAtTime = _globalSettings.ImportADAtTime.AddDays(-1)
        End If


        If _globalSettings.ImportHostSQLSetting.ImportAtTime.Hour = 0 AndAlso _globalSettings.ImportHostSQLSetting.ImportAtTime.Minute = 0 Then
            _globalSettings.ImportHostSQLSetting.ImportAtTime = New DateTime(Date.Now.Year, Date.Now.Month, Date.Now.Day, 0, 0, 0)
            _globalSettings.ImportHostSQLSetting.ImportAtTime = _globalSettings.ImportHostSQLSetting.ImportAtTime.AddDays(-1)
        End If

        If _globalSettings.ImportHostWEBSetting.ImportAtTime.Hour = 0 AndAlso _globalSettings.ImportHostWEBSetting.ImportAtTime.Minute = 0 Then
            _globalSettings.ImportHostWEBSetting.ImportAtTime = New DateTime(Date.Now.Year, Date.Now.Month, Date.Now.Day, 0, 0, 0)
            _globalSettings.ImportHostWEBSetting.ImportAtTime = _globalSettings.ImportHostWEBSetting.ImportAtTime.AddDays(-1)
        End If

        If _globalSettings.ImportHostWEBSettingAzure.ImportAtTime.Hour = 0 AndAlso _globalSettings.ImportHostWEBSettingAzure.ImportAtTime.Minute = 0 Then
            _globalSettings.ImportHostWEBSettingAzure.ImportAtTime = New DateTime(Date.Now.Year, Date.Now.Month, Date.Now.Day, 0, 0, 0)
            _globalSettings.ImportHostWEBSettingAzure.ImportAtTime = _globalSettings.ImportHostWEBSettingAzure.ImportAtTime.AddDays(-1)
        End If

        ' Set after all five checks, so a failure partway through leaves the version at its
        ' earlier value.
        _globalSettings.GlobalVersion = 117
    End Sub

    ''' <summary>
    ''' For each location returned by the location list service, this step swaps the placeholder
    ''' tokens #VisitorID# and #VisitorIDNumber# in the visitor, host and alert-recipient message
    ''' templates. Each text is rewritten through a temporary token, so that neither replacement
    ''' undoes the other.
    ''' </summary>
    Private Sub UpgradeGlobalVersion118()

        ' The list service runs through a new ServiceSession. Only the locations it returns drive
        ' the loop, so a template whose LocationID matches none of them keeps its old tokens.
        Dim locationGetList As New BsLocationGetList
        Dim session As New ServiceSession

        session.ExecuteDataContextService(locationGetList)

        Dim locationList As Location.List = locationGetList.Result

        For Each location As Location In locationList


            ' FirstOrDefault takes the first setting with this LocationID only. Further settings
            ' with the same LocationID are left unchanged, and when there is no match the result
            ' is Nothing and the block is skipped.
            Dim visitorSetting = _globalSettings.VisitorMessagingSettings.Where(Function(q) q.LocationID = location.ID.Number).FirstOrDefault()

            If (visitorSetting IsNot Nothing) Then

                ' The three Replace calls must run in this order. Tracing "A #VisitorID# B
                ' #VisitorIDNumber#": the first call gives "A #RestoreVisitorID# B
                ' #VisitorIDNumber#", the second gives "A #RestoreVisitorID# B #VisitorID#", and
                ' the third gives "A #VisitorIDNumber# B #VisitorID#". The first call does not
                ' touch #VisitorIDNumber#, because that token has "N" after "VisitorID" where the
                ' pattern needs "#".
                visitorSetting.SMSMailSettings.SMSBodyPreRegisterCancelVisitor = visitorSetting.SMSMailSettings.SMSBodyPreRegisterCancelVisitor.Replace("#VisitorID#", "#RestoreVisitorID#")
                visitorSetting.SMSMailSettings.SMSBodyPreRegisterCancelVisitor = visitorSetting.SMSMailSettings.SMSBodyPreRegisterCancelVisitor.Replace("#VisitorIDNumber#", "#VisitorID#")
                visitorSetting.SMSMailSettings.SMSBodyPreRegisterCancelVisitor = visitorSetting.SMSMailSettings.SMSBodyPreRegisterCancelVisitor.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                ' The same three-call swap is repeated for every template below. Each template
                ' string must be non-null, because calling Replace on Nothing throws a
                ' NullReferenceException and stops the whole step before the version is set.
                visitorSetting.SMSMailSettings.SMSBodyPreRegisterHost = visitorSetting.SMSMailSettings.SMSBodyPreRegisterHost.Replace("#VisitorID#", "#RestoreVisitorID#")
                visitorSetting.SMSMailSettings.SMSBodyPreRegisterHost = visitorSetting.SMSMailSettings.SMSBodyPreRegisterHost.Replace("#VisitorIDNumber#", "#VisitorID#")
                visitorSetting.SMSMailSettings.SMSBodyPreRegisterHost = visitorSetting.SMSMailSettings.SMSBodyPreRegisterHost.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                ' Any literal #RestoreVisitorID# already present in a template also ends up as
                ' #VisitorIDNumber#, since the third call cannot tell it apart from the temporary
                ' token.
                visitorSetting.SMSMailSettings.SMSBodyRem = visitorSetting.SMSMailSettings.SMSBodyRem.Replace("#VisitorID#", "#RestoreVisitorID#")
                visitorSetting.SMSMailSettings.SMSBodyRem = visitorSetting.SMSMailSettings.SMSBodyRem.Replace("#VisitorIDNumber#", "#VisitorID#")
                visitorSetting.SMSMailSettings.SMSBodyRem = visitorSetting.SMSMailSettings.SMSBodyRem.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                visitorSetting.SMSMailSettings.SMSBodyReminderHost = visitorSetting.SMSMailSettings.SMSBodyReminderHost.Replace("#VisitorID#", "#RestoreVisitorID#")
                visitorSetting.SMSMailSettings.SMSBodyReminderHost = visitorSetting.SMSMailSettings.SMSBodyReminderHost.Replace("#VisitorIDNumber#", "#VisitorID#")
                visitorSetting.SMSMailSettings.SMSBodyReminderHost = visitorSetting.SMSMailSettings.SMSBodyReminderHost.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                visitorSetting.SMSMailSettings.SMSBodyPreRegisterVisitor = visitorSetting.SMSMailSettings.SMSBodyPreRegisterVisitor.Replace("#VisitorID#", "#RestoreVisitorID#")
                visitorSetting.SMSMailSettings.SMSBodyPreRegisterVisitor = visitorSetting.SMSMailSettings.SMSBodyPreRegisterVisitor.Replace("#VisitorIDNumber#", "#VisitorID#")
                visitorSetting.SMSMailSettings.SMSBodyPreRegisterVisitor = visitorSetting.SMSMailSettings.SMSBodyPreRegisterVisitor.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                visitorSetting.SMSMailSettings.SMSBodyConfirmHost = visitorSetting.SMSMailSettings.SMSBodyConfirmHost.Replace("#VisitorID#", "#RestoreVisitorID#")
                visitorSetting.SMSMailSettings.SMSBodyConfirmHost = visitorSetting.SMSMailSettings.SMSBodyConfirmHost.Replace("#VisitorIDNumber#", "#VisitorID#")
                visitorSetting.SMSMailSettings.SMSBodyConfirmHost = visitorSetting.SMSMailSettings.SMSBodyConfirmHost.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                ' The visitor setting holds templates in two objects, SMSMailSettings and
                ' MailSettings. Both objects are processed, including a MessageBody in each.
                visitorSetting.MailSettings.MailBodyConfirmHost = visitorSetting.MailSettings.MailBodyConfirmHost.Replace("#VisitorID#", "#RestoreVisitorID#")
                visitorSetting.MailSettings.MailBodyConfirmHost = visitorSetting.MailSettings.MailBodyConfirmHost.Replace("#VisitorIDNumber#", "#VisitorID#")
                visitorSetting.MailSettings.MailBodyConfirmHost = visitorSetting.MailSettings.MailBodyConfirmHost.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                visitorSetting.SMSMailSettings.SMSBodyToVisitor = visitorSetting.SMSMailSettings.SMSBodyToVisitor.Replace("#VisitorID#", "#RestoreVisitorID#")
                visitorSetting.SMSMailSettings.SMSBodyToVisitor = visitorSetting.SMSMailSettings.SMSBodyToVisitor.Replace("#VisitorIDNumber#", "#VisitorID#")
                visitorSetting.SMSMailSettings.SMSBodyToVisitor = visitorSetting.SMSMailSettings.SMSBodyToVisitor.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                visitorSetting.SMSMailSettings.MessageBody = visitorSetting.SMSMailSettings.MessageBody.Replace("#VisitorID#", "#RestoreVisitorID#")
                visitorSetting.SMSMailSettings.MessageBody = visitorSetting.SMSMailSettings.MessageBody.Replace("#VisitorIDNumber#", "#VisitorID#")
                visitorSetting.SMSMailSettings.MessageBody = visitorSetting.SMSMailSettings.MessageBody.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                visitorSetting.MailSettings.MailBodyPreRegisterCancelVisitor = visitorSetting.MailSettings.MailBodyPreRegisterCancelVisitor.Replace("#VisitorID#", "#RestoreVisitorID#")
                visitorSetting.MailSettings.MailBodyPreRegisterCancelVisitor = visitorSetting.MailSettings.MailBodyPreRegisterCancelVisitor.Replace("#VisitorIDNumber#", "#VisitorID#")
                visitorSetting.MailSettings.MailBodyPreRegisterCancelVisitor = visitorSetting.MailSettings.MailBodyPreRegisterCancelVisitor.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                visitorSetting.MailSettings.MailBodyPreRegisterHost = visitorSetting.MailSettings.MailBodyPreRegisterHost.Replace("#VisitorID#", "#RestoreVisitorID#")
                visitorSetting.MailSettings.MailBodyPreRegisterHost = visitorSetting.MailSettings.MailBodyPreRegisterHost.Replace("#VisitorIDNumber#", "#VisitorID#")
                visitorSetting.MailSettings.MailBodyPreRegisterHost = visitorSetting.MailSettings.MailBodyPreRegisterHost.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                visitorSetting.MailSettings.MailBodyPreRegisterVisitor = visitorSetting.MailSettings.MailBodyPreRegisterVisitor.Replace("#VisitorID#", "#RestoreVisitorID#")
                visitorSetting.MailSettings.MailBodyPreRegisterVisitor = visitorSetting.MailSettings.MailBodyPreRegisterVisitor.Replace("#VisitorIDNumber#", "#VisitorID#")
                visitorSetting.MailSettings.MailBodyPreRegisterVisitor = visitorSetting.MailSettings.MailBodyPreRegisterVisitor.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                visitorSetting.MailSettings.MailBodyReminderHost = visitorSetting.MailSettings.MailBodyReminderHost.Replace("#VisitorID#", "#RestoreVisitorID#")
                visitorSetting.MailSettings.MailBodyReminderHost = visitorSetting.MailSettings.MailBodyReminderHost.Replace("#VisitorIDNumber#", "#VisitorID#")
                visitorSetting.MailSettings.MailBodyReminderHost = visitorSetting.MailSettings.MailBodyReminderHost.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                visitorSetting.MailSettings.MailBodyRem = visitorSetting.MailSettings.MailBodyRem.Replace("#VisitorID#", "#RestoreVisitorID#")
                visitorSetting.MailSettings.MailBodyRem = visitorSetting.MailSettings.MailBodyRem.Replace("#VisitorIDNumber#", "#VisitorID#")
                visitorSetting.MailSettings.MailBodyRem = visitorSetting.MailSettings.MailBodyRem.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                visitorSetting.MailSettings.MessageBody = visitorSetting.MailSettings.MessageBody.Replace("#VisitorID#", "#RestoreVisitorID#")
                visitorSetting.MailSettings.MessageBody = visitorSetting.MailSettings.MessageBody.Replace("#VisitorIDNumber#", "#VisitorID#")
                visitorSetting.MailSettings.MessageBody = visitorSetting.MailSettings.MessageBody.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

            End If

            ' Host settings are matched to the location in the same way, first match only, and a
            ' different set of templates is swapped for them.
            Dim hostSetting = _globalSettings.HostMessagingSettings.Where(Function(q) q.LocationID = location.ID.Number).FirstOrDefault()

            If (hostSetting IsNot Nothing) Then

                hostSetting.MailSettings.MailBodyConfirmMailToVisitor = hostSetting.MailSettings.MailBodyConfirmMailToVisitor.Replace("#VisitorID#", "#RestoreVisitorID#")
                hostSetting.MailSettings.MailBodyConfirmMailToVisitor = hostSetting.MailSettings.MailBodyConfirmMailToVisitor.Replace("#VisitorIDNumber#", "#VisitorID#")
                hostSetting.MailSettings.MailBodyConfirmMailToVisitor = hostSetting.MailSettings.MailBodyConfirmMailToVisitor.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                hostSetting.SMSMailSettings.SMSBodyConfirmHost = hostSetting.SMSMailSettings.SMSBodyConfirmHost.Replace("#VisitorID#", "#RestoreVisitorID#")
                hostSetting.SMSMailSettings.SMSBodyConfirmHost = hostSetting.SMSMailSettings.SMSBodyConfirmHost.Replace("#VisitorIDNumber#", "#VisitorID#")
                hostSetting.SMSMailSettings.SMSBodyConfirmHost = hostSetting.SMSMailSettings.SMSBodyConfirmHost.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                hostSetting.MailSettings.MessageBody = hostSetting.MailSettings.MessageBody.Replace("#VisitorID#", "#RestoreVisitorID#")
                hostSetting.MailSettings.MessageBody = hostSetting.MailSettings.MessageBody.Replace("#VisitorIDNumber#", "#VisitorID#")
                hostSetting.MailSettings.MessageBody = hostSetting.MailSettings.MessageBody.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                hostSetting.SMSMailSettings.MessageBody = hostSetting.SMSMailSettings.MessageBody.Replace("#VisitorID#", "#RestoreVisitorID#")
                hostSetting.SMSMailSettings.MessageBody = hostSetting.SMSMailSettings.MessageBody.Replace("#VisitorIDNumber#", "#VisitorID#")
                hostSetting.SMSMailSettings.MessageBody = hostSetting.SMSMailSettings.MessageBody.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                hostSetting.SMSMailSettings.SMSBodyToVisitor = hostSetting.SMSMailSettings.SMSBodyToVisitor.Replace("#VisitorID#", "#RestoreVisitorID#")
                hostSetting.SMSMailSettings.SMSBodyToVisitor = hostSetting.SMSMailSettings.SMSBodyToVisitor.Replace("#VisitorIDNumber#", "#VisitorID#")
                hostSetting.SMSMailSettings.SMSBodyToVisitor = hostSetting.SMSMailSettings.SMSBodyToVisitor.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                hostSetting.SMSMailSettings.SMSBodyVisitorSignout = hostSetting.SMSMailSettings.SMSBodyVisitorSignout.Replace("#VisitorID#", "#RestoreVisitorID#")
                hostSetting.SMSMailSettings.SMSBodyVisitorSignout = hostSetting.SMSMailSettings.SMSBodyVisitorSignout.Replace("#VisitorIDNumber#", "#VisitorID#")
                hostSetting.SMSMailSettings.SMSBodyVisitorSignout = hostSetting.SMSMailSettings.SMSBodyVisitorSignout.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                hostSetting.SMSMailSettings.SMSBodyVisitorSignoutToVisitor = hostSetting.SMSMailSettings.SMSBodyVisitorSignoutToVisitor.Replace("#VisitorID#", "#RestoreVisitorID#")
                hostSetting.SMSMailSettings.SMSBodyVisitorSignoutToVisitor = hostSetting.SMSMailSettings.SMSBodyVisitorSignoutToVisitor.Replace("#VisitorIDNumber#", "#VisitorID#")
                hostSetting.SMSMailSettings.SMSBodyVisitorSignoutToVisitor = hostSetting.SMSMailSettings.SMSBodyVisitorSignoutToVisitor.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                hostSetting.MailSettings.MailBodyVisitorSignoutMailToHost = hostSetting.MailSettings.MailBodyVisitorSignoutMailToHost.Replace("#VisitorID#", "#RestoreVisitorID#")
                hostSetting.MailSettings.MailBodyVisitorSignoutMailToHost = hostSetting.MailSettings.MailBodyVisitorSignoutMailToHost.Replace("#VisitorIDNumber#", "#VisitorID#")
                hostSetting.MailSettings.MailBodyVisitorSignoutMailToHost = hostSetting.MailSettings.MailBodyVisitorSignoutMailToHost.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

                hostSetting.MailSettings.MailBodyVisitorSignoutMailToVisitor = hostSetting.MailSettings.MailBodyVisitorSignoutMailToVisitor.Replace("#VisitorID#", "#RestoreVisitorID#")
                hostSetting.MailSettings.MailBodyVisitorSignoutMailToVisitor = hostSetting.MailSettings.MailBodyVisitorSignoutMailToVisitor.Replace("#VisitorIDNumber#", "#VisitorID#")
                hostSetting.MailSettings.MailBodyVisitorSignoutMailToVisitor = hostSetting.MailSettings.MailBodyVisitorSignoutMailToVisitor.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

            End If

            ' Alert-recipient settings have only one template, MailSettings.MessageBody, rewritten
            ' here with the same swap.
            Dim receipientSetting = _globalSettings.AlertRecipientMessagingSettings.Where(Function(q) q.LocationID = location.ID.Number).FirstOrDefault()

            If (receipientSetting IsNot Nothing) Then

                receipientSetting.MailSettings.MessageBody = receipientSetting.MailSettings.MessageBody.Replace("#VisitorID#", "#RestoreVisitorID#")
                receipientSetting.MailSettings.MessageBody = receipientSetting.MailSettings.MessageBody.Replace("#VisitorIDNumber#", "#VisitorID#")
                receipientSetting.MailSettings.MessageBody = receipientSetting.MailSettings.MessageBody.Replace("#RestoreVisitorID#", "#VisitorIDNumber#")

            End If

        Next

        ' The swap is not idempotent: running this step a second time would turn the tokens back.
        ' GlobalVersion reaching 118 is the only record that it has run.
        _globalSettings.GlobalVersion = 118
    End Sub

    ''' <summary>
    ''' Removes the badge with one fixed ID from BadgeList. If no badge has that ID, the list is
    ''' left unchanged.
    ''' </summary>
    Private Sub UpgradeGlobalVersion119()

        For Each badge In _globalSettings.BadgeList
            If badge.ID = "f0cc6bc70ec1489baeedb7aa6678938b" Then
                ' The loop is left right after Remove, so it never continues enumerating a
                ' collection it has just changed. Only the first badge with this ID is removed.
                _globalSettings.BadgeList.Remove(badge)
                Exit For
            End If

        Next

        _globalSettings.GlobalVersion = 119

    End Sub

    ''' <summary>
    ''' Sets three element values on the language entry whose ID is "_language_id_swe"; the other
    ''' entries are untouched. SetElementValue takes the element key first and the text second.
    ''' </summary>
    Private Sub UpgradeGlobalVersion121()

        For Each lang In Me._globalSettings.VisitorScreenLanguage.LanguageList
            If lang.ID = "_language_id_swe" Then
                lang.SetElementValue("In/Out with QR", "Skanna QR kod")
                lang.SetElementValue("Show your QR or Barcode in the kiosk scanner, see picture. You will here a bip and a sign at screen for signing in or out from system.", "Visa din QR eller streckkod i skannern, se bild. Du kommer höra ett ljud och se ett meddelande på skärmen!")
                lang.SetElementValue("Check In/Out with code", "Skanna in/ut med QR")
            End If
        Next

        _globalSettings.GlobalVersion = 121
    End Sub

    ''' <summary>
    ''' Sets one element on the "_language_id_den" entry only.
    ''' </summary>
    Private Sub UpgradeGlobalVersion122()

        For Each lang In Me._globalSettings.VisitorScreenLanguage.LanguageList
            If lang.ID = "_language_id_den" Then
                lang.SetElementValue("VisitorCompany", "Virksomhed")
            End If
        Next

        _globalSettings.GlobalVersion = 122
    End Sub

    ''' <summary>
    ''' Sets the courier field texts on the "_language_id_eng" entry only.
    ''' </summary>
    Private Sub UpgradeGlobalVersion123()

        For Each lang In _globalSettings.VisitorScreenLanguage.LanguageList
            If lang.ID = "_language_id_eng" Then
                lang.SetElementValue("Courier Name", "Courier Name")
                ' The key "Courier  Company" has two spaces while its value has one. The key must
                ' be passed exactly as the steps below use it, or a different element is set.
                lang.SetElementValue("Courier  Company", "Courier Company")
                lang.SetElementValue("Courier ID Number", "Courier ID Number")
                ' The key and the value differ in letter case here ("TelePhone" against
                ' "Telephone"), and likewise for CellPhone on the next line.
                lang.SetElementValue("Courier TelePhone", "Courier Telephone")
                lang.SetElementValue("Courier CellPhone", "Courier Cellphone")
                lang.SetElementValue("Courier Email", "Courier Email")
                lang.SetElementValue("Courier Description", "Courier Description")
                lang.SetElementValue("Courier Department", "Courier Department")
                lang.SetElementValue("Courier Location", "Courier Location")
                lang.SetElementValue("Courier Citizenship", "Courier Citizenship")

                lang.SetElementValue("Courier Car Registration No", "Courier Car Registration No")

            End If
        Next

        _globalSettings.GlobalVersion = 123
    End Sub

    ''' <summary>
    ''' Adds the courier login and PIN texts to the "_language_id_eng" entry only.
    ''' </summary>
    Private Sub UpgradeGlobalVersion124()

        For Each lang In _globalSettings.VisitorScreenLanguage.LanguageList
            If lang.ID = "_language_id_eng" Then
                lang.SetElementValue("Courier Login", "Courier Login")
                lang.SetElementValue("Courier PIN Code", "Courier PIN Code")
            End If
        Next

        _globalSettings.GlobalVersion = 124
    End Sub

    ''' <summary>
    ''' Gives the "_language_id_swe" entry its own texts for the same courier keys that step 123 set
    ''' on the English entry, plus "Courier Login". "Courier ID Number" keeps the key text as its
    ''' value.
    ''' </summary>
    Private Sub UpgradeGlobalVersion125()

        For Each lang In _globalSettings.VisitorScreenLanguage.LanguageList
            If lang.ID = "_language_id_swe" Then
                lang.SetElementValue("Courier Name", "Bud namn")
                lang.SetElementValue("Courier  Company", "Bud företag")
                lang.SetElementValue("Courier ID Number", "Courier ID Number")
                lang.SetElementValue("Courier TelePhone", "Bud telefon")
                lang.SetElementValue("Courier CellPhone", "Bud mobil")
                lang.SetElementValue("Courier Email", "Bud mail")
                lang.SetElementValue("Courier Description", "Bud beskrivning")
                lang.SetElementValue("Courier Department", "Bud avdelning")
                lang.SetElementValue("Courier Location", "Bud placering")
                lang.SetElementValue("Courier Citizenship", "Bud nationalitet")
                lang.SetElementValue("Courier Car Registration No", "Bud regisreringsnummer")

                lang.SetElementValue("Courier Login", "Bud registrera")
            End If
        Next

        _globalSettings.GlobalVersion = 125
    End Sub

    ''' <summary>
    ''' Unlike the earlier steps, the Else branch here reaches every other language entry. So every
    ''' entry gets a "Web Browser" value, and only "_language_id_swe" also gets "Courier PIN Code".
    ''' </summary>
    Private Sub UpgradeGlobalVersion126()

        For Each lang In _globalSettings.VisitorScreenLanguage.LanguageList
            If lang.ID = "_language_id_swe" Then
                lang.SetElementValue("Courier PIN Code", "Bud PIN kod")
                lang.SetElementValue("Web Browser", "Webb sida")
            Else
                lang.SetElementValue("Web Browser", "Web Browser")
            End If
        Next

        _globalSettings.GlobalVersion = 126
    End Sub

    ''' <summary>
    ''' A GlobalLanguageId that is Nothing or empty becomes "_language_id_swe"; any non-empty value
    ''' is kept. Running the step again changes nothing further.
    ''' </summary>
    Private Sub UpgradeGlobalVersion127()

        If _globalSettings.GlobalLanguageId Is Nothing OrElse _globalSettings.GlobalLanguageId = String.Empty Then
            _globalSettings.GlobalLanguageId = "_language_id_swe"
        End If

        _globalSettings.GlobalVersion = 127
    End Sub

    ''' <summary>
    ''' Sets the sync warning text on every language entry: one text for "_language_id_swe" and one
    ''' for all the rest. Both texts keep the PCNAME token that appears in the key.
    ''' </summary>
    Private Sub UpgradeGlobalVersion128()

        For Each lang In _globalSettings.VisitorScreenLanguage.LanguageList
            If lang.ID = "_language_id_swe" Then
                lang.SetElementValue("Mobile cloud sync is not running, check pc PCNAME", "Bakgrundstjänster körs ej, pc som är angiven för bakgrundstjänster är: PCNAME")
            Else
                lang.SetElementValue("Mobile cloud sync is not running, check pc PCNAME", "Background services is not running, current pc for sync is: PCNAME")
            End If
        Next

        _globalSettings.GlobalVersion = 128
    End Sub

    ''' <summary>
    ''' Sets the logo prompt on "_language_id_eng" only. Step 131 later overwrites this key on every
    ''' entry.
    ''' </summary>
    Private Sub UpgradeGlobalVersion129()

        For Each lang In _globalSettings.VisitorScreenLanguage.LanguageList
            If lang.ID = "_language_id_eng" Then
                lang.SetElementValue("Click at the company logo that you want to visit!", "Click at the company logo that you want to visit!")
            End If
        Next

        _globalSettings.GlobalVersion = 129
    End Sub

    ''' <summary>
    ''' Writes the double-space key "Courier  Company" on every entry. The Else branch covers
    ''' language IDs that steps 123 and 125 skipped, and rewrites the same value on
    ''' "_language_id_eng".
    ''' </summary>
    Private Sub UpgradeGlobalVersion130()

        For Each lang In _globalSettings.VisitorScreenLanguage.LanguageList
            If lang.ID = "_language_id_swe" Then
                lang.SetElementValue("Courier  Company", "Bud företag")
            Else
                lang.SetElementValue("Courier  Company", "Courier Company")
            End If
        Next

        _globalSettings.GlobalVersion = 130
    End Sub

    ''' <summary>
    ''' Sets the logo prompt on every entry: "_language_id_swe" gets its own text and all other
    ''' entries, including "_language_id_eng", get the key text itself.
    ''' </summary>
    Private Sub UpgradeGlobalVersion131()

        For Each lang In _globalSettings.VisitorScreenLanguage.LanguageList
            If lang.ID = "_language_id_swe" Then
                lang.SetElementValue("Click at the company logo that you want to visit!", "Klicka på företagsloggan nedan, till dem du ska besöka!")
            Else
                lang.SetElementValue("Click at the company logo that you want to visit!", "Click at the company logo that you want to visit!")
            End If
        Next

        _globalSettings.GlobalVersion = 131
    End Sub

    ''' <summary>
    ''' Sets two register-visit texts on every entry, with "_language_id_swe" getting its own texts
    ''' and all other entries getting the key text as the value. The second key has no space after
    ''' the comma, so callers must use that exact spelling.
    ''' </summary>
    Private Sub UpgradeGlobalVersion132()

        For Each lang In _globalSettings.VisitorScreenLanguage.LanguageList
            If lang.ID = "_language_id_swe" Then
                lang.SetElementValue("Register New Visit", "Registrera nytt besök")
                lang.SetElementValue("No match,register new visit?", "Ingen match, registrera nytt besök?")
            Else
                lang.SetElementValue("Register New Visit", "Register New Visit")
                lang.SetElementValue("No match,register new visit?", "No match,register new visit?")
            End If
        Next

        _globalSettings.GlobalVersion = 132
    End Sub

End Class
