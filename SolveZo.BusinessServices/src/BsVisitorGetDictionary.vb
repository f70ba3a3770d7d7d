Imports SolveZo.BusinessObjects

Public Class BsVisitorGetDictionary
    Inherits Alnovik.BusinessServices.BusinessService

#Region " Privat properties "
    Private _options As New IVisitorServices.GetListOptions
#End Region

#Region " Public properties "
    ''' <summary>
    ''' Stays Nothing until ExecuteTask runs. It then holds the dictionary returned by the current
    ''' provider's visitor services.
    ''' </summary>
    Public Result As Visitor.Dictionary

    ' Option property
    Public ReadOnly Property Options() As IVisitorServices.GetListOptions
        Get
            Return _options
        End Get
    End Property
#End Region

#Region " Constructors "

    ''' <summary>
    ''' The caller's options replace the default instance created at the field, so passing Nothing
    ''' leaves no default to fall back on.
    ''' </summary>
    Public Sub New(ByVal options As IVisitorServices.GetListOptions)
        MyBase.New()
        ' Stored as given. Nothing replaces the default instance created at the field.
        _options = options
    End Sub

#End Region

#Region " Service execution "

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

        ' Runs inside the session's transaction. The provider is looked up when the task runs, not
        ' when the service is built.
        Me.Result = ServiceManager.CurrentProvider.Visitor.GetDictionary(session.Transaction, _options)

    End Sub

#End Region
End Class
