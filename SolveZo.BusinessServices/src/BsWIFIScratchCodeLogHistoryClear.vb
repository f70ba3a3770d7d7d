' Clears the WIFI scratch code log history. ExecuteTask calls the provider's DeleteCodeLog with
' only the session's transaction.
Imports SolveZo.BusinessObjects

Public Class BsWIFIScratchCodeLogHistoryClear
    Inherits Alnovik.BusinessServices.BusinessService

#Region " Public properties "
    Public ScratchCode As WIFIScratchCode
#End Region

#Region " Constructors "

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region " Service execution "
    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

        ' Delete all log histories
        ServiceManager.CurrentProvider.WIFIScratchCode.DeleteCodeLog(session.Transaction)

    End Sub
#End Region

End Class
