' Lists old visit occasions whose visitor name starts with the search box text, with the list's
' execute command set to Checkout. GetSearchOptions turns the box text into a prefix filter on
' visitor name under the old-visits date filter, and each text change calls Search. Activated
' resets the command and clears leftover text. Load places the search box and its icon beside the
' header's info label.
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports System.ComponentModel

Public Class SignOutOldVisitsUI

    ''' <summary>
    ''' Page provider.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of SignOutOldVisitsUI)

    Public Sub New()

        '------------------------------------------------
        ' This call is required by the Windows Form Designer.
        '------------------------------------------------
        InitializeComponent()

    End Sub


    ''' <summary>
    ''' Returns the get list options to represent the currently configured search.
    ''' </summary>
    ''' <returns>The get list options.</returns>
    Protected Overrides Function GetSearchOptions() As IVisitOccasionServices.GetListOptions

        Dim options As New IVisitOccasionServices.GetListOptions()

        options.GetImages = True
        options.DateFilter = IVisitOccasionServices.DateFilterType.OldVisitOccasions
        options.FieldFilter = IVisitOccasionServices.FieldFilterType.VisitorName
        options.FieldFilterOp = IVisitOccasionServices.FieldFilterOperation.StartsWith
        ' The raw box text is the prefix, so typing "Jo" matches visitor names starting with "Jo";
        ' whatever the service does with an empty prefix decides the list shown right after
        ' Activated clears the box.
        options.FieldFilterValue = txtSearch.Text

        Return options

    End Function

    ''' <summary>
    ''' Returns the text to display to describe the current search options.
    ''' </summary>
    Protected Overrides Function GetSearchOptionsAsText(ByVal strings As ManagerStringTable) As String

        Return strings.SignOutOldVisitsUI_hdrInfoHeaderText

    End Function

    Public Overrides Sub Activated()

        MyBase.Activated()

        ' Set after the base call on every activation, so the list ends up with Checkout whatever
        ' the base Activated did.
        Me.lvwOccasions.ExecuteCommand = VisitOccasionList.ExecuteCommandType.Checkout

        ' Clearing non-empty text raises TextChanged, which runs Search again with an empty
        ' prefix.
        If Me.txtSearch.Text <> String.Empty Then
            Me.txtSearch.Text = String.Empty
        End If

    End Sub

    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)

        MyBase.LocalizePage(strings)

        ' Set after the base call, so these page-specific strings are the ones left on the header;
        ' only the info text goes through ApplyMacros.
        Me.hdrInfo.InfoHeaderText = strings.SignOutOldVisitsUI_hdrInfoHeaderText
        Me.hdrInfo.InfoText = strings.ApplyMacros(strings.SignOutOldVisitsUI_hdrInfoText)

    End Sub


    Private Sub SignOutUI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        hdrInfo.InfoImage = My.Resources.w8_signout1
        ' Example: label at Left 60, Width 300 puts the box at 365; a 150-wide box puts the icon
        ' at 514, overlapping the box's last pixel column.
        txtSearch.Left = hdrInfo.lblInfoText.Left + hdrInfo.lblInfoText.Width + 5
        PicBoxSearch.Left = txtSearch.Left + txtSearch.Width - 1
        txtSearch.Top = hdrInfo.lblInfoText.Top
        PicBoxSearch.Top = txtSearch.Top
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtSearch.TextChanged
        Search(Nothing)
        Me.txtSearch.Focus()
        ' Moves the caret to the end, so with text "Jo" it sits at position 2 and further typing
        ' appends.
        Me.txtSearch.SelectionStart = Me.txtSearch.Text.Length
    End Sub
End Class
