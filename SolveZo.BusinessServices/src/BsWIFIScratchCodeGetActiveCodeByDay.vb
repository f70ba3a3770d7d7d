' Retrieves the active WIFI scratch code for the date in DateToUse and stores it in Result.
Imports SolveZo.BusinessObjects

Public Class BsWIFIScratchCodeGetActiveCodeByDay
    Inherits Alnovik.BusinessServices.BusinessService


    Public Result As WIFIScratchCode

    ''' <summary>
    ''' Stays DateTime.MinValue unless the caller sets it before execution.
    ''' </summary>
    Public DateToUse As DateTime = DateTime.MinValue


    Public Sub New()
        MyBase.New()

    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

        Me.Result = ServiceManager.CurrentProvider.WIFIScratchCode.GetActiveKeyCodeByDay(session.Transaction, DateToUse)

    End Sub
End Class
