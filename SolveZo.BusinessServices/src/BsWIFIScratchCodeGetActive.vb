' Retrieves the currently active WIFI scratch code through the provider's GetActiveKey and leaves
' it in Result after execution.
Imports SolveZo.BusinessObjects

Public Class BsWIFIScratchCodeGetActive
    Inherits Alnovik.BusinessServices.BusinessService


    Public Result As WIFIScratchCode

    Public Sub New()
        MyBase.New()

    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

        Me.Result = ServiceManager.CurrentProvider.WIFIScratchCode.GetActiveKey(session.Transaction)

    End Sub
End Class
