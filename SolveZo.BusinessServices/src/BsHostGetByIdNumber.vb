Imports Alnovik.BusinessServices
Imports Solvezo.BusinessObjects

''' <summary>
''' Fetches one Host by its ID number within the session transaction, passing along the caller's
''' list options; Result holds whatever the provider returns.
''' </summary>
Public Class BsHostGetByIdNumber
    Inherits BusinessService

    Private _idnumber As String = String.Empty
    Private _options As IHostServices.GetListOptions = New IHostServices.GetListOptions()
    Public Result As Host

    Public Sub New(ByVal idnumber As String, ByVal options As IHostServices.GetListOptions)
        Me._idnumber = idnumber
        ' The default options instance is replaced here, so a Nothing argument reaches the
        ' provider as Nothing.
        Me._options = options
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Me.Result = ServiceManager.CurrentProvider.Host.GetByIdNumber(session.Transaction, _idnumber, _options)
    End Sub
End Class
