' Describes one badge template: its print settings and layout, its controls, its badge type, and
' flags that govern whether it may be shown, edited, deleted or used. The constants give fixed
' internal names and IDs for built-in templates. GetDoNotPrintBadge builds the placeholder badge
' whose type says nothing is printed.
Imports System.Xml.Serialization

Public Class Badge
    Public Const STANDAR_INTERNALNAME As String = "__standard_badge_name"
    Public Const PARKING_INTERNALNAME As String = "__parking_badge_name"
    Public Const WIFI_INTERNALNAME As String = "__wifi_badge_name"
    Public Const VISITQUEUE_INTERNALNAME As String = "__visitqueue_badge_name"

    ''' <summary>
    ''' BadgeHandler.GetStandardBadge replaces LOCAL_DEFAULT_BADGE_ID with the machine's own default
    ''' badge ID when one is set.
    ''' </summary>
    Public Const LOCAL_DEFAULT_BADGE_ID As String = "__local_default_badge_780ea8007c1c4c94bb03969a3650d4c1"
    Public Const DO_NOT_PRINT_BADGE_ID As String = "__do_not_print_badge_8f31e403ae5e4fb5b9c658862ab2b601"

    Public ID As String = String.Empty
    Public BadgePrintSetting As New BatchPrintSettings
    Public BadgePrintLayout As New VisitBadgePrintLayout
    ''' <summary>
    ''' BadgeHandler reads controls from BadgePrintSetting.ControlInfoList, not from this list.
    ''' </summary>
    Public ControlInfoList As New List(Of ControlInfo)
    Public BadgeType As BatchPrintSettings.BadgeTypes = BatchPrintSettings.BadgeTypes.Standard
    Public TemplateName As String = String.Empty
    Public IsVisible As Boolean = True
    Public IsDefault As Boolean = False
    Public IsDeletable As Boolean = True
    Public IsEditable As Boolean = True
    Public IsActive As Boolean = True
    Public IsInternalTemplate As Boolean = False
    Public InternalName As String = "__owndefined"

    ''' <summary>
    ''' Makes a badge show as its template name wherever it is turned into text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.TemplateName
    End Function

    ''' <summary>
    ''' Only the name, ID, internal flag and DoNotPrint type are set. Every other field keeps its
    ''' default, so the result is still deletable and editable.
    ''' </summary>
    Public Shared Function GetDoNotPrintBadge(templateName As String) As Badge
        Dim item = New Badge
        item.TemplateName = templateName
        item.ID = DO_NOT_PRINT_BADGE_ID
        item.IsInternalTemplate = True
        item.BadgeType = BatchPrintSettings.BadgeTypes.DoNotPrint
        Return item
    End Function

End Class
