Imports SolveZo.BusinessObjects

Public Class BsGroupGetDictionary
    Inherits Alnovik.BusinessServices.BusinessService

    ''' <summary>
    ''' Nothing until the service has executed.
    ''' </summary>
    Public Result As BusinessObjects.Group.Dictionary

    ' change access level to private if you use this class as inner class
    Public Sub New()
        MyBase.New()
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ' Loaded through the session's transaction.
        Me.Result = ServiceManager.CurrentProvider.Group.GetDictionary(session.Transaction)
    End Sub
End Class
