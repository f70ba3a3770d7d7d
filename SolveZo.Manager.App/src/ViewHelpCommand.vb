' Opens a help or download web page with the shell's default handler. The address is chosen by the
' application brand and, for one brand, by the interface language.
Imports Alnovik.ApplicationFramework

Public Class ViewHelpCommand
    Inherits AppCommand
    ''' <summary>
    ''' This instance field is rewritten on each run, so a brand matching no Case reuses the address
    ''' already held, which at first is this default.
    ''' </summary>
    Dim SOLVEZO_HELP_URL As String = "http://www.vendor.example/en/download"

    Private Function GetRegionalOptionsLanguage() As String
        ' The Windows culture gives a lowercase three-letter ISO name, while the local setting
        ' supplies its own short name. So "swe" matches only if that setting uses the same form.
        If ManagerApplication.Singleton.LocalSettings.LanguageUseWindows Then
            Return Threading.Thread.CurrentThread.CurrentCulture.ThreeLetterISOLanguageName.ToLower
        Else
            Return ManagerApplication.Singleton.LocalSettings.LanguageSpecificShortName
        End If
    End Function
    Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As Alnovik.ApplicationFramework.AppCommandArguments)

        Select Case ManagerApplication.Singleton.ApplicationBrand
            Case SolveZo.Common.SolveZoApplicationBase.ApplicationBrands.SolveZo
                Dim lang As String = GetRegionalOptionsLanguage()
                If lang = "swe" Then
                    SOLVEZO_HELP_URL = "http://www.vendor.example/ladda-ner/"
                Else
                    SOLVEZO_HELP_URL = "http://www.vendor.example/en/download"
                End If

            Case SolveZo.Common.SolveZoApplicationBase.ApplicationBrands.MitaVo
                SOLVEZO_HELP_URL = "http://www.partner-one.example"
            Case SolveZo.Common.SolveZoApplicationBase.ApplicationBrands.FentaRia
                SOLVEZO_HELP_URL = "http://www.partner-two.example"
            Case SolveZo.Common.SolveZoApplicationBase.ApplicationBrands.ZalsaTo
                SOLVEZO_HELP_URL = "http://www.partner-three.example"
        End Select

        Dim psi As New ProcessStartInfo(SOLVEZO_HELP_URL)
        psi.UseShellExecute = True
        System.Diagnostics.Process.Start(psi)
    End Sub
End Class
