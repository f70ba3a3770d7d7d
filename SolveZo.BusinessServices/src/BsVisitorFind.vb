' Looks up one visitor by name and company through the current provider and leaves the match in
' Result once the service has executed.
Imports SolveZo.BusinessObjects

Public Class BsVisitorFind
    Inherits Alnovik.BusinessServices.BusinessService

#Region " Privat properties "
    Private _visitorName As String = String.Empty
    Private _visitorCompany As String = String.Empty
    ''' <summary>
    ''' Default options, used when the constructor receives Nothing for options.
    ''' </summary>
    Private _options As New IVisitorServices.GetListOptions
#End Region

#Region " Public properties "
    Public Result As Visitor
#End Region

#Region " Constructors "

    Public Sub New(ByVal visitorName As String, ByVal visitorCompany As String, Optional ByVal options As IVisitorServices.GetListOptions = Nothing)
        MyBase.New()

        ' Trimmed so that leading or trailing spaces are never sent to the lookup.
        _visitorName = visitorName.Trim
        _visitorCompany = visitorCompany.Trim


        If Not options Is Nothing Then
            _options = options
        End If
    End Sub

#End Region

#Region " Service execution "

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

        ' Result is whatever the provider's Find returns for the trimmed name and company.
        Me.Result = ServiceManager.CurrentProvider.Visitor.Find(session.Transaction, _visitorName, _visitorCompany, _options)

    End Sub
#End Region

End Class
