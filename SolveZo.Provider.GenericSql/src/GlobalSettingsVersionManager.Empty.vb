Partial Public Class GlobalSettingsVersionManager

End Class
