' Lists visit occasions under the temporary-out date filter, narrowed to visitor names that start
' with the search box text. Each text change calls Search, and GetSearchOptions builds the request
' from the current text, so the box is the only user input to the query. Activated clears leftover
' text, and the resulting TextChanged reruns the search unfiltered. Load enlarges the header, sets
' its image, and places the search box and icon beside the info label. GetOccasionListViewType
' hands the base page the OnLunchOccasion view type.
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports System.ComponentModel

Public Class TemperoryOutVisitsUI

    ''' <summary>
    ''' Page provider.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of TemperoryOutVisitsUI)

    Public Sub New()

        '------------------------------------------------
        ' This call is required by the Windows Form Designer.
        '------------------------------------------------
        InitializeComponent()

    End Sub

    Public Overrides Sub Activated()

        MyBase.Activated()

        If Me.txtSearch.Text <> String.Empty Then
            ' Only changed when non-empty, so an already empty box does not trigger another Search
            ' from here.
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
        options.DateFilter = IVisitOccasionServices.DateFilterType.TemporaryOutFilter
        options.FieldFilter = IVisitOccasionServices.FieldFilterType.VisitorName
        options.FieldFilterOp = IVisitOccasionServices.FieldFilterOperation.StartsWith
        ' The box text is used unchanged as a StartsWith value on visitor name.
        options.FieldFilterValue = txtSearch.Text

        Return options

    End Function

    ''' <summary>
    ''' Returns the text to display to describe the current search options.
    ''' </summary>
    Protected Overrides Function GetSearchOptionsAsText(ByVal strings As ManagerStringTable) As String

        ' Reuses the localized header string as the description of the current search.
        Return strings.TemperoryOutVisitsUI_hdrInfoInfoHeaderText

    End Function

    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)

        MyBase.LocalizePage(strings)

        ' Runs after the base localization, so these values are the ones left on the header; only
        ' the info text passes through ApplyMacros.
        Me.hdrInfo.InfoHeaderText = strings.TemperoryOutVisitsUI_hdrInfoInfoHeaderText
        Me.hdrInfo.InfoText = strings.ApplyMacros(strings.TemperoryOutVisitsUI_hdrInfoInfoTextLine)

    End Sub

    Private Sub TemperoryOutVisitsUI_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load

        ' Adds 14 to the header's height on each Load, before the label-relative positions below
        ' are read.
        hdrInfo.Height += 14

        hdrInfo.InfoImage = My.Resources.w8_visit
        hdrInfo.InfoImageBackColor = Color.FromArgb(110, 194, 255)

        ' The box starts 5 units right of the label's right edge; the icon starts one unit before
        ' the box's right edge, so the two overlap by a single column.
        txtSearch.Left = hdrInfo.lblInfoText.Left + hdrInfo.lblInfoText.Width + 5
        PicBoxSearch.Left = txtSearch.Left + txtSearch.Width - 1
        txtSearch.Top = hdrInfo.lblInfoText.Top
        PicBoxSearch.Top = txtSearch.Top
    End Sub

    Protected Overrides Function GetOccasionListViewType() As OccasionListViewType

        Return OccasionListViewType.OnLunchOccasion

    End Function

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtSearch.TextChanged
        ' Focus and caret are reset after the search, so the caret stays after the last character,
        ' for example at 3 for "Ann".
        Search(Nothing)
        Me.txtSearch.Focus()
        Me.txtSearch.SelectionStart = Me.txtSearch.Text.Length
    End Sub

End Class
