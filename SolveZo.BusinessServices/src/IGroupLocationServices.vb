' Declares the transactional contract for pairing groups with locations. Lookups run both ways,
' from a group to its AllowedLocationList and from a location to its AllowedGroupList. Save
' records one group and location pair, and the two deletes clear pairings starting from either
' side.
Imports SolveZo.BusinessObjects
Imports System.Data.SqlClient
Imports Alnovik.BusinessServices

Partial Public Interface IGroupLocationServices

    Function GetAllowedLocationList(ByVal tran As IServiceTransaction, ByVal group As Group) As AllowedLocationList
    Function GetAllowedGroupList(ByVal tran As IServiceTransaction, ByVal location As Location) As AllowedGroupList
    Sub Save(ByVal tran As IServiceTransaction, ByVal group As Group, ByVal location As Location)
    ''' <summary>
    ''' The delete has one variant keyed by group and one keyed by location, so removing either
    ''' object can clear its pairings without naming the other side.
    ''' </summary>
    Sub DeleteByGroup(ByVal tran As IServiceTransaction, ByVal group As Group)

    Sub DeleteByLocation(ByVal tran As IServiceTransaction, ByVal location As Location)

End Interface
