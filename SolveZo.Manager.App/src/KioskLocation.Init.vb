Imports SolveZo.BusinessObjects

Partial Public Class KioskLocation

    ''' <summary>
    ''' Shows the visitor screen settings of one location; GetKioskLocationSettings returns them
    ''' with the changes made.
    ''' </summary>
    Public Sub Init(ByVal locationVisitorScreenSettings As LocationVisitorScreenSettings)
        _locationVisitorScreenSettings = locationVisitorScreenSettings
        Dock = DockStyle.Fill
        ShowSettings()
        Localize()
    End Sub

    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            btnBackImageSelect.Text = .VisitorScreenSettingsUI_btnBackImageSelect
            btnBackImageClear.Text = .VisitorScreenSettingsUI_btnBackImageClear
            btnLogoImageSelect.Text = .VisitorScreenSettingsUI_btnLogoImageSelect
            btnLogoImageClear.Text = .VisitorScreenSettingsUI_btnLogoImageClear
        End With
    End Sub

End Class
