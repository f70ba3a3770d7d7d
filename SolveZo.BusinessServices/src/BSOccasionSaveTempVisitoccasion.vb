' Captures a host ID, prebook date and meeting name at construction and, when executed, hands them
' with the whole service session to the current provider's VisitOccasion.SaveTempVisitOccasion;
' nothing is returned to the caller.
Imports SolveZo.BusinessObjects

Public Class BsOccasionSaveTempVisitoccasion
    Inherits Alnovik.BusinessServices.BusinessService
    Private _hostid As Long
    Private _prebookdate As Date
    Private _mettingname As String

    Public Sub New(ByVal hostid As Long, ByVal prebookdate As Date, ByVal mettingname As String)
        _hostid = hostid
        _prebookdate = prebookdate
        _mettingname = mettingname
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ServiceManager.CurrentProvider.VisitOccasion.SaveTempVisitOccasion(session, Me._hostid, Me._prebookdate, Me._mettingname)
    End Sub

End Class
