Imports System.Collections.Specialized
Imports System.IO
Imports System.Windows.Forms
Imports cManagerRapidUpdate

''' <summary>
''' The program's start: a run mode's job through the batch form, and the command line rules.
''' The form needs a display (run under xvfb-run); the job needs the database stand-in
''' (database/run-db.sh; TDS_PORT and CASE_DB as there).
''' </summary>
Public Class StartTests

    Private Shared Function NewBatch(ParamArray pArgs As String()) As cManagerBatch
        Return New cManagerBatch(pArgs)
    End Function

    <Fact>
    Public Sub ClosedCasesRunWritesItsLog()
        Dim lPort As String = If(Environment.GetEnvironmentVariable("TDS_PORT"), "14330")
        Dim lDatabase As String = If(Environment.GetEnvironmentVariable("CASE_DB"), "cmanager")
        Dim lSettings = Global.cManagerRapidUpdate.My.MySettings.Default
        lSettings.UpgradeSettings = False
        lSettings.TrainingMode = False
        lSettings.CompanyDatabaseList = New StringCollection From {
            "[Test Company].[127.0.0.1," & lPort & "].[" & lDatabase & "].[" & NorteVo.TDES.EncryptString("sa") & "].[" & NorteVo.TDES.EncryptString("sa") & "].[None]***Selected***"}

        Dim lBatch As cManagerBatch = NewBatch("ClosedCases", "/company:[Test Company]")
        Application.Run(lBatch)

        Assert.Equal(0, lBatch.ExitCode)
        Assert.Equal("127.0.0.1," & lPort, cManagerCommon.cManagerSettings.gSQLServerName)
        Dim lLogFile As String = cManagerCommon.cManagerSettings.gCMSPathSystem & "\cManagerRapidUpdate_ClosedCases.log"
        Dim lLog As String = File.ReadAllText(lLogFile)
        File.Delete(lLogFile)
        Assert.Contains("ClosedCases started", lLog)
        Assert.Contains("ClosedCases finished", lLog)
    End Sub

    <Fact>
    Public Sub RunModeCompanyAndSettingsAreRead()
        Dim lBatch As cManagerBatch = NewBatch()
        Assert.True(lBatch.ReadArguments({"closedcases", "/company:[Default Branch]", "/settings"}))
        Assert.Equal("ClosedCases", lBatch.RunMode)
        Assert.Equal("[Default Branch]", lBatch.CompanyToProcess)
        Assert.True(lBatch.DisplaySettings)

        lBatch = NewBatch()
        Assert.True(lBatch.ReadArguments({"Bundesbank", "/bundesbankurl:http://127.0.0.1:8080/rates"}))
        Assert.Equal("http://127.0.0.1:8080/rates", lBatch.BundesbankURL)
        Assert.Null(lBatch.CompanyToProcess)

        lBatch = NewBatch()
        Assert.True(lBatch.ReadArguments({"/settings"}))
        Assert.Equal("", lBatch.RunMode)
    End Sub

    <Fact>
    Public Sub ClaimsPortalSwitchesDefaultToAllFive()
        Dim lBatch As cManagerBatch = NewBatch()
        Assert.True(lBatch.ReadArguments({"ClaimsPortal"}))
        Assert.True(lBatch.ClaimsPortalHospitals AndAlso lBatch.ClaimsPortalForceUnlock AndAlso lBatch.ClaimsPortalInsurerOrganisations AndAlso lBatch.ClaimsPortalNotifications AndAlso lBatch.ClaimsPortalClaimsList)

        lBatch = NewBatch()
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
        Assert.False(NewBatch().ReadArguments(pCommandLine.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)))
    End Sub

    <Fact>
    Public Sub WrongArgumentsCloseWithExitCode2()
        Dim lBatch As cManagerBatch = NewBatch("Payroll")
        Application.Run(lBatch)
        Assert.Equal(2, lBatch.ExitCode)
    End Sub

End Class
