''' <summary>
''' Asks the current provider, in the session's transaction, whether the local settings passed to
''' the constructor need updating, and leaves the answer in ResultUpdateNeeded, which is False until
''' executed.
''' </summary>
Public Class BsLocalSettingsCheckIfUpdated
    Inherits Alnovik.BusinessServices.BusinessService

#Region "Vars"
    Private _current As SolveZo.BusinessObjects.SolveZoLocalSettings
#End Region

#Region "New"
    Public Sub New(ByVal current As SolveZo.BusinessObjects.SolveZoLocalSettings)
        _current = current
    End Sub
#End Region

#Region "Execute"
    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ResultUpdateNeeded = ServiceManager.CurrentProvider.Settings.CheckIfLocalUpdated(session.Transaction, _current)
    End Sub
#End Region

#Region "Properties"
    Public ResultUpdateNeeded As Boolean

#End Region
End Class
