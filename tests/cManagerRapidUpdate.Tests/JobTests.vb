Imports System.Collections.Specialized
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports cManagerCommon
Imports cManagerRapidUpdate
Imports SOLMELIN

' The jobs share cManagerSettings' globals and the one message loop: one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the batch form for a run mode as the program does, against the stand-ins: the database
''' (database/run-db.sh; TDS_PORT, CASE_DB) and the web services (stubs/WebServices/run.sh; WS_PORT),
''' pointed at them the way scripts/start.sh does. The form needs a display (xvfb-run).
''' </summary>
Friend Module Jobs

    Friend ReadOnly TdsPort As String = If(Environment.GetEnvironmentVariable("TDS_PORT"), "14330")
    Friend ReadOnly CaseDb As String = If(Environment.GetEnvironmentVariable("CASE_DB"), "cmanager")
    Friend ReadOnly Conn As String = "Server=127.0.0.1," & TdsPort & ";database=" & CaseDb & ";uid=sa;pwd=sa"
    Friend ReadOnly WS As String = "http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("WS_PORT"), "18480")
    Private mPointed As Boolean

    Friend Sub Exec(pSql As String, ParamArray pValues As Object())
        Scalar(pSql, pValues)
    End Sub

    Friend Function Scalar(pSql As String, ParamArray pValues As Object()) As Object
        Using lConn As New Data.SqlClient.SqlConnection(Conn), lCmd As New Data.SqlClient.SqlCommand(pSql, lConn)
            For i As Integer = 0 To pValues.Length - 1
                lCmd.Parameters.AddWithValue("@p" & i, pValues(i))
            Next
            lConn.Open()
            Return lCmd.ExecuteScalar()
        End Using
    End Function

    Friend Sub SetParm(pCode As Integer, pID As String, pValue As String, Optional pSubID As String = "")
        Call New Parm With {.Code = pCode, .ID = pID, .SubID = pSubID, .CharValue = pValue}.UpdateParmRecord(Conn, Nothing, "SYSTEM", True)
    End Sub

    Friend Function ParmValue(pCode As Integer, pID As String, Optional pSubID As String = "") As String
        Return CStr(Scalar("SELECT CharValue FROM Parms WHERE Code = @p0 AND ID = @p1 AND SubID = @p2", pCode, pID, pSubID))
    End Function

    ''' <summary>A folder the system parameters name (code 9000 CMSPathOpen, CMSPathClosed, CMSPathSystem, SecureMailPath).</summary>
    Friend Function SystemFolder(pID As String) As String
        Return ParmValue(9000, pID)
    End Function

    Friend Function RepoFile(pRelative As String, <CallerFilePath> Optional pHere As String = "") As String
        Return Path.GetFullPath(Path.Combine(Path.GetDirectoryName(pHere), "..", "..", pRelative))
    End Function

    ''' <summary>Parameter rows, as scripts/start.sh writes them: the token endpoints, the client IDs (encrypted), the beA test user.</summary>
    Private Sub PointAtStandIns()
        If mPointed Then Return
        SetParm(6, "AUTHURL", WS & "/claimsportal/oauth/token")
        SetParm(6, "CLIENTID", NorteVo.TDES.EncryptString("CMANAGER-CP-TEST"))
        SetParm(6, "CLIENTSECRET", NorteVo.TDES.EncryptString("cp-test-secret"))
        SetParm(6, "URL", WS)
        SetParm(6, "APIVERSION_RTA", "1")
        SetParm(6, "APIVERSION_ELPL", "1")
        SetParm(6, "URL_A2A", WS & "/claimsportal/soap/pip")
        SetParm(6, "URL_ELPL", WS & "/claimsportal/soap/elpl")
        SetParm(6, "RAPIDUSER", "CMPORTAL01|||||portal-test-pass\\\\\CMPORTAL01")
        Exec("UPDATE Users SET AlternateID = @p0 WHERE ID = 'BATCH'", "CMPORTAL01")
        SetParm(9000, "UseClaimsPortalAPIs", "TRUE")
        SetParm(200019, "AUTHURL", WS & "/oic/oauth/token")
        SetParm(200019, "CLIENTID", NorteVo.TDES.EncryptString("CMANAGER-OIC-TEST"))
        SetParm(200019, "CLIENTSECRET", NorteVo.TDES.EncryptString("oic-test-secret"))
        SetParm(200019, "URL", WS & "/oic")
        SetParm(200019, "FILEURL", WS & "/oic-files")
        SetParm(200054, "ClientID", NorteVo.TDES.EncryptString("CMANAGER-XERO-TEST"))
        SetParm(200054, "ClientSecret", NorteVo.TDES.EncryptString("xero-test-secret"))
        For Each lRow As String() In {({"Scope", ""}), ({"TenantID", ""}), ({"InvoicesACs", "200,310"}), ({"BankTransACs", "310,800"})}
            SetParm(200054, lRow(0), lRow(1))
        Next
        ' The program's appSettings XeroApiBaseURL and XeroIdentityURL, set here: under Mono the test host's
        ' appSettings give way to xunit.console.exe.config once a library's My.Settings has been read.
        Xero.NetStandard.OAuth2.Config.XeroEndpoints.ApiBaseUrl = WS & "/xero/api.xro/2.0"
        Xero.NetStandard.OAuth2.Config.XeroEndpoints.IdentityTokenUrl = WS & "/xero/identity/connect/token"
        SetParm(19, "URL", WS & "/bea/")
        SetParm(19, "BEXIDENT", NorteVo.TDES.EncryptString("CMANAGER-BEA-TEST"))
        SetParm(19, "UNC", "")
        ' The beA test user BEATEST: the held postbox's SafeID and, as Users.Certificate, the test key and certificate as PKCS#12.
        Dim lP12 As String = Path.GetTempFileName()
        Using lOpenssl As Process = Process.Start(New ProcessStartInfo("openssl", "pkcs12 -export -in """ & RepoFile("stubs/WebServices/bea-test-user.pem") & """ -out """ & lP12 & """ -passout pass: -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1") With {.UseShellExecute = False})
            lOpenssl.WaitForExit()
        End Using
        Exec("DELETE FROM Users WHERE ID = @p0", "BEATEST")
        Exec("INSERT INTO Users (ID, Surname, Forename, FeeEarner, Revoked, SecureID, Certificate, LastUpdatedTime, LastUpdatedUser) VALUES (@p0, 'Anwalt', 'Test', 'Y', 'N', @p1, @p2, NOW(3), 'SYSTEM')",
             "BEATEST", "DE.BRAK.TEST.1001", File.ReadAllBytes(lP12))
        File.Delete(lP12)
        mPointed = True
    End Sub

    ''' <summary>The user settings the program reads: the company database entry, the test-system flag (no WaitABit pauses) and the download URLs.</summary>
    Friend Sub SetUserSettings()
        PointAtStandIns()
        Dim lSettings = Global.cManagerRapidUpdate.My.MySettings.Default
        lSettings.UpgradeSettings = False
        lSettings.TrainingMode = False
        lSettings.TestSystem = True
        lSettings.BankHolidaysURL = WS & "/bank-holidays.json"
        lSettings.InsurerListBaseURL = WS & "/lists/"
        lSettings.OrgListBaseURL = WS & "/lists/"
        lSettings.CompanyDatabaseList = New StringCollection From {
            "[Test Company].[127.0.0.1," & TdsPort & "].[" & CaseDb & "].[" & NorteVo.TDES.EncryptString("sa") & "].[" & NorteVo.TDES.EncryptString("sa") & "].[None]***Selected***"}
    End Sub

    ''' <summary>Runs the run mode through the batch form (exit code 0 expected) and returns what it logged in this run.</summary>
    Friend Function RunJob(pRunMode As String, ParamArray pArgs As String()) As String
        SetUserSettings()
        Dim lLogFile As String = Path.Combine(SystemFolder("CMSPathSystem"), "cManagerRapidUpdate_" & pRunMode & ".log")
        File.Delete(lLogFile)
        Dim lBatch As New cManagerBatch({pRunMode, "/company:[Test Company]"}.Concat(pArgs).ToArray)
        Application.Run(lBatch)
        Dim lLog As String = File.ReadAllText(lLogFile)
        Assert.True(lBatch.ExitCode = 0, lLog)
        Assert.Contains(pRunMode & " finished", lLog)
        Return lLog
    End Function

    ''' <summary>A new case of the batch user (type T), its folder under the open cases folder.</summary>
    Friend Function NewCase() As SOLMELIN.Case
        Dim lCase As New SOLMELIN.Case With {
            .CaseType = "T", .CaseSubType = "A", .Incident = New Date(2024, 5, 1), .FeeEarnerID = "BATCH", .SupervisorID = "BATCH",
            .ProcessInd = "N"c, .CaseSource = "Test", .BranchID = 1, .Description = "Job test case"}
        lCase.Add(Conn, "BATCH", SystemFolder("CMSPathOpen"), SystemFolder("CMSPathClosed"), False, New List(Of String))
        Return lCase
    End Function

    ''' <summary>The beA test user BEATEST, with the parameters that bEA reads (SaveMessageToOutbox) loaded.</summary>
    Friend Function BeATestUser() As User
        SetUserSettings()
        cManagerSettings.gConn = Conn
        FormSubs.readDBSettings(False, Nothing, False)
        Dim lUser As New User With {.ID = "BEATEST"}
        lUser.GetDetails(Conn, False, False, 0, 0)
        Return lUser
    End Function

    Friend Function Stamp(pTime As Date) As String
        Return pTime.ToString("yyyyMMdd'T'HHmmss") & ".000 GMT"
    End Function

End Module

''' <summary>One test a run mode: the job's effect on the database, the files or the outcome lines of its log.</summary>
Public Class JobTests

    <Fact>
    Public Sub CaseDeletionMarksResetsAndDeletes()
        SetUserSettings()
        Dim lOld As SOLMELIN.Case = NewCase(), lConfirmed As SOLMELIN.Case = NewCase(), lPostponed As SOLMELIN.Case = NewCase()
        Exec("UPDATE Cases SET Status = 'CLOSED', `Close` = @p1 WHERE ID = @p0", lOld.ID, Now.AddYears(-7))
        Exec("INSERT INTO CaseDeleteActions (CaseID, Status, RequestedBy, RequestedTime, ConfirmDelete) VALUES (@p0, 'C', 'BATCH', @p1, 1)", lConfirmed.ID, Now.AddDays(-1))
        Exec("INSERT INTO CaseDeleteActions (CaseID, Status, RequestedBy, RequestedTime, PostponeDelete, ActionDate, ActionComments, ActionUserID) VALUES (@p0, 'Z', 'BATCH', @p1, 1, @p1, 'Awaiting appeal', 'BATCH')", lPostponed.ID, Now.AddMonths(-7))
        Dim lConfirmedFolder As String = Path.Combine(SystemFolder("CMSPathOpen"), "Case " & lConfirmed.ID)
        Assert.True(Directory.Exists(lConfirmedFolder))

        Dim lLog As String = RunJob("CaseDeletion")

        Assert.Contains("Case Marked for Deletetion: " & lOld.ID, lLog)
        Assert.Equal("P", Scalar("SELECT Status FROM CaseDeleteActions WHERE CaseID = @p0", lOld.ID))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Cases WHERE ID = @p0", lConfirmed.ID)))
        Assert.False(Directory.Exists(lConfirmedFolder))
        Assert.Equal("P", Scalar("SELECT Status FROM CaseDeleteActions WHERE CaseID = @p0", lPostponed.ID))
        Assert.Contains("Reason it was originally postponed: Awaiting appeal", CStr(Scalar("SELECT Task FROM Tasks WHERE CaseID = @p0 AND UserID = 'BATCH'", lPostponed.ID)))
    End Sub

    <Fact>
    Public Sub BankHolidaysAddsTheMissingYear()
        SetUserSettings()
        Dim lNextYear As Integer = Today.Year + 1
        Exec("DELETE FROM BankHolidays WHERE HolidayDate >= @p0", New Date(lNextYear, 1, 1))

        RunJob("BankHolidays")

        ' England and Wales: eight a year, each date once.
        Dim lDates As List(Of Date) = Utilities.GetBankHolidays(Conn, False)
        Assert.Equal(8, lDates.Where(Function(d) d.Year = lNextYear).Count)
        Assert.Equal(8, lDates.Where(Function(d) d.Year = Today.Year).Count)
    End Sub

    <Fact>
    Public Sub BundesbankStoresEachRateChange()
        SetUserSettings()
        Exec("DELETE FROM Rates WHERE TypeOfRate = @p0", "DEINT")

        RunJob("Bundesbank", "/bundesbankurl:" & WS & "/bundesbank/basiszinssatz")

        ' The page's 13 half-years hold 7 changes of rate; the latest first.
        Dim lRates As List(Of Rate) = New Rate().GetAllRatesForType(Conn, "DEINT")
        Assert.Equal(7, lRates.Count)
        Assert.Equal(New Date(2025, 7, 1), lRates(0).EffectiveFrom)
        Assert.Equal(1.27D, lRates(0).Rate1.Value)
    End Sub

    <Fact>
    Public Sub XeroPostsCaseInvoicesAndPayments()
        SetUserSettings()
        Exec("DELETE FROM Parms WHERE Code = 200054 AND ID = @p0", "LastRun")
        SetParm(200054, "LastRun", "", "1")
        Exec("DELETE FROM Transactions WHERE SourceTable = @p0", "X")

        Dim lLog As String = RunJob("Xero")

        Assert.Equal(-500D, CDec(Scalar("SELECT ValueNet FROM Transactions WHERE CaseID = 10001 AND SourceID = @p0", "0b6f7a3e-1c2d-4e5f-8a9b-000000000001::1a000000-0000-4000-8000-000000000011")))
        ' The paid invoice's line, which the invoices and the payments passes both post, is one transaction.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Transactions WHERE SourceTable = 'X' AND SourceID = @p0", "0b6f7a3e-1c2d-4e5f-8a9b-000000000001::1a000000-0000-4000-8000-000000000011")))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Transactions WHERE CaseID = 10002 AND SourceID LIKE @p0", "4b000000-0000-4000-8000-000000000002::%")))
        ' The office invoice is no case's.
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Transactions WHERE SourceID LIKE @p0", "0b6f7a3e-1c2d-4e5f-8a9b-000000000003%")))
        Assert.Contains("Updated Xero Last Run to " & ParmValue(200054, "LastRun", "1"), lLog)
    End Sub

    <Fact>
    Public Sub OICRaisesTasksForItsClaims()
        SetUserSettings()
        Dim lCase As SOLMELIN.Case = NewCase()
        Exec("UPDATE Cases SET AlternativeID = @p1 WHERE ID = @p0", lCase.ID, "OIC-10000001")
        SetParm(200021, "Notification", Stamp(Now.AddDays(-1)))
        SetParm(200021, "Assignment", Stamp(Now.AddDays(-1)))

        Dim lLog As String = RunJob("OIC")

        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Tasks WHERE CaseID = @p0 AND Task = @p1", lCase.ID, "Portal Notification: LiabilityDecisionDue")))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Tasks WHERE CaseID = @p0 AND Task = @p1", lCase.ID, "Portal Assignment: Upload the client's signed statement of truth")))
        Assert.Contains("Processing OIC Notification: OfferReceived Claim ID: OIC-10000002" & Environment.NewLine & "..........Claim not found on cManager Database", lLog)
        Assert.True(Date.ParseExact(ParmValue(200021, "Notification"), "yyyyMMdd'T'HHmmss'.000 GMT'", Globalization.CultureInfo.InvariantCulture) > Date.UtcNow.AddMinutes(-5))
    End Sub

    <Fact>
    Public Sub OICLeavesTheLockOfAUserWhoHasTheCaseOpen()
        SetUserSettings()
        Dim lCase As SOLMELIN.Case = NewCase()
        Exec("UPDATE Cases SET AlternativeID = @p1, ProcessInd = '1', LockUser = 'JSMITH' WHERE ID = @p0", lCase.ID, "OIC-10000099")
        Try
            Dim lLog As String = RunJob("OIC")

            Assert.Contains("Claim Not Processed. Case being updated by:  JSMITH", lLog)
            Assert.Equal("JSMITH", Convert.ToString(Scalar("SELECT LockUser FROM Cases WHERE ID = @p0", lCase.ID)))
        Finally
            Exec("UPDATE Cases SET ProcessInd = 'N', LockUser = NULL WHERE ID = @p0", lCase.ID)
        End Try
    End Sub

    <Fact>
    Public Sub ClaimsPortalLoadsTheInsurerListAndReadsTheClaimsList()
        SetUserSettings()
        SetParm(6, "InsurerListVersion_RTA", "")
        Exec("UPDATE Orgs SET Status = 'Inactive' WHERE AlternativeID = @p0", "I000101")
        Dim lCase As SOLMELIN.Case = PortalCase()

        Dim lLog As String = RunJob("ClaimsPortal")

        Assert.Equal("V1.0.2", ParmValue(6, "InsurerListVersion_RTA"))
        Assert.Equal("Active", Scalar("SELECT Status FROM Orgs WHERE AlternativeID = @p0 AND TypeOfOrganisation = 'Insurance'", "I000101"))
        Assert.Equal("Birch Insurance Plc (Birch Direct)", Scalar("SELECT Name FROM Orgs WHERE AlternativeID = @p0", "I000102"))
        Assert.Contains("Claim Not Found on cManager Database. Application ID ELPL000000002001", lLog)
        ' The case is found by the application ID before its "::" and activity GUID, and takes the claim's phase and GUID.
        Assert.Equal("LiabilityAdmitted", Scalar("SELECT Status FROM Cases WHERE ID = @p0", lCase.ID))
        Assert.Equal("RTA0000000001002::7D0F5A52-0C3E-4B1A-9D7E-1F6B2A3C4D02", Scalar("SELECT AlternativeID FROM Cases WHERE ID = @p0", lCase.ID))
        ' The claim's note (an attachment with no file name) is recorded, so the next run does not raise its task again.
        Assert.Equal("Note", Scalar("SELECT Type FROM CaseDocuments WHERE CaseID = @p0 AND DocumentID = @p1", lCase.ID, "0B6A1C70-4D7E-4A51-8F00-000000001002"))
    End Sub

    <Fact>
    Public Sub ClaimsPortalSoapPathUpdatesACaseFromTheClaimsList()
        SetUserSettings()
        Dim lCase As SOLMELIN.Case = PortalCase()
        SetParm(9000, "UseClaimsPortalAPIs", "FALSE")
        Try
            RunJob("ClaimsPortal", "/claimslist")
        Finally
            SetParm(9000, "UseClaimsPortalAPIs", "TRUE")
        End Try

        Assert.Equal("LiabilityAdmitted", Scalar("SELECT Status FROM Cases WHERE ID = @p0", lCase.ID))
        Assert.Equal("RTA0000000001002::7D0F5A52-0C3E-4B1A-9D7E-1F6B2A3C4D02", Scalar("SELECT AlternativeID FROM Cases WHERE ID = @p0", lCase.ID))
        Assert.Equal(New Date(2027, 1, 29), CDate(Scalar("SELECT raPIDTimeLimit FROM Cases WHERE ID = @p0", lCase.ID)))
    End Sub

    <Fact>
    Public Sub ClaimsPortalKeepsThePhaseOfAnUnacknowledgedDecisionTimeout()
        SetUserSettings()
        Dim lCase As SOLMELIN.Case = NewCase()
        Exec("UPDATE Cases SET AlternativeID = @p1, Status = 'Stage2SettlementPackDecision', ProcessInd = 'I' WHERE ID = @p0", lCase.ID, "RTA0000000001003::" & Guid.NewGuid().ToString.ToUpper)

        ' Another portal user holds the stand-in's claim, so the acknowledgement is refused.
        Dim lLog As String = RunJob("ClaimsPortal", "/claimslist")

        Assert.Contains("is locked by OTHERFIRM01", lLog)
        ' The case is not saved with the unacknowledged phase, so the next run acknowledges again.
        Assert.Equal("Stage2SettlementPackDecision", Scalar("SELECT Status FROM Cases WHERE ID = @p0", lCase.ID))
    End Sub

    ''' <summary>A case in the portal process whose AlternativeID holds the held claim RTA0000000001002 (liability admitted) with another activity GUID.</summary>
    Private Function PortalCase() As SOLMELIN.Case
        Dim lCase As SOLMELIN.Case = NewCase()
        Exec("UPDATE Cases SET AlternativeID = @p1, Status = 'ClaimSubmitted', ProcessInd = 'I' WHERE ID = @p0", lCase.ID, "RTA0000000001002::" & Guid.NewGuid().ToString.ToUpper)
        Return lCase
    End Function

    <Fact>
    Public Sub BeAInboxSavesTheMessage()
        SetUserSettings()
        ' The gateway moves a saved message out of the inbox: once saved, it is fetched again only when marked ReProcess.
        Dim lEml As String = Path.Combine(SystemFolder("SecureMailPath"), "90000001.eml")
        File.Delete(lEml)
        Exec("UPDATE CaseDocuments SET Status = 'ReProcess' WHERE DocumentID = @p0", "90000001")

        RunJob("beAInbox")

        Dim lDoc As New CaseDocument With {.DocumentID = "90000001"}
        lDoc.Read(Conn)
        Assert.Equal("Downloaded", lDoc.Status)
        Assert.Equal("BEATEST", lDoc.FeeEarnerID)
        Assert.Contains("Ladung zum Termin 12 C 345/24", File.ReadAllText(lEml))
        ' The AES-CBC attachment, decrypted with its own IV.
        Assert.Contains("Bitte bringen Sie die Unterlagen zum Termin mit.", File.ReadAllText(lEml))
    End Sub

    ''' <summary>
    ''' An urgent message to our own postbox, with our reference (the case number) and no court reference: saved
    ''' urgent, to the case that our reference names.
    ''' </summary>
    <Fact>
    Public Sub BeAInboxSavesAnUrgentMessageToTheCaseOfOurReference()
        Dim lUser As User = BeATestUser()
        Dim lCase As SOLMELIN.Case = NewCase()
        ' The receiver's reference is the sender's "your reference"; the court reference is the sender's own, left empty.
        Assert.True(New bEA().SaveMessageToOutbox(0, False, lUser, New List(Of String) From {"P - Test Anwalt || DE.BRAK.TEST.1001 ## Lawyer"},
                                                  "Eilantrag", "", lCase.ID & "/24", True, False, "Eilt.", New List(Of SOLMELIN.beA.Classes.Attachment)))

        RunJob("beAOutbox")
        RunJob("beAInbox")

        Assert.True(CBool(Scalar("SELECT Urgent FROM CaseDocuments WHERE CaseID = @p0 AND Type = 'SECUREMAIL'", lCase.ID)))
    End Sub

    <Fact>
    Public Sub BeAOutboxSendsTheMessage()
        Dim lUser As User = BeATestUser()
        ' A file under half a KB is sent: only an empty one is refused. It lies in the message's outbox folder (<CaseID>_<stamp>).
        Dim lFolder As String = SystemFolder("SecureMailPath") & "\Outbox\0_" & Now.ToString("yyMMddHHmmss")
        Dim lFile As String = lFolder & "\Schriftsatz.txt"
        Directory.CreateDirectory(lFolder)
        File.WriteAllText(lFile, "Klageerwiderung.")
        Dim lID As Integer
        Assert.True(New bEA().SaveMessageToOutbox(0, False, lUser, New List(Of String) From {"G - Amtsgericht Teststadt || DE.Justiz.TEST.2001 ## Court"},
                                                  "Klageerwiderung 12 C 345/24", "1/24", "12 C 345/24", False, False, "Anbei.",
                                                  New List(Of SOLMELIN.beA.Classes.Attachment) From {New SOLMELIN.beA.Classes.Attachment With {.Name = "Schriftsatz.txt", .Type = "Schriftsatz", .FullFileName = lFile}}, lID))

        ' A run confirms what an earlier run sent, then sends.
        Dim lLog As String = RunJob("beAOutbox")
        Dim lMessage As New beaMessage With {.ID = lID}
        lMessage.Read(Conn)
        Assert.True(lMessage.Status = "Sending", lMessage.Status & " " & lMessage.StatusMessage & Environment.NewLine & lLog)
        Assert.False(String.IsNullOrEmpty(lMessage.beAMessageID))

        Dim lConfirmLog As String = RunJob("beAOutbox")
        lMessage.Read(Conn)
        Assert.Equal("Sent", lMessage.Status)
        Assert.False(Directory.Exists(lFolder), lConfirmLog)
    End Sub

    ''' <summary>
    ''' The settings dialog (/settings alone): without the application setting SQLDatabaseName (the test host's
    ''' own) it offers the user tab only, showing the saved Alerts Frequency, and "Save Changes &amp; Exit" saves the company
    ''' database list.
    ''' </summary>
    <Fact>
    Public Sub SettingsDialogSavesTheCompanyDatabaseList()
        SetUserSettings()
        Global.cManagerRapidUpdate.My.MySettings.Default.AlertsFrequencyMinutes = 15
        Global.cManagerRapidUpdate.My.MySettings.Default.Save()
        Dim lAlerts As String = ""
        Dim lSecond As String = "[Second Company].[127.0.0.1," & TdsPort & "].[second].[" & NorteVo.TDES.EncryptString("sa") & "].[" & NorteVo.TDES.EncryptString("sa") & "].[None]"
        Dim lTabs As New List(Of String)
        Dim lTicks As Integer = 0
        Using lTimer As New Timer With {.Interval = 200}
            AddHandler lTimer.Tick, Sub()
                                        Dim lDialog As Form = Application.OpenForms.OfType(Of frmRegistry).FirstOrDefault
                                        If lDialog Is Nothing Then Return
                                        lTicks += 1
                                        If lTicks = 1 Then
                                            lTabs.AddRange(CType(lDialog.Controls.Find("TabControl1", True)(0), TabControl).TabPages.Cast(Of TabPage).Select(Function(t) t.Name))
                                            lAlerts = lDialog.Controls.Find("txtAlerts", True)(0).Text
                                            lDialog.Controls.Find("rchCompanyDatabase", True)(0).Text &= lSecond & Environment.NewLine
                                            CType(lDialog.Controls.Find("btnUserSave", True)(0), Button).PerformClick()
                                        ElseIf lTicks > 10 Then
                                            lDialog.Close()
                                        End If
                                    End Sub
            lTimer.Start()
            Dim lBatch As New cManagerBatch({"/settings", "/company:[Test Company]"})
            Application.Run(lBatch)
            Assert.Equal(0, lBatch.ExitCode)
        End Using

        Assert.Equal({"tabUserSettings"}, lTabs)
        Assert.Equal("15", lAlerts)
        Global.cManagerRapidUpdate.My.MySettings.Default.Reload()
        Assert.Contains(lSecond, Global.cManagerRapidUpdate.My.MySettings.Default.CompanyDatabaseList.Cast(Of String))
    End Sub

    ''' <summary>On a fresh machine (no company entry) the dialog opens, and the run goes on with the entry saved in it.</summary>
    <Fact>
    Public Sub SettingsDialogOnAFreshMachineGoesOnWithTheSavedEntry()
        SetUserSettings()
        Dim lEntry As String = Global.cManagerRapidUpdate.My.MySettings.Default.CompanyDatabaseList(0)
        Global.cManagerRapidUpdate.My.MySettings.Default.CompanyDatabaseList = New StringCollection
        cManagerSettings.gSQLServerName = ""
        Dim lTicks As Integer = 0
        Using lTimer As New Timer With {.Interval = 200}
            AddHandler lTimer.Tick, Sub()
                                        If Not Application.OpenForms.OfType(Of frmRegistry).Any Then Return
                                        lTicks += 1
                                        Dim lDialog As Form = Application.OpenForms.OfType(Of frmRegistry).First
                                        If lTicks = 1 Then
                                            lDialog.Controls.Find("rchCompanyDatabase", True)(0).Text = lEntry
                                            lDialog.BeginInvoke(New Action(AddressOf CType(lDialog.Controls.Find("btnUserSave", True)(0), Button).PerformClick))
                                        ElseIf lTicks > 10 Then
                                            ' A message box over the dialog (the fault) is closed with it.
                                            Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f IsNot cManagerBatch).ToList.ForEach(Sub(f) f.Close())
                                        End If
                                    End Sub
            lTimer.Start()
            Dim lBatch As New cManagerBatch({"ClosedCases"})
            Application.Run(lBatch)
            Assert.Equal(0, lBatch.ExitCode)
        End Using
        Assert.Equal("127.0.0.1," & TdsPort, cManagerSettings.gSQLServerName)
    End Sub

    ''' <summary>
    ''' What the settings dialog sets is saved and read back by the program's own settings (its exe.config, in an
    ''' application domain of its own), and a URL setting left at its default keeps it.
    ''' </summary>
    <Fact>
    Public Sub SettingsSaveKeepsTheDialogsAndTheURLSettings()
        Dim lExe As String = GetType(cManagerBatch).Assembly.Location
        ' The program's settings file, as scripts/start.sh names it: removed, so that the URL settings hold their defaults.
        Dim lHash As Byte() = Security.Cryptography.SHA1.Create().ComputeHash(Text.Encoding.UTF8.GetBytes("file://" & lExe))
        Dim lFolder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "cManagerRapidUpdate", "cManagerRapidUpdate.exe_Url_" & BitConverter.ToString(lHash).Replace("-", "").ToLower)
        If Directory.Exists(lFolder) Then Directory.Delete(lFolder, True)
        Dim lDomain As AppDomain = AppDomain.CreateDomain("cManagerRapidUpdate.exe", Nothing, New AppDomainSetup With {.ApplicationBase = Path.GetDirectoryName(lExe), .ConfigurationFile = lExe & ".config"})
        Try
            ' Wrong arguments end the program at once: the domain keeps it as the entry assembly, whose settings file is used.
            Assert.Equal(2, lDomain.ExecuteAssembly(lExe, {"Payroll"}))
            lDomain.DoCallBack(AddressOf SaveAndReloadSettings)
            Assert.Equal("True 15 https://www.gov.uk/bank-holidays.json", lDomain.GetData("Read"))
        Finally
            AppDomain.Unload(lDomain)
        End Try
    End Sub

    Private Shared Sub SaveAndReloadSettings()
        With Global.cManagerRapidUpdate.My.MySettings.Default
            .Debug = True
            .AlertsFrequencyMinutes = 15
            .Save()
            .Reload()
            AppDomain.CurrentDomain.SetData("Read", .Debug & " " & .AlertsFrequencyMinutes & " " & .BankHolidaysURL)
        End With
    End Sub

End Class
