Imports SolveZo.BusinessObjects


Public Class BsVisitorMerge
    Inherits Alnovik.BusinessServices.BusinessService

#Region " Privat properties "
    Private _mergeIntoVisitor As Visitor
    Private _mergedVisitorList As Visitor.List
#End Region

#Region "Public methods"

    ''' <summary>
    ''' Both arguments are stored without checks. No merge happens until ExecuteTask runs.
    ''' </summary>
    Public Sub New(ByVal mergeIntoVisitor As Visitor, ByVal mergedVisitorList As Visitor.List)
        MyBase.New()
        _mergeIntoVisitor = mergeIntoVisitor
        _mergedVisitorList = mergedVisitorList
    End Sub

#End Region

#Region " Service execution "
    ''' <summary>
    ''' The target visitor and the list to merge into it go to the provider together, inside the
    ''' session's transaction. No result is kept on this service.
    ''' </summary>
    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ' Merge visitorroutine
        ServiceManager.CurrentProvider.Visitor.Merge(session.Transaction, _mergeIntoVisitor, _mergedVisitorList)
    End Sub
#End Region

End Class
