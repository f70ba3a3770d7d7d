' Contract for the link between users and groups: Save records one user–group pair, each side can
' be listed from the other, and links are removed by user or by group.
Imports Alnovik.BusinessServices

Imports SolveZo.BusinessObjects

Public Interface IUserGroupServices
    Function GetAllowedGroupList(ByVal tran As IServiceTransaction, ByVal user As User) As AllowedGroupList
    Function GetAllowedUserList(ByVal tran As IServiceTransaction, ByVal group As Group) As AllowedUserList
    Sub Save(ByVal tran As IServiceTransaction, ByVal user As User, ByVal group As Group)
    Sub DeleteByUser(ByVal tran As IServiceTransaction, ByVal user As User)
    Sub DeleteByGroup(ByVal tran As IServiceTransaction, ByVal group As Group)
End Interface
