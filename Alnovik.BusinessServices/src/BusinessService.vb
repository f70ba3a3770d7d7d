''' <summary>
''' Base of every business service: ServiceSession runs its task inside the session's scope.
''' </summary>
Public MustInherit Class BusinessService

    ''' <summary>
    ''' The work of the service, run by ServiceSession on the session's transaction.
    ''' </summary>
    Protected MustOverride Sub ExecuteTask(ByVal session As ServiceSession)

    Friend Sub CallExecuteTask(ByVal session As ServiceSession)
        Me.ExecuteTask(session)
    End Sub

    ''' <summary>
    ''' Runs the service in a session of its own, committed on success and rolled back on error.
    ''' </summary>
    Public Sub Execute()
        Dim session As New ServiceSession()
        session.ExecuteService(Me)
    End Sub

End Class
