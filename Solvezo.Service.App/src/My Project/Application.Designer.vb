Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Solvezo.Service.App.DatabaseMaintenance
        End Sub

    End Class

End Namespace
