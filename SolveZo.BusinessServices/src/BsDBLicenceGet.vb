''' <summary>
''' Reads the database licence settings through the session's transaction into Result, which stays
''' Nothing until the service has executed.
''' </summary>
Public Class BsDBLicenceGet
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As SolveZo.BusinessObjects.DBLicenceSettings

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
    Me.Result = ServiceManager.CurrentProvider.Settings.GetDBLicence(session.Transaction)
  End Sub

End Class
