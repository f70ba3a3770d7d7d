' Updates an existing WIFI scratch code, using the provider's day-code update when the router's
' UseDayCode is set and the normal update otherwise.
Imports SolveZo.BusinessObjects

Public Class BsWIFIScratchCodeSetCode
    Inherits Alnovik.BusinessServices.BusinessService

#Region " Public properties "
    ''' <summary>
    ''' Must be assigned before execution; the constructor sets only the router.
    ''' </summary>
    Public ScratchCode As WIFIScratchCode
    Private _router As RouterScratchCodes = Nothing
#End Region

#Region " Constructors "

    Public Sub New(ByVal router As RouterScratchCodes)
        MyBase.New()
        _router = router

    End Sub

#End Region

#Region " Service execution "
    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

        ' Same branch as in BsWIFIScratchCodeSaveCode, but for updates.
        If _router.UseDayCode Then
            ServiceManager.CurrentProvider.WIFIScratchCode.UpdateCodeDayCode(session.Transaction, ScratchCode)
        Else
            ServiceManager.CurrentProvider.WIFIScratchCode.UpdateCode(session.Transaction, ScratchCode)
        End If
    End Sub
#End Region

End Class
