' Turns import-rule operands, fields and conditions, and visit-occasion macro tokens, into
' localized display text, and builds the list of macro fields shown to users. Every function reads
' ManagerApplication.Singleton.Resources.Strings, so the application singleton and its resources
' must exist before any of these shared functions run. The single-value lookups map one value to
' one string and return an empty string for anything they do not recognise. GetMacroFieldText also
' searches the active user-defined fields. GetVisitOccasionMacroField works in the other
' direction, pairing each token with its caption, and keeps its own token table apart from
' GetMacroFieldText, so a token added to one is not known to the other.
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices


''' <summary>
''' Holds only shared members and needs no instance; callers use the functions directly through the
''' class name.
''' </summary>
Public Class ManagerCommon
    ''' <summary>
    ''' Shared, so one value is seen by every caller in the process; it starts empty, and no
    ''' function in this class reads or writes it.
    ''' </summary>
    Public Shared HostNameFromMain As String = String.Empty


    ''' <summary>
    ''' Only the AND and OR operands have captions; any other OperandType value leaves the Select
    ''' and reaches the empty-string return.
    ''' </summary>
    Public Shared Function GetOperandText(ByVal operandType As OperandType) As String
        Dim strt As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        Select Case operandType
            Case OperandType.AND_Operand
                Return strt.ImportTextFileSettingUI_OperandAND
            Case OperandType.OR_Operand
                Return strt.ImportTextFileSettingUI_OperandOR
        End Select

        ' Runs only when no case matched, because every matched case has already returned; it
        ' clears the local variable and does not alter the shared string table.
        strt = Nothing

        Return String.Empty
    End Function


    ''' <summary>
    ''' The first seven fields use dedicated import-setting captions; the rest reuse the host edit
    ''' form's label captions, with their colons removed. Unlisted FieldType values return an empty
    ''' string.
    ''' </summary>
    Public Shared Function GetFieldText(ByVal fldType As FieldType) As String
        Dim strt As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        Select Case fldType
            Case FieldType.FullName
                Return strt.ImportTextFileSettingUI_FieldFullName

            Case FieldType.Email
                Return strt.ImportTextFileSettingUI_FieldEmail

            Case FieldType.Phone
                Return strt.ImportTextFileSettingUI_FieldPhone

            Case FieldType.CellPhone
                Return strt.ImportTextFileSettingUI_FieldCellPhone

            Case FieldType.Department
                Return strt.ImportTextFileSettingUI_FieldDepartment

            Case FieldType.Location
                Return strt.ImportTextFileSettingUI_FieldLocation

            Case FieldType.Company
                Return strt.ImportTextFileSettingUI_FieldCompany

            Case FieldType.HostIdNumber
                ' Replace removes every colon, not just a trailing one, so a label such as "ID
                ' number:" becomes "ID number", and a colon inside the text would be dropped too.
                Return strt.EditHostUI_lblIDNumber.Replace(":", "")

            Case FieldType.RFIDCode
                Return strt.EditHostUI_lblRFIDCode.Replace(":", "")

            Case FieldType.Address
                Return strt.EditHostUI_lblAddress.Replace(":", "")

            Case FieldType.PostCode
                Return strt.EditHostUI_lblPostcode.Replace(":", "")

            Case FieldType.City
                Return strt.EditHostUI_lblCity.Replace(":", "")

            Case FieldType.UserId
                Return strt.EditHostUI_lblUserID.Replace(":", "")

            Case FieldType.Country
                Return strt.EditHostUI_lblCountry.Replace(":", "")

            Case FieldType.BankDetails
                Return strt.EditHostUI_lblBankDetails.Replace(":", "")

            Case FieldType.TaxCode
                Return strt.EditHostUI_lblTaxCode.Replace(":", "")

            Case FieldType.NINO
                Return strt.EditHostUI_lblNINO.Replace(":", "")

            Case FieldType.CriminalConvictions
                Return strt.EditHostUI_lblCriminalConvictions.Replace(":", "")

            Case FieldType.PreviousEmployment
                Return strt.EditHostUI_lblPreviousEmployment.Replace(":", "")

            Case FieldType.Reference
                Return strt.EditHostUI_lblReference.Replace(":", "")

            Case FieldType.Comment
                Return strt.EditHostUI_lblComment.Replace(":", "")

        End Select

        ' Reached only for field types with no case above; it clears the local reference before
        ' the empty-string fallback.
        strt = Nothing

        Return String.Empty
    End Function

    ''' <summary>
    ''' Matches tokens by exact string comparison, including the surrounding hashes, and checks the
    ''' built-in tokens first. Only when none matches does it search the active user-defined fields.
    ''' An empty or unknown token gives an empty string.
    ''' </summary>
    Public Shared Function GetMacroFieldText(ByVal macroField As String) As String
        Dim strt As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        Select Case macroField
            Case "#Barcode#"
                Return strt.BadgePrintSettingUI_Barcode

            Case "#VisitorBarcode#"
                Return strt.BadgePrintSettingUI_VisitorBarcode

            Case "#BookedBy#"
                Return strt.VisitOccasionListUI_lvwOccasionsVisitorBookedByCol

            Case "#Building#"
                Return strt.VisitOccasionListUI_lvwOccasionsVisitorBuildingCol

            Case "#HostCellPhone#"
                Return strt.VisitOccasionListUI_lvwOccasionsHostCellPhoneSourceCol

            Case "#HostCompany#"
                Return strt.VisitOccasionListUI_lvwOccasionsHostCompanySourceCol

            Case "#HostDepartment#"
                Return strt.VisitOccasionListUI_lvwOccasionsHostDepartmentSourceCol

            Case "#HostEmail#"
                Return strt.VisitOccasionListUI_lvwOccasionsHostEmailSourceCol

            Case "#HostLocation#"
                Return strt.VisitOccasionListUI_lvwOccasionsHostLocationSourceCol

            Case "#HostName#"
                Return strt.VisitOccasionListUI_lvwOccasionsHostCol

            Case "#HostPhone#"
                Return strt.VisitOccasionListUI_lvwOccasionsHostPhoneSourceCol

            Case "#Location#"
                Return strt.VisitOccasionListUI_lvwOccasionsLocationCol

            Case "#Logo#"
                Return strt.BadgePrintSettingsUI_lblLogo

            Case "#MeetingName#"
                Return strt.VisitOccasionListUI_lvwOccasionsVisitorMeetingNameCol

            ' This case has no Return, so "#Photo#" leaves the Select and goes on to the
            ' user-defined field search. For example, an active field named "Photo" would produce
            ' the token "#Photo#" and return "Photo"; with no such field, the result is an empty
            ' string.
            Case "#Photo#"

            Case "#PrebookDateTime#"
                Return strt.VisitorMessagingSettingsUI_TreeNodePrebookDate

            Case "#PrebookTime#"
                Return strt.VisitorMessagingSettingsUI_TreeNodePrebookTime

            Case "#QRCode#"
                Return strt.BadgePrintSettingUI_QRCode

            Case "#Room#"
                Return strt.VisitOccasionListUI_lvwOccasionsVisitorRoomCol

            Case "#SurveyFailureText#"
                Return strt.VisitOccasionListUI_lvwOccasionsFailurKioskCol

            Case "#SurveyResultBadgeText#"
                Return strt.VisitOccasionListUI_lvwOccasionsFailurBadgeCol

            Case "#ValidToDate#"
                Return strt.VisitOccasionListUI_lvwOccasionsValidToCol

            Case "#VisitOccasionID#"
                Return strt.VisitorMessagingSettingsUI_VisitOccasionID

            ' This token has no hash marks, matching the token that GetVisitOccasionMacroField
            ' adds for the same caption, so the two functions agree on it.
            Case "VisitOccasionUniqueGUID"
                Return strt.VisitorMessagingSettingsUI_VisitOccasionUniqueGUID

            Case "#VisitorCellphone#"
                Return strt.VisitOccasionListUI_lvwOccasionsVisitorsCellPhoneSourceCol

            Case "#VisitorCompany#"
                Return strt.VisitOccasionListUI_lvwOccasionsVisitorsCompanySourceCol

            Case "#VisitorDepartment#"
                Return strt.VisitOccasionListUI_lvwOccasionsVisitorsDepartmentSourceCol

            Case "#VisitorDescription#"
                Return strt.VisitOccasionListUI_lvwOccasionsVisitorsDescriptionSourceCol

            Case "#VisitorEmail#"
                Return strt.VisitOccasionListUI_lvwOccasionsVisitorsEmailSourceCol

            Case "#VisitorID#"
                Return strt.VisitorMessagingSettingsUI_VisitorID

            Case "#VisitorLocation#"
                Return strt.VisitOccasionListUI_lvwOccasionsVisitorsLocationSourceCol

            Case "#VisitorName#"
                Return strt.VisitOccasionListUI_lvwOccasionsVisitorCol

            Case "#VisitorPhone#"
                Return strt.VisitOccasionListUI_lvwOccasionsVisitorsPhoneSourceCol

            Case "#VisitorCitizenship#"
                Return strt.EditVisitorUI_lblCitizenship

                '17.07.2017
            Case "#WifiPassword#"
                Return strt.VisitOccasionListUI_lvwOccasionsVisitorWIFIPasswordCol
            Case "#WifiUserName#"
                Return strt.VisitOccasionListUI_lvwOccasionsVisitorWIFIUsernameCol

            ' The token is spelled exactly as in the macro list below; only the exact string
            ' matches this case.
            Case "#PartkingTicketResponse#"
                Return strt.VisitOccasionListUI_lvwOccasionsParkingTicketResponseCol

        End Select

        strt = Nothing


        ' Reached only when no built-in token matched. The active fields are read from the global
        ' settings at call time, so a field added or deactivated since the last call is reflected
        ' immediately.
        Dim udfArr As List(Of UserDefinedField) = ManagerApplication.Singleton.GlobalSettings.UserDefinedFields.GetAllActiveFields

        For Each udf As UserDefinedField In udfArr

            ' Builds the token by removing every space from the field name and wrapping it in
            ' hashes; for example, a field named "Badge Colour" gives "#BadgeColour#". Trim has
            ' nothing left to remove after the spaces are gone.
            If macroField = "#" & udf.Name.Replace(" ", "").Trim & "#" Then
                ' Returns the field's own name, spaces included, not the token. If two names
                ' collapse to the same token, such as "Badge Colour" and "BadgeColour", the first
                ' in list order wins.
                Return udf.Name
            End If

        Next

        ' Returned when neither a built-in token nor any active user-defined field matched.
        Return String.Empty
    End Function


    ''' <summary>
    ''' Covers ten condition types in positive and negative pairs. Any other value falls through to
    ''' the empty-string return, just as in the other lookups.
    ''' </summary>
    Public Shared Function GetConditionText(ByVal ConType As ConditionType) As String
        Dim strt As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        Select Case ConType
            Case ConditionType.IsNull
                Return strt.ImportTextFileSettingUI_ConditionIsNull
            Case ConditionType.IsNotNull
                Return strt.ImportTextFileSettingUI_ConditionIsNotNull

            Case ConditionType.IsEmpty
                Return strt.ImportTextFileSettingUI_ConditionIsEmpty
            Case ConditionType.IsNotEmpty
                Return strt.ImportTextFileSettingUI_ConditionIsNotEmpty

            Case ConditionType.IsEqualTo
                Return strt.ImportTextFileSettingUI_ConditionIsEqualTo
            Case ConditionType.IsNotEqualTo
                Return strt.ImportTextFileSettingUI_ConditionIsNotEqualTo

            Case ConditionType.Contain
                Return strt.ImportTextFileSettingUI_ConditionContain
            Case ConditionType.DoesNotContain
                Return strt.ImportTextFileSettingUI_ConditionDoesNotContain

            Case ConditionType.StartsWith
                Return strt.ImportTextFileSettingUI_ConditionStartsWith
            Case ConditionType.EndsWith
                Return strt.ImportTextFileSettingUI_ConditionEndsWith
        End Select

        strt = Nothing

        Return String.Empty
    End Function


    'Get string collection about VisitOccasionOccasion Macro text
    Public Shared Function GetVisitOccasionMacroField(ByVal globalSetting As SolveZoGlobalSettings, ByVal withUDF As Boolean) As List(Of VisitOccasionMacroField)
        ' Entries are added in a fixed sequence, so the returned list keeps this order: built-in
        ' tokens first, then the optional access-control tokens, then the user-defined fields.
        Dim vOMFList As New List(Of VisitOccasionMacroField)
        Dim strT As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.BadgePrintSettingUI_Barcode, "#Barcode#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.BadgePrintSettingUI_QRCode, "#QRCode#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.BadgePrintSettingsUI_lblLogo, "#Logo#"))

        ' The caption here is a literal rather than a string-table entry, so it stays the same
        ' whatever resources are loaded; the "LinkToQR" entry below works the same way.
        vOMFList.Add(VisitOccasionMacroField.GetMacroField("Photo", "#Photo#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitorMessagingSettingsUI_VisitorID, "#VisitorID#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.BadgePrintSettingUI_VisitorBarcode, "#VisitorBarcode#"))
        ' The token "#VisitorIDNumber#" has no case in GetMacroFieldText, so looking it up there
        ' goes straight to the user-defined field search.
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsVisitorIDNumberCol, "#VisitorIDNumber#"))

        ' The caption for "#VisitorName#" comes from a host-messaging entry, while
        ' GetMacroFieldText returns a visit-list column caption for the same token, so the two can
        ' show different text.
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.HostMessagingSettingsUI_tsbVisitorName, "#VisitorName#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsVisitorsCompanySourceCol, "#VisitorCompany#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsVisitorsEmailSourceCol, "#VisitorEmail#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsVisitorsPhoneSourceCol, "#VisitorPhone#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsVisitorsDepartmentSourceCol, "#VisitorDepartment#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsVisitorsLocationSourceCol, "#VisitorLocation#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsVisitorsCellPhoneSourceCol, "#VisitorCellphone#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsVisitorsDescriptionSourceCol, "#VisitorDescription#"))

        '' 14.01.2019: add citizenship
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsVisitorCitizenshipCol, "#VisitorCitizenship#"))

        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.HostMessagingSettingsUI_tsbHostName, "#HostName#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsHostEmailSourceCol, "#HostEmail#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsHostPhoneSourceCol, "#HostPhone#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsHostDepartmentSourceCol, "#HostDepartment#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsHostLocationSourceCol, "#HostLocation#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsHostCompanySourceCol, "#HostCompany#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsHostCellPhoneSourceCol, "#HostCellPhone#"))

        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsFailurKioskCol, "#SurveyFailureText#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsFailurBadgeCol, "#SurveyResultBadgeText#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitorMessagingSettingsUI_VisitOccasionID, "#VisitOccasionID#"))

        ' Added without hash marks, exactly as GetMacroFieldText matches it.
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitorMessagingSettingsUI_VisitOccasionUniqueGUID, "VisitOccasionUniqueGUID"))


        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsParkingTicketResponseCol, "#PartkingTicketResponse#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsValidToCol, "#ValidToDate#"))

        ' 20.03.2018 check in and check out time
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsCheckInSourceCol, "#CheckInTime#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsCheckOutSourceCol, "#CheckOutTime#"))

        '07.03.2019 add logged-in and logged-out user and timezone 
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsLoggedInLocationCol, "#LoggedInLoaction#"))
        ' Tokens are used exactly as written, including the "LoggedInLoaction" and
        ' "LoggedOutLoaction" spellings; changing one changes the token offered for that caption.
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsLoggedInUserCol, "#LoggedInUser#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsLoggedInTimeCol, "#LoggedInTime#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsUTCLoggedInCol, "#LoggedInTimeZone#"))

        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsLoggedOutLocationCol, "#LoggedOutLoaction#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsLoggedOutUserCol, "#LoggedOutUser#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsLoggedOutTimeCol, "#LoggedOutTime#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsUTCLoggedOutCol, "#LoggedOutTimeZone#"))

        '18.7.2016
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitorMessagingSettingsUI_TreeNodePrebookDate, "#PrebookDateTime#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitorMessagingSettingsUI_TreeNodePrebookTime, "#PrebookTime#"))

        '17.07.2017
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsVisitorWIFIUsernameCol, "#WifiUserName#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsVisitorWIFIPasswordCol, "#WifiPassword#"))

        '26.01.2018
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsVisitorBuildingCol, "#Building#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsVisitorRoomCol, "#Room#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsVisitorMeetingNameCol, "#MeetingName#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsVisitorBookedByCol, "#BookedBy#"))
        ' The "#HideVisitor#" entry has no case in GetMacroFieldText, unlike most of the nearby
        ' building and meeting entries.
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsHideVisitorCol, "#HideVisitor#"))

        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsLocationCol, "#Location#"))
        '07.05.2019
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsVisitorEXTCodeCol, "#EXTCode#"))
        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsTypeCol, "#Type#"))
        ' The "LinkToQR" caption is a literal, so it is not taken from the string table.
        vOMFList.Add(VisitOccasionMacroField.GetMacroField("LinkToQR", "#LinkToQR#"))

        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsPinCodeCol, "#PinCode#"))

        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsPrebookedHistoryCol, "#PrebookedHistory#"))

        vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsIsBadgePrintedCol, "#IsBadgePrinted#"))

        ' All three conditions must hold: integration on, the RcoRCardM5 model selected, and its
        ' HTTP option enabled. For example, integration on with another model adds none of the
        ' three access-group and PIN entries.
        If globalSetting.PassageSystemSetting.IsPassageSystemIntegrationOn AndAlso
            globalSetting.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.RcoRCardM5 AndAlso
            globalSetting.RcoRCardM5SystemSetting.httpRcoEnable Then
            vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsRCOPinNumberCol, "#RCOPinNumber#"))
            vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsAccessGrupVisitorIdCol, "#AccessGroupVisitorId#"))
            vOMFList.Add(VisitOccasionMacroField.GetMacroField(strT.VisitOccasionListUI_lvwOccasionsAccessGrupVisitorNameCol, "#AccessGroupVisitorName#"))
        End If
        
        ' Clears only the local reference; the entries already added keep their captions.
        strT = Nothing


        ''  Add all active UDF field
        If globalSetting IsNot Nothing AndAlso
            withUDF Then
            ' User-defined macros come from the global settings passed in, not from the
            ' application singleton, and are appended after every built-in entry. With withUDF
            ' False, the list holds only the built-in entries.
            Dim udfMacroList As List(Of VisitOccasionMacroField) = VisitOccasionMacro.GetUserDefinedMacroFields(globalSetting)
            For Each udfMacro As VisitOccasionMacroField In udfMacroList
                vOMFList.Add(udfMacro)
            Next
        End If

        ' A new list is built on every call, so a caller can add or remove entries without
        ' affecting later calls.
        Return vOMFList

    End Function

End Class  ' ManagerCommon
