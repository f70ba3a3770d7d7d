' Defines the columns that a visit-occasion list view can show, and supplies each column's header
' text and starting width. GetAllColumns builds the list of columns that can be offered by walking
' the enum. GetColumnText turns one enum value into header text, taken either from a localized
' string table or from the names of user-defined fields in the global settings. GetColumnWidth
' uses a width saved in the user's per-column settings and falls back to fixed defaults when none
' is saved. VisitOccasionColumnHeader keeps the enum value on the list view column itself, so
' handlers can find out which column they hold.
Option Strict On
Imports System.Collections.Generic

Imports SolveZo.Common
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices

Public Class VisitOccasionListColumnManager

    ''' <summary>
    ''' Members have implicit values that count up from zero in declaration order. Adding a member
    ''' in the middle therefore renumbers every member after it. GetAllColumns returns the members
    ''' in this same order.
    ''' </summary>
    Public Enum ColumnTypeEnum
        VisitOccasionID
        Visitor
        VisitorPicture
        VisitorsCompany
        ''' <summary>
        ''' Time is left out by GetAllColumns. It has no case in GetColumnText, so its header text
        ''' is an empty string. It also has no case in GetColumnWidth, so its default width is 140.
        ''' </summary>
        Time

        TimeIn
        TimeOut
        ValidTo

        Host

        LoggedInLoaction
        LoggedInUser
        LoggedInTime
        LoggedOutLoaction
        LoggedOutUser
        LoggedOutTime

        UdfText1
        UdfText2
        UdfText3
        UdfList1
        UdfList2
        UdfList3

        FailurKiosk
        FailurBadge

        VisitorID

        VisitorsEmail
        VisitorsPhone
        VisitorsDepartment
        VisitorsLocation
        VisitorsCellPhone
        VisitorsDescription

        HostEmail
        HostPhone
        HostDepartment
        HostLocation
        HostCompany
        HostCellPhone

        VisitorPrebooked

        WIFIUsername
        WIFIPassword
        Building
        Room

        MeetingName
        BookedBy

        HideVisitor
        Location

        VisitorIDNumber
        Citizenship

        EXTCode
        [Date]
        StartTime
        EndTime
        Duration
        [Type]

        LoggedInTimeZone
        LoggedOutTimeZone

        HasCloudMessage
        SMSToHost
        EmailToHost
        GroupName

        VisitorCarRegistrationNo
        HostCarRegistrationNo
        VisitorRCOPinNumber

        AccessGroupVisitorId
        AccessGroupVisitorName

        PinCode
        ParkingTicketResponse
        PrebookedHistory

        IsBadgePrinted
    End Enum

    ''' <summary>
    ''' A list view column header that also carries the column type it shows. Code working with the
    ''' header can read ColumnType instead of relying on the column's position or display text.
    ''' </summary>
    Public Class VisitOccasionColumnHeader
        Inherits Windows.Forms.ColumnHeader

        ''' <summary>
        ''' Set only in the constructor and exposed through a read-only property, so a header's
        ''' column type stays fixed for its lifetime.
        ''' </summary>
        Private _colType As ColumnTypeEnum

        ''' <summary>
        ''' Only the inherited Text is set here; the width is left at the base class default, so
        ''' callers must size the column themselves, for example with GetColumnWidth.
        ''' </summary>
        Sub New(ByVal colType As ColumnTypeEnum, ByVal columnText As String)
            Text = columnText
            _colType = colType
        End Sub

        Public ReadOnly Property ColumnType() As ColumnTypeEnum
            Get
                Return _colType
            End Get
        End Property

    End Class

    ''' <summary>
    ''' A list of column types in which Add ignores a value that is already present. Add uses
    ''' Overloads and is not an override, so the check only runs when the call goes through a
    ''' ColumnTypeEnumList reference. Calls through a List(Of ColumnTypeEnum) reference go to the
    ''' base class, as do AddRange and Insert, and these can add duplicates. Each Add scans the list
    ''' with Contains, so its cost grows with the list's length.
    ''' </summary>
    Public Class ColumnTypeEnumList
        Inherits List(Of ColumnTypeEnum)

        Public Overloads Sub Add(ByVal col As ColumnTypeEnum)
            If Not Contains(col) Then MyBase.Add(col)
        End Sub
    End Class

    ''' <summary>
    ''' Maps a column type to the user's saved settings for that column. GetColumnWidth reads the
    ''' Width of these entries.
    ''' </summary>
    Public Class ColumnTypeEnumDictionary
        Inherits Dictionary(Of ColumnTypeEnum, SolveZoLocalUserSettings.OccasionColumn)
    End Class

    ''' <summary>
    ''' Returns every member of ColumnTypeEnum except Time. Enum.GetValues yields the members in
    ''' ascending value order, which here is their declaration order, so the list follows the enum's
    ''' layout.
    ''' </summary>
    Public Shared Function GetAllColumns() As ColumnTypeEnumList
        Dim columnList As New ColumnTypeEnumList

        For Each col As ColumnTypeEnum In [Enum].GetValues(GetType(ColumnTypeEnum))
            If col <> ColumnTypeEnum.Time Then
                columnList.Add(col)
            End If
        Next
        Return columnList
    End Function


    ''' <summary>
    ''' Gets header text from one of two sources. When the ManagerApplication singleton exists, both
    ''' the string resources and the global settings come from it, and resourcesManger is ignored.
    ''' Otherwise, the global settings are fetched through a service call and the resourcesManger
    ''' argument supplies the strings.
    ''' </summary>
    Public Shared Function GetColumnText(ByVal columnID As ColumnTypeEnum, ByVal resourcesManger As ManagerResources) As String
        Dim t As ManagerResources
        Dim globalSettings As SolveZoGlobalSettings
        Dim resources As ManagerStringTable

        ' Without the singleton, every call opens a new ServiceSession and runs
        ' BsGlobalSettingsGet again. Filling in headers for many columns this way runs the
        ' settings service once per column.
        If Not ManagerApplication.SingletonAvailable Then
            Dim session As New ServiceSession
            Dim bsGlobalSettingsGet As New BsGlobalSettingsGet()
            session.ExecuteDataContextService(bsGlobalSettingsGet)
            globalSettings = bsGlobalSettingsGet.Result

            t = resourcesManger
        Else
            With ManagerApplication.Singleton
                t = .Resources
                globalSettings = .GlobalSettings
            End With
        End If

        ' Covers both a Nothing argument on the service path and a singleton whose Resources is
        ' Nothing, so resources.Strings always has a non-null object to read from.
        If t Is Nothing Then t = New ManagerResources

        resources = t.Strings

        ' Most cases return a fixed localized string. The six Udf cases are the only ones that
        ' read globalSettings. Their headers follow the field names held in the settings rather
        ' than the string table.
        Select Case columnID
            Case ColumnTypeEnum.VisitOccasionID
                Return resources.VisitorMessagingSettingsUI_VisitOccasionID

            Case ColumnTypeEnum.VisitorID
                Return resources.VisitorMessagingSettingsUI_VisitorID

            Case ColumnTypeEnum.VisitorPicture
                Return resources.VisitorMessagingSettingsUI_VisitorPicture

            Case ColumnTypeEnum.Visitor
                Return resources.VisitOccasionListUI_lvwOccasionsVisitorCol

            Case ColumnTypeEnum.VisitorsCompany
                Return resources.VisitOccasionListUI_lvwOccasionsVisitorsCompanySourceCol

            Case ColumnTypeEnum.TimeIn
                Return resources.VisitOccasionListUI_lvwOccasionsTimeInCol

            Case ColumnTypeEnum.TimeOut
                Return resources.VisitOccasionListUI_lvwOccasionsTimeOutCol

            Case ColumnTypeEnum.Host
                Return resources.VisitOccasionListUI_lvwOccasionsHostCol

            Case ColumnTypeEnum.FailurBadge
                Return resources.VisitOccasionListUI_lvwOccasionsFailurBadgeCol

            Case ColumnTypeEnum.FailurKiosk
                Return resources.VisitOccasionListUI_lvwOccasionsFailurKioskCol

            ' UdfText1 to UdfText3 map to TextField1 to TextField3, and UdfList1 to UdfList3 map
            ' to ListField1 to ListField3, each returning that field's Name.
            Case ColumnTypeEnum.UdfText1
                Return globalSettings.UserDefinedFields.TextField1.Name

            Case ColumnTypeEnum.UdfText2
                Return globalSettings.UserDefinedFields.TextField2.Name

            Case ColumnTypeEnum.UdfText3
                Return globalSettings.UserDefinedFields.TextField3.Name

            Case ColumnTypeEnum.UdfList1
                Return globalSettings.UserDefinedFields.ListField1.Name

            Case ColumnTypeEnum.UdfList2
                Return globalSettings.UserDefinedFields.ListField2.Name

            Case ColumnTypeEnum.UdfList3
                Return globalSettings.UserDefinedFields.ListField3.Name

            Case ColumnTypeEnum.LoggedInLoaction
                Return resources.VisitOccasionListUI_lvwOccasionsLoggedInLocationCol

            Case ColumnTypeEnum.LoggedInUser
                Return resources.VisitOccasionListUI_lvwOccasionsLoggedInUserCol

            Case ColumnTypeEnum.LoggedInTime
                Return resources.VisitOccasionListUI_lvwOccasionsLoggedInTimeCol

            ' The two time-zone columns use the UTC strings for logged-in and logged-out times.
            Case ColumnTypeEnum.LoggedInTimeZone
                Return resources.VisitOccasionListUI_lvwOccasionsUTCLoggedInCol

            Case ColumnTypeEnum.LoggedOutLoaction
                Return resources.VisitOccasionListUI_lvwOccasionsLoggedOutLocationCol

            Case ColumnTypeEnum.LoggedOutUser
                Return resources.VisitOccasionListUI_lvwOccasionsLoggedOutUserCol

            Case ColumnTypeEnum.LoggedOutTime
                Return resources.VisitOccasionListUI_lvwOccasionsLoggedOutTimeCol

            Case ColumnTypeEnum.LoggedOutTimeZone
                Return resources.VisitOccasionListUI_lvwOccasionsUTCLoggedOutCol

            Case ColumnTypeEnum.ValidTo
                Return resources.VisitOccasionListUI_lvwOccasionsValidToCol

            Case ColumnTypeEnum.VisitorsEmail
                Return resources.VisitOccasionListUI_lvwOccasionsVisitorsEmailSourceCol

            Case ColumnTypeEnum.VisitorsPhone
                Return resources.VisitOccasionListUI_lvwOccasionsVisitorsPhoneSourceCol

            Case ColumnTypeEnum.VisitorsDepartment
                Return resources.VisitOccasionListUI_lvwOccasionsVisitorsDepartmentSourceCol

            Case ColumnTypeEnum.VisitorsLocation
                Return resources.VisitOccasionListUI_lvwOccasionsVisitorsLocationSourceCol

            Case ColumnTypeEnum.VisitorsCellPhone
                Return resources.VisitOccasionListUI_lvwOccasionsVisitorsCellPhoneSourceCol

            Case ColumnTypeEnum.VisitorsDescription
                Return resources.VisitOccasionListUI_lvwOccasionsVisitorsDescriptionSourceCol

            Case ColumnTypeEnum.VisitorIDNumber
                Return resources.VisitOccasionListUI_lvwOccasionsVisitorIDNumberCol

            Case ColumnTypeEnum.Citizenship
                Return resources.VisitOccasionListUI_lvwOccasionsVisitorCitizenshipCol

            Case ColumnTypeEnum.HostEmail
                Return resources.VisitOccasionListUI_lvwOccasionsHostEmailSourceCol

            Case ColumnTypeEnum.HostPhone
                Return resources.VisitOccasionListUI_lvwOccasionsHostPhoneSourceCol

            Case ColumnTypeEnum.HostDepartment
                Return resources.VisitOccasionListUI_lvwOccasionsHostDepartmentSourceCol

            Case ColumnTypeEnum.HostLocation
                Return resources.VisitOccasionListUI_lvwOccasionsHostLocationSourceCol

            Case ColumnTypeEnum.HostCompany
                Return resources.VisitOccasionListUI_lvwOccasionsHostCompanySourceCol

            Case ColumnTypeEnum.HostCellPhone
                Return resources.VisitOccasionListUI_lvwOccasionsHostCellPhoneSourceCol

            Case ColumnTypeEnum.VisitorPrebooked
                Return resources.VisitOccasionListUI_lvwOccasionsVisitorPrebookedCol

            Case ColumnTypeEnum.WIFIUsername
                Return resources.VisitOccasionListUI_lvwOccasionsVisitorWIFIUsernameCol

            Case ColumnTypeEnum.WIFIPassword
                Return resources.VisitOccasionListUI_lvwOccasionsVisitorWIFIPasswordCol

            Case ColumnTypeEnum.Building
                Return resources.VisitOccasionListUI_lvwOccasionsVisitorBuildingCol

            Case ColumnTypeEnum.Room
                Return resources.VisitOccasionListUI_lvwOccasionsVisitorRoomCol

            Case ColumnTypeEnum.MeetingName
                Return resources.VisitOccasionListUI_lvwOccasionsVisitorMeetingNameCol

            Case ColumnTypeEnum.BookedBy
                Return resources.VisitOccasionListUI_lvwOccasionsVisitorBookedByCol

            Case ColumnTypeEnum.HideVisitor
                Return resources.VisitOccasionListUI_lvwOccasionsHideVisitorCol

            Case ColumnTypeEnum.Location
                Return resources.VisitOccasionListUI_lvwOccasionsLocationCol

            Case ColumnTypeEnum.EXTCode
                Return resources.VisitOccasionListUI_lvwOccasionsVisitorEXTCodeCol

            Case ColumnTypeEnum.Date
                Return resources.VisitOccasionListUI_lvwOccasionsDateCol

            Case ColumnTypeEnum.StartTime
                Return resources.VisitOccasionListUI_lvwOccasionsStartTimeCol

            Case ColumnTypeEnum.EndTime
                Return resources.VisitOccasionListUI_lvwOccasionsEndTimeCol

            Case ColumnTypeEnum.Duration
                Return resources.VisitOccasionListUI_lvwOccasionsDurationCol

            Case ColumnTypeEnum.Type
                Return resources.VisitOccasionListUI_lvwOccasionsTypeCol

            Case ColumnTypeEnum.HasCloudMessage
                Return resources.VisitOccasionListUI_lvwOccasionsCloudMessageCol

            Case ColumnTypeEnum.SMSToHost
                Return resources.VisitOccasionListUI_lvwOccasionsSMSToHostCol

            Case ColumnTypeEnum.EmailToHost
                Return resources.VisitOccasionListUI_lvwOccasionsEmailToHostCol

            Case ColumnTypeEnum.GroupName
                Return resources.VisitOccasionListUI_lvwOccasionsGroupNameCol

            Case ColumnTypeEnum.VisitorCarRegistrationNo
                Return resources.VisitOccasionListUI_lvwOccasionsVisitorCarRegistrationNoCol

            Case ColumnTypeEnum.HostCarRegistrationNo
                Return resources.VisitOccasionListUI_lvwOccasionsHostCarRegistrationNoCol

            Case ColumnTypeEnum.VisitorRCOPinNumber
                Return resources.VisitOccasionListUI_lvwOccasionsRCOPinNumberCol

            Case ColumnTypeEnum.AccessGroupVisitorId
                Return resources.VisitOccasionListUI_lvwOccasionsAccessGrupVisitorIdCol

            Case ColumnTypeEnum.AccessGroupVisitorName
                Return resources.VisitOccasionListUI_lvwOccasionsAccessGrupVisitorNameCol

            Case ColumnTypeEnum.PinCode
                Return resources.VisitOccasionListUI_lvwOccasionsPinCodeCol

            Case ColumnTypeEnum.ParkingTicketResponse
                Return resources.VisitOccasionListUI_lvwOccasionsParkingTicketResponseCol

            Case ColumnTypeEnum.PrebookedHistory
                Return resources.VisitOccasionListUI_lvwOccasionsPrebookedHistoryCol

            Case ColumnTypeEnum.IsBadgePrinted
                Return resources.VisitOccasionListUI_lvwOccasionsIsBadgePrintedCol

            ' Reached by Time and by any value with no case above. The caller receives an empty
            ' string, not an error, so such a column gets a blank header.
            Case Else
                resources = Nothing
                Return String.Empty

        End Select

    End Function

    ''' <summary>
    ''' Gives precedence to a saved width. A saved entry whose Width is 0 gives 100. Without a saved
    ''' entry, or when dic is Nothing, the method falls through to the fixed defaults below.
    ''' </summary>
    Public Shared Function GetColumnWidth(ByVal columnID As ColumnTypeEnum, ByVal dic As ColumnTypeEnumDictionary) As Integer
        If dic IsNot Nothing Then
            If dic.ContainsKey(columnID) Then
                ' For example, a saved Host entry with Width 250 returns 250. A saved Host entry
                ' with Width 0 returns 100, not Host's default of 140.
                If dic(columnID).Width = 0 Then Return 100 Else Return dic(columnID).Width
            End If
        End If

        ' These defaults apply only when there is no saved entry. For example, Visitor gives 200,
        ' TimeIn and TimeOut give 100, and Host and ValidTo give 140.
        Select Case columnID

            Case ColumnTypeEnum.Host
                Return 140

            Case ColumnTypeEnum.Visitor
                Return 200

            Case ColumnTypeEnum.TimeIn
                Return 100

            Case ColumnTypeEnum.TimeOut
                Return 100

            Case ColumnTypeEnum.ValidTo
                Return 140

        End Select

        ' Every column without a case above gets 140, for example Room or Time when no width has
        ' been saved for them.
        Return 140
    End Function

End Class
