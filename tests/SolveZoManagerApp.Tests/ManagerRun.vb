Imports System.Threading
Imports Alnovik.BusinessServices
Imports SolveZo.Provider.Sqlite

''' <summary>
''' Starts the Manager as Main does, on a new database of the SQLite stand-in named by a provider
''' settings file in the current folder, and runs a check while it runs.
''' </summary>
Public Module ManagerRun

    ''' <summary>
    ''' Makes a new database and the provider settings file that points at it.
    ''' </summary>
    Public Function NewDatabase() As SqliteSolveZoProvider
        Dim folder As String = Path.Combine(Path.GetTempPath(), "hmgr_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Environment.CurrentDirectory = folder
        Dim connection As String = "Data Source=" & Path.Combine(folder, "solvezo.db")
        Dim provider As New SqliteSolveZoProvider()
        SolveZo.BusinessServices.ServiceManager.CurrentProvider = provider
        provider.Setup(connection)
        Dim info As New ProviderInfo With {.ProviderAssembly = GetType(SqliteSolveZoProvider).Assembly.Location,
                                           .ProviderClass = GetType(SqliteSolveZoProvider).Name, .ProviderConnectionString = connection}
        Using stream As New FileStream(Path.Combine(folder, ProviderInfo.GetProviderSettingsFileName()), FileMode.Create)
            Dim serializer As New Xml.Serialization.XmlSerializer(GetType(ProviderInfo))
            serializer.Serialize(stream, info)
        End Using
        Return provider
    End Function

    ''' <summary>
    ''' Runs the program on its own UI thread. Whenever the program waits, check is given the
    ''' program; when it returns True every open form is closed, which ends the program. Returns
    ''' what Run or the check threw, or Nothing.
    ''' </summary>
    Public Function Run(ByVal app As Func(Of Object), ByVal check As Func(Of Object, Boolean), Optional ByVal seconds As Integer = 60) As Exception
        Dim failure As Exception = Nothing
        Dim thread As New Thread(
            Sub()
                Dim instance As Object = Nothing
                Dim done As Boolean = False
                Dim idle As EventHandler =
                    Sub(s, e)
                        If done OrElse instance Is Nothing Then Return
                        Try
                            done = check(instance)
                        Catch ex As Exception
                            failure = ex
                            done = True
                        End Try
                        ' Closing the main window, or the login dialog, ends Run. The pages are
                        ' taken off the window first: their providers keep them for the next run.
                        If done Then
                            Dim manager As ManagerApplication = TryCast(instance, ManagerApplication)
                            If manager IsNot Nothing AndAlso manager.Pages.Container IsNot Nothing Then manager.Pages.Container.Controls.Clear()
                            For Each f As Form In Application.OpenForms.Cast(Of Form).Reverse().ToList()
                                f.Close()
                            Next
                        End If
                    End Sub
                AddHandler Application.Idle, idle
                Try
                    instance = app()
                    CallByName(instance, "Run", CallType.Method, New Object() {New String() {}})
                Catch ex As Exception
                    If failure Is Nothing Then failure = ex
                Finally
                    RemoveHandler Application.Idle, idle
                End Try
            End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        If Not thread.Join(seconds * 1000) Then
            thread.Abort()
            Return New TimeoutException("The program did not reach the checked state.")
        End If
        Return failure
    End Function

    ''' <summary>
    ''' Starts the Manager on a new database and runs the job once its main window shows.
    ''' </summary>
    Public Sub WithMainWindow(ByVal job As Action(Of ManagerApplication))
        NewDatabase()
        Dim failure As Exception = Run(
            Function() New ManagerApplication(),
            Function(o)
                Dim app As ManagerApplication = DirectCast(o, ManagerApplication)
                If app.MainForm Is Nothing OrElse Not app.MainForm.Visible Then Return False
                job(app)
                Return True
            End Function)
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' The control of that name on the form or page.
    ''' </summary>
    Public Function Find(Of T As Control)(ByVal owner As Control, ByVal name As String) As T
        Return DirectCast(owner.Controls.Find(name, True).First(), T)
    End Function

    ''' <summary>
    ''' The open form of the given type, or Nothing.
    ''' </summary>
    Public Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().FirstOrDefault()
    End Function

End Module
