Imports SolveZo.BusinessObjects

''' <summary>
''' Saves a list of prebooked visits in one transaction. As a group visit, one GroupVisit row is
''' made first and every visit is tied to it. With the booking-ID format on, each visit gets a
''' fresh unused PIN. With the visitor message on, each visitor gets the prebook message after
''' the save.
''' </summary>
Public Class BsOccasionListSave
    Inherits Alnovik.BusinessServices.BusinessService

    Private _occasionList As VisitOccasion.List
    Private _isGroupVisit As Boolean
    Private _groupName As String
    Private _isGroupSend As Boolean
    Private _isHostMessage As Boolean
    Private _isVisitorMessage As Boolean
    Private _bookingIDFormat As Boolean
    Private _bookingIDPINFormat As Integer

    Public Sub New(ByVal occasionList As VisitOccasion.List, ByVal isGroupVisit As Boolean, ByVal groupName As String,
                   ByVal isGroupSend As Boolean, ByVal isHostMessage As Boolean, ByVal isVisitorMessage As Boolean,
                   ByVal bookingIDFormat As Boolean, ByVal bookingIDPINFormat As Integer)
        _occasionList = occasionList
        _isGroupVisit = isGroupVisit
        _groupName = groupName
        _isGroupSend = isGroupSend
        _isHostMessage = isHostMessage
        _isVisitorMessage = isVisitorMessage
        _bookingIDFormat = bookingIDFormat
        _bookingIDPINFormat = bookingIDPINFormat
    End Sub

    Public ReadOnly Property OccasionList() As VisitOccasion.List
        Get
            Return _occasionList
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)
        Dim groupVisit As GroupVisit = Nothing
        If _isGroupVisit Then
            groupVisit = New GroupVisit
            groupVisit.GroupName = _groupName
            groupVisit.IsGroupSend = _isGroupSend
            session.ExecuteService(New BsGroupVisitSave(groupVisit, New IGroupVisitServices.GetSaveOptions))
        End If

        For Each occasion As VisitOccasion In _occasionList
            If groupVisit IsNot Nothing Then
                occasion.GroupVisitID = groupVisit.ID.Number
            End If
            If _bookingIDFormat Then
                occasion.PinCode = New BsApplicationCheckin().GetPinCode(_bookingIDPINFormat)
            End If
            session.ExecuteService(New BsOccasionSave(occasion, False))
        Next

        If _isVisitorMessage Then
            Dim getGlobal As New BsGlobalSettingsGet
            session.ExecuteService(getGlobal)
            Dim getLocal As New BsLocalSettingsGet
            session.ExecuteService(getLocal)
            Dim sender As New SendPrebookMessage
            For Each occasion As VisitOccasion In _occasionList
                sender.SendInstant(getGlobal.Result, occasion, getLocal.Result)
            Next
        End If
    End Sub

End Class
