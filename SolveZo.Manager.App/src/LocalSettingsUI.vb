' Declares the designer-marked part of a settings page, which holds a constant file name and
' references to local settings, global settings and a badge.
Imports SolveZo.Common


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class LocalSettingsUI
    Inherits SettingsPageBase


    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer


    Const SCANNERFILENAME As String = "VLscanner"


    Private _localSettings As BusinessObjects.SolveZoLocalSettings
    Private _globalSettings As BusinessObjects.SolveZoGlobalSettings
    Private _prevBadge As BusinessObjects.Badge
End Class
