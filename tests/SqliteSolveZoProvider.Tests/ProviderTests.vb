Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql
Imports SolveZo.BusinessServices
Imports SolveZo.Provider.Sqlite

''' <summary>
''' The database made by the provider's own Setup on the SQLite stand-in, and the stored
''' procedures of the upgrade scripts run through the business services.
''' </summary>
Public Class ProviderTests

    Private Shared Function NewDatabase() As SqliteSolveZoProvider
        Dim file = Path.Combine(Path.GetTempPath(), "solvezo_" & Guid.NewGuid().ToString("N") & ".db")
        Dim provider As New SqliteSolveZoProvider()
        SolveZo.BusinessServices.ServiceManager.CurrentProvider = provider
        provider.Setup("Data Source=" & file)
        Return provider
    End Function

    Private Shared Function Scalar(provider As SqliteSolveZoProvider, sql As String, ParamArray args() As Object) As Long
        Dim tran = provider.BeginNoTransaction()
        Try
            Dim cmd As New SqlTransactionCommand(tran, provider, sql)
            For i = 0 To args.Length - 2 Step 2
                cmd.AddNamedParameter(CStr(args(i)), args(i + 1))
            Next
            Return cmd.ExecuteScalarInt64(0)
        Finally
            tran.Finish()
        End Try
    End Function

    ''' <summary>Adds a visitor and its visit; returns the visitor id.</summary>
    Private Shared Function AddVisit(provider As SqliteSolveZoProvider, name As String, start As Object, finish As Object, prebook As Object) As Long
        Dim tran = provider.BeginTransaction()
        Dim cmd As New SqlTransactionCommand(tran, provider, "INSERT INTO visitor (fullname, company, email) VALUES (@fullname, N'ACME', N'x@example.org')")
        cmd.AddNamedParameter("fullname", name)
        cmd.ExecuteNonQuery()
        Dim visitorId = SqlUtils.GetIdentity(tran, provider)
        cmd = New SqlTransactionCommand(tran, provider, "INSERT INTO visitoccasion (visitorid, hostid, locationid, starttime2, endtime, vaildtotime, preebookvisitdate, isvalidated) " &
                                        "VALUES (@visitorid, 0, 1, @start, @finish, @finish, @prebook, 1)")
        cmd.AddNamedParameter("visitorid", visitorId)
        cmd.AddNamedParameter("start", start)
        cmd.AddNamedParameter("finish", finish)
        cmd.AddNamedParameter("prebook", prebook)
        cmd.ExecuteNonQuery()
        tran.Commit()
        Return visitorId
    End Function

    Private Shared Function Fingerprint(provider As SqliteSolveZoProvider) As String
        Return String.Join(",", {"SELECT COUNT(*) FROM INFORMATION_SCHEMA.COLUMNS", "SELECT COUNT(*) FROM xmlconfigdata", "SELECT COUNT(*) FROM grouprolecommand",
                                 "SELECT COUNT(*) FROM [group]", "SELECT COUNT(*) FROM location", "SELECT COUNT(*) FROM survey"}.Select(Function(q) Scalar(provider, q)))
    End Function

    <Fact>
    Public Sub Setup_RunsEveryUpgradeStep_AndASecondSetupChangesNothing()
        Dim provider = NewDatabase()
        Assert.Equal(139L, Scalar(provider, "SELECT MAX(configversion) FROM xmlconfigdata WHERE configkey = 'storageversion'"))
        Assert.Equal(1L, Scalar(provider, "SELECT COUNT(*) FROM [group] WHERE ismobileuseronly = 1"))
        Dim before = Fingerprint(provider)

        provider.Setup(provider.GetConnectionString())
        provider.UpdateSetup(provider.GetConnectionString())

        Assert.Equal(before, Fingerprint(provider))
    End Sub

    <Fact>
    Public Sub GetVisitStatusCount_CountsSignedInPrebookedAndSignedOutVisits()
        Dim provider = NewDatabase()
        AddVisit(provider, "In", Date.Now.AddMinutes(-30), Nothing, Nothing)
        AddVisit(provider, "Prebooked", Nothing, Nothing, Date.Now.AddDays(1))
        AddVisit(provider, "Out", Date.Now.AddMinutes(-20), Date.Now.AddMinutes(-10), Nothing)

        Dim options As New IVisitOccasionServices.GetVisitStatusCountOptions With {.LocationID = 1, .IsViewPrebookedVisit = True}
        Dim bs As New BsOccasionGetVisitStatusCount(options)
        Call New ServiceSession().ExecuteDataContextService(bs)

        Assert.Equal(1, bs.Result.ActiveVisitCount)
        Assert.Equal(2, bs.Result.TodaysVisitCount)
        Assert.Equal(1, bs.Result.PrebookVisitCount)
        Assert.Equal(0, bs.Result.TempLogoutCount)
        Assert.Equal(0, bs.Result.OldVisitCount)
    End Sub

    <Fact>
    Public Sub DeleteByVisitor_RemovesOnlyThatVisitorsVisits()
        Dim provider = NewDatabase()
        Dim gone = AddVisit(provider, "Gone", Date.Now, Nothing, Nothing)
        Dim kept = AddVisit(provider, "Kept", Date.Now, Nothing, Nothing)

        Call New ServiceSession().ExecuteService(New BsOccasionDeleteByVisitor(gone))

        Assert.Equal(0L, Scalar(provider, "SELECT COUNT(*) FROM visitoccasion WHERE isrowdeleted = 0 AND visitorid = @v", "v", gone))
        Assert.Equal(1L, Scalar(provider, "SELECT COUNT(*) FROM visitoccasion WHERE isrowdeleted = 0 AND visitorid = @v", "v", kept))
    End Sub

    <Fact>
    Public Sub MakeAnonymous_BlanksTheVisitorOfOldVisitsOnly()
        Dim provider = NewDatabase()
        Dim old = AddVisit(provider, "Old", Date.Now.AddDays(-41), Date.Now.AddDays(-40), Nothing)
        Dim recent = AddVisit(provider, "Recent", Date.Now.AddHours(-2), Date.Now.AddHours(-1), Nothing)

        Call New ServiceSession().ExecuteService(New BsOccasionMakeAnonymous(30))

        Assert.Equal(1L, Scalar(provider, "SELECT COUNT(*) FROM visitor WHERE id = @v AND fullname = '' AND company = '' AND email = ''", "v", old))
        Assert.Equal(1L, Scalar(provider, "SELECT COUNT(*) FROM visitor WHERE id = @v AND fullname = 'Recent' AND company = 'ACME'", "v", recent))
        Assert.Equal(1L, Scalar(provider, "SELECT COUNT(*) FROM visitoccasion WHERE visitorid = @v AND isanonymoused = 1", "v", old))
    End Sub

End Class
