''' <summary>
''' Runs the provider's ServiceToInactivCodes on the session's transaction. This is the same step
''' BsWIFIScratchCodeGetCount performs after counting, but without reading a count.
''' </summary>
Public Class BsWIFIScratchCodeServiceToInactivCodes
    Inherits Alnovik.BusinessServices.BusinessService


#Region " Constructors "

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " Service execution "
    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

        ServiceManager.CurrentProvider.WIFIScratchCode.ServiceToInactivCodes(session.Transaction)

    End Sub
#End Region

End Class
