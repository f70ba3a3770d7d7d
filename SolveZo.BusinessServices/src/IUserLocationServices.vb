' Contract for the link between users and locations, shaped like the user–group contract: pairs
' are saved one at a time, listed from either side and removed by user or by location.
Imports Alnovik.BusinessServices

Imports SolveZo.BusinessObjects

Public Interface IUserLocationServices
    Function GetAllowedLocationList(ByVal tran As IServiceTransaction, ByVal user As User) As AllowedLocationList
    ''' <summary>
    ''' Same user lookup plus a location ID, returning the same AllowedLocationList type.
    ''' </summary>
    Function GetAllowedLocationScopeHostFilterList(ByVal tran As IServiceTransaction, ByVal user As User, ByVal locationid As Long) As AllowedLocationList
    Function GetAllowedUserList(ByVal tran As IServiceTransaction, ByVal location As Location) As AllowedUserList
    Sub Save(ByVal tran As IServiceTransaction, ByVal user As User, ByVal location As Location)
    Sub DeleteByUser(ByVal tran As IServiceTransaction, ByVal user As User)
    Sub DeleteByLocation(ByVal tran As IServiceTransaction, ByVal location As Location)
End Interface
