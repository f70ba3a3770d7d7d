' Business service that fetches the host-filter list of locations allowed in a user's location
' scope, for a given location ID, inside the session's transaction, and stores it in Result. The
' read-only properties expose the constructor inputs.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports Alnovik.ApplicationFramework

Public Class BsUserLocationScopeGetHostFilterList
    Inherits BusinessService

#Region " Public fields "

    ''' <summary>
    ''' Nothing until ExecuteTask has run.
    ''' </summary>
    Public Result As AllowedLocationList

#End Region

#Region " Private fields "

    Private _user As User
Private _locationid As Long

#End Region

#Region " Public constructors "

    Public Sub New(ByVal user As User, ByVal locationid As Long)
        _user = user
_locationid = locationid
End Sub

#End Region

#Region " Public properties "
    Public ReadOnly Property User() As User
        Get
            Return _user
        End Get
    End Property

Public ReadOnly Property LocationId() As Long
Get
Return _locationid
End Get
End Property
#End Region

#Region " Protected methods "

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ' The user and location ID passed to the constructor are handed to the provider unchanged.
        Result = ServiceManager.CurrentProvider.UserLocation.GetAllowedLocationScopeHostFilterList(session.Transaction, _user, _locationid)
    End Sub

#End Region

End Class
