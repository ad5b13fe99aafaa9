Option Explicit On

Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports NorteVo
Imports SOLMELIN

''' <summary>
''' Routines shared by the portal, beA and batch code: the company settings held in the database,
''' portal tokens, tasks and e-mails for fee earners, working days and pauses between portal calls.
''' Settings come from the parameter rows (gParameters): code 9000 holds what the settings dialog
''' saves, code 6 the Claims Portal, 19 beA, 200019 OIC and 200054 Xero. Secrets are held
''' TDES-encrypted and are decrypted here into the globals.
''' </summary>
Public Module FormSubs

    ''' <summary>
    ''' Loads the parameters and the settings taken from them. With pLoadLists the user list and
    ''' the bank holidays are loaded as well. On failure the error is reported (and, with
    ''' pShowError, written to pStatus) and False is returned.
    ''' </summary>
    Public Function readDBSettings(pShowError As Boolean, pStatus As TextBox, pLoadLists As Boolean) As Boolean
        Try
            If pStatus IsNot Nothing Then pStatus.Text &= Now.ToLongTimeString & "  Reading DB Settings...." & Environment.NewLine
            gParameters = New Parm().GetParameters(gConn, gParameters, True)
            gLastParameterRefresh = Now

            gCompanyName = ParmChar(9000, "CompanyName")
            gSerialNumber = ParmChar(9000, "SerialNumber")
            gMinutesPerUnit = CShort(ParmInt(9000, "MinutesPerUnit", gMinutesPerUnit))
            gAutoLoadLetterCode = ParmChar(9000, "AutoLoadLetterCode")
            gNoOfCopies = CInt(Val(ParmChar(9000, "NoOfCopies", "0")))
            gBCCEmailAddress = ParmSecret(9000, "BCCEmailAddress")
            gSystemSMTPServer = ParmSecret(9000, "SystemSMTPServer")
            gSystemSMTPServerPort = ParmInt(9000, "SystemSMTPServerPort", gSystemSMTPServerPort)
            gSystemSMTPServerUseSSL = ParmFlag(9000, "SystemSMTPServerUseSSL", gSystemSMTPServerUseSSL)
            gSystemEmailUserName = ParmSecret(9000, "SystemEmailUserName")
            gSystemEmailPassword = ParmSecret(9000, "SystemEmailPassword")
            gUserSMTPServer = ParmSecret(9000, "UserSMTPServer")
            gUserSMTPServerPort = ParmInt(9000, "UserSMTPServerPort", gUserSMTPServerPort)
            gUserSMTPServerUseSSL = ParmFlag(9000, "UserSMTPServerUseSSL", gUserSMTPServerUseSSL)
            gSMTPLoggingEnabled = ParmFlag(9000, "SMTPLoggingEnabled", gSMTPLoggingEnabled)
            gSMSProvider = ParmChar(9000, "SMSProvider", "None")
            gSMSUserName = ParmTextSecret(9000, "SMSUserName")
            gSMSPasswordToken = ParmTextSecret(9000, "SMSPassword")
            gSMSOriginator = ParmChar(9000, "SMSOriginator")
            gViewInWord = ParmFlag(9000, "ViewInWord", gViewInWord)
            gUseAddressingService = ParmFlag(9000, "UseAddressingService", gUseAddressingService)
            gAutoLetterEvent = ParmFlag(9000, "AutoLetterEvent", gAutoLetterEvent)
            gUseExtendedSkins = ParmFlag(9000, "UseExtendedSkins", gUseExtendedSkins)
            gSkipLetterConfirmation = ParmFlag(9000, "SkipLetterConfirmation", gSkipLetterConfirmation)
            gUseCustomCaseRef = ParmFlag(9000, "UseCustomCaseRef", gUseCustomCaseRef)
            gUseMailForSettlementPackDefaultFolder = ParmFlag(9000, "UseMailForSettlementPackDefaultFolder", gUseMailForSettlementPackDefaultFolder)
            gMoveDocsToCaseFolder = ParmFlag(9000, "MoveDocsToCaseFolder", gMoveDocsToCaseFolder)
            ' System settings, in the same code under the names of their globals.
            gCMSPathOpen = ParmChar(9000, "CMSPathOpen")
            gCMSPathClosed = ParmChar(9000, "CMSPathClosed")
            gCMSPathSystem = ParmChar(9000, "CMSPathSystem")
            gSecureMailPath = ParmChar(9000, "SecureMailPath")
            gDefaultBranchID = ParmInt(9000, "DefaultBranchID", gDefaultBranchID)
            gMIBOrgID = ParmChar(9000, "MIBOrgID")
            gYourCompanyOrgID = ParmChar(9000, "YourCompanyOrgID")
            gSystemTimeZoneID = ParmChar(9000, "SystemTimeZoneID", gSystemTimeZoneID)
            gUseClaimsPortalAPIs = ParmFlag(9000, "UseClaimsPortalAPIs", gUseClaimsPortalAPIs)
            gCreateLinkedFinancialTransaction = ParmFlag(9000, "CreateLinkedFinancialTransaction", gCreateLinkedFinancialTransaction)
            gCaseDeletionApprovalRequired = ParmFlag(9000, "CaseDeletionApprovalRequired", gCaseDeletionApprovalRequired)
            gCaseDeletionPostponeMonths = ParmInt(9000, "CaseDeletionPostponeMonths", gCaseDeletionPostponeMonths)
            gContinueWithoutFolders = ParmFlag(9000, "ContinueWithoutFolders", gContinueWithoutFolders)
            gIgnoreClaimsNotOncManager = ParmFlag(9000, "IgnoreClaimsNotOncManager", gIgnoreClaimsNotOncManager)
            gMultipleCompaniesUsingSamePortalID = ParmFlag(9000, "MultipleCompaniesUsingSamePortalID", gMultipleCompaniesUsingSamePortalID)
            gAutoExitRejectedClaims = ParmFlag(9000, "AutoExitRejectedClaims", gAutoExitRejectedClaims)

            ' Claims Portal (code 6): the IDs the batch writes back after a download.
            gRapidURL_a2a = ParmChar(6, "URL_A2A", "")
            gRapidURL_elpl = ParmChar(6, "URL_ELPL", "")
            gRapidBranchPath = ParmChar(6, "BranchPath")
            ' The A2A login, user|||||password\\\\\asUser, as RapidClass's GetToken reloads it.
            Dim lRapidUser As String = ParmChar(6, "RAPIDUSER", "")
            If lRapidUser.Contains("|||||") AndAlso lRapidUser.Contains("\\\\\") Then
                gRapidUserID = lRapidUser.Substring(0, lRapidUser.IndexOf("|||||"))
                gRapidPassword = lRapidUser.Substring(lRapidUser.IndexOf("|||||") + 5, lRapidUser.IndexOf("\\\\\") - gRapidUserID.Length - 5)
                gRapidDefaultAsUser = lRapidUser.Substring(lRapidUser.IndexOf("\\\\\") + 5)
            End If
            gRapidProcessVersion = ParmReal(6, "ProcVer")
            gRapidProcessVersion_ELPL = ParmReal(6, "ProcVer_ELPL")
            gRapid_InsurerListVersion_RTA = ParmChar(6, "InsurerListVersion_RTA")
            gRapid_InsurerListVersion_ELPL = ParmChar(6, "InsurerListVersion_ELPL")
            gCourtListVersion = ParmChar(6, "LAACourtListVersion")
            gPoliceListVersion = ParmChar(6, "LAAPoliceListVersion")
            gCPSListVersion = ParmChar(6, "CPSListVersion")

            gbeA_BaseURL = ParmChar(19, "URL")
            gbeA_bexIdent = ParmSecret(19, "BEXIDENT")
            gXeroTenantID = ParmChar(200054, "TenantID")

            If pLoadLists Then
                gAllUsers = Utilities.GetUserList(gConn, False)
                gBankHolidays = Utilities.GetBankHolidays(gConn, False)
            End If
            Return True
        Catch ex As Exception
            If pShowError AndAlso pStatus IsNot Nothing Then pStatus.Text &= "Error Reading DB Settings: " & ex.Message & Environment.NewLine
            ErrorHandler.UnhandledExceptionHandler(ex, "readDBSettings", gDebug, False, gUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing,
                                                   gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
            Return False
        End Try
    End Function

    Private Function FindParm(pCode As Integer, pID As String) As Parm
        If gParameters Is Nothing Then Return Nothing
        Return gParameters.FirstOrDefault(Function(p) p.Code = pCode AndAlso p.ID = pID)
    End Function

    Private Function ParmChar(pCode As Integer, pID As String, Optional pDefault As String = Nothing) As String
        Dim lValue As String = FindParm(pCode, pID)?.CharValue
        Return If(String.IsNullOrEmpty(lValue), pDefault, lValue)
    End Function

    Private Function ParmSecret(pCode As Integer, pID As String) As String
        Dim lValue As String = ParmChar(pCode, pID)
        Return If(String.IsNullOrEmpty(lValue), lValue, TDES.DecryptString(lValue))
    End Function

    Private Function ParmTextSecret(pCode As Integer, pID As String) As String
        Dim lValue As String = FindParm(pCode, pID)?.TextValue
        Return If(String.IsNullOrEmpty(lValue), Nothing, TDES.DecryptString(lValue))
    End Function

    Private Function ParmFlag(pCode As Integer, pID As String, pDefault As Boolean) As Boolean
        Dim lValue As String = ParmChar(pCode, pID)
        Return If(lValue Is Nothing, pDefault, lValue.Trim.Equals("TRUE", StringComparison.OrdinalIgnoreCase))
    End Function

    Private Function ParmInt(pCode As Integer, pID As String, pDefault As Integer) As Integer
        Return If(FindParm(pCode, pID)?.IntValue, pDefault)
    End Function

    Private Function ParmReal(pCode As Integer, pID As String) As Decimal
        Return CDec(If(FindParm(pCode, pID)?.RealValue, 0))
    End Function

    ''' <summary>
    ''' Client-credentials token for the Claims Portal REST API. The token URL and the encrypted
    ''' client secret are parameter code 6 rows AUTHURL and CLIENTSECRET; the client ID is
    ''' gClaimsPortal_Client_ID, already decrypted by the caller.
    ''' </summary>
    Public Function GetClaimsPortalToken() As oAuth.tokenResponse
        Return New oAuth.oAuthAPI().GetClaimsPortalToken(ParmChar(6, "AUTHURL"), gClaimsPortal_Client_ID, ParmSecret(6, "CLIENTSECRET"))
    End Function

    ''' <summary>
    ''' Client-credentials token for the OIC portal: code 200019 rows AUTHURL and CLIENTSECRET,
    ''' client ID gOIC_Client_ID.
    ''' </summary>
    Public Function GetOICToken() As oAuth.tokenResponse
        Return New oAuth.oAuthAPI().GetToken(ParmChar(200019, "AUTHURL"), gOIC_Client_ID, ParmSecret(200019, "CLIENTSECRET"))
    End Function

    ''' <summary>
    ''' Xero client-credentials token from code 200054 rows ClientID and ClientSecret (encrypted)
    ''' and Scope. Run on the thread pool: waiting for it on the form's own thread would deadlock.
    ''' </summary>
    Public Function GetXeroToken() As oAuth.tokenResponse
        Dim lScope As String = ParmChar(200054, "Scope"), lClientID As String = ParmSecret(200054, "ClientID"), lClientSecret As String = ParmSecret(200054, "ClientSecret")
        Return System.Threading.Tasks.Task.Run(Function() New oAuth.oAuthAPI().GetXeroTokenAsync(lScope, lClientID, lClientSecret)).Result
    End Function

    ''' <summary>
    ''' Bulk upkeep of the organisations downloaded from a list: "SetAllInactive" marks every
    ''' organisation of the type (and subtype, when given) inactive before a new list is read;
    ''' "ClearAlternateIDs" then clears the list IDs of those the new list did not reactivate.
    ''' </summary>
    Public Sub MaintainDownloadedOrgs(pAction As String, pOrgType As String, pOrgSubType As String)
        Dim lParms As New List(Of SqlParameter)
        lParms.Add(New SqlParameter("@Action", SqlDbType.NVarChar, 50) With {.Value = pAction})
        lParms.Add(New SqlParameter("@OrgType", SqlDbType.NVarChar, 50) With {.Value = pOrgType})
        lParms.Add(New SqlParameter("@OrgSubType", SqlDbType.NVarChar, 50) With {.Value = If(String.IsNullOrEmpty(pOrgSubType), CObj(DBNull.Value), pOrgSubType)})
        Utilities.GetDataTable(gConn, "uspMaintainDownloadedOrgs", lParms, 600)
    End Sub

    ''' <summary>
    ''' Pauses for a random whole number of seconds between pMinSeconds and pMaxSeconds, so that
    ''' calls to a portal are spread out. In test or single-case runs (pTest) it returns at once.
    ''' </summary>
    Public Sub WaitABit(pTest As Boolean, Optional pMinSeconds As Integer = 20, Optional pMaxSeconds As Integer = 40)
        If pTest Then Exit Sub
        Threading.Thread.Sleep(New Random().Next(pMinSeconds, pMaxSeconds + 1) * 1000)
    End Sub

    ''' <summary>
    ''' The name this device is recorded under in the case audit: machine and Windows user.
    ''' </summary>
    Public Function BuildDeviceName() As String
        Return Environment.MachineName & "\" & Environment.UserName
    End Function

    Private Function FindUser(pUserID As String) As User
        Dim lUser As User = Nothing
        If gAllUsers IsNot Nothing Then lUser = gAllUsers.FirstOrDefault(Function(u) String.Compare(u.ID, pUserID, True) = 0)
        If lUser Is Nothing Then
            Dim lLatestVersion As Integer
            lUser = New User With {.ID = pUserID}
            lUser.GetDetails(gConn, False, False, gAppVersionNumber, lLatestVersion)
        End If
        Return lUser
    End Function

    ''' <summary>
    ''' Forename and surname of the user, or the user ID when the user has no name on record.
    ''' </summary>
    Public Function GetUserDisplayName(pUserID As String) As String
        Dim lUser As User = FindUser(pUserID)
        Dim lName As String = (lUser.Forename & " " & lUser.Surname).Trim
        Return If(lName = "", pUserID, lName)
    End Function

    ''' <summary>
    ''' Adds a high-priority alert task for the user, due now, on the case (0 for none).
    ''' </summary>
    Public Sub AddAlertForFeeEarner(pCaseID As Integer, pUserID As String, pSubject As String, pMessage As String)
        Dim lTask As New Task
        lTask.Status = "N"c
        lTask.Type = "A"c
        lTask.UserID = pUserID
        lTask.CaseID = pCaseID
        lTask.TaskDetails = pSubject & Environment.NewLine & Environment.NewLine & pMessage
        lTask.Priority = "H"c
        lTask.DueDate = Now
        lTask.ReminderDate = Now
        lTask.AutoReminder = True
        lTask.ExpireOnOpen = True
        lTask.AddTask(gConn, "Batch")
    End Sub

    ''' <summary>
    ''' E-mails the fee earner through the system SMTP server, and also pEmailAddress when given
    ''' (an address held by the caller, e.g. the one named on the portal claim). Copies go to the
    ''' BCC address when one is set.
    ''' </summary>
    Public Sub SendEmailToFeeEarner(pFeeEarnerID As String, pSubject As String, pMessage As String, Optional pEmailAddress As String = Nothing)
        Using lMail As New MailMessage
            lMail.From = New MailAddress(gSystemEmailUserName)
            If Not String.IsNullOrWhiteSpace(pFeeEarnerID) AndAlso pFeeEarnerID <> "NOTFOUND" Then
                Dim lAddress As String = FindUser(pFeeEarnerID).EmailAddress
                If Not String.IsNullOrWhiteSpace(lAddress) Then lMail.To.Add(lAddress)
            End If
            If Not String.IsNullOrWhiteSpace(pEmailAddress) AndAlso Not lMail.To.Any(Function(a) String.Compare(a.Address, pEmailAddress.Trim, True) = 0) Then lMail.To.Add(pEmailAddress.Trim)
            If lMail.To.Count = 0 Then Exit Sub
            If Not String.IsNullOrWhiteSpace(gBCCEmailAddress) Then lMail.Bcc.Add(gBCCEmailAddress)
            lMail.Subject = pSubject
            lMail.Body = pMessage
            Using lClient As New SmtpClient(gSystemSMTPServer, gSystemSMTPServerPort)
                lClient.EnableSsl = gSystemSMTPServerUseSSL
                If Not String.IsNullOrEmpty(gSystemEmailUserName) Then lClient.Credentials = New Net.NetworkCredential(gSystemEmailUserName, gSystemEmailPassword)
                lClient.Send(lMail)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' E-mails the fee earner the portal notification received for the case.
    ''' </summary>
    Public Sub TellFEAboutNotification(pCaseID As Integer, pClientID As String, pFeeEarnerID As String, pNotificationDateTime As Object, pMessage As String,
                                       pCaseStatus As String, pFixedFeeCase As Boolean, pBranchID As Integer)
        SendEmailToFeeEarner(pFeeEarnerID, "Portal Notification for Case " & pCaseID.ToString,
                             "Case: " & pCaseID.ToString & "   Client: " & pClientID.ToString & "   Branch: " & pBranchID.ToString & Environment.NewLine &
                             "Received: " & CStr(pNotificationDateTime) & Environment.NewLine &
                             "Case Status: " & pCaseStatus & If(pFixedFeeCase, " (Fixed Fee)", "") & Environment.NewLine & Environment.NewLine & pMessage)
    End Sub

    ''' <summary>
    ''' Adds a task for the case's fee earner that the portal costs of the given stage ("1" or
    ''' "2") fall due on pDueDate.
    ''' </summary>
    Public Sub AddPortalCostsDueTask(pCase As [Case], pUserID As String, pDueDate As Date, pCostsCode As String)
        Dim lTask As New Task
        lTask.Status = "N"c
        lTask.Type = "M"c
        lTask.UserID = pCase.FeeEarnerID
        lTask.CaseID = pCase.ID
        lTask.TaskDetails = "Portal Stage " & pCostsCode & " costs due by " & pDueDate.ToShortDateString
        lTask.Priority = "H"c
        lTask.DueDate = pDueDate
        lTask.ReminderDate = pDueDate
        lTask.AutoReminder = True
        lTask.ExpireOnOpen = False
        lTask.AddTask(gConn, pUserID)
    End Sub

    ''' <summary>
    ''' Adds pDays working days to pStart, skipping Saturdays, Sundays and the bank holidays in
    ''' gBankHolidays. The time of day is kept.
    ''' </summary>
    Public Function AddWorkingDays(pStart As Date, pDays As Integer) As Date
        Dim lDate As Date = pStart
        Dim lAdded As Integer = 0
        Do While lAdded < pDays
            lDate = lDate.AddDays(1)
            If lDate.DayOfWeek <> DayOfWeek.Saturday AndAlso lDate.DayOfWeek <> DayOfWeek.Sunday AndAlso
               (gBankHolidays Is Nothing OrElse Not gBankHolidays.Contains(lDate.Date)) Then lAdded += 1
        Loop
        Return lDate
    End Function

    ''' <summary>
    ''' True when the title names a business rather than a person (Company, Ltd, Plc, ...); such a
    ''' party's name is held in Forename and MiddleName.
    ''' </summary>
    Public Function IsCorporate(pTitle As String) As Boolean
        If String.IsNullOrWhiteSpace(pTitle) Then Return False
        Return {"CO", "CO.", "COMPANY", "LTD", "LTD.", "LIMITED", "PLC", "LLP", "CORPORATE"}.Contains(pTitle.Trim.ToUpper)
    End Function

    ''' <summary>
    ''' The case ID in a Xero reference: the first number in the text, e.g. 10452 in "10452/3" or
    ''' "Smith 10452". -1 when the text holds no number.
    ''' </summary>
    Public Function ExtractCaseIDfromXeroRef(pReference As String) As Integer
        If String.IsNullOrWhiteSpace(pReference) Then Return -1
        Dim lMatch As Match = Regex.Match(pReference, "\d{1,9}")
        If Not lMatch.Success Then Return -1
        Return Integer.Parse(lMatch.Value)
    End Function

End Module
