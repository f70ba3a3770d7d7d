' Creates the starting SQL import setting for an AD setting. GetNew builds an ImportHostSqlSetting
' with id 0, no schedule (ImportEveryHours 0, schedule off), field mapping not completed and both
' last-import dates set to the current time, then inserts it through the inherited InsertNew on
' the caller's transaction and returns it.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql
Imports System.Data.SqlClient

Partial Friend Class SqlImportHostSettingServices
   Inherits GenericSqlServices
   Implements IImportHostSqlSettingServices

   Public Sub New(ByVal provider As IDBProvider)
      MyBase.New(provider)
   End Sub

   Public Function GetNew(ByVal tran As IServiceTransaction, ByVal adSettingID As Long) As ImportHostSqlSetting Implements IImportHostSqlSettingServices.GetNew

      Dim setting As New ImportHostSqlSetting()

      setting.ID = 0

      setting.ADSettingID = adSettingID
      setting.ImportEveryHours = 0
      setting.IsFieldMappingCompleted = False
      setting.IsImportScheduleOn = False
      setting.LastImportFinishedDate = Now
      setting.LastImportStartDate = Now

      setting.ImportEveryHours = 0


      InsertNew(tran, setting)

      Return setting


   End Function

End Class
