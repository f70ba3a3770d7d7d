Imports SolveZo.BusinessServices
Imports SolveZo.Common
''' <summary>
''' Provides UI for selecting visitors to sign out of the location.  This is similar to the signin UI, but with more emphasis on images
''' and showing the person who you're signing out.
''' </summary>
Public Class SignOutUI
    Inherits OccasionListPageBase

    Public Shared Provider As New GenericSingletonPageProvider(Of SignOutUI)

    Protected Overrides Function GetSearchOptions() As IVisitOccasionServices.GetListOptions
        Dim opts As New IVisitOccasionServices.GetListOptions()
        ' Photos are loaded with the list because this page shows the person being signed out.
        opts.GetImages = True
        '59598
        opts.SetDateFilterActiveVisits(ManagerApplication.Singleton.GlobalSettings)
        ' No field filter, so only the active-visit date filter narrows the list.
        opts.FieldFilter = IVisitOccasionServices.FieldFilterType.None
        Return opts
    End Function

    Protected Overrides Function GetSearchOptionsAsText(ByVal strings As SolveZo.Common.ManagerStringTable) As String
        Return strings.SignOutUI_hdrInfoInfoHeaderText   '60273
    End Function

    Public Overrides Sub Activated()
        MyBase.Activated()
        ' Set on every activation, after the base class has run, so that choosing a visitor in the
        ' list checks them out.
        lvwOccasions.ExecuteCommand = VisitOccasionList.ExecuteCommandType.Checkout
    End Sub

    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        MyBase.LocalizePage(strings)

        hdrInfo.InfoHeaderText = strings.SignOutUI_hdrInfoInfoHeaderText
        hdrInfo.InfoText = strings.ApplyMacros(strings.SignOutUI_hdrInfoInfoText)
        '60273
    End Sub

    Private Sub SignOutUI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        hdrInfo.InfoImage = My.Resources.w8_signout
        ' CenterImage shows the image at its own size, clipped if larger.
        hdrInfo.InfoImageSizeMode = PictureBoxSizeMode.CenterImage
        '59462 finally set BackColor as recommended
        hdrInfo.InfoImageBackColor = Color.FromArgb(222, 109, 94) 'back prop for signout is dark red matching color of image
    End Sub
End Class
