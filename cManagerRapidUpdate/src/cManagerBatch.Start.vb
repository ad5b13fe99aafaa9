Imports SOLMELIN
Imports cManagerCommon

Partial Public Class cManagerBatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The run modes, one a job. The mode chosen on the command line is also the log file's suffix.
    ''' </summary>
    Public Shared ReadOnly RunModes As String() = {"ClaimsPortal", "OIC", "ClosedCases", "CaseDeletion", "beAInbox", "beAOutbox", "Bundesbank", "BankHolidays", "Xero"}
    Public Const Usage As String = "cManagerRapidUpdate <RunMode> [/company:<[Company Name]>] [/settings] [/hospitals] [/forceunlock] [/insurers] [/notifications] [/claimslist] [/bundesbankurl:<URL>]" & vbCrLf &
                                   "RunMode: ClaimsPortal, OIC, ClosedCases, CaseDeletion, beAInbox, beAOutbox, Bundesbank, BankHolidays or Xero. /settings alone opens the settings only."

    Private mArguments As String()
    Public RunMode As String = ""
    Public CompanyToProcess As String = Nothing
    Public DisplaySettings As Boolean = False
    Public ClaimsPortalHospitals As Boolean = False
    Public ClaimsPortalForceUnlock As Boolean = False
    Public ClaimsPortalInsurerOrganisations As Boolean = False
    Public ClaimsPortalNotifications As Boolean = False
    Public ClaimsPortalClaimsList As Boolean = False
    Public BundesbankURL As String = ""
    ''' <summary>0 when the run mode ran, 1 when the settings could not be read or the job failed to start, 2 when the arguments are wrong.</summary>
    Public ExitCode As Integer = 0

    <STAThread()> _
    Public Shared Function Main(ByVal pArgs As String()) As Integer
        Application.EnableVisualStyles()
        Dim lBatch As New cManagerBatch(pArgs)
        Application.Run(lBatch)
        Return lBatch.ExitCode
    End Function

    Public Sub New(ByVal pArgs As String())
        Me.New()
        mArguments = pArgs
    End Sub

    ''' <summary>
    ''' Reads the command line: the run mode (one of RunModes, any case), /company: the start of the
    ''' company database entry to use (e.g. [Default Branch]), /settings to open the settings
    ''' dialog, the five claims portal switches (none given means all five) and /bundesbankurl:,
    ''' which the Bundesbank mode needs. False when the arguments are wrong.
    ''' </summary>
    Public Function ReadArguments(ByVal pArgs As String()) As Boolean
        For Each lArg As String In pArgs
            If lArg.StartsWith("/") Then
                Dim lValue As String = If(lArg.Contains(":"), lArg.Substring(lArg.IndexOf(":") + 1), "")
                Select Case lArg.Split(":"c)(0).ToLower
                    Case "/company" : CompanyToProcess = lValue
                    Case "/settings" : DisplaySettings = True
                    Case "/hospitals" : ClaimsPortalHospitals = True
                    Case "/forceunlock" : ClaimsPortalForceUnlock = True
                    Case "/insurers" : ClaimsPortalInsurerOrganisations = True
                    Case "/notifications" : ClaimsPortalNotifications = True
                    Case "/claimslist" : ClaimsPortalClaimsList = True
                    Case "/bundesbankurl" : BundesbankURL = lValue
                    Case Else : Return False
                End Select
            Else
                If RunMode <> "" Then Return False
                RunMode = RunModes.FirstOrDefault(Function(m) String.Equals(m, lArg, StringComparison.OrdinalIgnoreCase))
                If RunMode Is Nothing Then RunMode = "" : Return False
            End If
        Next
        If Not (ClaimsPortalHospitals Or ClaimsPortalForceUnlock Or ClaimsPortalInsurerOrganisations Or ClaimsPortalNotifications Or ClaimsPortalClaimsList) Then
            ClaimsPortalHospitals = True
            ClaimsPortalForceUnlock = True
            ClaimsPortalInsurerOrganisations = True
            ClaimsPortalNotifications = True
            ClaimsPortalClaimsList = True
        End If
        If RunMode = "" Then Return DisplaySettings
        If RunMode = "Bundesbank" And BundesbankURL = "" Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Runs once the window is on screen: arguments, settings, the system SMTP details for the error
    ''' reports, the batch user, then the run mode's job; the log is flushed and the form closes.
    ''' </summary>
    Private Sub cManagerBatch_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If Not ReadArguments(mArguments) Then
            Console.Error.WriteLine(Usage)
            ExitCode = 2
            Me.Close()
            Return
        End If
        Application.DoEvents()
        Try
            readSettings(CompanyToProcess, DisplaySettings)
        Catch ex As Exception
            ' readSettings has put the error in the status text; without settings there is no log folder.
            Console.Error.WriteLine(txtStatus.Text)
            ExitCode = 1
            Me.Close()
            Return
        End Try
        If RunMode = "" Then
            Me.Close()
            Return
        End If

        Try
            ' The system SMTP server, user and password are held encrypted in the code 9000 parameters.
            s = cManagerSettings.gParameters.Where(Function(x) x.Code = 9000 AndAlso x.ID = "SystemSMTPServer").Select(Function(x) x.CharValue).FirstOrDefault
            u = cManagerSettings.gParameters.Where(Function(x) x.Code = 9000 AndAlso x.ID = "SystemEmailUserName").Select(Function(x) x.CharValue).FirstOrDefault
            p = cManagerSettings.gParameters.Where(Function(x) x.Code = 9000 AndAlso x.ID = "SystemEmailPassword").Select(Function(x) x.CharValue).FirstOrDefault
            port = cManagerSettings.gSystemSMTPServerPort
            SecureSSL = cManagerSettings.gSystemSMTPServerUseSSL

            Dim lLatestAppVersion As Integer
            cManagerSettings.gUser.ID = "BATCH"
            cManagerSettings.gUser.GetDetails(cManagerSettings.gConn, False, False, cManagerSettings.gAppVersionNumber, lLatestAppVersion)

            txtStatus.Text &= Now.ToString & " cManagerRapidUpdate " & RunMode & " started" & Environment.NewLine
            Select Case RunMode
                Case "ClaimsPortal"
                    ProcessClaimsPortal(RunMode, ClaimsPortalHospitals, ClaimsPortalForceUnlock, ClaimsPortalInsurerOrganisations, ClaimsPortalNotifications, ClaimsPortalClaimsList, cManagerSettings.gUser)
                Case "OIC"
                    ProcessOICPortal(cManagerSettings.gUser)
                Case "ClosedCases"
                    ProcessClosedCases(RunMode)
                Case "CaseDeletion"
                    IdentifyCasesForDeletion(RunMode, cManagerSettings.gUser)
                    ResetExpiredCaseDeletionPostponements(RunMode)
                    DeleteCasesConfirmedForDeletion(RunMode, cManagerSettings.gUser)
                Case "beAInbox"
                    ProcessBeaInboxMessages()
                Case "beAOutbox"
                    ' The outbox reads the user list that the inbox loads.
                    If cManagerSettings.gAllUsers Is Nothing Then
                        cManagerSettings.gAllUsers = Utilities.GetUserList(cManagerSettings.gConn, False)
                    End If
                    ProcessbeAOutboxMessages()
                Case "Bundesbank"
                    UpdateBundesBankInterestRates(cManagerSettings.gConn, cManagerSettings.gUser, BundesbankURL)
                Case "BankHolidays"
                    ProcessUKBankHolidays(cManagerSettings.gUser)
                Case "Xero"
                    ProcessXeroData(cManagerSettings.gUser)
            End Select
            txtStatus.Text &= Now.ToString & " cManagerRapidUpdate " & RunMode & " finished" & Environment.NewLine
        Catch ex As Exception
            txtStatus.Text &= Now.ToString & " An Error has occurred " & ex.Message & Environment.NewLine
            txtStatus.Text &= ex.StackTrace & Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", False, False, "BatchUser", cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor + "." + cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, Nothing, NorteVo.TDES.DecryptString(s), port, SecureSSL, NorteVo.TDES.DecryptString(u), NorteVo.TDES.DecryptString(p))
            ExitCode = 1
        End Try
        FlushLogFile(RunMode)
        Me.Close()
    End Sub

End Class
