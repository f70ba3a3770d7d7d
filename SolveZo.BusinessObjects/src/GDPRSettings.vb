''' <summary>
''' GDPRSettings holds one site's GDPR configuration as public fields: button colors, consent and
''' visitor-cleanup day counts, on/off switches, a list of per-language privacy documents and a list
''' of rules pairing a legal basis with a retention period. The retention logic runs through three
''' GetHistoryDeleteDays overloads that chain together. The Boolean overload picks a legal state.
''' The legal-state overload finds the first matching rule in GDPRRuleList. The Shared overload
''' turns that rule's DeletePeriod into a day count or a marker value. The two LoadDefault methods
''' overwrite the lists with a built-in rule and with built-in HTML privacy texts that come from the
''' two private text builders.
''' </summary>
Public Class GDPRSettings
    ''' <summary>
    ''' XmlIgnore keeps this field out of XmlSerializer output and input. After deserialization it
    ''' holds the fresh NullableDate created by the field initializer, not a saved value, so
    ''' anything that needs it kept across a save and load has to store it another way.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore>
    Public LastUpdated As New Alnovik.BusinessServices.NullableDate

    ''' <summary>
    ''' Each button color is kept as the Integer from Color.ToArgb rather than as a Color, so the
    ''' defaults (steel blue background, sandy brown text, gray border) are stored and serialized as
    ''' plain numbers. Turn them back into colors with Color.FromArgb before drawing.
    ''' </summary>
    Public ButtonBackColor As Integer = Drawing.Color.SteelBlue.ToArgb
    Public ButtonForeColor As Integer = Drawing.Color.SandyBrown.ToArgb
    ''' <summary>
    ''' ToArgb packs alpha into the top byte, and all three defaults are opaque (alpha 255), so each
    ''' stored value is negative when read as a signed Integer. A negative number here is a normal
    ''' color, not an error or an unset marker.
    ''' </summary>
    Public ButtonBorderColor As Integer = Drawing.Color.Gray.ToArgb

    ' days to remove the consent
    Public ConsentDaysExpire As Integer = 30

    ''' <summary>
    ''' Both lists are created by their initializers, so a fresh instance never has a Nothing list
    ''' and the methods below can call Any, Where, Clear and Add on them without a null check. An
    ''' empty list is still valid: lookups then find no rule.
    ''' </summary>
    Public GDPRDocumentList As New GDPRDocument.List
    ''' <summary>
    ''' The order of rules matters. GetHistoryDeleteDays uses only the first rule for a given legal
    ''' state, so a later rule with the same state has no effect on the retention result.
    ''' </summary>
    Public GDPRRuleList As New GDPRRule.List

    ''' <summary>
    ''' Anonymising defaults to off with a count of 0 days. This class stores the pair but no method
    ''' here reads it, so any meaning of 0 depends on the code that consumes these fields.
    ''' </summary>
    Public IsAnonymousVisitorInfo As Boolean = False
    Public AnonymousVisitorInfoDays As Integer = 0

    ''' <summary>
    ''' Prebooked-visitor cleanup is split into a day part and an hour part, defaulting to 0 days
    ''' and 2 hours. This class never adds the two together, so changing one default leaves the
    ''' other untouched.
    ''' </summary>
    Public DeletePrebookedVisitorDays As Integer = 0
    Public DeletePrebookedVisitorHours As Integer = 2

    ''' <summary>
    ''' The dialog size defaults to the OneThird member of FormSizePercentages. No method in this
    ''' class reads this value.
    ''' </summary>
    Public FormSizePercentage As FormSizePercentages = FormSizePercentages.OneThird


    ''' <summary>
    ''' Both switches default to False, so a new instance has mail sending and GDPR handling turned
    ''' off until they are set. Nothing here checks them before the lists or day methods are used.
    ''' </summary>
    Public SendMailActivated As Boolean = False
    Public GDPRActivated As Boolean = False

    ''' <summary>
    ''' Defaults to hidden. The field is stored alongside the button colors but is independent of
    ''' them.
    ''' </summary>
    Public ShowGDPRButtonAtScreen As Boolean = False

    ''' <summary>
    ''' Reports whether any rule needs visitor consent. For this method that means a rule based on
    ''' legitimate interests whose retention period is NotLoggedIn.
    ''' </summary>
    Public Function NeedConsentRule() As Boolean
        ' Both conditions must hold on the same rule: a LegitimateInterests rule with another
        ' period plus a separate NotLoggedIn rule under Consent still gives False. Any over an
        ' empty list returns False, so a settings object with no rules never asks for consent.
        Return GDPRRuleList.Any(Function(a) a.GDPRLegalState = GDPRLegalStates.LegitimateInterests AndAlso a.DeletePeriod = DeletePeriods.NotLoggedIn)
    End Function

    ''' <summary>
    ''' Gives the retention days for one legal basis by finding that basis's rule and passing its
    ''' DeletePeriod to the Shared overload. The result is Nothing when no rule exists for the
    ''' basis, and otherwise whatever the Shared overload maps the period to.
    ''' </summary>
    Public Function GetHistoryDeleteDays(ByVal mGDPRLegalState As GDPRLegalStates) As Nullable(Of Long)
        Dim ret As Nullable(Of Long)
        ' FirstOrDefault returns the first matching rule in list order, or Nothing when none
        ' matches. GDPRRule is compared by reference, so the Nothing check below is how the empty
        ' and no-match cases are caught. For example, with rules [LegitimateInterests/WeekOne,
        ' LegitimateInterests/YearOne], a LegitimateInterests lookup uses WeekOne and returns 7.
        Dim rule As GDPRRule = GDPRRuleList.Where(Function(a) a.GDPRLegalState = mGDPRLegalState).FirstOrDefault
        ' A missing rule gives Nothing, which is the same value a rule with DeletePeriods.Never
        ' gives. A caller cannot tell "no rule for this basis" from "keep forever" by the return
        ' value alone.
        If rule Is Nothing Then
            ret = Nothing
        Else
            ' rule.DeletePeriod has type DeletePeriods, so this call binds to the Shared overload
            ' rather than back to this method or the Boolean one. If the property's type changed,
            ' overload resolution could pick a different overload without any error.
            ret = GetHistoryDeleteDays(rule.DeletePeriod)
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Maps a yes/no consent flag onto a legal basis: True looks up the Consent rule and False the
    ''' LegitimateInterests rule. No other legal state can be reached through this overload.
    ''' </summary>
    Public Function GetHistoryDeleteDays(ByVal isConsent As Boolean) As Nullable(Of Long)
        If isConsent Then
            ' GDPRLegalStates.Consent is an enum value, so this binds to the legal-state overload
            ' above, which does the rule lookup. It does not loop back into this Boolean overload.
            Return GetHistoryDeleteDays(GDPRLegalStates.Consent)
        Else
            Return GetHistoryDeleteDays(GDPRLegalStates.LegitimateInterests)
        End If
    End Function

    ''' <summary>
    ''' Shared and pure: the result depends only on the argument, not on any rule list. Four kinds
    ''' of result come out of it: Nothing for "keep", a positive day count, -1 for NoHistory and
    ''' NotLoggedIn, and 0 for AfterVisit and any unlisted value. Callers need to handle each kind
    ''' separately.
    ''' </summary>
    Public Shared Function GetHistoryDeleteDays(ByVal deletePeriod As DeletePeriods) As Nullable(Of Long)
        Dim ret As Nullable(Of Long)
        ' Each Case sets ret exactly once. The Nullable(Of Long) starts as Nothing, which is why
        ' the Never branch can assign Nothing and still return "no value".
        Select Case deletePeriod
            ' Never is the only period that yields Nothing, meaning no deletion deadline.
            Case DeletePeriods.Never
                ret = Nothing
            ' Week periods are whole multiples of 7: WeekOne 7, WeekTwo 14, WeekThree 21.
            Case DeletePeriods.WeekOne
                ret = 7
            Case DeletePeriods.WeekTwo
                ret = 14
            Case DeletePeriods.WeekThree
                ret = 21

            ' Months are fixed 30-day blocks, not calendar months. MonthSix gives 180 days, while
            ' a real half-year from January to July spans 181 days, so retention dates computed
            ' from these counts drift from calendar dates.
            Case DeletePeriods.MonthOne
                ret = 30
            Case DeletePeriods.MonthTwo
                ret = 60
            Case DeletePeriods.MonthThree
                ret = 90
            Case DeletePeriods.MonthFour
                ret = 120
            Case DeletePeriods.MonthFive
                ret = 150
            Case DeletePeriods.MonthSix
                ret = 180

            ' A year is a flat 365 days with no leap-year adjustment. A period that crosses 29
            ' February ends one calendar day earlier than the same date a year later.
            Case DeletePeriods.YearOne
                ret = 365
            Case DeletePeriods.YearTwo
                ' 365 * 2 is an Integer constant, 730, widened to Long on assignment. It stays far
                ' below Integer overflow, so no Long arithmetic is needed.
                ret = 365 * 2

            ' Both NoHistory and NotLoggedIn give -1, a marker distinct from both 0 and Nothing.
            ' Used directly as a day offset, -1 would move a date one day into the past, so the
            ' sign has to be checked before any date arithmetic.
            Case DeletePeriods.NoHistory, DeletePeriods.NotLoggedIn
                ret = -1
                ' after visit
            Case DeletePeriods.AfterVisit
                ' AfterVisit gives 0 days: the deadline falls on the visit itself, with no extra
                ' retention.
                ret = 0
            ' Any value without its own Case also gets 0, including an integer cast to
            ' DeletePeriods that names no member. A DeletePeriods member added later without a
            ' Case here therefore behaves exactly like AfterVisit rather than raising an error.
            Case Else
                ret = 0
        End Select
        ' The single exit returns whichever branch value was set. Nothing passes through as an
        ' empty Nullable, not as 0.
        Return ret
    End Function


    ''' <summary>
    ''' Replaces every rule with one built-in rule. After this call, GetHistoryDeleteDays(False)
    ''' finds that rule, maps Never, and returns Nothing. GetHistoryDeleteDays(True) finds no
    ''' Consent rule and also returns Nothing. NeedConsentRule returns False because the period is
    ''' not NotLoggedIn.
    ''' </summary>
    Public Sub LoadDefaultGDPRRule()
        Dim gdprRule As New GDPRRule
        ' Purpose and UserInfo are fixed English display strings. Nothing in this class translates
        ' them or checks them against the privacy documents.
        gdprRule.Purpose = "Security, emergency list"
        gdprRule.UserInfo = "Name, Company, Host, Date/Time"
        gdprRule.GDPRLegalState = GDPRLegalStates.LegitimateInterests
        ' Never is what makes the default keep visit history without a deletion deadline.
        ' Switching it to, say, MonthThree would make the LegitimateInterests lookup return 90.
        gdprRule.DeletePeriod = DeletePeriods.Never

        ' Clear runs before Add, so calling this method twice still leaves exactly one rule. Any
        ' rules already in the list, including user-defined ones, are discarded without a check.
        GDPRRuleList.Clear()
        GDPRRuleList.Add(gdprRule)
    End Sub

    ''' <summary>
    ''' Rebuilds the privacy document list with three entries, each holding a language identifier
    ''' and an HTML body produced by one of the two private text builders.
    ''' </summary>
    Public Sub LoadDefaultGDPRDocuments()
        Dim english As New GDPRDocument
        ' The language identifiers are stored exactly as written. Each builder is called once per
        ' document, and every call produces the full HTML text.
        english.LanguageID = "_language_id_eng"
        english.GDPRDocumentText = GetEnglishDefaultDocumentText()

        Dim swedish As New GDPRDocument
        swedish.LanguageID = "_language_id_swe"
        swedish.GDPRDocumentText = GetSwedishDefaultDocumentText()

        Dim norwegian As New GDPRDocument
        norwegian.LanguageID = "_language_id_no"
        norwegian.GDPRDocumentText = GetSwedishDefaultDocumentText()

        ' Clear first, then Add in a fixed order (English, Swedish, Norwegian). Any existing or
        ' edited documents are replaced, and repeated calls never produce duplicate entries.
        GDPRDocumentList.Clear()
        GDPRDocumentList.Add(english)
        GDPRDocumentList.Add(swedish)
        GDPRDocumentList.Add(norwegian)
    End Sub

    ''' <summary>
    ''' Returns the built-in English privacy text as one HTML string. Nothing in it is filled from
    ''' the fields or rules of this class, so retention periods or contact details changed in the
    ''' settings do not show up in this text.
    ''' </summary>
    Private Function GetEnglishDefaultDocumentText() As String
        Dim text As String = String.Empty
        ' The whole document is a single concatenation continued over many lines with & _ and
        ' joined by vbCrLf between paragraphs. Each doubled quote inside the literal becomes one
        ' quote character in the HTML. An edit that leaves a lone quote ends the string early and
        ' breaks the build. The Word-style classes, mso- styles and o:p elements are kept in the
        ' markup as-is.
        text = "<P class=MsoNormal style=""MARGIN: 0cm 0cm 10pt""><FONT face=Tahoma><B style=""mso-bidi-font-weight: normal""><SPAN lang=EN-US style=""FONT-SIZE: " & _
              " 12pt; LINE-HEIGHT: 115%; mso-bidi-font-size: 11.0pt; mso-ansi-language: EN-US"">To you as a visitor about how Example AB collects and uses your personal information</SPAN></B><SPAN lang=EN-US style=""mso-ansi-language: EN-US"">.<?xml:namespace prefix = ""o"" /><o:p></o:p></SPAN></FONT></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>Responsible for personal data processing<o:p></o:p></FONT></SPAN></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>Example AB<BR>Integritetsgatan 1<BR>199 00 Towns<o:p></o:p></FONT></SPAN></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>Data Protection Officer: Jan Jansson dpo@example.com<o:p></o:p></FONT></SPAN></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><B style=""mso-bidi-font-weight: normal""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>What information we collect and why<o:p></o:p></FONT></SPAN></B></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>When you visit Example AB, we collect the following information:<o:p></o:p></FONT></SPAN></P>" & vbCrLf & _
              "<P class=MsoListParagraphCxSpFirst style=""MARGIN:  0cm 0cm 0pt 36pt; TEXT-INDENT: -18pt; mso-list: l1 level1 lfo1""><SPAN lang=EN-US style=""FONT-FAMILY: Symbol; mso-fareast-font-family: Symbol; mso-bidi-font-family: Symbol; mso-ansi-language: EN-US""><SPAN style=""mso-list: Ignore"">·<SPAN style='FONT: 7pt ""Times New Roman""'>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp; </SPAN></SPAN></SPAN><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>Your name<o:p></o:p></FONT></SPAN></P>" & vbCrLf & _
              "<P class=MsoListParagraphCxSpMiddle style=""MARGIN:  0cm 0cm 0pt 36pt; TEXT-INDENT: -18pt; mso-list: l1 level1 lfo1""><SPAN lang=EN-US style=""FONT-FAMILY: Symbol; mso-fareast-font-family: Symbol; mso-bidi-font-family: Symbol; mso-ansi-language: EN-US""><SPAN style=""mso-list: Ignore"">·<SPAN style='FONT: 7pt ""Times New Roman""'>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp; </SPAN></SPAN></SPAN><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>Your Company Name<o:p></o:p></FONT></SPAN></P>" & vbCrLf & _
              "<P class=MsoListParagraphCxSpMiddle style=""MARGIN:  0cm 0cm 0pt 36pt; TEXT-INDENT: -18pt; mso-list: l1 level1 lfo1""><SPAN lang=EN-US style=""FONT-FAMILY: Symbol; mso-fareast-font-family: Symbol; mso-bidi-font-family: Symbol; mso-ansi-language: EN-US""><SPAN style=""mso-list: Ignore"">·<SPAN style='FONT: 7pt ""Times New Roman""'>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp; </SPAN></SPAN></SPAN><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>Host (the person you visit)<o:p></o:p></FONT></SPAN></P>" & vbCrLf & _
              "<P class=MsoListParagraphCxSpLast style=""MARGIN:  0cm 0cm 10pt 36pt; TEXT-INDENT: -18pt; mso-list: l1 level1 lfo1""><SPAN lang=EN-US style=""FONT-FAMILY: Symbol; mso-fareast-font-family: Symbol; mso-bidi-font-family: Symbol; mso-ansi-language: EN-US""><SPAN style=""mso-list: Ignore"">·<SPAN style='FONT: 7pt ""Times New Roman""'>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp; </SPAN></SPAN></SPAN><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>The time when you arrived and when you left<o:p></o:p></FONT></SPAN></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><B style=""mso-bidi-font-weight: normal""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>When we collect your information, we do it for the following purposes and time<o:p></o:p></FONT></SPAN></B></P>" & vbCrLf & _
              "<P class=MsoListParagraphCxSpFirst style=""MARGIN:  0cm 0cm 0pt 36pt; TEXT-INDENT: -18pt; mso-list: l0 level1 lfo3""><SPAN lang=EN-US style=""FONT-FAMILY: Symbol; mso-fareast-font-family: Symbol; mso-bidi-font-family: Symbol; mso-ansi-language: EN-US""><SPAN style=""mso-list: Ignore"">·<SPAN style='FONT: 7pt ""Times New Roman""'>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp; </SPAN></SPAN></SPAN><FONT face=Tahoma><B style=""mso-bidi-font-weight: normal""><SPAN lang=EN-US style=""mso-ansi-language: EN-US"">Purpose:</SPAN></B><SPAN lang=EN-US style=""mso-ansi-language: EN-US""> Security of emergency list and statistics<o:p></o:p></SPAN></FONT></P>" & vbCrLf & _
              "<P class=MsoListParagraphCxSpLast style=""MARGIN:  0cm 0cm 10pt 36pt; TEXT-INDENT: -18pt; mso-list: l3 level1 lfo2""><SPAN lang=EN-US style=""FONT-FAMILY: Symbol; mso-fareast-font-family: Symbol; mso-bidi-font-family: Symbol; mso-ansi-language: EN-US""><SPAN style=""mso-list: Ignore"">·<SPAN style='FONT: 7pt ""Times New Roman""'>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp; </SPAN></SPAN></SPAN><FONT face=Tahoma><B style=""mso-bidi-font-weight: normal""><SPAN lang=EN-US style=""mso-ansi-language: EN-US"">Time:</SPAN></B><SPAN lang=EN-US style=""mso-ansi-language: EN-US""> We save your data for X months<o:p></o:p></SPAN></FONT></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><B style=""mso-bidi-font-weight: normal""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>These are your rights<o:p></o:p></FONT></SPAN></B></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>If you want to exercise your rights or have other questions about the treatment during your visit, please contact our Data Protection Officer Jan Jansson at dpo@example.com<o:p></o:p></FONT></SPAN></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><B style=""mso-bidi-font-weight: normal""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>Object<o:p></o:p></FONT></SPAN></B></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>You are entitled to object to the treatments we perform after a legislate interest.<o:p></o:p></FONT></SPAN></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><B style=""mso-bidi-font-weight: normal""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>Access to your data<o:p></o:p></FONT></SPAN></B></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>You are entitled to know what information we have about you. You can then request a copy that will be provided free of charge for you.<o:p></o:p></FONT></SPAN></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><B style=""mso-bidi-font-weight: normal""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>Correct your information<o:p></o:p></FONT></SPAN></B></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>You are entitled to receive incorrect or otherwise incorrect information about you corrected.<o:p></o:p></FONT></SPAN></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><B style=""mso-bidi-font-weight: normal""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>Deletion<o:p></o:p></FONT></SPAN></B></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>In the following cases, you have the right to have your data deleted:<o:p></o:p></FONT></SPAN></P>" & vbCrLf & _
              "<P class=MsoListParagraphCxSpFirst style=""MARGIN:  0cm 0cm 0pt 36pt; TEXT-INDENT: -18pt; mso-list: l2 level1 lfo4""><SPAN lang=EN-US style=""mso-fareast-font-family: Calibri; mso-bidi-font-family: Calibri; mso-bidi-theme-font: minor-latin; mso-fareast-theme-font: minor-latin; mso-ansi-language: EN-US""><SPAN style=""mso-list: Ignore""><FONT face=Tahoma>1.</FONT><SPAN style='FONT: 7pt ""Times New Roman""'>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp; </SPAN></SPAN></SPAN><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>When the purpose is exhausted and the data is no longer needed<o:p></o:p></FONT></SPAN></P>" & vbCrLf & _
              "<P class=MsoListParagraphCxSpMiddle style=""MARGIN:  0cm 0cm 0pt 36pt; TEXT-INDENT: -18pt; mso-list: l2 level1 lfo4""><SPAN lang=EN-US style=""mso-fareast-font-family: Calibri; mso-bidi-font-family: Calibri; mso-bidi-theme-font: minor-latin; mso-fareast-theme-font: minor-latin; mso-ansi-language: EN-US""><SPAN style=""mso-list: Ignore""><FONT face=Tahoma>2.</FONT><SPAN style='FONT: 7pt ""Times New Roman""'>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp; </SPAN></SPAN></SPAN><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>In the cases you gave your consent and you revoke it<o:p></o:p></FONT></SPAN></P>" & vbCrLf & _
              "<P class=MsoListParagraphCxSpLast style=""MARGIN:  0cm 0cm 10pt 36pt; TEXT-INDENT: -18pt; mso-list: l2 level1 lfo4""><SPAN lang=EN-US style=""mso-fareast-font-family: Calibri; mso-bidi-font-family: Calibri; mso-bidi-theme-font: minor-latin; mso-fareast-theme-font: minor-latin; mso-ansi-language: EN-US""><SPAN style=""mso-list: Ignore""><FONT face=Tahoma>3.</FONT><SPAN style='FONT: 7pt ""Times New Roman""'>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp; </SPAN></SPAN></SPAN><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>If you oppose a treatment and there are no legitimate reasons for treatment that weighs heavier, ie your interests weigh heavier than ours.<o:p></o:p></FONT></SPAN></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><B style=""mso-bidi-font-weight: normal""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>Here we treat your information<o:p></o:p></FONT></SPAN></B></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>Your data is only processed in Sweden. If we or any of our suppliers or subcontractors will process your information outside of the EU / EEA, we assure you that there is always an adequate level of protection that gives you the same rights and security as in the EU / EEA.<o:p></o:p></FONT></SPAN></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><B style=""mso-bidi-font-weight: normal""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>These we share your information with<o:p></o:p></FONT></SPAN></B></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>We will not share your information with anyone except in the case of suppliers or subcontractors in their execution to deliver this service, if required by law or if you consented to it.<o:p></o:p></FONT></SPAN></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>Only the staff in need of your work will have access to your information.<o:p></o:p></FONT></SPAN></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><o:p><FONT face=Tahoma>&nbsp;</FONT></o:p></SPAN></P>" & vbCrLf & _
              "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><FONT face=Tahoma>You can read Example AB's full privacy policy here </FONT></SPAN><SPAN lang=SV><A href=""http: //www.example.com/privacy/""><SPAN lang=EN-IN style=""mso-ansi-language: EN-IN""><FONT color=#0000ff>www.example.com/privacy/</FONT></SPAN></A></SPAN><SPAN lang=EN-US style=""mso-ansi-language: EN-US""><o:p></o:p></SPAN></P>"

        ' Returns the same fixed text on every call. Callers that change it must store their own
        ' copy, for example in the GDPRDocumentText of a list entry.
        Return text
    End Function

    ''' <summary>
    ''' Returns the built-in Swedish privacy text as one HTML string, built the same way as the
    ''' English one. LoadDefaultGDPRDocuments uses it for more than one language entry.
    ''' </summary>
    Private Function GetSwedishDefaultDocumentText() As String
        Dim text As String = String.Empty
        ' Besides the same Word-style paragraph and list markup, this text carries named anchors
        ' and deeply nested bookmark spans that wrap the visible text but add nothing of their
        ' own. When editing, each opening SPAN or A tag must keep its closing tag inside the same
        ' concatenated piece, or the nesting breaks.
        text = "<P class=MsoNormal style=""MARGIN: 0cm 0cm 10pt""><A name=OLE_LINK28></A><A name=OLE_LINK27></A><A name=OLE_LINK23></A><A name=OLE_LINK24></A><A name=OLE_LINK13></A><A name=OLE_LINK14></A><A name=OLE_LINK20><SPAN style=""mso-bookmark: OLE_LINK14""><SPAN style=""mso-bookmark: OLE_LINK13""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><B style=""mso-bidi-font-weight: normal""><SPAN lang=SV style=""FONT-SIZE: " & _
                          " 12pt; LINE-HEIGHT: 115%; mso-bidi-font-size: 11.0pt""><FONT face=Tahoma>Till dig som besökare om hur Example AB samlar in och använder dina personuppgifter.<?xml:namespace prefix = ""o"" /><o:p></o:p></FONT></SPAN></B></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN></A></P>" & vbCrLf & _
                          "<P class=MsoNormal style=""MARGIN 0cm 0cm 10pt""><SPAN style=""mso-bookmark: OLE_LINK20""><SPAN style=""mso-bookmark: OLE_LINK14""><SPAN style=""mso-bookmark: OLE_LINK13""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN lang=SV><FONT face=Tahoma>Ansvarig för personuppgiftsbehandlingen<BR>Example AB<BR>Integritetsgatan 1<BR>199 00 Staden</FONT></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN></P>" & vbCrLf & _
                          "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN style=""mso-bookmark: OLE_LINK20""><SPAN style=""mso-bookmark: OLE_LINK14""><SPAN style=""mso-bookmark: OLE_LINK13""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN lang=SV><FONT face=Tahoma>Dataskyddsombud: Jan Jansson </FONT></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN><A href=""mailto: dpo@example.com""><FONT color=#0000ff><SPAN style=""mso-bookmark: OLE_LINK20""><SPAN style=""mso-bookmark: OLE_LINK14""><SPAN style=""mso-bookmark: OLE_LINK13""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN lang=SV>dpo@example.com</SPAN></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN><SPAN style=""mso-bookmark: OLE_LINK20""><SPAN style=""mso-bookmark: OLE_LINK14""><SPAN style=""mso-bookmark: OLE_LINK13""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN></FONT></A><SPAN style=""mso-bookmark: OLE_LINK13""></SPAN><SPAN style=""mso-bookmark: OLE_LINK14""></SPAN><SPAN style=""mso-bookmark: OLE_LINK20""></SPAN><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""></SPAN></SPAN></SPAN></SPAN></P>" & vbCrLf & _
                          "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><A name=OLE_LINK21></A><A name=OLE_LINK15></A><A name=OLE_LINK16><SPAN style=""mso-bookmark: OLE_LINK15""><SPAN style=""mso-bookmark: OLE_LINK21""><B style=""mso-bidi-font-weight: normal""><SPAN lang=SV><FONT face=Tahoma>Vilken information vi samlar in och varför<o:p></o:p></FONT></SPAN></B></SPAN></SPAN></A></SPAN></SPAN></SPAN></SPAN></P>" & vbCrLf & _
                          "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN style=""mso-bookmark: OLE_LINK16""><SPAN style=""mso-bookmark: OLE_LINK15""><SPAN style=""mso-bookmark: OLE_LINK21""><SPAN lang=SV><FONT face=Tahoma>När du besöker Example AB samlar vi in följande uppgifter:</FONT></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN></P>" & vbCrLf & _
                          "<P class=MsoListParagraphCxSpFirst style=""MARGIN:  0cm 0cm 0pt 36pt; TEXT-INDENT: -18pt; mso-list: l1 level1 lfo1""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN style=""mso-bookmark: OLE_LINK16""><SPAN style=""mso-bookmark: OLE_LINK15""><SPAN style=""mso-bookmark: OLE_LINK21""><SPAN lang=SV style=""FONT-FAMILY: Symbol; mso-fareast-font-family: Symbol; mso-bidi-font-family: Symbol""><SPAN style=""mso-list: Ignore"">·<SPAN style='FONT: 7pt ""Times New Roman""'>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp; </SPAN></SPAN></SPAN><SPAN lang=SV><FONT face=Tahoma>Ditt Namn</FONT></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN></P><SPAN style=""mso-bookmark: OLE_LINK15""></SPAN><SPAN style=""mso-bookmark: OLE_LINK16""></SPAN>" & vbCrLf & _
                          "<P class=MsoListParagraphCxSpMiddle style=""MARGIN:  0cm 0cm 0pt 36pt; TEXT-INDENT: -18pt; mso-list: l1 level1 lfo1""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN style=""mso-bookmark: OLE_LINK21""><SPAN lang=SV style=""FONT-FAMILY: Symbol; mso-fareast-font-family: Symbol; mso-bidi-font-family: Symbol""><SPAN style=""mso-list: Ignore"">·<SPAN style='FONT: 7pt ""Times New Roman""'>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp; </SPAN></SPAN></SPAN><SPAN lang=SV><FONT face=Tahoma>Ditt Företagsnamn</FONT></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN></P>" & vbCrLf & _
                          "<P class=MsoListParagraphCxSpMiddle style=""MARGIN:  0cm 0cm 0pt 36pt; TEXT-INDENT: -18pt; mso-list: l1 level1 lfo1""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN style=""mso-bookmark: OLE_LINK21""><SPAN lang=SV style=""FONT-FAMILY: Symbol; mso-fareast-font-family: Symbol; mso-bidi-font-family: Symbol""><SPAN style=""mso-list: Ignore"">·<SPAN style='FONT: 7pt ""Times New Roman""'>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp; </SPAN></SPAN></SPAN><SPAN lang=SV><FONT face=Tahoma>Besöksmottagaren (personen du besöker)</FONT></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN></P>" & vbCrLf & _
                          "<P class=MsoListParagraphCxSpLast style=""MARGIN:  0cm 0cm 10pt 36pt; TEXT-INDENT: -18pt; mso-list: l1 level1 lfo1""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN style=""mso-bookmark: OLE_LINK21""><SPAN lang=SV style=""FONT-FAMILY: Symbol; mso-fareast-font-family: Symbol; mso-bidi-font-family: Symbol""><SPAN style=""mso-list: Ignore"">·<SPAN style='FONT: 7pt ""Times New Roman""'>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp; </SPAN></SPAN></SPAN><SPAN lang=SV><FONT face=Tahoma>Tidpunkten när du kom och när du lämnade</FONT></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN></P><SPAN style=""mso-bookmark: OLE_LINK21""></SPAN>" & vbCrLf & _
                          "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN lang=SV><FONT face=Tahoma>När vi samlar in dina uppgifter gör vi det för följande syften och tid</FONT></SPAN></SPAN></SPAN></SPAN></SPAN></P>" & vbCrLf & _
                          "<P class=MsoListParagraphCxSpFirst style=""MARGIN:  0cm 0cm 0pt 36pt; TEXT-INDENT: -18pt; mso-list: l0 level1 lfo3""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN lang=SV style=""FONT-FAMILY: Symbol; mso-fareast-font-family: Symbol; mso-bidi-font-family: Symbol""><SPAN style=""mso-list: Ignore"">·<SPAN style='FONT: 7pt ""Times New Roman""'>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp; </SPAN></SPAN></SPAN><FONT face=Tahoma><B style=""mso-bidi-font-weight: normal""><SPAN lang=SV>Syfte: </SPAN></B><SPAN lang=SV>Säkerhet vid utrymningslista och statistik</SPAN></FONT></SPAN></SPAN></SPAN></SPAN></P>" & vbCrLf & _
                          "<P class=MsoListParagraphCxSpLast style=""MARGIN:  0cm 0cm 10pt 36pt; TEXT-INDENT: -18pt; mso-list: l0 level1 lfo3""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN lang=SV style=""FONT-FAMILY: Symbol; mso-fareast-font-family: Symbol; mso-bidi-font-family: Symbol""><SPAN style=""mso-list: Ignore"">·<SPAN style='FONT: 7pt ""Times New Roman""'>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp; </SPAN></SPAN></SPAN><FONT face=Tahoma><B style=""mso-bidi-font-weight: normal""><SPAN lang=SV>Tid:</SPAN></B><SPAN lang=SV> Vi sparar din data i X månder</SPAN></FONT></SPAN></SPAN></SPAN></SPAN></P>" & vbCrLf & _
                          "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><A name=OLE_LINK22><B style=""mso-bidi-font-weight: normal""><SPAN lang=SV><FONT face=Tahoma>Det här är dina rättigheter<o:p></o:p></FONT></SPAN></B></A></SPAN></SPAN></SPAN></SPAN></P>" & vbCrLf & _
                          "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN style=""mso-bookmark: OLE_LINK22""><SPAN lang=SV><FONT face=Tahoma>Om du vill utöva dina rättigheter eller har andra frågor om behandlingen vid ditt besök ska du kontakta vårt dataskyddsombud Jan Jansson på </FONT></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN><A href=""mailto: dpo@example.com""><FONT color=#0000ff><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN style=""mso-bookmark: OLE_LINK22""><SPAN lang=SV>dpo@example.com</SPAN></SPAN></SPAN></SPAN></SPAN></SPAN><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN style=""mso-bookmark: OLE_LINK22""></SPAN></SPAN></SPAN></SPAN></SPAN></FONT></A><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN style=""mso-bookmark: OLE_LINK22""><B style=""mso-bidi-font-weight: normal""><SPAN lang=SV><o:p></o:p></SPAN></B></SPAN></SPAN></SPAN></SPAN></SPAN></P>" & vbCrLf & _
                          "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN style=""mso-bookmark: OLE_LINK22""><B style=""mso-bidi-font-weight: normal""><I style=""mso-bidi-font-style: normal""><SPAN lang=SV><FONT face=Tahoma>Invända</FONT></SPAN></I></B><SPAN lang=SV><BR><FONT face=Tahoma>Du har rätt att invända mot de behandlingar som vi utför efter en intresseavvägning.<B style=""mso-bidi-font-weight: normal""><I style=""mso-bidi-font-style: normal""><o:p></o:p></I></B></FONT></SPAN></SPAN></SPAN></SPAN></SPAN></SPAN></P><SPAN style=""mso-bookmark: OLE_LINK22""></SPAN>" & vbCrLf & _
                          "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><B style=""mso-bidi-font-weight: normal""><I style=""mso-bidi-font-style: normal""><SPAN lang=SV><FONT face=Tahoma>Tillgång till dina uppgifter</FONT></SPAN></I></B><SPAN lang=SV><BR><FONT face=Tahoma>Du har rätt att få veta vilka uppgifter vi har om dig. Du kan då begära en kopia som kommer tillhandahållas utan kostnad för dig.</FONT></SPAN></SPAN></SPAN></SPAN></SPAN></P>" & vbCrLf & _
                          "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><B style=""mso-bidi-font-weight: normal""><I style=""mso-bidi-font-style: normal""><SPAN lang=SV><FONT face=Tahoma>Rätta uppgifter</FONT></SPAN></I></B><SPAN lang=SV><BR><FONT face=Tahoma>Du har rätt att få felaktiga eller på andra sätt icke korrekta uppgifter om dig rättade.</FONT></SPAN></SPAN></SPAN></SPAN></SPAN></P>" & vbCrLf & _
                          "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><FONT face=Tahoma><B style=""mso-bidi-font-weight: normal""><I style=""mso-bidi-font-style: normal""><SPAN lang=SV>Radering<BR></SPAN></I></B><SPAN lang=SV>I följande fall har du rätt att få dina uppgifter raderade:</SPAN></FONT></SPAN></SPAN></SPAN></SPAN></P>" & vbCrLf & _
                          "<P class=MsoListParagraphCxSpFirst style=""MARGIN:  0cm 0cm 0pt 36pt; TEXT-INDENT: -18pt; mso-list: l2 level1 lfo2""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN lang=SV style=""mso-fareast-font-family: Calibri; mso-bidi-font-family: Calibri; mso-bidi-theme-font: minor-latin; mso-fareast-theme-font: minor-latin""><SPAN style=""mso-list: Ignore""><FONT face=Tahoma>1.</FONT><SPAN style='FONT: 7pt ""Times New Roman""'>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp; </SPAN></SPAN></SPAN><SPAN lang=SV><FONT face=Tahoma>När ändamålet är förbrukat och uppgifterna därmed inte längre behövs</FONT></SPAN></SPAN></SPAN></SPAN></SPAN></P>" & vbCrLf & _
                          "<P class=MsoListParagraphCxSpMiddle style=""MARGIN:  0cm 0cm 0pt 36pt; TEXT-INDENT: -18pt; mso-list: l2 level1 lfo2""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN lang=SV style=""mso-fareast-font-family: Calibri; mso-bidi-font-family: Calibri; mso-bidi-theme-font: minor-latin; mso-fareast-theme-font: minor-latin""><SPAN style=""mso-list: Ignore""><FONT face=Tahoma>2.</FONT><SPAN style='FONT: 7pt ""Times New Roman""'>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp; </SPAN></SPAN></SPAN><SPAN lang=SV><FONT face=Tahoma>I de fall du givit ditt samtycke och du återkallar det</FONT></SPAN></SPAN></SPAN></SPAN></SPAN></P>" & vbCrLf & _
                          "<P class=MsoListParagraphCxSpLast style=""MARGIN:  0cm 0cm 10pt 36pt; TEXT-INDENT: -18pt; mso-list: l2 level1 lfo2""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN lang=SV style=""mso-fareast-font-family: Calibri; mso-bidi-font-family: Calibri; mso-bidi-theme-font: minor-latin; mso-fareast-theme-font: minor-latin""><SPAN style=""mso-list: Ignore""><FONT face=Tahoma>3.</FONT><SPAN style='FONT: 7pt ""Times New Roman""'>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp; </SPAN></SPAN></SPAN><SPAN lang=SV><FONT face=Tahoma>Om du invänder mot en behandling och det inte finns några berättigande skäl för behandling som väger tyngre, dvs dina intressen väger tyngre än våra. </FONT></SPAN></SPAN></SPAN></SPAN></SPAN></P>" & vbCrLf & _
                          "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><FONT face=Tahoma><B style=""mso-bidi-font-weight: normal""><SPAN lang=SV>Här behandlar vi dina uppgifter<BR></SPAN></B><SPAN lang=SV>Dina uppgifter behandlas enbart i Sverige. Om vi eller någon av våra leverantörer eller underleverantörer kommer behandla dina uppgifter utanför EU/EES försäkrar vi dig att det alltid finns en adekvat skyddsnivå som ger dig samma rättigheter och trygghet som i EU/EES.<SPAN style=""mso-spacerun: yes"">&nbsp; </SPAN></SPAN></FONT></SPAN></SPAN></SPAN></SPAN></P>" & vbCrLf & _
                          "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><B style=""mso-bidi-font-weight: normal""><SPAN lang=SV><FONT face=Tahoma>Dessa delar vi dina uppgifter med<o:p></o:p></FONT></SPAN></B></SPAN></SPAN></SPAN></SPAN></P>" & vbCrLf & _
                          "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN lang=SV><FONT face=Tahoma>Vi delar inte dina uppgifter med andra förutom i de fall leverantörer eller underleverantörer i sitt utförande att leverera denna tjänst, om det så krävs i lag eller om du samtyckt till det.<SPAN style=""mso-spacerun: yes"">&nbsp; </SPAN><BR>Enbart den personal som har behov i sitt arbete får tillgång till dina uppgifter.</FONT></SPAN></SPAN></SPAN></SPAN></SPAN></P>" & vbCrLf & _
                          "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><B style=""mso-bidi-font-weight: normal""><SPAN lang=SV><o:p><FONT face=Tahoma>&nbsp;</FONT></o:p></SPAN></B></SPAN></SPAN></SPAN></SPAN></P>" & vbCrLf & _
                          "<P class=MsoNormal style=""MARGIN:  0cm 0cm 10pt""><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN lang=SV><FONT face=Tahoma>Du kan läsa Example ABs fullständiga privacy policy här </FONT></SPAN></SPAN></SPAN></SPAN></SPAN><A href=""http: //www.example.com/privacy/""><FONT color=#0000ff><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN lang=SV>www.example.com/privacy/</SPAN></SPAN></SPAN></SPAN></SPAN><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""></SPAN></SPAN></SPAN></SPAN></FONT></A><SPAN style=""mso-bookmark: OLE_LINK24""><SPAN style=""mso-bookmark: OLE_LINK23""><SPAN style=""mso-bookmark: OLE_LINK27""><SPAN style=""mso-bookmark: OLE_LINK28""><SPAN lang=SV><FONT face=Tahoma> </FONT></SPAN></SPAN></SPAN></SPAN></SPAN></P>"

        ' Returns the fixed Swedish text. Like the English builder, it reads no field of this
        ' class, so its stated retention period stays static no matter which rules are set.
        Return text
    End Function

End Class
