Imports SolveZo.BusinessObjects

''' <summary>
''' The emergency-list settings, one tab per location.
''' </summary>
Public Class LocationBasedEmergencyListControl
    Inherits UserControl

    Private ReadOnly tabLocations As New TabControl With {.Dock = DockStyle.Fill}

    Public Sub New()
        Controls.Add(tabLocations)
    End Sub

    Public Sub Init(ByVal localSettings As SolveZoLocalSettings, ByVal settings As EmergencyListLocationSettings.List)
        tabLocations.TabPages.Clear()
        For Each loc As Location In ManagerApplication.Singleton.GetLocations()
            Dim id As Long = loc.ID.Number
            Dim setting As EmergencyListLocationSettings = settings.FirstOrDefault(Function(s) s.LocationID = id)
            If setting Is Nothing Then setting = New EmergencyListLocationSettings With {.LocationID = id}
            tabLocations.TabPages.Add(New EmergencyListLocationControl.EmergencyListLocationTab(setting) With {.Text = loc.LocationName})
        Next
    End Sub

    Public Function ValidateSettings() As Boolean
        For Each tab As EmergencyListLocationControl.EmergencyListLocationTab In tabLocations.TabPages
            If Not tab.ValidateSettings() Then
                tabLocations.SelectedTab = tab
                Return False
            End If
        Next
        Return True
    End Function

    Public Function GetEmergencyListLocationSettings() As EmergencyListLocationSettings.List
        Dim result As New EmergencyListLocationSettings.List
        For Each tab As EmergencyListLocationControl.EmergencyListLocationTab In tabLocations.TabPages
            result.Add(tab.GetSettings())
        Next
        Return result
    End Function

End Class
