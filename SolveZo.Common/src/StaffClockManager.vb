Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' Clocks staff (hosts) in and out: a staff visit is opened at clock-in and closed at
''' clock-out.
''' </summary>
Public Class StaffClockManager

    ''' <summary>
    ''' The source the clock rows name: the kiosk's by default, the Scanner sets its own.
    ''' </summary>
    Public Source As VisitOccasion.SourceType = VisitOccasion.SourceType.Kiosk

    Public Function GetHostByID(ByVal hostID As Long) As Host
        Dim service As New BsHostGet(hostID, New IHostServices.GetListOptions)
        service.Execute()
        Return service.Result
    End Function

    Public Function GetHostByIdNumber(ByVal idNumber As String) As Host
        If String.IsNullOrEmpty(idNumber) OrElse idNumber.Trim() = String.Empty Then Return Nothing
        Dim service As New BsHostGetByIdNumber(idNumber.Trim(), New IHostServices.GetListOptions)
        service.Execute()
        Return service.Result
    End Function

    Public Function GetHostByRFIDCode(ByVal rfidCode As String) As Host
        Dim service As New BsHostGetByRFIDNumber(rfidCode, New IHostServices.GetListOptions)
        service.Execute()
        Return service.Result
    End Function

    ''' <summary>
    ''' The host's staff visit that is clocked in and not yet out, or Nothing.
    ''' </summary>
    Public Function GetLastVisitOccasion(ByVal hostID As Long, ByVal globalSettings As SolveZoGlobalSettings) As VisitOccasion
        Dim service As New BsOccasionGetLastByHostID(hostID, globalSettings.UserDefinedFields)
        service.Execute()
        Dim vo As VisitOccasion = service.Result
        If vo Is Nothing OrElse Not vo.LoginTime.HasValue OrElse vo.LogoutTime.HasValue Then Return Nothing
        Return vo
    End Function

    Public Function CheckIn(ByVal host As Host, ByVal globalSettings As SolveZoGlobalSettings, ByVal localSettings As SolveZoLocalSettings) As Boolean
        Dim request As New BsApplicationCheckin.CheckinRequest
        request.IsStaffLogon = True
        request.Host = host
        request.NewHostName = host.FullName
        request.SourceType = Source
        request.GlobalSettings = globalSettings
        request.LocalSettings = localSettings
        request.LocationID = localSettings.LocationId
        Dim service As New BsApplicationCheckin(request)
        service.Execute()
        Return service.SavedOccasion IsNot Nothing
    End Function

    ''' <summary>
    ''' False when the host is not clocked in.
    ''' </summary>
    Public Function CheckOut(ByVal host As Host, ByVal globalSettings As SolveZoGlobalSettings, ByVal localSettings As SolveZoLocalSettings, ByVal gdprSettings As GDPRSettings) As Boolean
        Dim vo As VisitOccasion = GetLastVisitOccasion(host.ID.Number, globalSettings)
        If vo Is Nothing Then Return False
        Dim service As New BsApplicationCheckout(Source, globalSettings, gdprSettings, vo)
        service.Execute()
        Return True
    End Function

End Class
