''' <summary>
''' Shared helpers that pick badge templates from the global badge list and inspect their controls.
''' The printer checks search the local printer list by badge ID. GetStandardBadge resolves a
''' requested ID through the machine's default and the globally flagged default, and
''' SetStandardBadge moves that flag. The Has...Controls functions scan
''' BadgePrintSetting.ControlInfoList to tell whether a badge carries Wi-Fi, user-defined field or
''' parking content.
''' </summary>
Public Class BadgeHandler

    ''' <summary>
    ''' Only the first printer entry with this badge ID decides, and its UseBadgePrinting is
    ''' returned. With no matching entry the result is False.
    ''' </summary>
    Public Shared Function HasPrinter(local As SolveZoLocalSettings, BadgeID As String) As Boolean
        For Each printer As BadgePrinter In local.BadgePrinterList
            If BadgeID = printer.BadgeId Then
                If Not printer.UseBadgePrinting Then Return False
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Same first-match rule as HasPrinter, returning that entry's PrintAtRegistration.
    ''' </summary>
    Public Shared Function IsPrintAtRegistration(local As SolveZoLocalSettings, BadgeID As String) As Boolean
        For Each printer As BadgePrinter In local.BadgePrinterList
            If BadgeID = printer.BadgeId Then
                Return printer.PrintAtRegistration
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Resolution order: the LOCAL_DEFAULT_BADGE_ID token becomes the local default ID, and an
    ''' empty ID tries the local default. After that comes an exact ID match of any badge type, and
    ''' finally the first standard badge flagged default. Example: given LOCAL_DEFAULT_BADGE_ID and
    ''' a local default of "B7", it returns the badge with ID "B7", or the default standard badge if
    ''' none has that ID. Returns Nothing when nothing applies.
    ''' </summary>
    Public Shared Function GetStandardBadge(globalSetting As SolveZoGlobalSettings, localSetting As SolveZoLocalSettings, Optional badgeID As String = "") As Badge
        If badgeID <> String.Empty AndAlso localSetting IsNot Nothing AndAlso localSetting.DefaultBadgeID <> String.Empty AndAlso badgeID = Badge.LOCAL_DEFAULT_BADGE_ID Then
            badgeID = localSetting.DefaultBadgeID
        End If

        If badgeID = String.Empty AndAlso localSetting IsNot Nothing AndAlso localSetting.DefaultBadgeID <> String.Empty Then
            For Each item As Badge In globalSetting.BadgeList
                If item.ID = localSetting.DefaultBadgeID Then
                    Return item
                End If
            Next
        End If

        ' With an empty badgeID this matches a badge whose ID is still the empty default.
        For Each item As Badge In globalSetting.BadgeList
            If item.ID = badgeID Then
                Return item
            End If
        Next

        For Each item As Badge In globalSetting.BadgeList
            If item.IsDefault And item.BadgeType = BatchPrintSettings.BadgeTypes.Standard Then
                Return item
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the first standard badge flagged default, in list order, or Nothing.
    ''' </summary>
    Public Shared Function GetDefaultBadge(badgeList As BadgeList) As Badge
        For Each item As Badge In badgeList
            If item.IsDefault And item.BadgeType = BatchPrintSettings.BadgeTypes.Standard Then
                If item.IsDefault Then
                    Return item
                End If
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Sets IsDefault True on standard badges whose ID equals BadgeID and False on all other
    ''' standard badges, and other badge types keep their flag. An ID that matches none leaves no
    ''' standard default, and GetDefaultBadge then returns Nothing.
    ''' </summary>
    Public Shared Sub SetStandardBadge(globalSetting As SolveZoGlobalSettings, BadgeID As String)
        For Each item As Badge In globalSetting.BadgeList
            If item.BadgeType = BatchPrintSettings.BadgeTypes.Standard Then
                item.IsDefault = item.ID = BadgeID
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the first parking badge in list order, or Nothing.
    ''' </summary>
    Public Shared Function GetParkingBadge(globalSetting As SolveZoGlobalSettings, Optional BadgeTemplateID As String = "") As Badge
        For Each item As Badge In globalSetting.BadgeList
            If item.BadgeType = BatchPrintSettings.BadgeTypes.Parking Then
                Return item
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the first Wi-Fi badge in list order, or Nothing.
    ''' </summary>
    Public Shared Function GetWifiBadge(globalSetting As SolveZoGlobalSettings, Optional BadgeTemplateID As String = "") As Badge
        For Each item As Badge In globalSetting.BadgeList
            If item.BadgeType = BatchPrintSettings.BadgeTypes.Wifi Then
                Return item
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' True when any control type contains "wifi" in any letter case, or is exactly "TextField".
    ''' </summary>
    Public Shared Function HasWifiControls(badge As Badge) As Boolean
        For Each info As ControlInfo In badge.BadgePrintSetting.ControlInfoList
            If info.ControlType.ToLower().Contains("wifi") OrElse info.ControlType = "TextField" Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' True when any control type contains "udf" in any letter case. A missing badge or control
    ''' list gives False.
    ''' </summary>
    Public Shared Function HasUDFControls(badge As Badge, vo As VisitOccasion) As Boolean
        If badge Is Nothing Then
            Return False
        ElseIf badge.BadgePrintSetting.ControlInfoList Is Nothing Then
            Return False
        Else
            For Each info As ControlInfo In badge.BadgePrintSetting.ControlInfoList
                If info.ControlType.ToLower().Contains("udf") Then
                    Return True
                End If
            Next

            Return False
        End If
    End Function

    ''' <summary>
    ''' True when at least one control resolves to non-blank text for this visit. A car registration
    ''' made only of spaces does not count.
    ''' </summary>
    Public Shared Function HasParkingBadgeControls(badge As Badge, vo As VisitOccasion) As Boolean
        If badge Is Nothing Then
            Return False
        ElseIf badge.BadgePrintSetting.ControlInfoList Is Nothing Then
            Return False
        Else
            For Each info As ControlInfo In badge.BadgePrintSetting.ControlInfoList
                Dim controlValue As String = GetParkingBadgeControlValue(vo, info)
                If Not String.IsNullOrEmpty(controlValue.Trim()) Then
                    Return True
                End If
            Next
            Return False
        End If
    End Function


    ''' <summary>
    ''' Only two control kinds give a value. One is a label mapped to the visitor's car registration
    ''' number, compared case-insensitively. The other is a udf control whose ID is exactly
    ''' UDF_Value_T1, T2 or T3. Every other control, including an unmatched inner case, falls
    ''' through to String.Empty.
    ''' </summary>
    Private Shared Function GetParkingBadgeControlValue(vo As VisitOccasion, info As ControlInfo) As String
        Select Case info.ControlType.ToLower()
            Case Is = "label"
                Select Case info.DBColumnMapping.ToLower()
                    Case Is = "visitor.carregistrationno"
                        Return vo.Visitor.CarRegistrationNo
                End Select
            Case Is = "udf"
                Select Case info.ControlID
                    Case Is = "UDF_Value_T1"
                        Return vo.UDFValues.TextValue1
                    Case Is = "UDF_Value_T2"
                        Return vo.UDFValues.TextValue2
                    Case Is = "UDF_Value_T3"
                        Return vo.UDFValues.TextValue3
                End Select
        End Select

        Return String.Empty
    End Function

    ''' <summary>
    ''' Unlike HasParkingBadgeControls, this ignores the visit and user-defined fields. It is True
    ''' whenever the badge has a car registration label, even if that label would be empty.
    ''' </summary>
    Public Shared Function HasParkingBadgeControlsVisible(badge As Badge) As Boolean
        If badge Is Nothing Then
            Return False
        ElseIf badge.BadgePrintSetting.ControlInfoList Is Nothing Then
            Return False
        Else
            For Each info As ControlInfo In badge.BadgePrintSetting.ControlInfoList
                Dim controlValue As Boolean = GetParkingBadgeControlValueVisible(info)
                If controlValue Then
                    Return True
                End If
            Next
            Return False
        End If
    End Function

    Private Shared Function GetParkingBadgeControlValueVisible(info As ControlInfo) As Boolean
        Select Case info.ControlType.ToLower()
            Case Is = "label"
                Select Case info.DBColumnMapping.ToLower()
                    Case Is = "visitor.carregistrationno"
                        Return True
                End Select
        End Select

        Return False
    End Function
End Class
