Imports System.Data.SqlClient
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

Partial Public Class GeneralGlobalSettingsUI
    Inherits GlobalSettingsPageBase

End Class
