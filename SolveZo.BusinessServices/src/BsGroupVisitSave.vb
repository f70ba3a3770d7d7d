' Saves one group visit with the given save options through the provider inside the session's
' transaction.
Imports SolveZo.BusinessObjects

Public Class BsGroupVisitSave
    Inherits Alnovik.BusinessServices.BusinessService

    Private _groupVisit As GroupVisit
    Private _saveOption As IGroupVisitServices.GetSaveOptions

    Public Sub New(ByVal groupVisit As GroupVisit, ByVal saveOption As IGroupVisitServices.GetSaveOptions)
        Me._groupVisit = groupVisit
        Me._saveOption = saveOption
    End Sub

    ''' <summary>
    ''' Returns the same object handed to the constructor, so callers can read it after Execute to
    ''' see any changes the provider made to it.
    ''' </summary>
    Public ReadOnly Property GroupVisit() As GroupVisit
        Get
            Return Me._groupVisit
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        ServiceManager.CurrentProvider.GroupVisit.Save(session.Transaction, Me._groupVisit, Me._saveOption)
    End Sub


End Class
