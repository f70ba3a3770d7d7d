' Returns the kiosk location's visitor screen settings field, calling UpdateSettings first so the
' returned object reflects that update.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Partial Public Class KioskLocation
    Inherits System.Windows.Forms.UserControl

#Region "Update"

    Public Function GetKioskLocationSettings() As LocationVisitorScreenSettings

        UpdateSettings()
        Return _locationVisitorScreenSettings

    End Function

#End Region

End Class
