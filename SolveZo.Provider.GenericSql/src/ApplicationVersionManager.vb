Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql

''' <summary>
''' Keeps the build number of the application that last updated the database, as the version of
''' the "applicationbuildno" key (a key that is never pruned).
''' </summary>
Public Class ApplicationVersionManager

    Private Const APPLICATIONBUILDNO_ID As String = "applicationbuildno"

    Public Sub Execute(ByVal xmlMan As XmlConfigDataManager, ByVal tran As IServiceTransaction, ByVal provider As IDBProvider, ByVal buildNumber As Integer)
        xmlMan.SetConfigVersion(buildNumber, APPLICATIONBUILDNO_ID, tran, provider)
    End Sub

    Public Function GetLastApplicationVersion(ByVal xmlMan As XmlConfigDataManager, ByVal tran As IServiceTransaction, ByVal provider As IDBProvider) As Integer
        Return xmlMan.GetConfigVersion(APPLICATIONBUILDNO_ID, tran, provider)
    End Function

End Class
