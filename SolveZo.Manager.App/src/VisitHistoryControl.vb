' Fills a list view with the visit occasions returned by a business service, one row per visit,
' and sets the column header texts from the application's resource strings.
' ShowLocationHistoryList hides columns depending on the filter options, runs the service,
' rebuilds the image list and rows, and then refreshes the main form's page info. The nested item
' class turns one visit into the row text and keeps the visit object on the row. All of this reads
' ManagerApplication.Singleton.
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

Public Class VisitHistoryControl

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    ''' <summary>
    ''' The header texts come from the current resource strings. The row class adds its subitems in
    ''' the same sequence as these headers.
    ''' </summary>
    Public Sub LocalizePage()
        With ManagerApplication.Singleton.Resources.Strings
            Me.colCheckInDate.Text = .VisitOccasionListUI_lvwOccasionsTimeInCol
            Me.colCheckOutDate.Text = .VisitOccasionListUI_lvwOccasionsTimeOutCol
            Me.colUTCLoggedIn.Text = .VisitOccasionListUI_lvwOccasionsUTCLoggedInCol
            Me.colLocation.Text = .VisitOccasionListUI_lvwOccasionsLocationCol
            Me.colLoggedInLocation.Text = .VisitOccasionListUI_lvwOccasionsLoggedInLocationCol
            Me.colHost.Text = .VisitOccasionListUI_lvwOccasionsHostCol

            Me.colGDPRState.Text = .VisitOccasionListUI_lvwOccasionsGDPRStateCol
            Me.colGDPRDateTime.Text = .VisitOccasionListUI_lvwOccasionsGDPRDateCol
            Me.colGDPRDeleteDays.Text = .VisitOccasionListUI_lvwOccasionsGDPRDeleteDaysCol
        End With
    End Sub

    Public Sub ShowLocationHistoryList(ByVal options As IVisitOccasionServices.GetListOptions)
        ' A VisitorID of zero collapses the three GDPR columns to width zero instead of removing
        ' them, so subitem positions still line up with their columns.
        If options.VisitorID = 0 Then
            Me.colGDPRState.Width = 0
            Me.colGDPRDateTime.Width = 0
            Me.colGDPRDeleteDays.Width = 0
        End If

        ' Only a positive HostID collapses the host column; zero or a negative value leaves it
        ' unchanged.
        If options.HostID > 0 Then
            Me.colHost.Width = 0
        End If

        Try
            Dim imageList As ImageList
            Dim i As Integer = 0

            ' EndTimelyOperation runs in the Finally block, so the operation ends even when the
            ' service or list filling throws.
            ManagerApplication.Singleton.BeginTimelyOperation(False)

            ' The service runs synchronously, and Result is read only after Execute returns.
            Dim bs As New BsOccsasionGetLocationHistoryList(options)
            bs.Execute()
            Dim visits As List(Of VisitOccasion) = bs.Result

            ' BeginUpdate suspends repainting while the list is cleared and refilled. EndUpdate is
            ' called in Finally.
            lvwHosts.BeginUpdate()
            ' Removing the sorter before adding items keeps the rows in the order the service
            ' returned them.
            lvwHosts.ListViewItemSorter = Nothing
            lvwHosts.Items.Clear()

            ' The old image list is detached before it is disposed, so the list view never holds a
            ' disposed list.
            Dim oldImageList As ImageList = lvwHosts.SmallImageList
            If oldImageList IsNot Nothing Then
                lvwHosts.SmallImageList = Nothing
                oldImageList.Dispose()
            End If

            ' The new list holds 12x10 images at 32-bit depth, and one green bullet is appended
            ' for each visit.
            imageList = New ImageList
            imageList.ImageSize = New Size(12, 10)
            imageList.ColorDepth = ColorDepth.Depth32Bit

            For Each item As VisitOccasion In visits
                Dim lvwitem As New VisitOccasionListViewItem(item)

                imageList.Images.Add(My.Resources.bullet_triangle_green)

                lvwHosts.SmallImageList = imageList
                lvwHosts.Items.Add(lvwitem)
                lvwitem.ImageIndex = i
            Next

            ' This is outside Finally, so page info is refreshed only when filling succeeds.
            ManagerApplication.Singleton.MainForm.UpdatePageInfo()
        Finally
            lvwHosts.EndUpdate()
            ManagerApplication.Singleton.EndTimelyOperation()
        End Try
    End Sub


    ''' <summary>
    ''' The source visit is kept in a public field so that code holding a row can get its
    ''' VisitOccasion back.
    ''' </summary>
    Private Class VisitOccasionListViewItem
        Inherits ListViewItem

        Public VisitOccasion As VisitOccasion
        Private _textToday, _textYesterday As String

        Public Sub New(ByVal item As VisitOccasion)
            _textToday = ManagerApplication.Singleton.Resources.Strings.VisitOccasionListRenderer_textToday
            _textYesterday = ManagerApplication.Singleton.Resources.Strings.VisitOccasionListRenderer_textYesterday

            ' Each date is formatted with the localized words for today and yesterday passed to
            ' its ToString.
            Me.Text = item.LoginTime.ToString(_textToday, _textYesterday)

            Me.SubItems.Add(item.LogoutTime.ToString(_textToday, _textYesterday))
            Me.SubItems.Add(item.CheckInSource.UTCTimeSpan.ToString)
            Me.SubItems.Add(item.Location.LocationName)
            Me.SubItems.Add(item.CheckInSource.ComputerName)
            Me.SubItems.Add(item.Host.FullName)

            Me.SubItems.Add(GetGDPRStateText(item.GDPRState))
            Me.SubItems.Add(item.GDPRDateTime.ToString(_textToday, _textYesterday))
            Me.SubItems.Add(item.GDPRDeleteDays.ToString)

            Me.VisitOccasion = item
        End Sub

        Private Function GetTodayText() As String
            If ManagerApplication.SingletonAvailable Then
                Return ManagerApplication.Singleton.Resources.Strings.VisitOccasionListRenderer_textToday
            Else
                Return String.Empty
            End If
        End Function

        Private Function GetYesterdayText(ByVal resources As Common.ManagerResources) As String
            If ManagerApplication.SingletonAvailable Then
                Return ManagerApplication.Singleton.Resources.Strings.VisitOccasionListRenderer_textYesterday
            Else
                Return String.Empty
            End If
        End Function

        ''' <summary>
        ''' Returns the localized Yes or No button caption for the visit's GDPR flag.
        ''' </summary>
        Private Shared Function GetGDPRStateText(ByVal mGDPRState As Boolean) As String
            If mGDPRState Then
                Return ManagerApplication.Singleton.Resources.Strings.ButtonYes
            Else
                Return ManagerApplication.Singleton.Resources.Strings.ButtonNo
            End If
        End Function
    End Class

End Class
