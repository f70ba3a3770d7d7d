Imports System.Net

''' <summary>
''' Fills the "#Name#" macros of a message text (mail body and subject, SMS API body) with the
''' values of a visit. Text that is no known macro stays as it is.
''' </summary>
Public Class VisitOccasionMacro

    Private Shared ReadOnly FieldMacros As String() = {"#BookedBy#", "#Building#", "#HostCellPhone#", "#HostCompany#",
        "#HostDepartment#", "#HostEmail#", "#HostLocation#", "#HostName#", "#HostPhone#", "#Location#", "#MeetingName#",
        "#PrebookDateTime#", "#Room#", "#SurveyFailureText#", "#SurveyResultBadgeText#", "#ValidToDate#",
        "#VisitOccasionID#", "#VisitorCellphone#", "#VisitorCompany#", "#VisitorDepartment#", "#VisitorDescription#",
        "#VisitorEmail#", "#VisitorID#", "#VisitorLocation#", "#VisitorName#", "#VisitorPhone#", "#VisitorCitizenship#",
        "#WifiPassword#", "#WifiUserName#", "#PartkingTicketResponse#"}

    ''' <summary>
    ''' isHtml: the text is an HTML mail body, so values are HTML-encoded. isNotJson: False when
    ''' the text is a JSON body, so values are escaped for a JSON string. qrLinkText replaces
    ''' "#LinkToQR#".
    ''' </summary>
    Public Shared Function ApplyMacros(ByVal text As String, ByVal vo As VisitOccasion, ByVal globalSettings As SolveZoGlobalSettings,
                                       ByVal isHtml As Boolean, ByVal isNotJson As Boolean, ByVal qrLinkText As String) As String
        If String.IsNullOrEmpty(text) OrElse vo Is Nothing Then Return text

        Dim values As New Dictionary(Of String, String)
        For Each macro As String In FieldMacros
            values(macro) = ToText(AlertRecipientSettings.GetMacroFieldValue(macro, vo, globalSettings))
        Next
        For Each field As VisitOccasionMacroField In GetUserDefinedMacroFields(globalSettings)
            If field.MacroField <> "##" AndAlso Not values.ContainsKey(field.MacroField) Then
                values(field.MacroField) = ToText(AlertRecipientSettings.GetMacroFieldValue(field.MacroField, vo, globalSettings))
            End If
        Next
        values("#PrebookTime#") = vo.PrebookedTime.ToFormatTime()
        values("#VisitorIDNumber#") = vo.Visitor.VisitorIDNumber
        values("#PinCode#") = vo.PinCode.ToString()
        values("#CheckInTime#") = vo.LoginTime.ToFormatString(True)
        values("#CheckOutTime#") = vo.LogoutTime.ToFormatString(True)
        values("#EXTCode#") = vo.EXTCode

        Dim result As String = text
        For Each pair As KeyValuePair(Of String, String) In values
            If result.Contains(pair.Key) Then result = result.Replace(pair.Key, Encode(pair.Value, isHtml, isNotJson))
        Next
        Return result.Replace("#LinkToQR#", If(qrLinkText, String.Empty))
    End Function

    ''' <summary>
    ''' One macro per active user-defined field: its name, and "#" + the name without spaces + "#".
    ''' </summary>
    Public Shared Function GetUserDefinedMacroFields(ByVal globalSettings As SolveZoGlobalSettings) As List(Of VisitOccasionMacroField)
        Dim result As New List(Of VisitOccasionMacroField)
        For Each field As UserDefinedField In globalSettings.UserDefinedFields.GetAllActiveFields()
            result.Add(VisitOccasionMacroField.GetMacroField(field.Name, "#" & field.Name.Replace(" ", "").Trim() & "#"))
        Next
        Return result
    End Function

    Private Shared Function ToText(ByVal value As Object) As String
        If value Is Nothing OrElse TypeOf value Is Image Then Return String.Empty
        If TypeOf value Is NullableDate Then Return DirectCast(value, NullableDate).ToFormatString(True)
        Return value.ToString()
    End Function

    Private Shared Function Encode(ByVal value As String, ByVal isHtml As Boolean, ByVal isNotJson As Boolean) As String
        If value Is Nothing Then Return String.Empty
        If isHtml Then value = WebUtility.HtmlEncode(value)
        If Not isNotJson Then value = value.Replace("\", "\\").Replace("""", "\""").Replace(vbCr, "").Replace(vbLf, "\n")
        Return value
    End Function

End Class
