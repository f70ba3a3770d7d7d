' Lets the user choose allowed locations from a list of available locations, starting from the
' caller's current allowed list. The constructor stores the inputs and sets the title for the
' LocationFor mode. ShowObject then fills the location list control. In emergency-list mode with
' nothing allowed yet, it preselects the home location from local settings. On OK the control's
' selection replaces AllowedLocation, which callers read after DialogResult OK.
Imports System.Windows.Forms
Imports System.ComponentModel
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessObjects

Public Class SelectLocationUI
    Implements ILocalizable

    Private _initializing As Boolean = True
    Private _availableLocation As New SolveZo.BusinessObjects.Location.List
    Private _allowedLocation As New SolveZo.BusinessObjects.AllowedLocationList
    Private _LocationFor As String = String.Empty


#Region "Methods"

    Private Sub lstLocationList_LocationCheckedChanged()
    End Sub

    Public ReadOnly Property AllowedLocation() As SolveZo.BusinessObjects.AllowedLocationList
        Get
            Return _allowedLocation
        End Get
    End Property

    Public Sub New(availableLocation As SolveZo.BusinessObjects.Location.List, allowedLocation As SolveZo.BusinessObjects.AllowedLocationList, Optional LocationFor As String = "")
        InitializeComponent()
        ' Must be set before Localize, because the title depends on this mode string.
        _LocationFor = LocationFor
        Localize()
        _availableLocation = availableLocation
        _allowedLocation = allowedLocation
        ShowObject()
    End Sub

    Public Sub Localize() Implements ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            Text = ManagerApplication.Singleton.ApplicationBrandName
            ' Any other value, including the default empty string, leaves the title label with its
            ' designer text.
            If _LocationFor = "foremergencylist" Then
                lblTitle.Text = .SelectLocationUI_lblTitle
            ElseIf _LocationFor = "forudfvalue" Then
                lblTitle.Text = .SelectLocationUI_lblTitleForUdf
            ElseIf _LocationFor = "forSurvey" Then
                lblTitle.Text = .SelectLocationUI_lblTitleForSurvey
            End If


            btnOK.Text = .ButtonOK
            btnCancel.Text = .ButtonCancel
        End With
    End Sub

    Private Sub ShowObject()
        _initializing = True
        lstLocationList.Init(ManagerApplication.Singleton.Resources.Strings.LocationCommand_SolveZolocationParent)
        ' Preselection happens only when the caller allowed no locations, some are available, and
        ' the mode is the emergency list.
        If _allowedLocation.Count = 0 AndAlso _availableLocation.Count > 0 AndAlso _LocationFor = "foremergencylist" Then
            Dim homeLocationId As Long = ManagerApplication.Singleton.LocalSettings.LocationId
            ' Matches by ID number and yields Nothing when the home location is not among the
            ' available ones, so nothing is added.
            Dim homeLocation = _availableLocation.Where(Function(f) f.ID.Number = homeLocationId).FirstOrDefault
            If Not homeLocation Is Nothing Then _allowedLocation.Add(homeLocation)
        End If
        lstLocationList.ShowLocations(_availableLocation, _allowedLocation, False)
        _initializing = False
    End Sub

    Private Sub UpdateObject()
        ' Replaces the field with the control's current selection, so AllowedLocation reflects
        ' what was checked when OK was pressed.
        _allowedLocation = lstLocationList.GetAllSelectedLocationList
    End Sub

#End Region

#Region "Event Handlers"

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        UpdateObject()
        ' Only survey mode rejects an empty selection. The dialog stays open and shows a warning
        ' instead.
        If _LocationFor = "forSurvey" AndAlso _allowedLocation.Count = 0 Then
            ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.AddEditUserUI_msgMustSelectAtleastOneLocation, ManagerApplication.Singleton.Resources.Strings.CommonApplication_WarningText)
            Exit Sub
        End If
        ' Setting DialogResult on a modally shown form closes it and returns OK to the caller.
        DialogResult = Windows.Forms.DialogResult.OK

    End Sub

#End Region

End Class
