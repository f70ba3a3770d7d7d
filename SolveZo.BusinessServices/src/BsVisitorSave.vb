' Saves one visitor with the given save options through the current provider, inside the
' transaction of the executing session.
Imports SolveZo.BusinessObjects

Public Class BsVisitorSave
    Inherits Alnovik.BusinessServices.BusinessService

#Region " Privat properties "
    Private _visitor As Visitor
    Private _options As IVisitorServices.GetSaveOptions
    ''' <summary>
    ''' Both arguments are stored as given and reach the provider unchanged.
    ''' </summary>
    Public Sub New(ByVal visitor As Visitor, ByVal Options As IVisitorServices.GetSaveOptions)
        MyBase.New()

        Me._visitor = visitor
        _options = Options

    End Sub
#End Region

#Region " Public properties "
    ''' <summary>
    ''' Returns the visitor reference passed to the constructor.
    ''' </summary>
    Public ReadOnly Property Visitor() As Visitor
        Get
            Return _visitor
        End Get
    End Property
    ' Option property
    Public ReadOnly Property Options() As IVisitorServices.GetSaveOptions
        Get
            Return _options
        End Get
    End Property
#End Region
#Region " Service execution "

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

        ' Options returns _options, so this is the value from the constructor.
        ServiceManager.CurrentProvider.Visitor.Save(session.Transaction, _visitor, Options)

    End Sub
#End Region
End Class
