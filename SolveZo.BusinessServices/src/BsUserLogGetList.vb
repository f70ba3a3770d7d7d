Imports SolveZo.BusinessObjects

''' Description: Returns all user logs
''' Return values:
''' - Result (SolveZo.BusinessObjects.UserLog.List)
Public Class BsUserLogGetList
    Inherits Alnovik.BusinessServices.BusinessService

    ''' <summary>
    ''' Stays Nothing until the service has executed.
    ''' </summary>
    Public Result As UserLog.List

    ' change access level to private if you use this class as inner class
    Public Sub New()
        MyBase.New()

    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ' Reads through the session's transaction, so the read takes part in that session's work.
        Me.Result = ServiceManager.CurrentProvider.UserLog.GetList(session.Transaction)
    End Sub
End Class
