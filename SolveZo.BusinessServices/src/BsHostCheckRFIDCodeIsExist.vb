Imports Alnovik.BusinessServices
Imports Solvezo.BusinessObjects
''' <summary>
''' Asks the host provider, within the session transaction, whether the RFID code exists for the
''' given host ID; Result holds the answer and reads False until ExecuteTask runs.
''' </summary>
Public Class BsHostCheckRFIDCodeIsExist
    Inherits BusinessService

    Private _hostId As Long
    Private _rfidCode As String
    Public Result As Boolean

    Public Sub New(ByVal hostId As Long, ByVal rfidCode As String)
        _hostId = hostId
        _rfidCode = rfidCode
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Me.Result = ServiceManager.CurrentProvider.Host.CheckRFIDCodeIsExist(session.Transaction, Me._hostId, Me._rfidCode)
    End Sub
End Class
