' Shows visit occasions in a details-mode ListView with one row per VisitOccasion, and hands row
' painting to a VisitOccasionListViewRenderer while it manages columns, sorting and keyboard
' commands itself. Columns come from SolveZoLocalUserSettings for the current list type.
' CreateColumns builds them, and width changes and drags write them back through
' SaveColumnInformation, with _refreashing muting saves during a rebuild. A column click runs
' NewSortRequest, which calls CycleSortOrder and then ExecuteSort to install the nested
' VisitOccasionListSorter; the clicked index is remembered per list type so Setsorticonarrow can
' redraw the header icon later. Double-click or Enter raises OccasionExecute, and Ctrl+P, Ctrl+A
' and Ctrl+E pass the selected occasions to application commands.
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports SolveZo.BusinessServices

''' <summary>
''' Every row added through AddOccasion is an OccasionListViewReportItem, and FocusedOccasion, the
''' key handlers and the sorter cast items to that type. Items added any other way would break those
''' casts.
''' </summary>
Public Class VisitOccasionListViewControl : Inherits ListView

    '-----------------------------------------------------------------------------
    Public Class OccasionListViewReportItem : Inherits ListViewItem

        ''' <summary>
        ''' The occasion this row stands for. The renderer, the sorter and the command handlers read
        ''' the data from here rather than from sub-item text.
        ''' </summary>
        Public Occasion As VisitOccasion

        ''' <summary>
        ''' defaultValues only sizes the row: AddOccasion passes one empty entry per column, so
        ''' there is a sub-item for each column to draw.
        ''' </summary>
        Public Sub New(ByVal occ As VisitOccasion, ByVal defaultValues() As String)
            ' The base constructor turns the string array into the item text and its sub-items,
            ' one per array element.
            MyBase.New(defaultValues)
            Occasion = occ
        End Sub

    End Class 'OccasionListViewReportItem
    '-----------------------------------------------------------------------------
    Public Delegate Sub OccasionExecuteEventHandler(ByVal vo As VisitOccasion)
    ''' <summary>
    ''' Raised by TryOccasionExecute with the focused row's occasion after a double-click or Enter,
    ''' and only when a row has focus.
    ''' </summary>
    Public Event OccasionExecute As OccasionExecuteEventHandler
    '-----------------------------------------------------------------------------
    Private _fakeImgList As ImageList
    ''' <summary>
    ''' Created in the constructor before HandleFontChange and HandleResize run, because both of
    ''' them call into it straight away.
    ''' </summary>
    Private _renderer As VisitOccasionListViewRenderer
    ''' <summary>
    ''' Chooses which settings list the columns are read from and saved to, and which of the
    ''' per-type sort fields below are used. It must be set (Init or SetOccasionListViewType) before
    ''' columns are created or saved.
    ''' </summary>
    Private _occasionListViewType As OccasionListViewType = OccasionListViewType.ActiveOccasion
    ''' <summary>
    ''' A 1-based VB Collection holding the column headers in display order. The ColumnReordered
    ''' handler keeps it in step with drags, so SaveColumnInformation walks this collection rather
    ''' than Columns, whose order does not change when a user drags a header.
    ''' </summary>
    Private lvwColumnsList As Collection
    ''' <summary>
    ''' True while CreateColumns rebuilds the headers, so that the width changes raised during the
    ''' rebuild do not save a half-built column set.
    ''' </summary>
    Private _refreashing As Boolean = False
    ''' <summary>
    ''' Lets a host turn off saving on width changes through SetSaveColumnInformation. The
    ''' ColumnReordered handler still saves when this is False.
    ''' </summary>
    Private _isSaveing As Boolean = True
    Private _resourse As ManagerResources
    ''' <summary>
    ''' Shared by every list type. Starts at None, so the first click on any column always gives
    ''' Ascending.
    ''' </summary>
    Private _currentSortOrder As SortOrder = SortOrder.None
    ''' <summary>
    ''' Left at the enum's default value until a sort runs. If the first clicked column has that
    ''' value, it counts as the current column, but because the order is still None, CycleSortOrder
    ''' still chooses Ascending.
    ''' </summary>
    Private _currentSortColumnType As VisitOccasionListColumnManager.ColumnTypeEnum
    Private _ActiveOccasionSortColumnType As VisitOccasionListColumnManager.ColumnTypeEnum
    ''' <summary>
    ''' Each list type keeps its own last sorted column. An index of -1 means the user has not
    ''' sorted that type yet; Init then applies the default time sort and Setsorticonarrow draws no
    ''' icon.
    ''' </summary>
    Private _ActiveOccasionSortColumnIndex As Integer = -1
    Private _EmergencyOccasionSortColumnType As VisitOccasionListColumnManager.ColumnTypeEnum
    Private _EmergencyOccasionSortColumnIndex As Integer = -1
    Private _LoggedInStaffOccasionSorColumnType As VisitOccasionListColumnManager.ColumnTypeEnum
    Private _LoggedInStaffOccasionSorColumnIndex As Integer = -1
    Private _OnLunchOccasionSortColumnType As VisitOccasionListColumnManager.ColumnTypeEnum
    Private _OnLunchOccasionSortColumnIndex As Integer = -1
    Private _PrebookedOccasionSortColumnType As VisitOccasionListColumnManager.ColumnTypeEnum
    Private _PrebookedOccasionSortColumnIndex As Integer = -1
    Private _TodaysOccasionSortColumnType As VisitOccasionListColumnManager.ColumnTypeEnum
    Private _TodaysOccasionSortColumnIndex As Integer = -1

    '-----------------------------------------------------------------------------
    Sub New()
        MyBase.New()

        ' Lets users drag headers. The ColumnReordered handler keeps lvwColumnsList in the same
        ' order and saves the new layout.
        AllowColumnReorder = True
        AllowDrop = True
        ' With owner draw on, OnDrawItem and OnDrawSubItem pass all row painting to _renderer, and
        ' headers are drawn by the system through DrawDefault.
        OwnerDraw = True

        FullRowSelect = True
        MultiSelect = True
        GridLines = False
        View = View.Details

        ' Double buffering cuts the flicker of owner-drawn rows when the list repaints often.
        DoubleBuffered = True
        _fakeImgList = New ImageList
        _renderer = New VisitOccasionListViewRenderer

        ' Font first, then width, so the renderer knows both before anything is painted and the
        ' row height is fixed from the start.
        HandleFontChange()
        HandleResize()

    End Sub 'New


    '
    Public Sub Init(ByVal occasionListViewType As OccasionListViewType, Optional ByVal localUserSettings As SolveZoLocalUserSettings = Nothing)
        ' The type must be stored before CreateColumns, since column lookup and any saving are
        ' both keyed on it.
        _occasionListViewType = occasionListViewType
        ' Without settings, the parameterless CreateColumns reads them from the application
        ' singleton, and it builds nothing if the singleton is not available.
        If localUserSettings Is Nothing Then
            CreateColumns()
        Else
            CreateColumns(localUserSettings)
        End If
        ' The default sort runs only when no column has been remembered for the current type. In
        ' the ActiveOccasion clause the application singleton must also be available.
        If (ManagerApplication.SingletonAvailable AndAlso _occasionListViewType = OccasionListViewType.ActiveOccasion AndAlso _ActiveOccasionSortColumnIndex = -1) OrElse (_occasionListViewType = OccasionListViewType.TodaysOccasion AndAlso _TodaysOccasionSortColumnIndex = -1) OrElse (_occasionListViewType = OccasionListViewType.PrebookedOccasion AndAlso _PrebookedOccasionSortColumnIndex = -1) OrElse (_occasionListViewType = OccasionListViewType.EmergencyOccasion AndAlso _EmergencyOccasionSortColumnIndex = -1) OrElse (_occasionListViewType = OccasionListViewType.OnLunchOccasion AndAlso _OnLunchOccasionSortColumnIndex = -1) OrElse (_occasionListViewType = OccasionListViewType.LoggedInStaffOccasion AndAlso _LoggedInStaffOccasionSorColumnIndex = -1) Then
            Dim TimeInHeader As VisitOccasionListColumnManager.VisitOccasionColumnHeader = TryFindColumn(VisitOccasionListColumnManager.ColumnTypeEnum.TimeIn)
            If TimeInHeader IsNot Nothing Then
                ' forceDescending is True, so TimeIn is sorted newest first whatever the current
                ' order is.
                NewSortRequest(TimeInHeader, True)
            End If
            Dim TimeOutHeader As VisitOccasionListColumnManager.VisitOccasionColumnHeader = TryFindColumn(VisitOccasionListColumnManager.ColumnTypeEnum.TimeOut)
            If TimeOutHeader IsNot Nothing Then
                ' This runs after the TimeIn sort, so when both columns exist the list ends up
                ' sorted descending by TimeOut. That is the column CycleSortOrder records as
                ' current.
                NewSortRequest(TimeOutHeader, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changes only the stored type. It does not rebuild the columns, so a caller that switches
    ''' type must also call CreateColumns or Init to load that type's layout.
    ''' </summary>
    Public Sub SetOccasionListViewType(ByVal occasionListViewType As OccasionListViewType)
        _occasionListViewType = occasionListViewType
    End Sub

    Public Sub Setsorticonarrow(ByVal occasionListViewType As OccasionListViewType)
        ' The switch runs on the stored _occasionListViewType. The icon uses the shared
        ' _currentSortOrder together with the index remembered for that type; an index of -1
        ' leaves the header without an icon.
        Select Case _occasionListViewType
            Case OccasionListViewType.ActiveOccasion
                If Not (_ActiveOccasionSortColumnIndex = -1) Then
                    Me.SetSortIcon(_ActiveOccasionSortColumnIndex, _currentSortOrder)
                End If
            Case OccasionListViewType.EmergencyOccasion
                If Not (_EmergencyOccasionSortColumnIndex = -1) Then
                    Me.SetSortIcon(_EmergencyOccasionSortColumnIndex, _currentSortOrder)
                End If
            Case OccasionListViewType.LoggedInStaffOccasion
                If Not (_LoggedInStaffOccasionSorColumnIndex = -1) Then
                    Me.SetSortIcon(_LoggedInStaffOccasionSorColumnIndex, _currentSortOrder)
                End If
            Case OccasionListViewType.OnLunchOccasion
                If Not (_OnLunchOccasionSortColumnIndex = -1) Then
                    Me.SetSortIcon(_OnLunchOccasionSortColumnIndex, _currentSortOrder)
                End If
            Case OccasionListViewType.PrebookedOccasion
                If Not (_PrebookedOccasionSortColumnIndex = -1) Then
                    Me.SetSortIcon(_PrebookedOccasionSortColumnIndex, _currentSortOrder)
                End If
            Case OccasionListViewType.TodaysOccasion
                If Not (_TodaysOccasionSortColumnIndex = -1) Then
                    Me.SetSortIcon(_TodaysOccasionSortColumnIndex, _currentSortOrder)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Runs the same pair of sorts as Init, both with forceDescending True: TimeIn descending, then
    ''' TimeOut descending. When both columns are present the TimeOut sort wins.
    ''' </summary>
    Public Sub ForceAscending()
        Dim TimeInHeader As VisitOccasionListColumnManager.VisitOccasionColumnHeader = TryFindColumn(VisitOccasionListColumnManager.ColumnTypeEnum.TimeIn)
        If TimeInHeader IsNot Nothing Then
            NewSortRequest(TimeInHeader, True)
        End If
        Dim TimeOutHeader As VisitOccasionListColumnManager.VisitOccasionColumnHeader = TryFindColumn(VisitOccasionListColumnManager.ColumnTypeEnum.TimeOut)
        If TimeOutHeader IsNot Nothing Then
            NewSortRequest(TimeOutHeader, True)
        End If
    End Sub
    '
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        Me.AllowColumnReorder = True
        Me.ResumeLayout(False)
    End Sub
    '
    Public Sub SaveColumnInformation()
        ' Stays Nothing if the stored type matches none of the cases below.
        Dim occasionColumns As SolveZoLocalUserSettings.OccasionColumnList = Nothing

        Select Case _occasionListViewType
            ' ActiveOccasion and OnLunchOccasion share one saved column list, so saving either
            ' type overwrites the other's layout.
            Case OccasionListViewType.ActiveOccasion, OccasionListViewType.OnLunchOccasion
                ManagerApplication.Singleton.LocalUserSettings.OccasionColumnsList.Clear()
                occasionColumns = ManagerApplication.Singleton.LocalUserSettings.OccasionColumnsList
            Case OccasionListViewType.PrebookedOccasion
                ManagerApplication.Singleton.LocalUserSettings.PrebookedOccasionColumnsList.Clear()
                occasionColumns = ManagerApplication.Singleton.LocalUserSettings.PrebookedOccasionColumnsList
            Case OccasionListViewType.TodaysOccasion
                ManagerApplication.Singleton.LocalUserSettings.TodaysOccasionColumnList.Clear()
                occasionColumns = ManagerApplication.Singleton.LocalUserSettings.TodaysOccasionColumnList
            Case OccasionListViewType.EmergencyOccasion
                ManagerApplication.Singleton.LocalUserSettings.EmergencyOccasionColumnList.Clear()
                occasionColumns = ManagerApplication.Singleton.LocalUserSettings.EmergencyOccasionColumnList
            Case OccasionListViewType.LoggedInStaffOccasion
                ManagerApplication.Singleton.LocalUserSettings.LoggedInStaffOccasionColumnList.Clear()
                occasionColumns = ManagerApplication.Singleton.LocalUserSettings.LoggedInStaffOccasionColumnList
        End Select

        ' index counts only the visible columns, so OrderIndex values stay contiguous. For
        ' example, display widths 120, 0 and 80 save two entries, with OrderIndex 0 and 1.
        Dim index As Integer = 0
        ' The saved list is rebuilt from scratch in display order, which lvwColumnsList tracks.
        ' Entries for hidden or dropped columns therefore disappear from the settings.
        For Each col As ColumnHeader In lvwColumnsList
            Dim visitColumn As VisitOccasionListColumnManager.VisitOccasionColumnHeader = DirectCast(col, VisitOccasionListColumnManager.VisitOccasionColumnHeader)
            ' A width of 0 marks a hidden column (for example an inactive user-defined field set
            ' by SetUDFWidth), and such columns are left out of the saved layout.
            If col.Width > 0 Then

                Dim occasionColumn As New SolveZoLocalUserSettings.OccasionColumn
                occasionColumn.ID = visitColumn.ColumnType
                occasionColumn.OrderIndex = index
                occasionColumn.Width = col.Width
                occasionColumns.Add(occasionColumn)
                index = (index + 1)
            End If
        Next
        ' Writes the whole local user settings object, not just this list, each time a column
        ' changes.
        ManagerApplication.Singleton.LocalUserSettings.Save()
    End Sub

    '
    Public Function GetSaveColumnInformation(ByVal localUserSettings As SolveZoLocalUserSettings) As String
        ' Like SaveColumnInformation, but it returns the serialized settings instead of saving
        ' them. The EmergencyOccasion list is taken from the localUserSettings argument, while the
        ' other types clear and fill the singleton's lists.
        Dim occasionColumns As SolveZoLocalUserSettings.OccasionColumnList = Nothing
        Select Case _occasionListViewType
            Case OccasionListViewType.ActiveOccasion, OccasionListViewType.OnLunchOccasion
                ManagerApplication.Singleton.LocalUserSettings.OccasionColumnsList.Clear()
                occasionColumns = ManagerApplication.Singleton.LocalUserSettings.OccasionColumnsList
            Case OccasionListViewType.PrebookedOccasion
                ManagerApplication.Singleton.LocalUserSettings.PrebookedOccasionColumnsList.Clear()
                occasionColumns = ManagerApplication.Singleton.LocalUserSettings.PrebookedOccasionColumnsList
            Case OccasionListViewType.TodaysOccasion
                ManagerApplication.Singleton.LocalUserSettings.TodaysOccasionColumnList.Clear()
                occasionColumns = ManagerApplication.Singleton.LocalUserSettings.TodaysOccasionColumnList
            Case OccasionListViewType.EmergencyOccasion
                localUserSettings.EmergencyOccasionColumnList.Clear()
                occasionColumns = localUserSettings.EmergencyOccasionColumnList
            Case OccasionListViewType.LoggedInStaffOccasion
                ManagerApplication.Singleton.LocalUserSettings.LoggedInStaffOccasionColumnList.Clear()
                occasionColumns = ManagerApplication.Singleton.LocalUserSettings.LoggedInStaffOccasionColumnList
        End Select

        ' When the argument's emergency list is empty and this view is not the emergency view,
        ' that list is seeded with the default columns for the current type, each 140 wide.
        If _occasionListViewType <> OccasionListViewType.EmergencyOccasion AndAlso localUserSettings.EmergencyOccasionColumnList.Count = 0 Then
            Dim columnTypeEnumList As VisitOccasionListColumnManager.ColumnTypeEnumList = localUserSettings.CreateDefaultColumnList(_occasionListViewType)
            For Each colType As VisitOccasionListColumnManager.ColumnTypeEnum In columnTypeEnumList
                Dim emergencyColumn As New SolveZoLocalUserSettings.OccasionColumn
                emergencyColumn.ID = colType
                ' Columns.Count + 1 is the same for every seeded entry in this loop, because the
                ' loop adds nothing to Columns.
                emergencyColumn.OrderIndex = Columns.Count + 1
                emergencyColumn.Width = 140
                localUserSettings.EmergencyOccasionColumnList.Add(emergencyColumn)
            Next

        End If

        ' Same visible-columns-only walk as in SaveColumnInformation; see the OrderIndex example
        ' there.
        Dim index As Integer = 0
        For Each col As ColumnHeader In lvwColumnsList
            Dim visitColumn As VisitOccasionListColumnManager.VisitOccasionColumnHeader = DirectCast(col, VisitOccasionListColumnManager.VisitOccasionColumnHeader)
            If col.Width > 0 Then
                Dim occasionColumn As New SolveZoLocalUserSettings.OccasionColumn
                occasionColumn.ID = visitColumn.ColumnType
                occasionColumn.OrderIndex = index
                occasionColumn.Width = col.Width
                occasionColumns.Add(occasionColumn)
                index = (index + 1)
            End If
        Next

        ' Returns whatever string GetSaveXmlObject produces from the argument, which includes the
        ' emergency seeding done above.
        Return localUserSettings.GetSaveXmlObject
    End Function


    '
    Private Function GetResourse() As ManagerResources
        ' Returns Nothing until SetResourse has been called. Column titles are built with whatever
        ' this returns.
        If _resourse Is Nothing Then
            Return Nothing
        Else
            Return _resourse
        End If

    End Function
    '
    Public Sub SetResourse(ByVal resourse As ManagerResources)
        ' This must be set before CreateColumns for the resources to be used in the column titles;
        ' it does not retitle existing columns.
        _resourse = resourse
    End Sub
    '
    Public Sub CreateColumns(ByVal solveZoLocalUserSettings As SolveZoLocalUserSettings)
        ' Set for the whole rebuild so that the ColumnWidthChanged handler does not save while
        ' headers are being removed and added.
        _refreashing = True
        Me.Columns.Clear()
        ' Saved columns for the current type, already ordered. An empty result means nothing has
        ' been saved for this type yet.
        Dim visitOccasionColumnList As VisitOccasionListColumnManager.ColumnTypeEnumList = solveZoLocalUserSettings.GetSortedOccasionColumns(_occasionListViewType)
        If visitOccasionColumnList.Count = 0 Then
            ' With no saved layout, the defaults for this type are used and written back as the
            ' type's selected columns, so later reads find them.
            visitOccasionColumnList = solveZoLocalUserSettings.CreateDefaultColumnList(_occasionListViewType)
            Select Case _occasionListViewType
                Case OccasionListViewType.ActiveOccasion, OccasionListViewType.OnLunchOccasion
                    solveZoLocalUserSettings.SelectedOccasionColumns = visitOccasionColumnList
                Case OccasionListViewType.PrebookedOccasion
                    solveZoLocalUserSettings.SelectedPrebookedOccasionColumns = visitOccasionColumnList
                Case OccasionListViewType.TodaysOccasion
                    solveZoLocalUserSettings.SelectedTodaysOccasionColumn = visitOccasionColumnList
                Case OccasionListViewType.EmergencyOccasion
                    solveZoLocalUserSettings.SelectedEmergencyOccasionColumn = visitOccasionColumnList
                Case OccasionListViewType.LoggedInStaffOccasion
                    solveZoLocalUserSettings.SelectedLoggedInStaffOccasionColumn = visitOccasionColumnList
            End Select
            ' The emergency list is seeded from these defaults only when it is still empty, each
            ' column 140 wide, so an existing emergency layout is kept.
            If solveZoLocalUserSettings.EmergencyOccasionColumnList.Count = 0 Then
                For Each colType As VisitOccasionListColumnManager.ColumnTypeEnum In visitOccasionColumnList
                    Dim emergencyColumn As New SolveZoLocalUserSettings.OccasionColumn
                    emergencyColumn.ID = colType
                    emergencyColumn.OrderIndex = Columns.Count + 1
                    emergencyColumn.Width = 140
                    solveZoLocalUserSettings.EmergencyOccasionColumnList.Add(emergencyColumn)
                Next

            End If

        End If

        ' A fresh collection each time, so that it matches the new Columns exactly and in the same
        ' order.
        lvwColumnsList = New Collection
        ' Saved widths keyed by column type. GetColumnWidth looks up each new header's width in
        ' it.
        Dim visitOccasionListColumnWidthList As VisitOccasionListColumnManager.ColumnTypeEnumDictionary = solveZoLocalUserSettings.GetOccasionColumnsDictionary(_occasionListViewType)

        For Each lvwColumn As VisitOccasionListColumnManager.ColumnTypeEnum In visitOccasionColumnList
            ' The header carries its ColumnType, which the sorter, TryFindColumn and the save
            ' routines all read back later.
            Dim ch As New VisitOccasionListColumnManager.VisitOccasionColumnHeader(lvwColumn, VisitOccasionListColumnManager.GetColumnText(lvwColumn, GetResourse()))

            ch.Width = VisitOccasionListColumnManager.GetColumnWidth(ch.ColumnType, visitOccasionListColumnWidthList)
            ch.TextAlign = HorizontalAlignment.Left
            Columns.Add(ch)
            lvwColumnsList.Add(ch)
            ' Called after the saved width is set, so that the user-defined-field rules can still
            ' hide the column or size it to its header.
            ActiveUDFFieldShow(ch)
        Next

        _refreashing = False
    End Sub

    '
    Private Sub ActiveUDFFieldShow(ByVal col As VisitOccasionListColumnManager.VisitOccasionColumnHeader)

        ' Without the application singleton there are no global settings to read, so
        ' user-defined-field columns keep their saved widths.
        If ManagerApplication.SingletonAvailable Then

            Dim udfs As UserDefinedFieldSettings = ManagerApplication.Singleton.GlobalSettings.UserDefinedFields

            Select Case col.ColumnType
                Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfList1
                    SetUDFWidth(col, udfs.ListField1)
                Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfList2
                    SetUDFWidth(col, udfs.ListField2)
                Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfList3
                    SetUDFWidth(col, udfs.ListField3)
                Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfText1
                    SetUDFWidth(col, udfs.TextField1)
                Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfText2
                    SetUDFWidth(col, udfs.TextField2)
                Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfText3
                    SetUDFWidth(col, udfs.TextField3)
                ' Only the six user-defined-field column types are affected; every other column
                ' keeps its width.
                Case Else
                    Return
            End Select

        End If

    End Sub

    '
    Private Sub SetUDFWidth(ByVal col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal udf As UserDefinedField)
        ' An inactive field is hidden with width 0. An active field whose width is 0 is sized to
        ' its header text so it shows up again, while any other width is kept.
        If udf.Active Then
            If col.Width = 0 Then
                col.AutoResize(ColumnHeaderAutoResizeStyle.HeaderSize)
            End If
        Else
            col.Width = 0
        End If
    End Sub
    '
    Public Sub CreateColumns()
        ' Does nothing when the singleton is not available, so a control created without the
        ' application (for example at design time) has no columns.
        If ManagerApplication.SingletonAvailable Then
            CreateColumns(ManagerApplication.Singleton.LocalUserSettings)
        End If
    End Sub
    '
    Public Sub RefreshColumnWide()
        ' Reapplies the saved widths and the user-defined-field rules to the existing headers
        ' without rebuilding them. It needs the application singleton, and unlike CreateColumns it
        ' does not set _refreashing while it runs.
        Dim visitOccasionColumnWidthList As VisitOccasionListColumnManager.ColumnTypeEnumDictionary = ManagerApplication.Singleton.LocalUserSettings.GetOccasionColumnsDictionary(_occasionListViewType)
        For Each ch As VisitOccasionListColumnManager.VisitOccasionColumnHeader In Columns
            ch.Width = VisitOccasionListColumnManager.GetColumnWidth(ch.ColumnType, visitOccasionColumnWidthList)
            ActiveUDFFieldShow(ch)
        Next

    End Sub

    '
    Private Function TryFindColumn(ByVal colID As VisitOccasionListColumnManager.ColumnTypeEnum) As VisitOccasionListColumnManager.VisitOccasionColumnHeader
        ' Returns the first header of the given type, or Nothing when that column is not shown, so
        ' callers must check for Nothing, as Init and ForceAscending do.
        For Each ColHeader As VisitOccasionListColumnManager.VisitOccasionColumnHeader In Columns
            If ColHeader.ColumnType = colID Then Return ColHeader
        Next

        Return Nothing
    End Function

    '-----------------------------------------------------------------------------
    Protected Overloads Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        ' Keeps the renderer's width in step with the control.
        HandleResize()

    End Sub 'OnResize

    '-----------------------------------------------------------------------------
    Protected Overloads Overrides Sub OnFontChanged(ByVal e As EventArgs)
        MyBase.OnFontChanged(e)
        ' The row height depends on the font, so it is worked out again through the renderer.
        HandleFontChange()

    End Sub 'OnFontChanged

    '-----------------------------------------------------------------------------
    Protected Overrides Sub OnDoubleClick(ByVal e As System.EventArgs)
        MyBase.OnDoubleClick(e)
        ' The base handler runs first, so ordinary ListView handling of the double-click happens
        ' before OccasionExecute is raised.
        TryOccasionExecute()

    End Sub 'OnDoubleClick
    '-----------------------------------------------------------------------------
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        ' The base call raises the KeyDown event, so the Ctrl shortcut handler below runs before
        ' Enter is checked here.
        MyBase.OnKeyDown(e)

        Select Case e.KeyCode
            Case Keys.Enter
                TryOccasionExecute()

        End Select

    End Sub 'OnKeyDown

    '-----------------------------------------------------------------------------
    Private Sub TryOccasionExecute()
        ' Nothing when no row has focus, and in that case no event is raised.
        Dim occ As VisitOccasion = FocusedOccasion

        If (occ IsNot Nothing) Then
            RaiseEvent OccasionExecute(occ)
        End If

    End Sub 'TryOccasionExecute

    '-----------------------------------------------------------------------------
    Private ReadOnly Property FocusedOccasion() As VisitOccasion
        Get
            ' Uses the focused item, not the selection, so with several rows selected only the row
            ' with the focus rectangle counts.
            If (FocusedItem Is Nothing) Then
                Return Nothing
            Else
                ' The cast expects every item to be an OccasionListViewReportItem, as AddOccasion
                ' creates them.
                Return (CType(FocusedItem, OccasionListViewReportItem)).Occasion
            End If

        End Get
    End Property 'FocusedOccasion

    '-----------------------------------------------------------------------------
    Private Sub HandleResize()
        ' The renderer is told the control's full width.
        _renderer.SetWidth(Width)

    End Sub 'HandleResize

    '-----------------------------------------------------------------------------
    Private Sub HandleFontChange()
        _renderer.SetFont(Font)
        ' The image list is detached before its size is changed, and attached again only when the
        ' renderer reports a positive row height.
        Me.SmallImageList = Nothing

        If (_renderer.RowHeight > 0) Then
            ' A details ListView makes rows at least as tall as its small images, so a
            ' 10-pixel-wide blank image list with RowHeight as its height sets the row height for
            ' the owner-drawn rows.
            _fakeImgList.ImageSize = New Size(10, _renderer.RowHeight)
            Me.SmallImageList = _fakeImgList
        End If

    End Sub 'HandleFontChange

    '-----------------------------------------------------------------------------
    Public Sub AddOccasion(ByVal occasion As VisitOccasion, Optional ByVal sel As Boolean = False)
        ' One empty string per column, so each column has a sub-item for OnDrawSubItem. With zero
        ' columns the array is empty.
        Dim defaultValues(Me.Columns.Count - 1) As String
        Dim item As New OccasionListViewReportItem(occasion, defaultValues)

        If sel Then
            ' The new row is selected and scrolled into view. Any other selected rows stay
            ' selected, since MultiSelect is on.
            Me.Items.Add(item).Selected = True
            item.EnsureVisible()
        Else
            Me.Items.Add(item)
        End If
    End Sub 'AddOccasion

    '-----------------------------------------------------------------------------
    Protected Overrides Sub OnDrawColumnHeader(ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs)
        ' Headers are drawn by the system; the renderer paints only rows and cells.
        e.DrawDefault = True
        MyBase.OnDrawColumnHeader(e)
        DrawSortArrow(e)

    End Sub

    '-----------------------------------------------------------------------------
    Protected Overrides Sub OnDrawItem(ByVal e As System.Windows.Forms.DrawListViewItemEventArgs)
        ' All painting of a row is left to the renderer; the base handler is not called.
        _renderer.DrawListViewItem(e)

    End Sub 'OnDrawItem

    '-----------------------------------------------------------------------------
    Protected Overrides Sub OnDrawSubItem(ByVal e As System.Windows.Forms.DrawListViewSubItemEventArgs)
        _renderer.DrawListViewSubItem(e)

    End Sub 'OnDrawSubItem
    '-----------------------------------------------------------------------------
    Private Sub DrawSortArrow(ByVal e As DrawListViewColumnHeaderEventArgs)
        ' build everything in OwnDraw already 
        Exit Sub
    End Sub
    '-----------------------------------------------------------------------------
    Private Sub CycleSortOrder(ByVal col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal forceDescending As Boolean)

        ' Another column starts at Ascending. Clicking the same column again flips it: Ascending
        ' becomes Descending, and Descending or None becomes Ascending. For example, three clicks
        ' on Host give Ascending, Descending, Ascending.
        If _currentSortColumnType <> col.ColumnType Then
            _currentSortOrder = SortOrder.Ascending
            _currentSortColumnType = col.ColumnType
        Else
            Select Case _currentSortOrder
                Case SortOrder.Ascending
                    _currentSortOrder = SortOrder.Descending
                Case SortOrder.Descending, SortOrder.None
                    _currentSortOrder = SortOrder.Ascending

            End Select
        End If

        ' Applied last, so it overrides the cycle. Init and ForceAscending use it to get a
        ' descending time sort whatever the previous state was.
        If forceDescending Then
            _currentSortOrder = SortOrder.Descending
        End If
    End Sub

    '-----------------------------------------------------------------------------
    Private Function CastColumnHeader(ByVal colIndex As Integer) As VisitOccasionListColumnManager.VisitOccasionColumnHeader
        ' Takes a position in Columns, which is the index that ColumnClickEventArgs reports, not
        ' the display position.
        Return DirectCast(Me.Columns(colIndex), VisitOccasionListColumnManager.VisitOccasionColumnHeader)
    End Function

    '-----------------------------------------------------------------------------
    Private Function CastColumnHeader(ByVal col As ColumnHeader) As VisitOccasionListColumnManager.VisitOccasionColumnHeader
        Return DirectCast(col, VisitOccasionListColumnManager.VisitOccasionColumnHeader)
    End Function

    '-----------------------------------------------------------------------------
    Protected Overrides Sub OnColumnClick(ByVal e As ColumnClickEventArgs)
        MyBase.OnColumnClick(e)
        ' This order matters: the sort must run first so _currentSortOrder is up to date before
        ' the index is remembered and the icon is drawn with it.
        NewSortRequest(CastColumnHeader(e.Column), False)
        ' Remembers the clicked index for the current list type only, so that Setsorticonarrow can
        ' draw the icon again after the type changes back.
        UpdateSortOrder(CastColumnHeader(e.Column), e.Column)
        SetSortIcon(e.Column, _currentSortOrder)

    End Sub
    '-----------------------------------------------------------------------------
    Private Sub NewSortRequest(ByVal col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal forceDescending As Boolean)
        ' The order is updated first, because ExecuteSort reads _currentSortOrder when it builds
        ' the comparer.
        CycleSortOrder(col, forceDescending)
        SetSortArrow(col)
        ExecuteSort(col)

    End Sub
    '-----------------------------------------------------------------------------
    Private Sub SetSortArrow(ByVal sortCol As VisitOccasionListColumnManager.VisitOccasionColumnHeader)
        ' nothing to do here, owner draw done
        Exit Sub
    End Sub
    '-----------------------------------------------------------------------------
    Private Sub ExecuteSort(ByVal col As VisitOccasionListColumnManager.VisitOccasionColumnHeader)
        ' A new comparer is created for each sort with the column type and direction fixed, so it
        ' always matches the latest click.
        ListViewItemSorter = New VisitOccasionListSorter(col, _currentSortOrder)
        Sorting = _currentSortOrder
        Sort()
    End Sub
    '----------------------------------------------------------------------------- 
    Private Sub UpdateSortOrder(ByVal col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal columnIndex As Integer)
        Select Case _occasionListViewType
            Case OccasionListViewType.ActiveOccasion
                _ActiveOccasionSortColumnType = col.ColumnType
                _ActiveOccasionSortColumnIndex = columnIndex
            Case OccasionListViewType.EmergencyOccasion
                _EmergencyOccasionSortColumnType = col.ColumnType
                _EmergencyOccasionSortColumnIndex = columnIndex
            Case OccasionListViewType.LoggedInStaffOccasion
                _LoggedInStaffOccasionSorColumnType = col.ColumnType
                _LoggedInStaffOccasionSorColumnIndex = columnIndex
            Case OccasionListViewType.OnLunchOccasion
                _OnLunchOccasionSortColumnType = col.ColumnType
                _OnLunchOccasionSortColumnIndex = columnIndex
            Case OccasionListViewType.PrebookedOccasion
                _PrebookedOccasionSortColumnType = col.ColumnType
                _PrebookedOccasionSortColumnIndex = columnIndex
            Case OccasionListViewType.TodaysOccasion
                _TodaysOccasionSortColumnType = col.ColumnType
                _TodaysOccasionSortColumnIndex = columnIndex
        End Select

    End Sub

    '-----------------------------------------------------------------------------
    Private Sub VisitOccasionListViewControl_ColumnReordered(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnReorderedEventArgs) Handles Me.ColumnReordered
        Try
            Dim ch2 As ColumnHeader
            ' VB Collection indexes start at 1, while display indexes start at 0. The moved header
            ' is taken out, then put back before the item now at the target place, or at the end
            ' when the target is past the last item.
            ch2 = lvwColumnsList(e.OldDisplayIndex + 1)
            lvwColumnsList.Remove(e.OldDisplayIndex + 1)
            If e.NewDisplayIndex + 1 > lvwColumnsList.Count Then
                ' For example, with A,B,C,D, moving D from display index 3 to 0 removes item 4 and
                ' inserts it before item 1, giving D,A,B,C.
                lvwColumnsList.Add(ch2)
            Else
                ' For example, moving A from 0 to 2 removes item 1, leaving B,C,D, and inserts A
                ' before item 3, giving B,C,A,D, which matches the new display order.
                lvwColumnsList.Add(ch2, , e.NewDisplayIndex + 1)
            End If
            ' The reordered layout is saved at once, whatever _isSaveing says.
            SaveColumnInformation()
        Catch ex As Exception
            ' Any failure while reordering or saving is shown to the user in a message box and
            ' then swallowed.
            MsgBox(ex.Message)
        End Try
    End Sub
    '
    Public Sub SetSaveColumnInformation(ByVal isSaveing As Boolean)
        ' When set to False, width changes are no longer written to the settings until it is set
        ' back to True.
        _isSaveing = isSaveing
    End Sub

    '-----------------------------------------------------------------------------
    Private Sub VisitOccasionListViewControl_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangedEventArgs) Handles Me.ColumnWidthChanged
        ' Both guards must pass: no rebuild may be running and saving must be enabled.
        If Not _refreashing Then
            If _isSaveing Then
                SaveColumnInformation()
            End If
        End If
    End Sub

    Public Sub PrintPrebookedBadge(ByVal sender As Object, ByVal voList As VisitOccasion.List)

        ' if the prebooked time of all the visit occcasion is today, don't show dialogue 
        Dim AllOccasionIsToday As Boolean = True
        ' Clears the flag if any occasion's prebooked time is not today. An empty list leaves it
        ' True.
        For Each AVisitOcc As VisitOccasion In voList
            If Not AVisitOcc.PrebookedTime.IsToday Then
                AllOccasionIsToday = False
            End If
        Next

        Dim PrintOkay As Boolean = True

        If Not AllOccasionIsToday Then
            Dim PDUI As New PrintPrebookedUI
            ' If the dialog returns False, printing is cancelled.
            If Not PDUI.ShowDialog(Me, voList, sender) Then
                PrintOkay = False
            End If
        End If

        ' PrintOkay stays True whenever the dialog was skipped, so this branch runs unless the
        ' dialog was shown and returned False.
        If AllOccasionIsToday Or PrintOkay Then
            ' Picks the standard badge using the last-used badge ID stored in local settings.
            Dim badge As Badge = BadgeHandler.GetStandardBadge(ManagerApplication.Singleton.GlobalSettings, ManagerApplication.Singleton.LocalSettings, ManagerApplication.Singleton.LocalSettings.RemeberLastOptions.LastUsedBadgeID)
            ' Nothing is printed when no printer is set up for the chosen badge.
            If BadgeHandler.HasPrinter(ManagerApplication.Singleton.LocalSettings, badge.ID) Then
                ManagerApplication.Singleton.Commands.PrintBadge.Execute(sender, voList, badge, True)
            End If
        End If


    End Sub


    '
    Private Sub VisitOccasionListViewControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Each shortcut works on the selected rows, not the focused row. Without a selection it
        ' does nothing.
        If e.Control AndAlso e.KeyValue = Keys.P Then ' Ctrl + P
            ' 1) Go throug Selected Voc and collect Voc
            Dim vocList As New VisitOccasion.List
            For Each SelectedItem As OccasionListViewReportItem In Me.SelectedItems
                vocList.Add(SelectedItem.Occasion)
            Next

            ' if nothing is selected, go back
            If vocList.Count = 0 Then
                Exit Sub
            End If

            ' 2) if we are in Prebooked, then follow the Print Prebooked Procedure
            If _occasionListViewType = OccasionListViewType.PrebookedOccasion Then
                ' Prebooked rows go through PrintPrebookedBadge, which may ask for confirmation
                ' when some visits are not for today. Other list types print directly.
                PrintPrebookedBadge(sender, vocList)
            Else
                Dim badge As Badge = BadgeHandler.GetStandardBadge(ManagerApplication.Singleton.GlobalSettings, ManagerApplication.Singleton.LocalSettings, "")
                If BadgeHandler.HasPrinter(ManagerApplication.Singleton.LocalSettings, badge.ID) Then
                    ManagerApplication.Singleton.Commands.PrintBadge.Execute(sender, vocList, badge, True)
                End If
            End If

        ElseIf e.Control AndAlso e.KeyValue = Keys.A Then
            Dim vocList As New VisitOccasion.List
            For Each SelectedItem As OccasionListViewReportItem In Me.SelectedItems
                ' Only occasions that are on hold are collected, so a selection with no held
                ' occasions does nothing.
                If SelectedItem.Occasion.OnHold Then
                    vocList.Add(SelectedItem.Occasion)
                End If
            Next
            If vocList.Count = 0 Then Exit Sub

            ' the Load-Event for ActivateOnHoldOccasion-Command checks if it is
            ' possible to find at least 1 Visitor-Occasion in Hold and whose visit
            ' is valid today. If all on Hold Visitors' visits aren't valid today,
            ' the load-event returns false. This would result in an exception.
            ' Therefor we need to check this by another method and if it returns
            ' false we can stop (and we don't want to. the user explicitly asked
            ' the application to do smth.):
            If Not ActivateOnHoldOccasionCommand.IsNotPassedValidDate(vocList) Then
                Exit Sub
            End If

            ' This runs only after the valid-date check above has passed for the collected list.
            ManagerApplication.Singleton.Commands.ActivateOnHoldOccasion.Execute(Me, vocList)



        ElseIf e.Control AndAlso e.KeyValue = Keys.E Then
            Dim vocList As New VisitOccasion.List
            For Each SelectedItem As OccasionListViewReportItem In Me.SelectedItems
                ' Every selected occasion is collected, whatever its state.
                vocList.Add(SelectedItem.Occasion)

            Next
            If vocList.Count = 0 Then Exit Sub

            ' in case users use ctrl+E to check out a visitor.

            ManagerApplication.Singleton.Commands.CheckOut.Execute(Me, vocList, VisitOccasion.SourceType.SolveZo, ManagerApplication.Singleton.LocalUserSettings.CheckOutDailogOpen, "SolveZo")

            ' When the check-out dialog flag is off after the command, the flag is read again from
            ' child element 13 of the saved settings file.
            If ManagerApplication.Singleton.LocalUserSettings.CheckOutDailogOpen = False Then
                Call UpdateXmlLocalUserSettings(13)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Builds the settings file path from the local application data folder for the current user.
    ''' </summary>
    Private Function GetLocalUserSettingsFilePath(ByVal appName As String) As String
        Dim localAppDataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        ' Gives <LocalApplicationData>\SolveZo\SolveZoLocalUserSettings.dat. The backslash
        ' inside the second argument makes appName a folder.
        Return IO.Path.Combine(localAppDataPath, appName + "\SolveZoLocalUserSettings.dat")
    End Function

    ''' <summary>
    ''' node is used both as the case to handle and as the child index to read: 13, 14 and 15 each
    ''' set one dialog flag from that child of the root element. Other values do nothing.
    ''' </summary>
    Private Sub UpdateXmlLocalUserSettings(ByVal node As Integer)
        Dim xmlDoc As New System.Xml.XmlDocument
        ' With no resolver, the loader does not fetch external resources referenced by the file.
        xmlDoc.XmlResolver = Nothing
        xmlDoc.Load(GetLocalUserSettingsFilePath("SolveZo"))

        ' Nothing when the document's root element has a different name, and then no flag is
        ' changed.
        Dim appSettings As System.Xml.XmlNode = xmlDoc.SelectSingleNode("SolveZoLocalUserSettings")

        Select Case node

            Case 13
                If Not appSettings Is Nothing Then
                    ' The child must exist. For example, node 13 needs at least 14 children, and
                    ' with fewer the flag keeps its current value.
                    If Not appSettings.ChildNodes.Count <= node Then
                        ' The element text must convert to Boolean, such as "True" or "False"; any
                        ' other text makes the conversion throw.
                        ManagerApplication.Singleton.LocalUserSettings.CheckOutDailogOpen = CType(appSettings.ChildNodes(node).InnerText, Boolean)
                    End If
                End If



            ' Reads child 14 into the temporary check-out dialog flag, with the same existence
            ' check.
            Case 14

                If Not appSettings Is Nothing Then
                    If Not appSettings.ChildNodes.Count <= node Then
                        ManagerApplication.Singleton.LocalUserSettings.TempCheckOutDailogOpen = CType(appSettings.ChildNodes(node).InnerText, Boolean)
                    End If
                End If


            ' Reads child 15 into the mark-in dialog flag, with the same existence check.
            Case 15
                If Not appSettings Is Nothing Then
                    If Not appSettings.ChildNodes.Count <= node Then
                        ManagerApplication.Singleton.LocalUserSettings.MarkInDailogOpen = CType(appSettings.ChildNodes(node).InnerText, Boolean)
                    End If
                End If

        End Select
    End Sub


    '-----------------------------------------------------------------------------
    Private Class VisitOccasionListSorter : Implements IComparer

        ''' <summary>
        ''' The column type and direction are fixed when the comparer is created. ExecuteSort
        ''' creates a new comparer for each sort.
        ''' </summary>
        Private _colType As VisitOccasionListColumnManager.ColumnTypeEnum
        Private _sortType As SortOrder

        '-----------------------------------------------------------------------------
        Public Sub New(ByVal col As VisitOccasionListColumnManager.VisitOccasionColumnHeader, ByVal order As SortOrder)
            _colType = col.ColumnType
            _sortType = order
        End Sub

        '-----------------------------------------------------------------------------
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            ' Stays 0, meaning equal, when either item is not a report item, when the column type
            ' has no case below, or when a nullable time column lacks a value on either side.
            Dim result As Integer = 0

            If (TypeOf x Is OccasionListViewReportItem AndAlso TypeOf y Is OccasionListViewReportItem) Then

                Dim a As VisitOccasion = (CType(x, OccasionListViewReportItem)).Occasion
                Dim b As VisitOccasion = (CType(y, OccasionListViewReportItem)).Occasion

                Select Case _colType

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitOccasionID
                        ' Occasion IDs are compared by their prefixed text, so ordering is
                        ' alphabetical, not numeric.
                        result = [String].Compare(a.GetIDPrefix, b.GetIDPrefix)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorID
                        ' Both visitor IDs are formatted with the same global prefix and format
                        ' settings before they are compared as text.
                        Dim globalSettings As SolveZoGlobalSettings = VisitOccasionListViewRenderer.RunningGlobalSettings()
                        result = [String].Compare(a.Visitor.VisitorIDPrefix(globalSettings.VisitorIDPrefix, globalSettings.VisitorIDFormat), b.Visitor.VisitorIDPrefix(globalSettings.VisitorIDPrefix, globalSettings.VisitorIDFormat))

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.ParkingTicketResponse

                        ' Starts from a new default setting, which is used unless the location of
                        ' occasion a has parking integration switched on.
                        Dim parkingResponse As New ParkingSystemHttpSetting

                        ' we get the Parking Time Ticket setting from here and filter it by the occasion's location

                        Dim availableLocationScreenSetting As LocationVisitorScreenSettings = _
                            (From oneLocationVisitorScreenSetting As LocationVisitorScreenSettings In VisitOccasionListViewRenderer.RunningGlobalSettings().LocationVisitorScreen _
                                 Where oneLocationVisitorScreenSetting.LocationID = a.Location.ID.Number).FirstOrDefault

                        ' The setting is looked up only for a's location, and the same success and
                        ' failure messages are then used to build the text for both rows.
                        If availableLocationScreenSetting IsNot Nothing AndAlso availableLocationScreenSetting.ParkingSystemSetting.IsParkingSystemIntegrationOn Then
                            parkingResponse = availableLocationScreenSetting.ParkingSystemSetting.ParkingSystemhttpsetting
                        End If

                        result = [String].Compare(a.GetParkingTicketResponse(parkingResponse.SuccessMessage, parkingResponse.UnSuccessMessage), b.GetParkingTicketResponse(parkingResponse.SuccessMessage, parkingResponse.UnSuccessMessage))

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedInLoaction
                        ' get the LogedIN info

                        result = [String].Compare(a.CheckInSource.ComputerName, b.CheckInSource.ComputerName)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedInUser
                        ' get the LogedIN info

                        result = [String].Compare(a.CheckInSource.FullUserName, b.CheckInSource.FullUserName)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedInTime
                        ' get the LogedIN info

                        result = [DateTime].Compare(a.LoginTime.Value.ToUniversalTime, b.LoginTime.Value.ToUniversalTime)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedOutLoaction
                        ' get the LogedOut info

                        result = [String].Compare(a.CheckOutSource.ComputerName, b.CheckOutSource.ComputerName)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.LoggedOutUser
                        ' get the LogedOut info

                        result = [String].Compare(a.CheckOutSource.FullUserName, b.CheckOutSource.FullUserName)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.Host
                        result = [String].Compare(a.Host.FullName, b.Host.FullName)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.TimeIn
                        ' When either login time is missing, the two rows count as equal, so their
                        ' relative order is left to the sort.
                        If a.LoginTime.HasValue AndAlso b.LoginTime.HasValue Then
                            result = [DateTime].Compare(a.LoginTime.Value, b.LoginTime.Value)
                        End If

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.TimeOut
                        result = [DateTime].Compare(a.LogoutTime.Value, b.LogoutTime.Value)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfList1
                        result = [String].Compare(a.UDFValues.ListValue1String(), b.UDFValues.ListValue1String())

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfList2
                        result = [String].Compare(a.UDFValues.ListValue2String(), b.UDFValues.ListValue2String())

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfList3
                        result = [String].Compare(a.UDFValues.ListValue3String(), b.UDFValues.ListValue3String())

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfText1
                        result = [String].Compare(a.UDFValues.TextValue1, b.UDFValues.TextValue1)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfText2
                        result = [String].Compare(a.UDFValues.TextValue2, b.UDFValues.TextValue2)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.UdfText3
                        result = [String].Compare(a.UDFValues.TextValue3, b.UDFValues.TextValue3)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.Visitor
                        result = [String].Compare(a.Visitor.FullName, b.Visitor.FullName)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.FailurBadge
                        result = [String].Compare(a.SurveyResultBadgeText, b.SurveyResultBadgeText)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.FailurKiosk
                        result = [String].Compare(RichTextBoxEx.RichTextConverter(a.SurveyFailureText), RichTextBoxEx.RichTextConverter(b.SurveyFailureText))

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.ValidTo
                        ' Same rule as TimeIn: a missing valid-to time on either side counts as
                        ' equal.
                        If a.ValidToTime.HasValue AndAlso b.ValidToTime.HasValue Then
                            result = [DateTime].Compare(a.ValidToTime.Value, b.ValidToTime.Value)
                        End If

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorsCompany
                        result = [String].Compare(a.Visitor.Company, b.Visitor.Company)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorsEmail
                        result = [String].Compare(a.Visitor.Email, b.Visitor.Email)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorsPhone
                        result = [String].Compare(a.Visitor.Phone, b.Visitor.Phone)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorsDepartment
                        result = [String].Compare(a.Visitor.Department, b.Visitor.Department)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorsLocation
                        result = [String].Compare(a.Visitor.Location, b.Visitor.Location)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorsCellPhone
                        result = [String].Compare(a.Visitor.CellPhone, b.Visitor.CellPhone)


                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorsDescription
                        result = [String].Compare(a.Visitor.Description, b.Visitor.Description)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.HostEmail
                        result = [String].Compare(a.Host.Email, b.Host.Email)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.HostPhone
                        result = [String].Compare(a.Host.PhoneNumber, b.Host.PhoneNumber)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.HostDepartment
                        result = [String].Compare(a.Host.Department, b.Host.Department)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.HostLocation
                        result = [String].Compare(a.Host.Location, b.Host.Location)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.HostCompany
                        result = [String].Compare(a.Host.Company, b.Host.Company)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.HostCellPhone
                        result = [String].Compare(a.Host.CellPhone, b.Host.CellPhone)

                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorPrebooked
                        ' Same rule: a missing prebooked time on either side counts as equal.
                        If a.PrebookedTime.HasValue AndAlso b.PrebookedTime.HasValue Then
                            result = [DateTime].Compare(a.PrebookedTime.Value, b.PrebookedTime.Value)
                        End If

                        'kiosk
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.WIFIUsername
                        result = [String].Compare(a.WifiUserName, b.WifiUserName)
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.WIFIPassword
                        result = [String].Compare(a.WifiPassword, b.WifiPassword)
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.EXTCode
                        result = [String].Compare(a.EXTCode, b.EXTCode)
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.Building
                        result = [String].Compare(a.Building, b.Building)
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.Room
                        result = [String].Compare(a.Room, b.Room)
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.MeetingName
                        result = [String].Compare(a.MeetingName, b.MeetingName)
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.BookedBy
                        result = [String].Compare(a.BookedBy, b.BookedBy)
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.Location
                        ' Locations are ordered by name text, not by ID.
                        result = [String].Compare(a.Location.LocationName, b.Location.LocationName)
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.VisitorIDNumber
                        result = [String].Compare(a.Visitor.VisitorIDNumber, b.Visitor.VisitorIDNumber)
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.Citizenship
                        result = [String].Compare(a.Visitor.Citizenship, b.Visitor.Citizenship)
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.Date
                        ' Date and StartTime both order by the full login time, including the time
                        ' of day.
                        result = [DateTime].Compare(a.LoginTime.Value, b.LoginTime.Value)
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.StartTime
                        result = [DateTime].Compare(a.LoginTime.Value, b.LoginTime.Value)
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.EndTime
                        result = [DateTime].Compare(a.LogoutTime.Value, b.LogoutTime.Value)
                    Case VisitOccasionListColumnManager.ColumnTypeEnum.Duration
                        ' Orders by visit length, logout minus login. For example, 09:00 to 10:30
                        ' (1.5 h) comes before 08:00 to 12:00 (4 h) in ascending order.
                        result = TimeSpan.Compare(a.LogoutTime.Value - a.LoginTime.Value, b.LogoutTime.Value - b.LoginTime.Value)
                End Select

            End If

            ' Descending just flips the sign of a non-zero result, so equal rows stay equal in
            ' both directions.
            If (result <> 0) AndAlso (_sortType = SortOrder.Descending) Then
                result = (result * -1)
            End If

            Return result

        End Function 'Compare
        '-----------------------------------------------------------------------------

    End Class 'VisitOccasionListSorter
    '-----------------------------------------------------------------------------

End Class 'VisitOccasionListViewControl
'-----------------------------------------------------------------------------
