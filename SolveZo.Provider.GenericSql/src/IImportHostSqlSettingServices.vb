Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Interface IImportHostSqlSettingServices
    Function GetNew(ByVal tran As IServiceTransaction, ByVal adSettingID As Long) As ImportHostSqlSetting
End Interface
