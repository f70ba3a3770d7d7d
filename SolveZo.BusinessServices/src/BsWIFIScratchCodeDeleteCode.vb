' Deletes one WIFI scratch code through the current provider within the session's transaction.
Imports SolveZo.BusinessObjects

Public Class BsWIFIScratchCodeDeleteCode
    Inherits Alnovik.BusinessServices.BusinessService

#Region " Public properties "
    ''' <summary>
    ''' Must be assigned by the caller before execution; the constructor leaves it Nothing.
    ''' </summary>
    Public ScratchCode As WIFIScratchCode
#End Region

#Region " Constructors "

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " Service execution "
    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

        ServiceManager.CurrentProvider.WIFIScratchCode.DeleteCode(session.Transaction, ScratchCode)

    End Sub
#End Region

End Class
