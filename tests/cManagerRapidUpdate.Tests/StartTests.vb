Imports System.Windows.Forms
Imports cManagerRapidUpdate

''' <summary>
''' The program's start: a run mode's job through the batch form, and the command line rules.
''' The form needs a display (run under xvfb-run); the job needs the database stand-in
''' (database/run-db.sh; TDS_PORT and CASE_DB as there).
''' </summary>
Public Class StartTests

    ''' <summary>
    ''' Tests drive cManagerBatch in two ways. One calls ReadArguments alone and checks the run
    ''' mode, company, URL and switches it reads. The other builds the form from arguments and runs
    ''' it with Application.Run, then checks its ExitCode and the server and database names left in
    ''' the shared cManagerSettings globals. Those globals persist between tests, so a test that
    ''' asserts on them sets them first.
    ''' </summary>
    <Fact>
    Public Sub ClosedCasesRunWritesItsLog()
        ' RunJob: exit code 0 and "ClosedCases finished" in the log.
        Dim lLog As String = RunJob("ClosedCases")

        Assert.Equal("127.0.0.1," & TdsPort, cManagerCommon.cManagerSettings.gSQLServerName)
        Assert.Contains("ClosedCases started", lLog)
    End Sub

    <Fact>
    Public Sub WithoutACompanyTheSelectedEntryIsUsed()
        SetUserSettings()
        ' The entry put at the head of the list names olddb, yet the run below must still end on
        ' CaseDb.
        Global.cManagerRapidUpdate.My.MySettings.Default.CompanyDatabaseList.Insert(0, "[Old Company].[127.0.0.1,1].[olddb].[].[].[None]")
        ' As at the program's start: no database read yet.
        cManagerCommon.cManagerSettings.gSQLServerName = ""
        ' Both are cleared so the CaseDb asserted below can only come from this run, not from an
        ' earlier test.
        cManagerCommon.cManagerSettings.gSQLDatabaseName = ""
        Dim lBatch As New cManagerBatch({"ClosedCases"})
        ' Application.Run blocks until the form closes, so ExitCode is read only once the job has
        ' ended.
        Application.Run(lBatch)

        Assert.Equal(0, lBatch.ExitCode)
        Assert.Equal(CaseDb, cManagerCommon.cManagerSettings.gSQLDatabaseName)
    End Sub

    <Fact>
    Public Sub RunModeCompanyAndSettingsAreRead()
        Dim lBatch As cManagerBatch = New cManagerBatch()
        ' The lower-case "closedcases" comes back as "ClosedCases", so run modes match without
        ' regard to case.
        Assert.True(lBatch.ReadArguments({"closedcases", "/company:[Default Branch]", "/settings"}))
        Assert.Equal("ClosedCases", lBatch.RunMode)
        Assert.Equal("[Default Branch]", lBatch.CompanyToProcess)
        Assert.True(lBatch.DisplaySettings)

        lBatch = New cManagerBatch()
        Assert.True(lBatch.ReadArguments({"Bundesbank", "/bundesbankurl:http://127.0.0.1:8080/rates"}))
        Assert.Equal("http://127.0.0.1:8080/rates", lBatch.BundesbankURL)
        ' Without /company, CompanyToProcess stays Nothing rather than empty.
        Assert.Null(lBatch.CompanyToProcess)

        lBatch = New cManagerBatch()
        Assert.True(lBatch.ReadArguments({"/settings"}))
        ' A switch given without a run mode is accepted and leaves RunMode empty.
        Assert.Equal("", lBatch.RunMode)
    End Sub

    <Fact>
    Public Sub ClaimsPortalSwitchesDefaultToAllFive()
        Dim lBatch As cManagerBatch = New cManagerBatch()
        Assert.True(lBatch.ReadArguments({"ClaimsPortal"}))
        Assert.True(lBatch.ClaimsPortalHospitals AndAlso lBatch.ClaimsPortalForceUnlock AndAlso lBatch.ClaimsPortalInsurerOrganisations AndAlso lBatch.ClaimsPortalNotifications AndAlso lBatch.ClaimsPortalClaimsList)

        lBatch = New cManagerBatch()
        ' Naming any switch turns off the unnamed ones, and "/CLAIMSLIST" shows that switch names
        ' ignore case.
        Assert.True(lBatch.ReadArguments({"ClaimsPortal", "/notifications", "/CLAIMSLIST"}))
        Assert.False(lBatch.ClaimsPortalHospitals Or lBatch.ClaimsPortalForceUnlock Or lBatch.ClaimsPortalInsurerOrganisations)
        Assert.True(lBatch.ClaimsPortalNotifications AndAlso lBatch.ClaimsPortalClaimsList)
    End Sub

    <Theory>
    <InlineData("")>
    <InlineData("Payroll")>
    <InlineData("OIC Xero")>
    <InlineData("OIC /verbose")>
    <InlineData("Bundesbank")>
    Public Sub WrongArgumentsAreRefused(ByVal pCommandLine As String)
        Assert.False(New cManagerBatch().ReadArguments(pCommandLine.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)))
    End Sub

    <Fact>
    Public Sub WrongArgumentsCloseWithExitCode2()
        Dim lBatch As cManagerBatch = New cManagerBatch({"Payroll"})
        Application.Run(lBatch)
        ' Refused arguments still let the form close, with exit code 2 instead of 0.
        Assert.Equal(2, lBatch.ExitCode)
    End Sub

End Class
