Imports SolveZo.BusinessObjects

''' <summary>
''' The mail and SMS settings of messages, one tab per location.
''' </summary>
Public Class LocationBasedMessagingControl
    Inherits UserControl

    Private ReadOnly tabLocations As New TabControl With {.Dock = DockStyle.Fill}

    Public Sub New()
        Controls.Add(tabLocations)
    End Sub

    ''' <summary>
    ''' Shows the settings of each location; a location without any gets new ones.
    ''' </summary>
    Public Sub Init(ByVal settings As MessagingSetting.List, ByVal messagingType As MailSMSControl.MessagingTypes)
        Dim app As ManagerApplication = ManagerApplication.Singleton
        tabLocations.TabPages.Clear()
        For Each loc As Location In app.GetLocations()
            Dim id As Long = loc.ID.Number
            Dim setting As MessagingSetting = settings.FirstOrDefault(Function(s) s.LocationID = id)
            If setting Is Nothing Then setting = New MessagingSetting With {.LocationID = id}
            Dim tab As New MailSMSControl.MailSMSLocationTab(setting, messagingType, String.Empty,
                app.LocalSettings.ActivateGetPinCodeSecurityModule, app.LocalSettings.ActivateCourierSecurityModule)
            tab.Text = loc.LocationName
            tab.MailSMSLocationControl.Dock = DockStyle.Fill
            tabLocations.TabPages.Add(tab)
        Next
    End Sub

    Public Function ValidateSettings() As Boolean
        For Each tab As MailSMSControl.MailSMSLocationTab In tabLocations.TabPages
            If Not tab.ValidateSettings() Then
                tabLocations.SelectedTab = tab
                Return False
            End If
        Next
        Return True
    End Function

    Public Function GetMessagingSettings() As MessagingSetting.List
        Dim result As New MessagingSetting.List
        For Each tab As MailSMSControl.MailSMSLocationTab In tabLocations.TabPages
            result.Add(tab.GetMessagingSetting())
        Next
        Return result
    End Function

End Class
