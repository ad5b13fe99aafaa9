' Runs a batch sync of claims with the Claims Portal and the OIC portal from a Windows form.
' Progress and errors are appended to a status text box, which FlushLogFile later appends to a log
' file. ProcessClaimsPortal first loads URLs, client ID, API versions and a token into the shared
' cManagerSettings. The later stages (process versions, notifications, hospitals, organisations,
' claims) read those values, each in its own Try block so one failing stage does not stop the
' next. ProcessOICPortal pings the OIC service before fetching a token, and lists OIC claims only
' after a successful ping.
Imports SOLMELIN
Imports NorteVo
Partial Public Class cManagerBatch
    Inherits System.Windows.Forms.Form

    Private p As String
    Private s As String
    Private u As String
    ''' <summary>
    ''' Passed with SecureSSL to every error-handler call and to the OIC processing calls.
    ''' </summary>
    Private port As Integer
    Private SecureSSL As Boolean
    ''' <summary>
    ''' Acts as the run's in-memory log: every stage appends to its Text, and FlushLogFile writes it
    ''' out and empties it.
    ''' </summary>
    Friend WithEvents txtStatus As System.Windows.Forms.TextBox

    ''' <summary>
    ''' The Boolean flags select which stages run; stage order is fixed, with claims last so they
    ''' run after versions, notifications and reference lists are refreshed. pRunMode and
    ''' pProcessForceUnlock are only passed on to the claims-list call.
    ''' </summary>
    Private Sub ProcessClaimsPortal(ByVal pRunMode As String, ByVal pProcessHospitals As Boolean, ByVal pProcessForceUnlock As Boolean, ByVal pProcessInsurerOrganisations As Boolean, ByVal pProcessNotification As Boolean, ByVal pProcessClaimsList As Boolean, ByVal pUser As User)
        'Sync 
        txtStatus.Text &= "Processing Claims Portal Sync...." & Now.ToString & System.Environment.NewLine
        ' When the a2a URL contains "test", hospitals, force unlock and insurer organisations are
        ' switched off for this call only, since the flags are ByVal. The match is case-sensitive,
        ' so "TEST" would not trigger it.
        If cManagerCommon.cManagerSettings.gRapidURL_a2a.Contains("test") = True Then
            pProcessHospitals = False
            pProcessForceUnlock = False
            pProcessInsurerOrganisations = False
        End If
        ' Settings loaded here are shared state read by every later API stage. If this block
        ' fails, the error is logged and the method carries on, so later stages see whatever
        ' values were already in the settings.
        If cManagerCommon.cManagerSettings.gUseClaimsPortalAPIs = True Then
            Try
                ' Inside the lambda, p is the parameter record being tested, not the field p. If
                ' no record has Code 6 with this ID, FirstOrDefault returns Nothing, .CharValue
                ' throws, and control jumps to the Catch, skipping the remaining reads and the
                ' token.
                cManagerCommon.cManagerSettings.gClaimsPortal_BaseURL = cManagerCommon.cManagerSettings.gParameters.Where(Function(p) p.Code = 6 AndAlso p.ID = "URL").FirstOrDefault.CharValue
                cManagerCommon.cManagerSettings.gClaimsPortal_Client_ID = cManagerCommon.cManagerSettings.gParameters.Where(Function(p) p.Code = 6 AndAlso p.ID = "CLIENTID").FirstOrDefault.CharValue
                ' The client ID is stored encrypted and is decrypted only when a value is present,
                ' so an empty value stays empty.
                If Not String.IsNullOrWhiteSpace(cManagerCommon.cManagerSettings.gClaimsPortal_Client_ID) Then
                    cManagerCommon.cManagerSettings.gClaimsPortal_Client_ID = NorteVo.TDES.DecryptString(cManagerCommon.cManagerSettings.gClaimsPortal_Client_ID)
                End If
                cManagerCommon.cManagerSettings.gClaimsPortal_APIVersion_RTA = cManagerCommon.cManagerSettings.gParameters.Where(Function(p) p.Code = 6 AndAlso p.ID = "APIVERSION_RTA").FirstOrDefault.CharValue
                cManagerCommon.cManagerSettings.gClaimsPortal_APIVersion_ELPL = cManagerCommon.cManagerSettings.gParameters.Where(Function(p) p.Code = 6 AndAlso p.ID = "APIVERSION_ELPL").FirstOrDefault.CharValue
                ' The token must be fetched after the base URL and client ID above are set, as
                ' GetClaimsPortalToken runs after them and the version, notification and claim
                ' calls use the token stored here.
                cManagerCommon.cManagerSettings.gClaimsPortal_AuthToken = (cManagerCommon.FormSubs.GetClaimsPortalToken).access_token
            Catch ex As Exception
                txtStatus.Text &= System.Environment.NewLine & Now.ToString & " An Error has occurred " & ex.Message & System.Environment.NewLine
                txtStatus.Text &= ex.StackTrace & System.Environment.NewLine
                NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", False, False, pUser.ID, cManagerCommon.cManagerSettings.gAppName,
                                                                     cManagerCommon.cManagerSettings.gAppVersionMajor & "." & cManagerCommon.cManagerSettings.gAppVersionMinor, cManagerCommon.cManagerSettings.gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))
            End Try
        End If
        If cManagerCommon.cManagerSettings.gDebug Then txtStatus.Text &= "Getting Process Version...." & Now.ToString & System.Environment.NewLine
        ' Each GetProcessVersion overload logs its own error and rethrows. A failure is therefore
        ' reported once inside it and again in this Catch. If the first call fails, the second
        ' call in the same branch is skipped.
        Try
            If cManagerCommon.cManagerSettings.gUseClaimsPortalAPIs = True Then
                ' The "rta" and "elpl" strings select both the API type sent to the portal and,
                ' inside GetProcessVersion, which parameter ID is updated.
                GetProcessVersion(pUser, "rta", cManagerCommon.cManagerSettings.gClaimsPortal_APIVersion_RTA)
                GetProcessVersion(pUser, "elpl", cManagerCommon.cManagerSettings.gClaimsPortal_APIVersion_ELPL)
            Else
                GetProcessVersion(pUser)
                GetProcessVersion_ELPL(pUser)
            End If
        Catch ex As Exception
            txtStatus.Text &= System.Environment.NewLine & Now.ToString & " An Error has occurred " & ex.Message & System.Environment.NewLine
            txtStatus.Text &= ex.StackTrace & System.Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", False, False, pUser.ID, cManagerCommon.cManagerSettings.gAppName,
                                                                 cManagerCommon.cManagerSettings.gAppVersionMajor & "." & cManagerCommon.cManagerSettings.gAppVersionMinor, cManagerCommon.cManagerSettings.gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))
        End Try

        ' Notifications are processed first for "A" and then for "C", which the status lines label
        ' RTA and ELPL. The new-API and old-API branches make the same calls on different classes.
        Try
            If pProcessNotification = True Then


                If cManagerCommon.cManagerSettings.gUseClaimsPortalAPIs = True Then
                    Dim objClaimsPortal As New cManagerCommon.ClaimsPortal()
                    txtStatus.Text &= System.Environment.NewLine & DateTime.Now.ToLongTimeString & " Processing RTA Notifications...." & Now.ToString & System.Environment.NewLine
                    ' The final argument passes the setting that controls claims not held in
                    ' cManager through unchanged.
                    objClaimsPortal.ProcessAllNotifications("A", txtStatus.Text, pUser, Nothing, Nothing, Nothing, Nothing, Nothing, False, cManagerCommon.cManagerSettings.gIgnoreClaimsNotOncManager)
                    txtStatus.Text &= System.Environment.NewLine & DateTime.Now.ToLongTimeString & " Processing ELPL Notifications...." & Now.ToString & System.Environment.NewLine
                    objClaimsPortal.ProcessAllNotifications("C", txtStatus.Text, pUser, Nothing, Nothing, Nothing, Nothing, Nothing, False, cManagerCommon.cManagerSettings.gIgnoreClaimsNotOncManager)
                Else
                    Dim objRapidClass As New cManagerCommon.RapidClass()
                    txtStatus.Text &= System.Environment.NewLine & DateTime.Now.ToLongTimeString & " Processing RTA Notifications...." & Now.ToString & System.Environment.NewLine
                    objRapidClass.ProcessAllNotifications("A", txtStatus.Text, pUser, Nothing, Nothing, Nothing, Nothing, Nothing, False, cManagerCommon.cManagerSettings.gIgnoreClaimsNotOncManager)
                    txtStatus.Text &= System.Environment.NewLine & DateTime.Now.ToLongTimeString & " Processing ELPL Notifications...." & Now.ToString & System.Environment.NewLine
                    objRapidClass.ProcessAllNotifications("C", txtStatus.Text, pUser, Nothing, Nothing, Nothing, Nothing, Nothing, False, cManagerCommon.cManagerSettings.gIgnoreClaimsNotOncManager)
                End If
            End If
        Catch ex As Exception
            txtStatus.Text &= System.Environment.NewLine & Now.ToString & " An Error has occurred " & ex.Message & System.Environment.NewLine
            txtStatus.Text &= ex.StackTrace & System.Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", False, False, pUser.ID, cManagerCommon.cManagerSettings.gAppName,
                                                                 cManagerCommon.cManagerSettings.gAppVersionMajor & "." & cManagerCommon.cManagerSettings.gAppVersionMinor, cManagerCommon.cManagerSettings.gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))
        End Try

        ' Hospitals are fetched only with the RTA API type. The "test" check above can switch this
        ' stage off regardless of the caller's flag.
        Try
            If pProcessHospitals = True Then
                txtStatus.Text &= System.Environment.NewLine & DateTime.Now.ToLongTimeString & " Processing Hospitals...." & Now.ToString & System.Environment.NewLine
                If cManagerCommon.cManagerSettings.gUseClaimsPortalAPIs = True Then
                    ProcessHospitalsList(pUser, "rta", cManagerCommon.cManagerSettings.gClaimsPortal_APIVersion_RTA)
                Else
                    ProcessHospitalsList(pUser)
                End If

            End If
        Catch ex As Exception
            txtStatus.Text &= System.Environment.NewLine & Now.ToString & " An Error has occurred " & ex.Message & System.Environment.NewLine
            txtStatus.Text &= ex.StackTrace & System.Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", False, False, pUser.ID, cManagerCommon.cManagerSettings.gAppName,
                                                                 cManagerCommon.cManagerSettings.gAppVersionMajor & "." & cManagerCommon.cManagerSettings.gAppVersionMinor, cManagerCommon.cManagerSettings.gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))
        End Try

        ' The insurer list always uses the new portal organisations call, even when
        ' gUseClaimsPortalAPIs is False. The court, police and CPS lists always use the old call.
        Try
            If pProcessInsurerOrganisations = True Then
                txtStatus.Text &= System.Environment.NewLine & DateTime.Now.ToLongTimeString & " Processing Insurer Organisations...." & Now.ToString & System.Environment.NewLine
                ' The stored RTA insurer list version is passed in so the called method can
                ' compare against it.
                ProcessClaimsPortalOrganisationsList(pUser, cManagerCommon.cManagerSettings.gRapid_InsurerListVersion_RTA, "rta", cManagerCommon.cManagerSettings.gClaimsPortal_APIVersion_RTA)
                ' The three old-API lists share one code path and differ only in list name and
                ' stored version. CPS is passed an empty string where the others pass Nothing.
                ProcessOrganisationsList("LAACourt", Nothing, pUser, cManagerCommon.cManagerSettings.gCourtListVersion) 'Old Claims Portal API
                ProcessOrganisationsList("LAAPolice", Nothing, pUser, cManagerCommon.cManagerSettings.gPoliceListVersion) 'Old Claims Portal API
                ProcessOrganisationsList("CPS", "", pUser, cManagerCommon.cManagerSettings.gCPSListVersion) 'Old Claims Portal API
            End If
        Catch ex As Exception
            txtStatus.Text &= System.Environment.NewLine & Now.ToString & " An Error has occurred " & ex.Message & System.Environment.NewLine
            txtStatus.Text &= ex.StackTrace & System.Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", False, False, pUser.ID, cManagerCommon.cManagerSettings.gAppName,
                                                                 cManagerCommon.cManagerSettings.gAppVersionMajor & "." & cManagerCommon.cManagerSettings.gAppVersionMinor, cManagerCommon.cManagerSettings.gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))
        End Try

        ' Runs last, using the branch path setting; the force-unlock flag may already be False
        ' from the "test" check.
        Try
            If pProcessClaimsList = True Then
                If cManagerCommon.cManagerSettings.gUseClaimsPortalAPIs = True Then
                    ProcessAllClaimsPortalAPIClaims(pRunMode, cManagerCommon.cManagerSettings.gRapidBranchPath, pUser, pProcessForceUnlock)
                Else
                    ProcessAllPortalClaims(pRunMode, cManagerCommon.cManagerSettings.gRapidBranchPath, pUser, pProcessForceUnlock)
                End If
            End If
        Catch ex As Exception
            txtStatus.Text &= System.Environment.NewLine & Now.ToString & " An Error has occurred " & ex.Message & System.Environment.NewLine
            txtStatus.Text &= ex.StackTrace & System.Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", False, False, pUser.ID, cManagerCommon.cManagerSettings.gAppName,
                                                                 cManagerCommon.cManagerSettings.gAppVersionMajor & "." & cManagerCommon.cManagerSettings.gAppVersionMinor, cManagerCommon.cManagerSettings.gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))
        End Try

    End Sub

    ''' <summary>
    ''' The ping result decides whether the second stage runs. Notification and claims processing
    ''' are in separate Try blocks, so a notification failure does not stop the claims list once the
    ''' ping has succeeded.
    ''' </summary>
    Private Sub ProcessOICPortal(ByVal pUser As User)
        'Sync
        Dim objStatusResponse As New OIC.Responses.StatusResponse
        txtStatus.Text &= "Processing OIC Portal Sync...." & Now.ToString & System.Environment.NewLine
        ' Replaces the instance made at declaration. If anything throws before the ping, Status
        ' stays empty and the claims list below is skipped.
        objStatusResponse = New OIC.Responses.StatusResponse
        Try
            Dim objOIC As New cManagerCommon.OIC
            ' Code 200019 holds the OIC records. As above, a missing record makes .CharValue throw
            ' into the Catch.
            cManagerCommon.cManagerSettings.gOIC_BaseURL = cManagerCommon.cManagerSettings.gParameters.Where(Function(p) p.Code = 200019 AndAlso p.ID = "URL").FirstOrDefault.CharValue
            cManagerCommon.cManagerSettings.gOIC_FileBaseURL = cManagerCommon.cManagerSettings.gParameters.Where(Function(p) p.Code = 200019 AndAlso p.ID = "FILEURL").FirstOrDefault.CharValue
            cManagerCommon.cManagerSettings.gOIC_Client_ID = cManagerCommon.cManagerSettings.gParameters.Where(Function(p) p.Code = 200019 AndAlso p.ID = "CLIENTID").FirstOrDefault.CharValue
            If Not String.IsNullOrWhiteSpace(cManagerCommon.cManagerSettings.gOIC_Client_ID) Then
                cManagerCommon.cManagerSettings.gOIC_Client_ID = NorteVo.TDES.DecryptString(cManagerCommon.cManagerSettings.gOIC_Client_ID)
            End If
            objStatusResponse = (New OIC.OICAPI).ping(cManagerCommon.cManagerSettings.gOIC_BaseURL)
            ' The status is compared lower-cased, so "Success" and "SUCCESS" both pass. Any other
            ' value throws before a token is requested.
            If String.IsNullOrWhiteSpace(objStatusResponse.Status) OrElse objStatusResponse.Status.ToLower <> "success" Then
                ' IIf evaluates both branches, which is harmless here because both are plain
                ' strings. An empty status shows as "null", so status "Failed" gives "OIC Ping API
                ' Failed with status Failed. OIC Portal Not Synced".
                Throw New Exception("OIC Ping API Failed with status " & CStr(IIf(String.IsNullOrWhiteSpace(objStatusResponse.Status), "null", objStatusResponse.Status)) & ". OIC Portal Not Synced")
            End If
            cManagerCommon.cManagerSettings.gOIC_AuthToken = (cManagerCommon.FormSubs.GetOICToken).access_token
            txtStatus.Text &= System.Environment.NewLine & DateTime.Now.ToLongTimeString & " Processing OIC Notifications...." & System.Environment.NewLine
            ' The base URL and freshly fetched token are passed explicitly, together with the
            ' form's connection fields, rather than read from settings inside the call.
            objOIC.OICProcessAllCasesAssignmentsNotifications(cManagerCommon.cManagerSettings.gOIC_BaseURL, cManagerCommon.cManagerSettings.gOIC_AuthToken, txtStatus.Text, pUser, Nothing, False, s, u, p, port, SecureSSL)
        Catch ex As Exception
            txtStatus.Text &= System.Environment.NewLine & Now.ToString & " An Error has occurred " & ex.Message & System.Environment.NewLine
            txtStatus.Text &= ex.StackTrace & System.Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", False, False, pUser.ID, cManagerCommon.cManagerSettings.gAppName,
                                                                 cManagerCommon.cManagerSettings.gAppVersionMajor & "." & cManagerCommon.cManagerSettings.gAppVersionMinor, cManagerCommon.cManagerSettings.gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))
        End Try

        ' Re-checks the same ping condition as above. Because objStatusResponse survives the first
        ' Try, a notification failure after a good ping still lets the claims list run.
        Try
            If String.IsNullOrWhiteSpace(objStatusResponse.Status) = False AndAlso objStatusResponse.Status.ToLower = "success" Then
                ProcessOICClaimsList(pUser, s, u, p, port, SecureSSL)
            End If
        Catch ex As Exception
            txtStatus.Text &= System.Environment.NewLine & Now.ToString & " An Error has occurred " & ex.Message & System.Environment.NewLine
            txtStatus.Text &= ex.StackTrace & System.Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", False, False, pUser.ID, cManagerCommon.cManagerSettings.gAppName,
                                                                 cManagerCommon.cManagerSettings.gAppVersionMajor & "." & cManagerCommon.cManagerSettings.gAppVersionMinor, cManagerCommon.cManagerSettings.gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))
        End Try

    End Sub

    ''' <summary>
    ''' Appends the whole status text to a per-mode file and clears the box, so the next flush does
    ''' not write the same lines again.
    ''' </summary>
    Private Sub FlushLogFile(ByVal pMode As String)
        ' The True argument opens in append mode, creating the file if absent; pMode "Daily" gives
        ' cManagerRapidUpdate_Daily.log under gCMSPathSystem.
        Dim fs As New IO.StreamWriter(cManagerCommon.cManagerSettings.gCMSPathSystem & "\cManagerRapidUpdate_" & pMode & ".log", True)
        fs.WriteLine(txtStatus.Text)
        fs.Flush()
        fs.Close()
        txtStatus.Text = ""
    End Sub

    ''' <summary>
    ''' Asks the portal for the process version of one API type and saves it as a Code 6 parameter
    ''' record, replacing the cached parameter list with the updated one.
    ''' </summary>
    Private Sub GetProcessVersion(ByVal pUser As User, ByVal pApiType As String, ByVal pAPIVersion As String)
        Try
            Dim objSystemProcessVersionResponse As SOLMELIN.ClaimsPortal.Model.SystemProcessVersionResponse = New cManagerCommon.ClaimsPortal().GetSystemProcessVersion(cManagerCommon.cManagerSettings.gClaimsPortal_BaseURL, pUser, pApiType, pAPIVersion, cManagerCommon.cManagerSettings.gClaimsPortal_AuthToken)
            ' VB's / is floating division, so major 4 and minor 2 give 4 + 0.2 = 4.2 rather than
            ' 4.
            Dim ProcVer As Decimal = Convert.ToDecimal(objSystemProcessVersionResponse.VersionMajor + (objSystemProcessVersionResponse.VersionMinor / 10))

            Dim pParm As New Parm
            pParm.Code = 6
            ' Only the exact lower-case "rta" maps to ProcVer; any other value, including "RTA",
            ' updates ProcVer_ELPL.
            If pApiType = "rta" Then
                pParm.ID = "ProcVer"
            Else
                pParm.ID = "ProcVer_ELPL"
            End If
            pParm.CharValue = "Claims Portal " & pApiType & " Process Version - Current"
            pParm.RealValue = Convert.ToSingle(ProcVer)
            ' UpdateParmRecord returns the parameter collection, which is assigned back so later
            ' lookups in gParameters see the new version.
            cManagerCommon.cManagerSettings.gParameters = pParm.UpdateParmRecord(cManagerCommon.cManagerSettings.gConn,
                                cManagerCommon.cManagerSettings.gParameters,
                                pUser.ID, False)
            If cManagerCommon.cManagerSettings.gDebug Then
                txtStatus.Text &= System.Environment.NewLine & pApiType & " Process Version = " & ProcVer.ToString & System.Environment.NewLine
            End If
        Catch ex As Exception
            txtStatus.Text &= "..........An Error has occurred " & ex.Message & System.Environment.NewLine
            txtStatus.Text &= ex.StackTrace & System.Environment.NewLine
            ' Logs under "BatchUser" rather than pUser.ID, unlike the handlers in
            ' ProcessClaimsPortal.
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", False, False, "BatchUser",
                                                cManagerCommon.cManagerSettings.gAppName, cManagerCommon.cManagerSettings.gAppVersionMajor & "." & cManagerCommon.cManagerSettings.gAppVersionMinor, cManagerCommon.cManagerSettings.gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))
            ' Rethrowing lets the caller's Catch log the failure too and skip the next version
            ' call.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Old-API overload that uses the RapidClass web service. It always writes the RTA record
    ''' ProcVer with the same major + minor/10 calculation.
    ''' </summary>
    Private Sub GetProcessVersion(ByVal pUser As User)
        Try
            Dim objRapidClass As New cManagerCommon.RapidClass()
            ' ReturnData is read without a check, so a call returning no data raises an exception
            ' that the Catch logs and rethrows.
            Dim objResult As cManagerCommon.PIPWSWebReference.systemProcessVersion = objRapidClass.GetSystemProcessVersion(pUser).ReturnData
            Dim ProcVer As Decimal = Convert.ToDecimal(objResult.versionMajor + (objResult.versionMinor / 10))

            Dim pParm As New Parm
            pParm.Code = 6
            ' Uses the same ID as the new-API "rta" path, so either overload keeps one shared RTA
            ' version record current.
            pParm.ID = "ProcVer"
            pParm.CharValue = "Claims Portal Process Version - Current"
            pParm.RealValue = Convert.ToSingle(ProcVer)
            cManagerCommon.cManagerSettings.gParameters = pParm.UpdateParmRecord(cManagerCommon.cManagerSettings.gConn,
                                cManagerCommon.cManagerSettings.gParameters,
                                pUser.ID, False)
            If cManagerCommon.cManagerSettings.gDebug Then
                txtStatus.Text &= System.Environment.NewLine & "RTA Process Version = " & ProcVer.ToString & System.Environment.NewLine
            End If
        Catch ex As Exception
            txtStatus.Text &= "..........An Error has occurred " & ex.Message & System.Environment.NewLine
            txtStatus.Text &= ex.StackTrace & System.Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", False, False, "BatchUser",
                                                cManagerCommon.cManagerSettings.gAppName, cManagerCommon.cManagerSettings.gAppVersionMajor & "." & cManagerCommon.cManagerSettings.gAppVersionMinor, cManagerCommon.cManagerSettings.gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))
            Throw ex
        End Try
    End Sub

End Class
