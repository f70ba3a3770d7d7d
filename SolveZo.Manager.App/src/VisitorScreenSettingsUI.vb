Imports SolveZo.BusinessObjects
Imports SolveZo.Common

''' <summary>
''' The settings of the visitor screen (kiosk), one tab per location.
''' </summary>
Public Class VisitorScreenSettingsUI
    Inherits GlobalSettingsPageBase

    ''' <summary>
    ''' Page provider.
    ''' </summary>
    Public Shared Provider As New GenericSingletonPageProvider(Of VisitorScreenSettingsUI)

    Private ReadOnly hdrTop As New PageHeader With {.Dock = DockStyle.Top}
    Private ReadOnly tabLocations As New TabControl With {.Dock = DockStyle.Fill}

    Public Sub New()
        MyBase.New()
        Controls.Add(tabLocations)
        Controls.Add(hdrTop)
        tabLocations.BringToFront()
        hdrTop.InfoImage = My.Resources.w8_visitor_screen_sm
    End Sub

    Protected Overrides Sub LocalizePage(ByVal strings As ManagerStringTable)
        hdrTop.InfoHeaderText = strings.VisitorScreenSettingsUI_HeaderText
    End Sub

    Protected Overrides Sub ShowSettings()
        tabLocations.TabPages.Clear()
        For Each loc As Location In ManagerApplication.Singleton.GetLocations()
            Dim id As Long = loc.ID.Number
            Dim settings As LocationVisitorScreenSettings = GlobalSettings.LocationVisitorScreen.FirstOrDefault(Function(l) l.LocationID = id)
            ' A location without kiosk screen settings gets the default ones.
            If settings Is Nothing Then
                settings = New LocationVisitorScreenSettings With {.LocationID = id, .LocationGuid = loc.ID.UniqueGUID}
                GlobalSettings.LocationVisitorScreen.Add(settings)
            End If
            Dim tab As New KioskLocation.KioskLocationTab(settings)
            tab.Text = loc.LocationName
            tabLocations.TabPages.Add(tab)
        Next
    End Sub

    Protected Overrides Sub UpdateSettings()
        For Each tab As KioskLocation.KioskLocationTab In tabLocations.TabPages
            tab.KioskLocationControl.GetKioskLocationSettings()
        Next
    End Sub

End Class
