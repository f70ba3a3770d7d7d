' Windows form handlers that set up and maintain a SQL Server database through a provider saved
' under the key "SolveZo". The provider button fills a connection-string template from four text
' boxes and saves it. The create, ping, show and backup buttons each load that saved provider and
' pass its connection string through Crpthlp.unpack with a fixed key. They then call the provider
' or open a SqlConnection directly, so the provider must be saved before any of them can work.
' Each action button shows a time stamp in LabelInformation on success and the exception text in a
' message box on failure.
Imports Alnovik.BusinessServices

Public Class DatabaseMaintenance

    ''' <summary>
    ''' CreateLocalProvider replaces the four # markers. The field order matters to BackupDatabase,
    ''' which reads the catalog as the second semicolon-separated part.
    ''' </summary>
    Private Const DATABASECONNECTIONSTRING As String = " Data Source=#HOST; Initial Catalog=#CATALOG; Integrated Security=False; User ID=#USER; Password=#PASSWORD"

#Region "UI Controls"

    ''' <summary>
    ''' End stops the whole process at once, without the normal form closing sequence.
    ''' </summary>
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        End
    End Sub

    Private Sub VisualButtonCreate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisualButtonCreate.Click
        Try
            CreateDatabase()
            LabelInformation.Text = "Database created" & DateTime.Now.ToString()
        Catch ex As Exception
            MessageBox.Show("Create database error: " & ex.ToString)
        End Try

    End Sub

    Private Sub CreateLocalProvider()
        Dim solveZoProvider As New ProviderInfo
        solveZoProvider.ProviderAssembly = "SolveZo.Provider.MsSqlServer.dll"
        solveZoProvider.ProviderClass = "MsSqlServerSolveZoProvider"
        ' Each marker gets the trimmed text box value, e.g. server db1 and catalog Sales give "
        ' Data Source=db1; Initial Catalog=Sales; ...".
        solveZoProvider.ProviderConnectionString = DATABASECONNECTIONSTRING.Replace("#HOST", Me.TextBoxServerName.Text.Trim).Replace("#CATALOG", Me.TextBoxDatebaseName.Text.Trim).Replace("#USER", Me.TextBoxUserName.Text.Trim).Replace("#PASSWORD", Me.TextBoxPassword.Text.Trim)

        ' The other methods load this provider by the same "SolveZo" key.
        solveZoProvider.Save("SolveZo", True)

    End Sub

    Private Sub ShowConnection()
        Dim solveZoProvider As ProviderInfo = ProviderInfo.Load("SolveZo")
        Dim providerClass As IServiceProvider = New ProviderAssemblyLoader().Load(solveZoProvider)

        Dim crpt As New Crpthlp
        MessageBox.Show(crpt.unpack(solveZoProvider.ProviderConnectionString, "YOUR_CONNECTION_KEY"))
    End Sub

    Private Sub CreateDatabase()
        Dim solveZoProvider As ProviderInfo = ProviderInfo.Load("SolveZo")
        Dim providerClass As IServiceProvider = New ProviderAssemblyLoader().Load(solveZoProvider)
        Dim crpt As New Crpthlp

        ' Setup receives the unpacked string, which is changed only on this in-memory ProviderInfo
        ' and not saved back here.
        solveZoProvider.ProviderConnectionString = crpt.unpack(solveZoProvider.ProviderConnectionString, "YOUR_CONNECTION_KEY")

        providerClass.Setup(solveZoProvider.ProviderConnectionString)
    End Sub

    Private Sub PingDatabase()

        Dim solveZoProvider As ProviderInfo = ProviderInfo.Load("SolveZo")


        ' With nothing saved under "SolveZo", Load throws, and the click reports that error.
        If Not solveZoProvider Is Nothing Then
            Dim providerLoader As New ProviderAssemblyLoader
            Dim crpt As New Crpthlp

            ' Unpacking comes before Load, so the loader gets the ProviderInfo already holding the
            ' unpacked string.
            solveZoProvider.ProviderConnectionString = crpt.unpack(solveZoProvider.ProviderConnectionString, "YOUR_CONNECTION_KEY")

            providerLoader.Load(solveZoProvider).Ping()

        End If


    End Sub

    ''' <summary>
    ''' Returns False as soon as any of the four fields is empty or whitespace, so the template
    ''' never gets an empty marker value.
    ''' </summary>
    Private Function IsValidFields() As Boolean
        If String.IsNullOrEmpty(Me.TextBoxDatebaseName.Text.Trim()) Then
            Return False
        End If

        If String.IsNullOrEmpty(Me.TextBoxPassword.Text.Trim()) Then
            Return False
        End If

        If String.IsNullOrEmpty(Me.TextBoxServerName.Text.Trim()) Then
            Return False
        End If
        If String.IsNullOrEmpty(Me.TextBoxUserName.Text.Trim()) Then
            Return False
        End If

        Return True

    End Function

    Private Sub VisualButtonProvider_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisualButtonProvider.Click
        If IsValidFields() Then
            CreateLocalProvider()
            LabelInformation.Text = "Local provider created " & DateTime.Now.ToString
        Else
            MessageBox.Show("All fields must have values", "Info", MessageBoxButtons.OK)
        End If
    End Sub

    Private Sub VisualButtonPing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisualButtonPing.Click
        Try
            PingDatabase()
            LabelInformation.Text = "Ping database successful " & DateTime.Now.ToString
        Catch ex As Exception
            MessageBox.Show("Database connection not working: " & ex.ToString)
        End Try

    End Sub

    Private Sub VisualButtonShowConnection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisualButtonShowConnection.Click
        Try
            ShowConnection()
            LabelInformation.Text = "Show connection string " & DateTime.Now.ToString
        Catch ex As Exception
            MessageBox.Show(" Show connection string not working: " & ex.ToString)
        End Try

    End Sub

    Private Sub VisualButtonBackupDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisualButtonBackupDatabase.Click
        Try
            BackupDatabase()
            LabelInformation.Text = "Database bakup " & DateTime.Now.ToString
        Catch ex As Exception
            MessageBox.Show("Database backup not working: " & ex.ToString)
        End Try
    End Sub

    Private Sub BackupDatabase()

        Dim solveZoProvider As ProviderInfo = ProviderInfo.Load("SolveZo")
        Dim connString As String = New Crpthlp().unpack(solveZoProvider.ProviderConnectionString, "YOUR_CONNECTION_KEY")

        Using con As New SqlClient.SqlConnection(connString)
        con.Open()

        ' Takes the second ';' part and strips the key name, so " Initial Catalog=Sales" becomes "
        ' Sales"; the leading space is trimmed only for the SQL parameter.
        Dim databaseName As String = connString.Split(";"c)(1).Replace("Initial Catalog=", String.Empty)
        ' DateTime.Now.ToString follows the current culture, so spaces, colons, dashes and slashes
        ' become underscores to fit a file name, e.g. 10:15:00 becomes 10_15_00.
        Dim timeString As String = DateTime.Now.ToString.Replace(" ", "_").Replace(":", "_").Replace("-", "_").Replace("/", "_")
        ' The path is built on this machine, but SQL Server writes the backup file on the machine
        ' where the instance runs.
        Dim targetDirectory As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "SolveZo")
        Dim targetFile As String = System.IO.Path.Combine(targetDirectory, databaseName & "_" & timeString & ".bak")

        ' The database name and file path go in as parameters, not as text joined into the
        ' statement.
        Using cm As New SqlClient.SqlCommand("backup database @databaseName to disk=@targetFile", con)
        cm.Parameters.AddWithValue("@databaseName", databaseName.Trim())
        cm.Parameters.AddWithValue("@targetFile", targetFile)
        cm.ExecuteNonQuery()
        End Using
        End Using

    End Sub

#End Region

End Class
