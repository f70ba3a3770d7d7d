Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' Imports prebooked visits from a file: each row books its visitor with its host at its time.
''' </summary>
Public Class ImportPrebookedListUI
    Inherits ImportFileDialog

    Private ReadOnly _manager As New ImportPrebookedListManager
    Private _visits As VisitOccasion.List

    Protected Overrides Function ReadFile(ByVal filePath As String) As Integer
        _visits = _manager.ReadVisitorListFromFile(filePath)
        Return If(_visits Is Nothing, 0, _visits.Count)
    End Function

    ''' <summary>
    ''' Books the visits read; a host is taken from the host register by its name.
    ''' </summary>
    Protected Overrides Sub SaveRead()
        Dim app As ManagerApplication = ManagerApplication.Singleton
        Dim hosts As Host.List = app.Lists.GetHostList(True, Nothing)
        For Each vo As VisitOccasion In _visits
            Dim name As String = vo.Host.FullName.Trim.ToLower
            Dim h As Host = hosts.FirstOrDefault(Function(x) x.FullName.Trim.ToLower = name)
            If h IsNot Nothing Then vo.Host = h
        Next
        Dim gs As SolveZoGlobalSettings = app.GlobalSettings
        Dim svc As New BsOccasionListSave(_visits, False, String.Empty, False, False, False, gs.BookingIDFormat, gs.BookingIDPINFormat)
        svc.Execute()
        SolveZo.Common.CommandManagerBase.WriteUserLog(UserLog.UserLogActions.Prebook, _visits)
    End Sub

    Protected Overrides Sub ShowFileFormatInfo()
        _manager.ShowFileFormatInfo()
    End Sub

End Class
