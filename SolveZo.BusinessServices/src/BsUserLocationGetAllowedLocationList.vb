' Reads the locations linked to a user as an AllowedLocationList within the session's transaction.
' It reads back the links BsUserLocationSaveUser writes, and Result is Nothing before execution.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsUserLocationGetAllowedLocationList
    Inherits BusinessService

    Private _user As User

    Public Result As AllowedLocationList

    Public Sub New(ByVal user As User)
        _user = user
    End Sub

    Public ReadOnly Property User() As User
        Get
            Return _user
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Result = ServiceManager.CurrentProvider.UserLocation.GetAllowedLocationList(session.Transaction, _user)
    End Sub
End Class
