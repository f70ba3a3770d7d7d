Imports Alnovik.BusinessServices
Imports Solvezo.BusinessObjects
''' <summary>
''' Asks the host provider, within the session transaction, whether the ID number exists for the
''' given host ID; Result holds the answer and reads False until ExecuteTask runs.
''' </summary>
Public Class BsHostCheckIDNumberIsExist
    Inherits BusinessService

    Private _hostId As Long
    Private _idNumber As String
    Public Result As Boolean

    Public Sub New(ByVal hostId As Long, ByVal idNumber As String)
        _hostId = hostId
        _idNumber = idNumber
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Me.Result = ServiceManager.CurrentProvider.Host.CheckIDNumberIsExist(session.Transaction, Me._hostId, Me._idNumber)
    End Sub
End Class
