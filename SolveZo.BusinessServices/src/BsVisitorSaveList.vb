' Saves a list of visitors one at a time through the current provider's visitor save, all within
' the executing session's transaction.
Imports SolveZo.BusinessObjects

Public Class BsVisitorSaveList
    Inherits Alnovik.BusinessServices.BusinessService

#Region " Privat properties "
    Private _visitorList As Visitor.List
    Private _options As IVisitorServices.GetSaveOptions
#End Region

#Region " Public properties "
    Public ReadOnly Property VisitorList() As Visitor.List
        Get
            Return _visitorList
        End Get
    End Property
#End Region

#Region " Constructors "

    ''' <summary>
    ''' Wraps a single visitor in a new list. _options stays Nothing, so each save receives Nothing
    ''' as its options.
    ''' </summary>
    Public Sub New(ByVal visitor As Visitor)
        MyBase.New()

        Me._visitorList = New Visitor.List()
        Me._visitorList.Add(visitor)

    End Sub

    Public Sub New(ByVal visitorList As Visitor.List, ByVal Options As IVisitorServices.GetSaveOptions)
        MyBase.New()

        Me._visitorList = visitorList
        _options = Options

    End Sub

#End Region

#Region " Service execution "

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

        ' Visitors are saved in list order; an exception from any save leaves the loop and skips
        ' the rest.
        For Each visitor As Visitor In Me._visitorList
            ServiceManager.CurrentProvider.Visitor.Save(session.Transaction, visitor, _options)
        Next

    End Sub
#End Region

End Class
