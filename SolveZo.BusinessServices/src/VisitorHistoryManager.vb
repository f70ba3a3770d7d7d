' Wraps the GDPR settings for one pass of the visitor-history job: HasSettings passes them to
' SettingsManager.LoadGDPRSettings and gates the run, and StartJob hands them to
' SettingsManager.RunGDPRService.
Imports System.Linq

Public Class VisitorHistoryManager

    Private _mGDPRSettings As SolveZo.BusinessObjects.GDPRSettings = Nothing
    Private _runAlways As Boolean = False

    Public Sub New(ByVal runAlways As Boolean, ByVal mGDPRSettings As SolveZo.BusinessObjects.GDPRSettings)
        _runAlways = runAlways
        _mGDPRSettings = mGDPRSettings
    End Sub

    Public Function HasSettings() As Boolean
        SettingsManager.LoadGDPRSettings(_mGDPRSettings)
        Return _mGDPRSettings.GDPRRuleList.Any(Function(a) a.DeletePeriod <> BusinessObjects.GDPRRule.DeleteOptions._NoDataDeleted)
    End Function

    Public Function StartJob() As Boolean
        SettingsManager.RunGDPRService(_mGDPRSettings)
        ' Always True, whatever the job did.
        Return True
    End Function

End Class
