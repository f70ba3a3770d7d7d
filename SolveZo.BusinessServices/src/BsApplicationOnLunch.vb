' Logs out each visit occasion in the list that IsLogedIn reports as logged in. It sets the logout
' time to now and a check-out source from the source type and the local settings' location, then
' saves through BsOccasionUpdateLogOut and records history with BsOccsasionStampHistory. Occasions
' that are not logged in are skipped untouched. Local settings come from a new ServiceSession, not
' the one passed in.
Imports SolveZo.BusinessObjects

Public Class BsApplicationOnLunch
    Inherits Alnovik.BusinessServices.BusinessService

    ''' <summary>
    ''' Only the single-occasion constructor adds here; other callers add through OccasionList
    ''' before Execute.
    ''' </summary>
    Private _occasionList As New List(Of VisitOccasion)
    Private _sourceType As VisitOccasion.SourceType
    Private _sets As SolveZoGlobalSettings
    Private _onlunchTimeInfo As New OnLunchTimeInfo
    Public Property IsStaffLogon As Boolean = False

    Public Sub New(ByVal source As VisitOccasion.SourceType, ByVal sets As SolveZoGlobalSettings)
        _sourceType = source
        _sets = sets
    End Sub

    Public Sub New(ByVal source As VisitOccasion.SourceType, ByVal sets As SolveZoGlobalSettings, ByVal timeInfo As BsApplicationOnLunch.OnLunchTimeInfo)
        _sourceType = source
        _sets = sets
        _onlunchTimeInfo = timeInfo
    End Sub


    Public Sub New(ByVal source As VisitOccasion.SourceType, ByVal sets As SolveZoGlobalSettings, ByVal occasion As VisitOccasion)
        Me.New(source, sets)
        Me._occasionList.Add(occasion)
    End Sub

    Public ReadOnly Property OccasionList() As List(Of VisitOccasion)
        Get
            Return _occasionList
        End Get
    End Property

    Public ReadOnly Property TimeInfo As OnLunchTimeInfo
        Get
            Return _onlunchTimeInfo
        End Get
    End Property

    Public Class OnLunchTimeInfo

        Public Enum OnLunchTimeInfoType
            UseCurrentTime
            UseOnLunch
            UseOtherTime
        End Enum

    End Class

    Protected Overrides Sub ExecuteTask(ByVal session As Alnovik.BusinessServices.ServiceSession)

        Dim setloc As SolveZoLocalSettings
        setloc = Nothing

        Dim sessionloc As New Alnovik.BusinessServices.ServiceSession
        Dim localSettingsGet As New BsLocalSettingsGet

        sessionloc.ExecuteDataContextService(localSettingsGet)

        setloc = localSettingsGet.Result

        For Each occ As VisitOccasion In Me._occasionList

            ' The check keeps an already logged-out occasion from getting a second logout time or
            ' history entry; the state is set before the update so that it is saved.
            If occ.IsLogedIn() Then
                occ.LogoutTime.Value = DateTime.Now
                occ.CheckOutSource.Create(Me._sourceType, setloc.Location)

                Dim svOccasion As New BsOccasionUpdateLogOut(occ)
                svOccasion.Execute()
                Dim svstamp As New BsOccsasionStampHistory(occ)
                svstamp.Execute()
            End If
        Next

    End Sub

End Class
