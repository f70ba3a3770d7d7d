' Fetches one visitor by ID through the current provider, using the given options, and stores it
' in Result for the caller to read after execution.
Imports SolveZo.BusinessObjects

Public Class BsVisitorGet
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
        _ID = visitorID
        ' Stored as given and passed unchanged to the provider.
        _options = options
    End Sub

#End Region

#Region " Service execution "
    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

        Me.Result = ServiceManager.CurrentProvider.Visitor.Get(session.Transaction, _ID, _options)

    End Sub
#End Region

End Class
