''' <summary>
''' ExecuteNonSession loads the global settings into Result by calling the provider with no session
''' or transaction. When the loaded visitor-screen language list is empty, it then seeds that list
''' with default data.
''' </summary>
Public Class BsGlobalSettingsUpdate
  Inherits Alnovik.BusinessServices.BusinessService

  Public Result As SolveZo.BusinessObjects.SolveZoGlobalSettings

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

  End Sub

  Public Sub ExecuteNonSession()
    Me.Result = ServiceManager.CurrentProvider.Settings.UpdateGlobalVersion()

    If Me.Result.VisitorScreenLanguage.LanguageList.Count = 0 Then
      Me.Result.VisitorScreenLanguage.CreateDefaultData()
    End If

  End Sub

End Class
