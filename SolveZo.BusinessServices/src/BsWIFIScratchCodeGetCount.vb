''' <summary>
''' Reads the WIFI scratch code count into ResultCount, then runs the provider's
''' ServiceToInactivCodes on the same transaction, so the count reflects the state before that step.
''' </summary>
Public Class BsWIFIScratchCodeGetCount
    Inherits Alnovik.BusinessServices.BusinessService

#Region " Public properties "

    Public ResultCount As Long = 0

#End Region

#Region " Service execution "
    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

        ResultCount = ServiceManager.CurrentProvider.WIFIScratchCode.GetCount(session.Transaction)
        ServiceManager.CurrentProvider.WIFIScratchCode.ServiceToInactivCodes(session.Transaction)

    End Sub
#End Region

End Class
