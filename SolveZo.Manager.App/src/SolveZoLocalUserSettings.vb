Imports System.IO
Imports System.Xml.Serialization
Imports ColumnTypeEnum = SolveZo.Manager.App.VisitOccasionListColumnManager.ColumnTypeEnum

''' <summary>
''' The settings of the user on this PC: the columns of each visit list and whether the sign-out,
''' temporary sign-out and mark-in dialogs open. Kept as XML in
''' LocalApplicationData\SolveZo\SolveZoLocalUserSettings.dat.
''' </summary>
Public Class SolveZoLocalUserSettings

    ''' <summary>
    ''' A shown column of a list: its type, place and width.
    ''' </summary>
    Public Class OccasionColumn
        Public Property ID As ColumnTypeEnum
        Public Property OrderIndex As Integer
        Public Property Width As Integer
    End Class

    Public Class OccasionColumnList
        Inherits List(Of OccasionColumn)

        ''' <summary>
        ''' Removes the columns of the given type.
        ''' </summary>
        Public Overloads Sub Remove(ByVal id As ColumnTypeEnum)
            RemoveAll(Function(c) c.ID = id)
        End Sub
    End Class

    Public Property SelectedOccasionColumns As New VisitOccasionListColumnManager.ColumnTypeEnumList
    Public Property SelectedPrebookedOccasionColumns As New VisitOccasionListColumnManager.ColumnTypeEnumList
    Public Property SelectedTodaysOccasionColumn As New VisitOccasionListColumnManager.ColumnTypeEnumList
    Public Property SelectedEmergencyOccasionColumn As New VisitOccasionListColumnManager.ColumnTypeEnumList
    Public Property SelectedLoggedInStaffOccasionColumn As New VisitOccasionListColumnManager.ColumnTypeEnumList
    Public Property OccasionColumnsList As New OccasionColumnList
    Public Property PrebookedOccasionColumnsList As New OccasionColumnList
    Public Property TodaysOccasionColumnList As New OccasionColumnList
    Public Property EmergencyOccasionColumnList As New OccasionColumnList
    Public Property LoggedInStaffOccasionColumnList As New OccasionColumnList
    Public Property CheckOutDailogOpen As Boolean = True
    Public Property TempCheckOutDailogOpen As Boolean = True
    Public Property MarkInDailogOpen As Boolean = True

    Private Shared ReadOnly Property FilePath As String
        Get
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "SolveZo", "SolveZoLocalUserSettings.dat")
        End Get
    End Property

    ''' <summary>
    ''' Reads the saved settings; with no file, or one that can't be read, the defaults.
    ''' </summary>
    Public Shared Function Load() As SolveZoLocalUserSettings
        If File.Exists(FilePath) Then
            Try
                Using reader As New StreamReader(FilePath)
                    Return DirectCast(New XmlSerializer(GetType(SolveZoLocalUserSettings)).Deserialize(reader), SolveZoLocalUserSettings)
                End Using
            Catch ex As InvalidOperationException
            End Try
        End If
        Return New SolveZoLocalUserSettings
    End Function

    Public Sub Save()
        Directory.CreateDirectory(Path.GetDirectoryName(FilePath))
        File.WriteAllText(FilePath, GetSaveXmlObject())
    End Sub

    ''' <summary>
    ''' The settings as the XML that Save writes.
    ''' </summary>
    Public Function GetSaveXmlObject() As String
        Using writer As New StringWriter
            Dim serializer As New XmlSerializer(GetType(SolveZoLocalUserSettings))
            serializer.Serialize(writer, Me)
            Return writer.ToString
        End Using
    End Function

    Private Function GetColumnList(ByVal viewType As OccasionListViewType, Optional ByRef selected As VisitOccasionListColumnManager.ColumnTypeEnumList = Nothing) As OccasionColumnList
        Select Case viewType
            Case OccasionListViewType.PrebookedOccasion
                selected = SelectedPrebookedOccasionColumns
                Return PrebookedOccasionColumnsList
            Case OccasionListViewType.TodaysOccasion
                selected = SelectedTodaysOccasionColumn
                Return TodaysOccasionColumnList
            Case OccasionListViewType.EmergencyOccasion
                selected = SelectedEmergencyOccasionColumn
                Return EmergencyOccasionColumnList
            Case OccasionListViewType.LoggedInStaffOccasion
                selected = SelectedLoggedInStaffOccasionColumn
                Return LoggedInStaffOccasionColumnList
            Case Else
                selected = SelectedOccasionColumns
                Return OccasionColumnsList
        End Select
    End Function

    ''' <summary>
    ''' The Selected columns of the list in their saved order; one not saved yet (a default, before
    ''' the first save) keeps its place among them. Empty when none are selected.
    ''' </summary>
    Public Function GetSortedOccasionColumns(ByVal viewType As OccasionListViewType) As VisitOccasionListColumnManager.ColumnTypeEnumList
        Dim result As New VisitOccasionListColumnManager.ColumnTypeEnumList
        Dim selected As VisitOccasionListColumnManager.ColumnTypeEnumList = Nothing
        Dim saved As OccasionColumnList = GetColumnList(viewType, selected)
        For Each col As ColumnTypeEnum In selected.OrderBy(Function(c) If(saved.Find(Function(s) s.ID = c)?.OrderIndex, selected.IndexOf(c)))
            result.Add(col)
        Next
        Return result
    End Function

    ''' <summary>
    ''' The saved columns of the list by type, for their widths.
    ''' </summary>
    Public Function GetOccasionColumnsDictionary(ByVal viewType As OccasionListViewType) As VisitOccasionListColumnManager.ColumnTypeEnumDictionary
        Dim result As New VisitOccasionListColumnManager.ColumnTypeEnumDictionary
        For Each col As OccasionColumn In GetColumnList(viewType)
            result(col.ID) = col
        Next
        Return result
    End Function

    ''' <summary>
    ''' The columns a list shows before the user picks any.
    ''' </summary>
    Public Function CreateDefaultColumnList(ByVal viewType As OccasionListViewType) As VisitOccasionListColumnManager.ColumnTypeEnumList
        Dim result As New VisitOccasionListColumnManager.ColumnTypeEnumList
        Dim cols As ColumnTypeEnum()
        Select Case viewType
            Case OccasionListViewType.PrebookedOccasion
                cols = {ColumnTypeEnum.Visitor, ColumnTypeEnum.VisitorsCompany, ColumnTypeEnum.Host, ColumnTypeEnum.VisitorPrebooked}
            Case OccasionListViewType.LoggedInStaffOccasion
                cols = {ColumnTypeEnum.Host, ColumnTypeEnum.HostDepartment, ColumnTypeEnum.TimeIn}
            Case OccasionListViewType.TodaysOccasion
                cols = {ColumnTypeEnum.Visitor, ColumnTypeEnum.VisitorsCompany, ColumnTypeEnum.Host, ColumnTypeEnum.TimeIn, ColumnTypeEnum.TimeOut}
            Case Else
                cols = {ColumnTypeEnum.Visitor, ColumnTypeEnum.VisitorsCompany, ColumnTypeEnum.Host, ColumnTypeEnum.TimeIn, ColumnTypeEnum.ValidTo}
        End Select
        For Each col As ColumnTypeEnum In cols
            result.Add(col)
        Next
        Return result
    End Function

End Class
