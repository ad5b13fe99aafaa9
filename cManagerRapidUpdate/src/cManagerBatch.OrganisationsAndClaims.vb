Imports System.IO
Imports System.Net.Http
Imports RestSharp
Imports cManagerCommon
Imports cManagerCommon.cManagerSettings
Imports NorteVo

Partial Public Class cManagerBatch
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Runs in two stages. First it downloads &lt;pOrgType&gt;List.txt from
    ''' My.Settings.OrgListBaseURL and caches it locally. Then it parses the local copy, whether it
    ''' came from this run or an earlier one. A new header version is saved as a parameter record,
    ''' all existing downloaded organisations of the type are set inactive, each row is written back
    ''' as an Active organisation, and alternate IDs are cleared at the end.
    ''' </summary>
    Private Sub ProcessOrganisationsList(pOrgType As String, pOrgSubType As String, pUser As SOLMELIN.User, pProcessedVersion As String)


        ' The local cache path uses the same name as the remote file. For example, pOrgType "CPS"
        ' gives gCMSPathSystem\CPSList.txt.
        Dim strFileName As String = gCMSPathSystem & "\" & pOrgType & "List.txt"
        ' Set only when a header carries a version different from pProcessedVersion. It is the
        ' sole trigger for the ClearAlternateIDs step after the parse loop.
        Dim newVersion As Boolean


        'Police
        'HEADER|V1.0.1|190717|HEADER
        'Police Station Name|Region Code | Police Station Code

        'CPS
        'HEADER|V1.0.1|191017|HEADER
        'Name|HouseID|Street1|Street2|District|Town|County|Country|PostCode|Phone|Fax|EmailAddress

        'Courts
        'HEADER|V1.0.1|191017|HEADER
        'Court Name|Region Code | Court Code

        Dim intLineLength As Integer = 0
        ' The expected column count and a readable layout for error messages. Only LAACourt,
        ' LAAPolice and CPS are recognised. Any other pOrgType leaves the count at 0, so every
        ' non-header row fails the field-count check and nothing is imported.
        Dim fileFormat As String = ""
        Select Case pOrgType
            Case "LAACourt"
                intLineLength = 3
                fileFormat = "Court Name|Region Code | Court Code"

            Case "LAAPolice"
                intLineLength = 3
                fileFormat = "Police Station Name|Region Code | Police Station Code"

            Case "CPS"
                intLineLength = 12
                fileFormat = "Name|HouseID|Street1|Street2|District|Town|County|Country|PostCode|Phone|Fax|EmailAddress"

        End Select


        ' A failure anywhere in the download stage is logged and reported but does not end the
        ' method. Control falls through to the local-file stage, so a previously cached list can
        ' still be parsed.
        Try

            Dim myHttpWebRequest As Net.HttpWebRequest = Net.WebRequest.Create(My.Settings.OrgListBaseURL & pOrgType & "List.txt")
            ' The timeout is 60000 milliseconds, which is 60 seconds.
            myHttpWebRequest.Timeout = 60000
            Dim myHttpWebResponse As Net.HttpWebResponse = myHttpWebRequest.GetResponse()
            Dim myStreamReader As StreamReader = Nothing
            Try
            myStreamReader = New StreamReader(myHttpWebResponse.GetResponseStream())
            ' Only the first line decides whether the download is cached. An empty response leaves
            ' lineRead as Nothing, so Split throws and the outer Catch reports it.
            Dim lineRead As String = myStreamReader.ReadLine
            Dim buff() As String = lineRead.Split("|")

            ' Because of And, this branch needs both a wrong field count and a non-header first
            ' field. "HEADER|V1|x|HEADER" splits into 4 parts with buff(0) = "HEADER", so it goes
            ' to the ElseIf. A first line with the right count that is not a header falls to the
            ' final Else.
            If buff.Length <> intLineLength And buff(0) <> "HEADER" Then

                txtStatus.Text &= "File Format of http://www.orglists.example/cManager/" & pOrgType & "List.txt" &
                                "Incorrect. File Format is " & fileFormat & " And starts With HEADER|version|Date|HEADER" &
                                Environment.NewLine & lineRead & Environment.NewLine
                ' The bad download is reported through the shared error handler and is not written
                ' to disk. The existing local copy, if any, is still parsed below.
                NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception("File Format Of http://www.orglists.example/cManager/" & pOrgType & "List.txt Incorrect"), lineRead, gDebug, False, pUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, smtpServer:=gSystemSMTPServer, smtpServerPort:=gSystemSMTPServerPort, smtpUseSSL:=gSystemSMTPServerUseSSL, smtpUserName:=gSystemEmailUserName, smtpPassword:=gSystemEmailPassword)

            ElseIf buff(0) = "HEADER" Then
                ' The cache is rewritten only when the remote version differs from the last
                ' processed one or no local copy exists. lineRead still holds the header, so it is
                ' written first and the remaining lines are copied unchanged.
                If buff(1) <> pProcessedVersion Or Not File.Exists(strFileName) Then
                    ' StreamWriter with only a path overwrites any existing file instead of
                    ' appending.
                    Using sw As New StreamWriter(strFileName)
                        While Not lineRead Is Nothing
                            sw.WriteLine(lineRead)
                            lineRead = myStreamReader.ReadLine()
                        End While
                    End Using
                End If
            Else
                txtStatus.Text &= "File Format of http://www.orglists.example/cManager/" & pOrgType & "List.txt" &
                                "Incorrect. File Format is " & fileFormat & " And starts With HEADER|version|Date|HEADER" &
                                Environment.NewLine & lineRead & Environment.NewLine
                NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception("File Format Of http://www.orglists.example/cManager/" & pOrgType & "List.txt Incorrect"), lineRead, gDebug, False, pUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, smtpServer:=gSystemSMTPServer, smtpServerPort:=gSystemSMTPServerPort, smtpUseSSL:=gSystemSMTPServerUseSSL, smtpUserName:=gSystemEmailUserName, smtpPassword:=gSystemEmailPassword)
            End If
            Finally
                ' Runs even if writing the cache fails, so the reader and the HTTP response are
                ' always released before the parse stage starts.
                If myStreamReader IsNot Nothing Then myStreamReader.Close()
                myHttpWebResponse.Close()
            End Try
            myHttpWebResponse = Nothing

        Catch ex As Exception
            ' Network errors, timeouts and the Split failure on an empty response all land here.
            ' The message and stack trace are appended to the status box before the error is
            ' reported.
            txtStatus.Text &= "Error Getting  Org List from Details http://www.orglists.example/cManager/" & pOrgType & "List.txt" & Environment.NewLine
            txtStatus.Text &= ex.Message & Environment.NewLine
            txtStatus.Text &= ex.StackTrace & Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Getting Org List from Details http://www.orglists.example/cManager/" & pOrgType & "List.txt", gDebug, False, pUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, smtpServer:=gSystemSMTPServer, smtpServerPort:=gSystemSMTPServerPort, smtpUseSSL:=gSystemSMTPServerUseSSL, smtpUserName:=gSystemEmailUserName, smtpPassword:=gSystemEmailPassword)
        End Try


        ' Reached when neither this download nor an earlier run left a cached file, so there is
        ' nothing to import.
        If Not File.Exists(strFileName) Then
            txtStatus.Text &= "Can't find file: " & strFileName & Environment.NewLine
            Return
        End If

        Dim objInStream As StreamReader
        ' The parse stage reads only the local file, never the HTTP response.
        objInStream = File.OpenText(strFileName)
        Try
        Dim lineRec As String

        lineRec = objInStream.ReadLine

        Dim fileVersion As String
        Dim fileDate As String
        Dim fileRecordType As String
        Dim fileStationName As String = ""
        Dim fileRegionCode As String = ""
        Dim filePoliceCode As String = ""
        Dim fileHouseID As String = ""
        Dim fileStreet1 As String = ""
        Dim fileStreet2 As String = ""
        Dim fileDistrict As String = ""
        Dim fileTown As String = ""
        Dim fileCounty As String = ""
        Dim fileCountry As String = ""
        Dim filePostcode As String = ""
        Dim filePhone As String = ""
        Dim fileFax As String = ""
        Dim fileEmailAddress As String = ""


        ' Each line has its own Try, so a malformed row is logged and skipped and the loop moves
        ' on to the next line.
        While Not lineRec Is Nothing
            Try
                ' For example, the LAAPolice row "Station A | R1 | 123" splits into 3 fields. The
                ' Trim calls below remove the spaces around each "|".
                Dim buff() As String = lineRec.Split("|")
                fileRecordType = buff(0).Trim

                ' Header lines skip the count check. Data rows whose field count differs from
                ' intLineLength are only logged, not imported.
                If buff.Length <> intLineLength And fileRecordType <> "HEADER" Then
                    txtStatus.Text &= "File Format Incorrect. File Format Is " & fileFormat & " And starts with HEADER|version|data|HEADER" & Environment.NewLine & lineRec.Trim & Environment.NewLine
                Else

                    ' The header is checked again against pProcessedVersion. A match returns at
                    ' once, skipping every row and the ClearAlternateIDs step. The Finally below
                    ' still closes the file.
                    If fileRecordType = "HEADER" Then
                        ' A header with fewer than three fields throws here, and the per-line
                        ' Catch reports it.
                        fileVersion = buff(1).Trim
                        fileDate = buff(2).Trim
                        txtStatus.Text &= Date.Now.ToLongTimeString & " Processing " & pOrgType & "List " & fileVersion & Environment.NewLine
                        If fileVersion.Trim = pProcessedVersion Then
                            txtStatus.Text &= "This " & pOrgType & "List version already processed. List ignored." & Environment.NewLine
                            Return
                            'Update version
                        Else
                            ' The new version is stored as a code-6 parameter whose ID is
                            ' "<pOrgType>ListVersion", for example "LAACourtListVersion".
                            ' UpdateParmRecord returns the parameter collection, which replaces
                            ' gParameters. This happens before any row is imported.
                            Dim parm As New SOLMELIN.Parm
                            parm.Code = 6
                            parm.ID = pOrgType & "ListVersion"
                            parm.SubID = Nothing
                            parm.CharValue = fileVersion.Trim
                            parm.IntValue = Nothing
                            parm.RealValue = Nothing
                            gParameters = parm.UpdateParmRecord(gConn, gParameters, pUser.ID, False)

                            Me.txtStatus.Text &= "New " & pOrgType & "List version detected. Processing " & pOrgType & "List.txt" & Environment.NewLine
                            newVersion = True

                            ' Every existing downloaded organisation of this type and subtype is
                            ' set inactive first. Each row imported afterwards is written with
                            ' Status "Active".
                            cManagerCommon.FormSubs.MaintainDownloadedOrgs("SetAllInactive", pOrgType, pOrgSubType)

                        End If

                    Else
                        'Police List

                        fileStationName = buff(0).Trim
                        ' Logging per organisation can be long for big lists, so it is limited to
                        ' debug runs.
                        If gDebug Then
                            txtStatus.Text &= Date.Now.ToLongTimeString & " Processing " & pOrgType & " Organisation " & fileStationName & Environment.NewLine
                        End If

                        Dim objOrg As New SOLMELIN.Org

                        ' Police stations and courts share the 3-column layout. Column 1 (region)
                        ' goes to GroupCode and column 2 (code) goes to AlternativeID.
                        If pOrgType = "LAAPolice" Or pOrgType = "LAACourt" Then

                            fileRegionCode = buff(1).Trim
                            filePoliceCode = buff(2).Trim
                            objOrg.Name = fileStationName
                            objOrg.AlternativeID = filePoliceCode
                            objOrg.GroupCode = fileRegionCode
                            objOrg.Status = "Active"
                            objOrg.SubType = pOrgSubType

                        ElseIf pOrgType = "CPS" Then

                            ' CPS rows are mapped by position across 12 columns, so the column
                            ' order must match the CPS fileFormat exactly.
                            fileHouseID = buff(1).Trim
                            fileStreet1 = buff(2).Trim
                            fileStreet2 = buff(3).Trim
                            fileDistrict = buff(4).Trim
                            fileTown = buff(5).Trim
                            fileCounty = buff(6).Trim
                            fileCountry = buff(7).Trim
                            filePostcode = buff(8).Trim
                            filePhone = buff(9).Trim
                            fileFax = buff(10).Trim
                            fileEmailAddress = buff(11).Trim

                            objOrg.Name = fileStationName
                            objOrg.HouseID = fileHouseID
                            objOrg.Street1 = fileStreet1
                            objOrg.Street2 = fileStreet2
                            objOrg.District = fileDistrict
                            objOrg.Town = fileTown
                            objOrg.County = fileCounty
                            objOrg.Country = fileCountry
                            objOrg.Postcode = filePostcode
                            objOrg.Phone = filePhone
                            objOrg.Fax = fileFax
                            objOrg.EmailAddress = fileEmailAddress
                            objOrg.Status = "Active"
                            objOrg.SubType = pOrgSubType

                        End If

                        ' Only the three recognised types reach this call, because an unknown type
                        ' fails the field-count check first. The update is made as "SYSTEM".
                        objOrg.UpdateRapidOrg(gConn, "SYSTEM", pOrgType)

                    End If
                End If
            Catch ex As Exception
                ' The row is reported with its trimmed text, and the loop continues with the next
                ' ReadLine.
                txtStatus.Text &= "Error Getting Org Details " & lineRec.Trim & Environment.NewLine
                txtStatus.Text &= ex.Message & Environment.NewLine
                txtStatus.Text &= ex.StackTrace & Environment.NewLine
                NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, lineRec.Trim, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, smtpServer:=TDES.DecryptString(s), smtpServerPort:=port, smtpUseSSL:=SecureSSL, smtpUserName:=TDES.DecryptString(u), smtpPassword:=TDES.DecryptString(p))
            End Try

            lineRec = objInStream.ReadLine
        End While
        Finally
            ' Also runs on the early Return when the version was already processed, so the cached
            ' file is never left open.
            objInStream.Close()
        End Try

        ' Alternate IDs are cleared only after a full pass over a new version, never when the
        ' version was already processed.
        If newVersion Then
            cManagerCommon.FormSubs.MaintainDownloadedOrgs("ClearAlternateIDs", pOrgType, pOrgSubType)
        End If

    End Sub


    ''' <summary>
    ''' For each case from GetPortalCases(gConn, "1"), the full case is read and locked for BATCH.
    ''' Then the claim's messages and documents are fetched, and the case status is updated when the
    ''' portal's claimStatus differs. s, u and p are passed to TDES.DecryptString for error mail and
    ''' forwarded with Port and SecureSSL to OICBatchUpdateCaseStatus.
    ''' </summary>
    Private Sub ProcessOICClaimsList(ByVal pUser As SOLMELIN.User, ByVal s As String, ByVal u As String, ByVal p As String,
                                 ByVal Port As Integer, ByVal SecureSSL As Boolean)
        ' Holds the description of the current case so the Catch can say which case failed.
        Dim strCurrentRecord As String = ""
        ' Declared outside the loop so the Catch can reach the case being processed. A fresh
        ' instance is created for each case below.
        Dim thisCase As New SOLMELIN.Case
        Dim oic As New cManagerCommon.OIC
        Dim OICAPIObject As New SOLMELIN.OIC.OICAPI
        Dim OICCaseMessagesResponse As New SOLMELIN.OIC.Responses.messagesResponse

        For Each objCase In SOLMELIN.Utilities.GetPortalCases(gConn, "1")
            ' Reset for each case. It records whether this run holds the lock, so only a lock
            ' taken here is released.
            Dim lLocked As Boolean = False
            Try
                strCurrentRecord = " Processing Case " & objCase.ID.ToString & " OIC Claim ID :" & objCase.AlternativeID
                If gDebug Then
                    txtStatus.Text &= ".........." & "Processing Case " & objCase.ID.ToString & " OIC Claim ID :" & objCase.AlternativeID & Environment.NewLine
                End If
                thisCase = New SOLMELIN.Case
                thisCase.ID = objCase.ID
                thisCase.Read(gConn, "", gCMSPathOpen, gCMSPathClosed, False, gRapidProcessVersion, gRapidProcessVersion_ELPL, Nothing, gContinueWithoutFolders,
                    gAppVersionMajor & "." & gAppVersionMinor, gDeviceName, gIPAddress)

                Dim strLockMessage As String = ""
                ' Lock codes: -9 means another user holds the case (thisCase.LockUser), and -1
                ' means the record was deleted. Any other value is treated as a lock acquired by
                ' this run.
                Dim lockResult As Integer = thisCase.TryLock(gConn, "BATCH", pUser.AuthorisedCaseTypes, strLockMessage)
                lLocked = (lockResult <> -9 AndAlso lockResult <> -1)
                If lockResult = -9 Then
                    txtStatus.Text &= ".........." & "Claim Not Processed. Case being updated by:  " & thisCase.LockUser & Environment.NewLine
                    ' The lock holder gets a high-priority task that is due now, reminds
                    ' automatically and expires when they open the case.
                    Dim objTask As New SOLMELIN.Task
                    objTask.Status = "N"
                    objTask.Type = "M"
                    objTask.UserID = thisCase.LockUser
                    objTask.CaseID = thisCase.ID
                    objTask.TaskDetails = "Portal Sync Process unable to review this case as you had it open. " &
                "Please ensure that you close case in a timely manner when you've finished working on the case"
                    objTask.Priority = "H"
                    objTask.DueDate = Now()
                    objTask.ReminderDate = Now()
                    objTask.AutoReminder = True
                    objTask.ExpireOnOpen = True
                    objTask.AddTask(gConn, "Batch")
                ElseIf lockResult = -1 Then
                    txtStatus.Text &= ".........." & "Claim Not Processed. Case Record Deleted. " & Environment.NewLine
                Else

                    ' Messages are pulled first, then documents, then the current claim state for
                    ' the status comparison.
                    oic.GetMessagesForCase(gOIC_BaseURL, gOIC_AuthToken, thisCase.AlternativeID, pUser, thisCase)

                    oic.OICCheckAndDownloadDocuments(gOIC_FileBaseURL, gOIC_AuthToken, txtStatus.Text, thisCase, thisCase.AlternativeID, Nothing, pUser)

                    Dim getClaim As SOLMELIN.OIC.Responses.getClaimResponse = OICAPIObject.getClaim(gOIC_BaseURL, gOIC_AuthToken, thisCase.AlternativeID)

                    If gDebug Then
                        txtStatus.Text &= ".........." & "Processing Messages for Case:  " & thisCase.ID.ToString & Environment.NewLine
                    End If
                    ' A plain string comparison. An update happens only when the stored status and
                    ' the portal's claimStatus differ.
                    If thisCase.Status <> getClaim.claimStatus Then
                        txtStatus.Text &= Date.Now().ToLongTimeString() & ".........." & "Claim Status Different :  " & getClaim.claimStatus & " Old=" & thisCase.Status & Environment.NewLine
                        oic.OICBatchUpdateCaseStatus(True, txtStatus.Text, pUser, thisCase, getClaim, thisCase.AlternativeID, getClaim.claimStatus, s, u, p, Port, SecureSSL)
                    End If
                End If

                'untinterested in sucessful attempts. only count failures
                thisCase.PortalRetryCount = 0
                ' For -9 and -1 no lock was taken, so nothing is released.
                If lLocked Then thisCase.UnLock(gConn)

            Catch ex As Exception
                ' The inner exception's message is used when present, so the not-found checks
                ' below can match text from a wrapped error.
                Dim strResult As String = If(ex.InnerException Is Nothing, ex.Message, ex.InnerException.Message)
                '(404)Case not found for the given parameter ID - '

                If (strResult = "NOT_FOUND" Or strResult = "(404)Case not found for the given parameter ID - ") AndAlso thisCase.ID > 0 Then
                    ' A claim the portal cannot find moves the case to processing indicator "O",
                    ' records a case note and saves the case as BATCH. thisCase.ID is set before
                    ' Read, so this can still run when Read itself failed.
                    thisCase.ProcessInd = "O"
                    Dim objUser As New SOLMELIN.User
                    objUser.ID = "BATCH"
                    thisCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & " " & Date.Now.ToString(" HH:mm") & " (" & objUser.ID & ") Claim Not Found in the OIC Portal. Case set to Out of Portal Process. Claim ID:" & thisCase.AlternativeID & Environment.NewLine)
                    thisCase.Update(gConn, objUser)
                End If

                ' Every failed case is logged and reported, including cases just moved out of the
                ' portal process. The loop then continues with the next case.
                txtStatus.Text &= Date.Now.ToLongTimeString & " Error Processing Case " & strCurrentRecord & Environment.NewLine
                txtStatus.Text &= ex.Message & Environment.NewLine
                txtStatus.Text &= ex.StackTrace & Environment.NewLine
                NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Processing Case " & strCurrentRecord, gDebug, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, smtpServer:=TDES.DecryptString(s), smtpServerPort:=Port, smtpUseSSL:=SecureSSL, smtpUserName:=TDES.DecryptString(u), smtpPassword:=TDES.DecryptString(p))
                ' The unlock has its own empty Catch, so a failure to release one case cannot stop
                ' the loop over the rest.
                Try
                    If thisCase.ID > 0 AndAlso lLocked Then
                        thisCase.UnLock(gConn)
                    End If
                Catch e As Exception
                End Try

            End Try

        Next
    End Sub

    ''' <summary>
    ''' Searches the RTA claims through RapidClass with empty criteria, then the ELPL claims, and
    ''' passes each returned array to the four-argument ProcessClaimsList. A response that is not Ok
    ''' throws out of this method.
    ''' </summary>
    Private Sub ProcessAllPortalClaims(pRunMode As String, pBranchPath As String, pUser As SOLMELIN.User, pProcessForceUnlock As Boolean)
        Dim oRapid As New RapidClass
        Dim rtnValue As RapidClass.RapidClassResponse
        Dim objPIPsearchClaimCriteria As cManagerCommon.PIPWSWebReference.searchClaimCriteria
        Dim objELPLsearchClaimCriteria As cManagerCommon.ELPLWSWebReference.searchClaimCriteria

        txtStatus.Text &= Date.Now.ToLongTimeString & "  Processing RTA Claims List...." & DateAndTime.Now.ToString & Environment.NewLine
        objPIPsearchClaimCriteria = New cManagerCommon.PIPWSWebReference.searchClaimCriteria
        rtnValue = oRapid.SearchClaims(pUser, objPIPsearchClaimCriteria)
        ' Because this throws, the ELPL search never runs when the RTA search fails, and the
        ' exception goes to the caller.
        If rtnValue.ResponseCode <> cManagerCommon.PIPWSWebReference.responseCode.Ok Then Throw New Exception(rtnValue.Message & " : " & rtnValue.ResponseString)
        Dim pipClaims As cManagerCommon.PIPWSWebReference.claim() = rtnValue.ReturnData
        ' A Nothing array means no claims were returned. That is logged and is not treated as an
        ' error.
        If pipClaims Is Nothing Then
            txtStatus.Text &= ".........." & "No RTA Claims Found on raPId System for Branch " & Environment.NewLine
        Else

            ProcessClaimsList(pRunMode, pUser, pProcessForceUnlock, pipClaims)

        End If

        txtStatus.Text &= Date.Now.ToLongTimeString & "  Processing ELPL Claims List...." & DateAndTime.Now.ToString & Environment.NewLine
        objELPLsearchClaimCriteria = New cManagerCommon.ELPLWSWebReference.searchClaimCriteria
        rtnValue = oRapid.SearchClaims_ELPL(pUser, objELPLsearchClaimCriteria)

        ' The ELPL result is checked against the same Ok code and read as the same claim array
        ' type as the RTA result.
        If rtnValue.ResponseCode <> cManagerCommon.PIPWSWebReference.responseCode.Ok Then Throw New Exception(rtnValue.Message & " : " & rtnValue.ResponseString)
        Dim elplClaims As cManagerCommon.PIPWSWebReference.claim() = rtnValue.ReturnData
        If elplClaims Is Nothing Then
            txtStatus.Text &= ".........." & "No ELPL Claims Found on raPId System for Branch " & Environment.NewLine
        Else
            ProcessClaimsList(pRunMode, pUser, pProcessForceUnlock, elplClaims)
        End If

    End Sub

    ''' <summary>
    ''' Follows the same RTA-then-ELPL sequence through the Claims Portal API client. The "rta" or
    ''' "elpl" product segment and its API version go to both the search and the six-argument
    ''' ProcessClaimsList. Unlike ProcessAllPortalClaims, no response code is checked; only the
    ''' claims list is tested.
    ''' </summary>
    Private Sub ProcessAllClaimsPortalAPIClaims(pRunMode As String, pBranchPath As String, pUser As SOLMELIN.User, pProcessForceUnlock As Boolean)

        Dim objClaims As New SOLMELIN.ClaimsPortal.API.Claims

        Dim objSearchClaimCriteria As SOLMELIN.ClaimsPortal.Model.SearchClaimRequest
        Dim rtnValue As SOLMELIN.ClaimsPortal.Model.SearchClaimResponse
        txtStatus.Text &= Date.Now.ToLongTimeString & "  Processing RTA Claims List...." & DateAndTime.Now.ToString & Environment.NewLine
        objSearchClaimCriteria = New SOLMELIN.ClaimsPortal.Model.SearchClaimRequest()
        ' pUser.AlternateID identifies the portal user for the search. The criteria object is new
        ' and empty, so no extra filter is set.
        rtnValue = objClaims.searchClaims(gClaimsPortal_BaseURL, "rta", gClaimsPortal_APIVersion_RTA, gClaimsPortal_AuthToken, pUser.AlternateID, objSearchClaimCriteria)
        ' A list that is Nothing or empty gives the same "no claims" message, and
        ' ProcessClaimsList is not called.
        If rtnValue.ClaimsList Is Nothing OrElse rtnValue.ClaimsList.Count = 0 Then
            txtStatus.Text &= ".........." & "No RTA Claims Found on Claims Portal System for Branch " & Environment.NewLine
        Else
            ProcessClaimsList(pRunMode, "rta", gClaimsPortal_APIVersion_RTA, pUser, pProcessForceUnlock, rtnValue.ClaimsList)
        End If


        txtStatus.Text &= Date.Now.ToLongTimeString & "  Processing ELPL Claims List...." & DateAndTime.Now.ToString & Environment.NewLine
        objSearchClaimCriteria = New SOLMELIN.ClaimsPortal.Model.SearchClaimRequest()
        ' A new criteria object is built for the ELPL search, so nothing from the RTA request
        ' carries over.
        rtnValue = objClaims.searchClaims(gClaimsPortal_BaseURL, "elpl", gClaimsPortal_APIVersion_ELPL, gClaimsPortal_AuthToken, pUser.AlternateID, objSearchClaimCriteria)
        If rtnValue.ClaimsList Is Nothing OrElse rtnValue.ClaimsList.Count = 0 Then
            txtStatus.Text &= ".........." & "No ELPL Claims Found on Claims Portal System for Branch " & Environment.NewLine
        Else
            ProcessClaimsList(pRunMode, "elpl", gClaimsPortal_APIVersion_ELPL, pUser, pProcessForceUnlock, rtnValue.ClaimsList)
        End If

    End Sub

End Class
