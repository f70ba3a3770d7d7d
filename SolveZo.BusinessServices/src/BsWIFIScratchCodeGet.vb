' Fetches a visitor, not a scratch code, by ID through the current provider's visitor service,
' exactly as BsVisitorGet does, and stores it in Result.
Imports SolveZo.BusinessObjects

Public Class BsWIFIScratchCodeGet
    Inherits Alnovik.BusinessServices.BusinessService

#Region " Privat properties "
    Private _ID As Long
    Private _options As IVisitorServices.GetListOptions = New IVisitorServices.GetListOptions
#End Region

#Region " Public properties "
    Public Result As Visitor
#End Region

#Region " Constructors "

    Public Sub New(ByVal visitorID As Long, ByVal options As IVisitorServices.GetListOptions)
        MyBase.New()
        ' The ID goes to the provider's visitor Get unchanged, together with the options.
        _ID = visitorID
        _options = options
    End Sub

#End Region

#Region " Service execution "
    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

        Me.Result = ServiceManager.CurrentProvider.Visitor.Get(session.Transaction, _ID, _options)

    End Sub
#End Region

End Class
