Imports Alnovik.BusinessServices
Imports Solvezo.BusinessObjects
''' <summary>
''' Loads hosts as a Host.Dictionary through the provider within the session transaction, using the
''' options given to the constructor; Result holds the dictionary.
''' </summary>
Public Class BsHostGetDictionary
    Inherits BusinessService

    Private _options As IHostServices.GetListOptions = New IHostServices.GetListOptions()
    Public Result As Host.Dictionary

    Public Sub New(ByVal options As IHostServices.GetListOptions)
        _options = options
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Me.Result = ServiceManager.CurrentProvider.Host.GetDictionary(session.Transaction, _options)
    End Sub
End Class
