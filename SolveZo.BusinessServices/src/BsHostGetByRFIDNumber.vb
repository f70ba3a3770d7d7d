Imports Alnovik.BusinessServices
Imports Solvezo.BusinessObjects

''' <summary>
''' Fetches one Host by RFID code through the provider's GetByRFIDCode within the session
''' transaction; Result holds whatever the provider returns.
''' </summary>
Public Class BsHostGetByRFIDNumber
    Inherits BusinessService

    Private _rfidNumber As String = String.Empty
    Private _options As IHostServices.GetListOptions = New IHostServices.GetListOptions()
    Public Result As Host

    Public Sub New(ByVal rfidNumber As String, ByVal options As IHostServices.GetListOptions)
        _rfidNumber = rfidNumber
        ' The default options instance is replaced here, so a Nothing argument reaches the
        ' provider as Nothing.
        _options = options
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Me.Result = ServiceManager.CurrentProvider.Host.GetByRFIDCode(session.Transaction, _rfidNumber, _options)
    End Sub
End Class
