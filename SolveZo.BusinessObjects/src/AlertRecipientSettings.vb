''' <summary>
''' Decides whether an alert e-mail should go out for a visit occasion. IsNeedToSendMail first
''' checks that messaging is enabled and that TriggerAction fits the visit's state. CheckCondition
''' then requires every entry in ConditionList to pass. For each condition, GetMacroFieldValue turns
''' the condition's macro token into a value taken from the visit, its host or visitor, or a
''' user-defined field, and IsValidCondition compares that value by the condition type. MailSetting
''' is kept alongside but not read here.
''' </summary>
Public Class AlertRecipientSettings
    Public UseAlertRecipientMessaging As Boolean = False
    Public TriggerAction As TriggerActions = TriggerActions.None
    Public ConditionList As New List(Of FilterCondition)
    Public MailSetting As MailSettings = New MailSettings

    ''' <summary>
    ''' Returns True only when messaging is on, the trigger matches and all conditions pass.
    ''' Example: with TriggerAction Prebook, a visit that is on hold and has a prebooked time
    ''' matches; the same visit under SignIn does not, because SignIn needs OnHold to be False.
    ''' </summary>
    Public Function IsNeedToSendMail(vo As VisitOccasion, globalSetting As SolveZoGlobalSettings) As Boolean
        ' Starts False, so a TriggerAction of None, or any value not listed below, never matches.
        Dim triggerActionMatched As Boolean
        If Me.UseAlertRecipientMessaging Then
            Select Case Me.TriggerAction
                ' SignInOrPrebook matches every visit regardless of its state.
                Case Is = TriggerActions.SignInOrPrebook
                    triggerActionMatched = True
                Case Is = TriggerActions.SignIn
                    triggerActionMatched = Not vo.OnHold
                Case Is = TriggerActions.Prebook
                    triggerActionMatched = vo.OnHold AndAlso vo.PrebookedTime.HasValue
                Case Is = BusinessObjects.TriggerActions.PreRegister
                    ' Prebook and PreRegister split on-hold visits by whether a prebooked time is
                    ' set, so an on-hold visit matches exactly one of them.
                    triggerActionMatched = vo.OnHold AndAlso Not vo.PrebookedTime.HasValue
            End Select
        Else
            Return False
        End If

        If triggerActionMatched Then
            Dim matched = CheckCondition(vo, globalSetting)
            If (matched) Then
                Return True
            End If
        Else
            Return False
        End If

        Return False
    End Function

    ''' <summary>
    ''' Conditions are combined with AND and checked in list order, and the first failing one ends
    ''' the loop. An empty ConditionList returns True, so a matched trigger alone is then enough.
    ''' </summary>
    Private Function CheckCondition(vo As VisitOccasion, globalSetting As SolveZoGlobalSettings) As Boolean
        For Each con As FilterCondition In Me.ConditionList
            Dim mappingfieldvalue As Object = GetMacroFieldValue(con.MacroFieldType, vo, globalSetting)
            If Not IsValidCondition(con, mappingfieldvalue) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' IsNull and IsNotNull are tested on the raw value, before Nothing is turned into an empty
    ''' string below. GetMacroFieldValue returns String.Empty for an unknown macro, so IsNull is
    ''' true only when the mapped property itself is Nothing. An unset PrebookedTime is an empty
    ''' Nullable, boxes to Nothing and so counts as null.
    ''' </summary>
    Private Function IsValidCondition(con As FilterCondition, value As Object) As Boolean
        Select Case con.ConditionType
            Case BusinessObjects.ConditionType.IsNull
                Return value Is Nothing
            Case BusinessObjects.ConditionType.IsNotNull
                Return value IsNot Nothing
        End Select

        ' From here on Nothing behaves as an empty string. IsEmpty on a null value is therefore
        ' True, and so is IsEqualTo against an empty condition value.
        If value Is Nothing Then
            value = String.Empty
        End If

        Select Case con.ConditionType
            Case BusinessObjects.ConditionType.IsEmpty
                Return value.ToString().Trim() = String.Empty
            Case BusinessObjects.ConditionType.IsNotEmpty
                Return value.ToString().Trim() <> String.Empty
            Case BusinessObjects.ConditionType.IsEqualTo
                ' Exact, case-sensitive and untrimmed; a date value is compared through its
                ' ToString text in the current culture.
                Return con.Value = value.ToString()
            Case BusinessObjects.ConditionType.IsNotEqualTo
                Return con.Value <> value.ToString()
            Case BusinessObjects.ConditionType.Contain
                ' Contain and DoesNotContain compare in lower case. The other text comparisons below
                ' keep the case as written.
                Return value.ToString().ToLower().Contains(con.Value.ToLower())
            Case BusinessObjects.ConditionType.DoesNotContain
                Return Not value.ToString().ToLower().Contains(con.Value.ToLower())
            Case BusinessObjects.ConditionType.StartsWith
                Return value.ToString().StartsWith(con.Value)
            Case BusinessObjects.ConditionType.EndsWith
                Return value.ToString().EndsWith(con.Value)
        End Select
        ' A condition type not handled above never passes.
        Return False
    End Function

    ''' <summary>
    ''' Maps a macro token such as "#HostEmail#" to the matching value of the visit, matching tokens
    ''' exactly and case-sensitively. The cases #Barcode#, #VisitorBarcode#, #Logo# and #QRCode#
    ''' have no body. They fall through to the user-defined field lookup below and normally end as
    ''' String.Empty.
    ''' </summary>
    Friend Shared Function GetMacroFieldValue(macroField As String, ByVal vo As VisitOccasion, globalSetting As SolveZoGlobalSettings) As Object
        Select Case macroField
            Case "#Barcode#"

            Case "#VisitorBarcode#"

            Case "#BookedBy#"
                Return vo.BookedBy
            Case "#Building#"
                Return vo.Building
            Case "#HostCellPhone#"
                Return vo.Host.CellPhone
            Case "#HostCompany#"
                Return vo.Host.Company
            Case "#HostDepartment#"
                Return vo.Host.Department
            Case "#HostEmail#"
                Return vo.Host.Email
            Case "#HostLocation#"
                Return vo.Host.Location
            Case "#HostName#"
                Return vo.Host.FullName
            Case "#HostPhone#"
                Return vo.Host.PhoneNumber
            Case "#Location#"
                Return vo.CheckInSource.ComputerName
            Case "#Logo#"

            Case "#MeetingName#"
                Return vo.MeetingName
            Case "#Photo#"
                Return vo.ImageSnapshot
            Case "#PrebookDateTime#"
                Return vo.PrebookedTime
            Case "#PrebookTime#"
                Return vo.PrebookedTime
            Case "#QRCode#"

            Case "#Room#"
                Return vo.Room
            Case "#SurveyFailureText#"
                Return vo.SurveyFailureText
            Case "#SurveyResultBadgeText#"
                Return vo.SurveyResultBadgeText
            Case "#ValidToDate#"
                Return vo.ValidToTime
            Case "#VisitOccasionID#"
                Return vo.ID.Number
            Case "#VisitorCellphone#"
                Return vo.Visitor.CellPhone
            Case "#VisitorCompany#"
                Return vo.Visitor.Company
            Case "#VisitorDepartment#"
                Return vo.Visitor.Department
            Case "#VisitorDescription#"
                Return vo.Visitor.Description
            Case "#VisitorEmail#"
                Return vo.Visitor.Email
            Case "#VisitorID#"
                Return vo.Visitor.ID.Number
            Case "#VisitorLocation#"
                Return vo.Visitor.Location
            Case "#VisitorName#"
                Return vo.Visitor.FullName
            Case "#VisitorPhone#"
                Return vo.Visitor.Phone
            Case "#VisitorCitizenship#"
                Return vo.Visitor.Citizenship
            Case "#WifiPassword#"
                Return vo.WifiPassword
            Case "#WifiUserName#"
                Return vo.WifiUserName
            Case "#PartkingTicketResponse#"
                Return vo.ParkingTicketResponse
        End Select

        ' Reached when no built-in token matched. The token is compared with each configured
        ' user-defined field name, with spaces removed and wrapped in #, so a text field named
        ' "Car Plate" matches "#CarPlate#". Select Case takes the first match, so when two names
        ' collapse to the same token the earlier field in this order wins.
        Dim udfSetting As UserDefinedFieldSettings = globalSetting.UserDefinedFields
        Dim udfList As List(Of UserDefinedField) = udfSetting.GetAllFields(False)
        For Each field As UserDefinedField In udfList
            Select Case macroField
                Case "#" + udfSetting.TextField1.Name.Replace(" ", "").Trim() + "#"
                    Return vo.UDFValues.TextValue1
                Case "#" + udfSetting.TextField2.Name.Replace(" ", "").Trim() + "#"
                    Return vo.UDFValues.TextValue2
                Case "#" + udfSetting.TextField3.Name.Replace(" ", "").Trim() + "#"
                    Return vo.UDFValues.TextValue3
                Case "#" + udfSetting.ListField1.Name.Replace(" ", "").Trim() + "#"
                    ' List fields yield their string form rather than the stored list value.
                    Return vo.UDFValues.ListValue1String()
                Case "#" + udfSetting.ListField2.Name.Replace(" ", "").Trim() + "#"
                    Return vo.UDFValues.ListValue2String()
                Case "#" + udfSetting.ListField3.Name.Replace(" ", "").Trim() + "#"
                    Return vo.UDFValues.ListValue3String()
            End Select
        Next

        ' Unknown tokens and an empty field list give String.Empty, never Nothing.
        Return String.Empty
    End Function

End Class
