Imports Alnovik.BusinessServices
Imports Solvezo.BusinessObjects

''' <summary>
''' Writes a new RFID code for one host through the provider within the session transaction; it
''' exposes no Result field.
''' </summary>
Public Class BsHostUpdateRFIDCode
    Inherits BusinessService

    Private _hostId As Long
    Private _rfidCode As String = String.Empty

    Public Sub New(ByVal hostId As Long, ByVal rfidCode As String)
        _hostId = hostId
        _rfidCode = rfidCode
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        ServiceManager.CurrentProvider.Host.UpdateRFIDCode(session.Transaction, _hostId, _rfidCode)
    End Sub
End Class
