' Lists the day's visit occasions, narrowed to visitor names that start with the search box text.
' GetSearchOptions reads the box every time it is called, and each text change calls Search, so
' the list tracks the text as it is typed. Activated empties the box, which through TextChanged
' reruns the search with no prefix. Load enlarges the header, sets its image and color, and
' positions the search box and icon relative to the info label. GetOccasionListViewType gives the
' base page the TodaysOccasion view type.
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports System.ComponentModel

Public Class TodaysVisitsUI

    ''' <summary>
    ''' Page provider.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of TodaysVisitsUI)

    Public Sub New()

        '------------------------------------------------
        ' This call is required by the Windows Form Designer.
        '------------------------------------------------
        InitializeComponent()

    End Sub

    Public Overrides Sub Activated()

        MyBase.Activated()

        If Me.txtSearch.Text <> String.Empty Then
            ' Clearing fires TextChanged, so the list is reloaded with an empty prefix each time
            ' the page is activated with leftover text.
            Me.txtSearch.Text = String.Empty
        End If

    End Sub

    ''' <summary>
    ''' Returns the get list options to represent the currently configured search.
    ''' </summary>
    ''' <returns>The get list options.</returns>
    Protected Overrides Function GetSearchOptions() As IVisitOccasionServices.GetListOptions

        Dim options As New IVisitOccasionServices.GetListOptions()

        options.GetImages = True
        options.DateFilter = IVisitOccasionServices.DateFilterType.DayVisitsFilter
        options.FieldFilter = IVisitOccasionServices.FieldFilterType.VisitorName
        options.FieldFilterOp = IVisitOccasionServices.FieldFilterOperation.StartsWith
        ' The search text is the prefix for a StartsWith match on visitor name, with images
        ' requested for each row.
        options.FieldFilterValue = txtSearch.Text

        Return options

    End Function

    ''' <summary>
    ''' Returns the text to display to describe the current search options.
    ''' </summary>
    Protected Overrides Function GetSearchOptionsAsText(ByVal strings As ManagerStringTable) As String

        ' The same localized string serves as the header text in LocalizePage.
        Return strings.TodaysVisitsUI_hdrInfoInfoHeaderText

    End Function


    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)

        MyBase.LocalizePage(strings)

        ' Assigned after the base call so the page's own header strings are the ones left in
        ' place; the info line is passed through ApplyMacros, the header is not.
        Me.hdrInfo.InfoHeaderText = strings.TodaysVisitsUI_hdrInfoInfoHeaderText
        Me.hdrInfo.InfoText = strings.ApplyMacros(strings.TodaysVisitsUI_hdrInfoInfoTextLine)
    End Sub

    Private Sub TodaysVisitsUI_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load

        ' Header grows by 14 on each Load, before the info label's position is used below.
        hdrInfo.Height += 14

        hdrInfo.InfoImage = My.Resources.w8_visit
        hdrInfo.InfoImageBackColor = Color.FromArgb(110, 194, 255)

        ' Example: label Left 40, Width 200 gives a box Left of 245; a box 120 wide puts the icon
        ' at 364.
        txtSearch.Left = hdrInfo.lblInfoText.Left + hdrInfo.lblInfoText.Width + 5
        PicBoxSearch.Left = txtSearch.Left + txtSearch.Width - 1
        txtSearch.Top = hdrInfo.lblInfoText.Top
        PicBoxSearch.Top = txtSearch.Top


    End Sub

    Protected Overrides Function GetOccasionListViewType() As OccasionListViewType

        Return OccasionListViewType.TodaysOccasion

    End Function

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtSearch.TextChanged
        Search(Nothing)
        Me.txtSearch.Focus()
        ' The caret is put after the last character, so successive keystrokes append to the
        ' prefix.
        Me.txtSearch.SelectionStart = Me.txtSearch.Text.Length
    End Sub
End Class
