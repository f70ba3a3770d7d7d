' Saves a batch of visit occasions by running a nested BsOccasionSave for each one in list order.
' An empty list saves nothing.
Imports SolveZo.BusinessObjects

Public Class BsOccasionPrebooked
  Inherits Alnovik.BusinessServices.BusinessService

  ''' <summary>
  ''' The list starts empty. The three-argument constructor adds one occasion, and callers can add
  ''' more through this read-only reference before execution.
  ''' </summary>
  Public ReadOnly Property OccasionList As New List(Of SolveZo.BusinessObjects.VisitOccasion)

  Private _sourceType As BusinessObjects.VisitOccasion.SourceType
  Private _sets As BusinessObjects.SolveZoGlobalSettings

  Public Sub New(ByVal source As BusinessObjects.VisitOccasion.SourceType,
                 sets As SolveZoGlobalSettings)

    _sourceType = source
    _sets = sets

  End Sub

  Public Sub New(ByVal source As BusinessObjects.VisitOccasion.SourceType,
                 sets As SolveZoGlobalSettings,
                 occasion As VisitOccasion)
    Me.New(source, sets)
    OccasionList.Add(occasion)

  End Sub

  Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

    For Each occasion As SolveZo.BusinessObjects.VisitOccasion In OccasionList
      Dim bsOccasionSave As New BsOccasionSave(occasion, False)
      ' Each save runs through session.ExecuteService rather than the nested service's own
      ' Execute, and False is passed as its second argument.
      session.ExecuteService(bsOccasionSave)

    Next

  End Sub

End Class
