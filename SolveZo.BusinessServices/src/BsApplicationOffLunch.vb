' Logs each visit occasion in a list back in. For each one it clears the logout time and check-out
' source, sets a check-in source from the source type and the local settings' location, and sets
' the login time to now. It then saves through BsOccasionUpdateLogIn and records history with
' BsOccsasionStampHistory. Local settings are read through a new ServiceSession, not the one
' passed in.
Imports SolveZo.BusinessObjects

Public Class BsApplicationOffLunch
    Inherits Alnovik.BusinessServices.BusinessService

    ''' <summary>
    ''' Only the single-occasion constructor adds here; other callers add through OccasionList
    ''' before Execute, and an empty list means nothing is saved.
    ''' </summary>
    Private _occasionList As New List(Of SolveZo.BusinessObjects.VisitOccasion)
    Private _sourceType As VisitOccasion.SourceType
    Private _sets As SolveZoGlobalSettings
    Private _offlunchTimeInfo As New OffLunchTimeInfo

    Public Sub New(ByVal source As VisitOccasion.SourceType, ByVal sets As SolveZoGlobalSettings)
        _sourceType = source
        _sets = sets
    End Sub

    Public Sub New(ByVal source As VisitOccasion.SourceType, ByVal sets As SolveZoGlobalSettings, ByVal timeInfo As BsApplicationOffLunch.OffLunchTimeInfo)
        _sourceType = source
        _sets = sets
        _offlunchTimeInfo = timeInfo
    End Sub

    Public Sub New(ByVal source As VisitOccasion.SourceType, ByVal sets As SolveZoGlobalSettings, ByVal occasion As VisitOccasion)
        Me.New(source, sets)
        Me._occasionList.Add(occasion)
    End Sub

    Public ReadOnly Property OccasionList() As List(Of SolveZo.BusinessObjects.VisitOccasion)
        Get
            Return _occasionList
        End Get
    End Property

    Public ReadOnly Property TimeInfo() As OffLunchTimeInfo
        Get
            Return _offlunchTimeInfo
        End Get
    End Property
#Region "Nested Type: OffLunchTimeInfo"
    Public Class OffLunchTimeInfo

        Public Enum OffLunchTimeInfoType
            UseCurrentTime
            UseOnLunch
            UseOtherTime
        End Enum

    End Class
#End Region


    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

        Dim setloc As SolveZoLocalSettings
        setloc = Nothing

        Dim sessionloc As New Alnovik.BusinessServices.ServiceSession
        Dim localSettingsGet As New BsLocalSettingsGet

        ' setloc.Location is read for every occasion, so this lookup must yield settings.
        sessionloc.ExecuteDataContextService(localSettingsGet)

        setloc = localSettingsGet.Result


        For Each occ As VisitOccasion In Me._occasionList
            occ.LogoutTime.SetToNull()
            occ.CheckInSource.Create(Me._sourceType, setloc.Location)
            occ.CheckOutSource.Clear()
            ' The state is set before the update service runs so that it is what gets saved, and
            ' the history stamp comes after the update.
            occ.LoginTime.Value = Date.Now

            Dim isPreBooked As Boolean = Not occ.Visitor.HasIdentity
            Dim svOccasion As New BsOccasionUpdateLogIn(occ)
            svOccasion.Execute()

            Dim svstamp As New BsOccsasionStampHistory(occ)
            svstamp.Execute()
        Next
    End Sub

End Class
