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
        NewPageProviders()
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
    ''' Gives every page class new providers, so a run starts with new pages as a new process
    ''' does (the pages of the last run went with its main window).
    ''' </summary>
    Private Sub NewPageProviders()
        For Each t As Type In GetType(ManagerApplication).Assembly.GetTypes()
            For Each f As Reflection.FieldInfo In t.GetFields(Reflection.BindingFlags.Public Or Reflection.BindingFlags.Static)
                If Not f.IsInitOnly AndAlso GetType(Alnovik.ApplicationFramework.PageManager.IPageProvider).IsAssignableFrom(f.FieldType) AndAlso
                   f.FieldType.GetConstructor(Type.EmptyTypes) IsNot Nothing Then
                    f.SetValue(Nothing, Activator.CreateInstance(f.FieldType))
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Runs the program on its own UI thread. Whenever the program waits, check is given the
    ''' program; when it returns True every open form is closed, which ends the program. Returns
    ''' what Run or the check threw, or Nothing.
    ''' </summary>
    Public Function Run(ByVal app As Func(Of Object), ByVal check As Func(Of Object, Boolean), Optional ByVal seconds As Integer = 120) As Exception
        Dim failure As Exception = Nothing
        Dim thread As New Thread(
            Sub()
                Dim instance As Object = Nothing
                Dim done As Boolean = False
                Dim busy As Boolean = False
                Dim idle As EventHandler =
                    Sub(s, e)
                        If instance Is Nothing OrElse busy Then Return
                        If Not done Then
                            busy = True
                            Try
                                done = check(instance)
                            Catch ex As Exception
                                failure = ex
                                done = True
                            End Try
                            busy = False
                        End If
                        ' Closing the main window, or the login dialog, ends Run. One form closes
                        ' per pass, the last opened first, so a dialog's own loop ends before its
                        ' owner closes.
                        If done AndAlso Application.OpenForms.Count > 0 Then
                            Application.OpenForms(Application.OpenForms.Count - 1).Close()
                        End If
                    End Sub
                AddHandler Application.Idle, idle
                Try
                    instance = app()
                    DirectCast(instance, Alnovik.ApplicationFramework.CommonApplication).Run(New String() {})
                Catch ex As Exception
                    If failure Is Nothing Then failure = ex
                Finally
                    RemoveHandler Application.Idle, idle
                    StopServices(instance)
                End Try
            End Sub)
        thread.SetApartmentState(ApartmentState.STA)
        ' A program thread that a time-out could not end must not keep the test host from exiting.
        thread.IsBackground = True
        thread.Start()
        If Not thread.Join(seconds * 1000) Then
            thread.Abort()
            Return New TimeoutException("The program did not reach the checked state.")
        End If
        Return failure
    End Function

    ''' <summary>
    ''' Stops the background services of a program that has ended. No process ends between the
    ''' runs here, so they would go on against the next run's database and slow every later run.
    ''' </summary>
    Private Sub StopServices(ByVal instance As Object)
        If instance Is Nothing Then Return
        For Each f As Reflection.FieldInfo In instance.GetType().GetFields()
            If f.FieldType.Namespace Is Nothing OrElse Not f.FieldType.Namespace.StartsWith("SolveZo") Then Continue For
            For Each m As Reflection.MethodInfo In f.FieldType.GetMethods()
                If m.Name.StartsWith("Stop") AndAlso Not m.IsStatic AndAlso m.GetParameters().Length = 0 Then m.Invoke(f.GetValue(instance), Nothing)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Starts the Manager on a new database and runs the job once its main window shows. Under
    ''' Mono the posts of the synchronization context (the end of the licence check among them)
    ''' reach only the first UI thread of the process; where they arrive, the job waits for the
    ''' registration dialog of the refused licence, so that it does not open above a dialog of
    ''' the job.
    ''' </summary>
    Public Sub WithMainWindow(ByVal job As Action(Of ManagerApplication))
        NewDatabase()
        Dim posted As Boolean = False
        Dim postsArrive As Boolean = False
        Dim failure As Exception = Run(
            Function() New ManagerApplication(),
            Function(o)
                Dim app As ManagerApplication = DirectCast(o, ManagerApplication)
                If app.MainForm Is Nothing OrElse Not app.MainForm.Visible Then Return False
                If Not posted Then
                    posted = True
                    SynchronizationContext.Current.Post(Sub(x) postsArrive = True, Nothing)
                    Return False
                End If
                If postsArrive AndAlso OpenForm(Of SolveZo.Common.RegistrationUI)() Is Nothing Then Return False
                job(app)
                Return True
            End Function)
        If failure IsNot Nothing Then Throw New Exception(failure.ToString(), failure)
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
