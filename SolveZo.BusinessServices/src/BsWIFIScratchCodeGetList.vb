' Fetches a WIFI scratch code list filtered by SearchOptions, which the caller may adjust before
' execution, into Result.
Imports SolveZo.BusinessObjects

Public Class BsWIFIScratchCodeGetList
    Inherits Alnovik.BusinessServices.BusinessService
    ''' <summary>
    ''' Defaults to an empty Key and ActiveState.All.
    ''' </summary>
    Public SearchOptions As New SearchOptions
    Public Result As WIFIScratchCodeList

    Public Sub New()
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        Me.Result = ServiceManager.CurrentProvider.WIFIScratchCode.GetCodeList(session.Transaction, Me.SearchOptions)

    End Sub
End Class
