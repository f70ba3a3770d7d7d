Public Class ZzShot
    <Fact>
    Public Sub Shot()
        WithMainWindow(
            Sub(app)
                app.Pages.TryShowPage(LocalSettingsUI.Provider)
                For i As Integer = 1 To 20
                    Application.DoEvents()
                    Threading.Thread.Sleep(50)
                Next
                Process.Start("import", "-window root /tmp/hmgr_local.png").WaitForExit()
                app.Pages.TryShowPage(SettingsPanelUI.Provider)
                For i As Integer = 1 To 20
                    Application.DoEvents()
                    Threading.Thread.Sleep(50)
                Next
                Process.Start("import", "-window root /tmp/hmgr_panel.png").WaitForExit()
            End Sub)
    End Sub
End Class
