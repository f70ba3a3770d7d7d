Imports SolveZo.BusinessObjects

Public Class BsUserLogSave
    Inherits Alnovik.BusinessServices.BusinessService

    Private _userLog As UserLog

    ' change access level to private if you use this class as inner class
    Public Sub New(ByVal userLog As UserLog)
        MyBase.New()
        _userLog = userLog
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ' The log is saved within the session's transaction rather than on its own connection.
        ServiceManager.CurrentProvider.UserLog.Save(session.Transaction, _userLog)
    End Sub
End Class
