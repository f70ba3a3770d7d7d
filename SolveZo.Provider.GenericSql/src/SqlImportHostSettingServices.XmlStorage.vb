Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices

Partial Friend Class SqlImportHostSettingServices

   Private Const IMPORTHOSTSQLSETTING_ID As String = "importhostsqlsetting"

   Private _xmlManager As New XmlConfigDataManager

   ''' <summary>
   ''' Stores the setting as XML under its id.
   ''' </summary>
   Private Sub InsertNew(ByVal tran As IServiceTransaction, ByVal setting As ImportHostSqlSetting)
      _xmlManager.SaveObject(IMPORTHOSTSQLSETTING_ID, setting.ID, setting, tran, _provider, 0)
   End Sub

End Class
