Imports SolveZo.BusinessServices
Imports SolveZo.Common

''' <summary>
''' The emergency list of the main window (F11): everyone signed in at the selected location, with
''' a print preview of the list.
''' </summary>
Public Class EmergencyListUI
    Inherits Form

    Friend ReadOnly lvwOccasions As New VisitOccasionList With {.Dock = DockStyle.Fill}
    Private WithEvents btnPrint As New Button With {.Dock = DockStyle.Bottom}
    Private ReadOnly _options As New IVisitOccasionServices.GetListOptions

    Public Sub New()
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(900, 600)
        Controls.Add(lvwOccasions)
        Controls.Add(btnPrint)
        Dim st As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Text = st.EmergencyListDialog_header
        btnPrint.Text = st.EmergencyListDialog_msgPrintingEmergency
        _options.GetImages = True
        _options.DateFilter = IVisitOccasionServices.DateFilterType.AllNotLoggedOut
        _options.LocationID = ManagerApplication.Singleton.SelectedLocationID
    End Sub

    Private Sub EmergencyListUI_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        lvwOccasions.Init(OccasionListViewType.EmergencyOccasion)
        lvwOccasions.Search(_options, Nothing)
    End Sub

    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrint.Click
        Dim doc As New VisitOccasionListViewPrintDoc(lvwOccasions, _options, Text, ManagerApplication.Singleton.Resources)
        Using preview As New PrintPreviewDialog With {.Document = doc, .Width = 600, .Height = 400}
            preview.ShowDialog(Me)
        End Using
    End Sub

End Class
