' Passes a WIFI scratch code and a visit occasion to the provider's SetCodeInformation within the
' session's transaction. Both are set by the caller after construction.
Imports SolveZo.BusinessObjects

Public Class BsWIFIScratchCodeSetCodeInformation
    Inherits Alnovik.BusinessServices.BusinessService

#Region " Public properties "
    Public ScratchCode As WIFIScratchCode
    Public VisitOccasion As VisitOccasion
#End Region

#Region " Constructors "

    ''' <summary>
    ''' Leaves both fields Nothing; callers assign them before execution.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " Service execution "
    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

        ServiceManager.CurrentProvider.WIFIScratchCode.SetCodeInformation(session.Transaction, ScratchCode, VisitOccasion)

    End Sub
#End Region

End Class
