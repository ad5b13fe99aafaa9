Imports SOLMELIN.ClaimsPortal
Imports SOLMELIN.ClaimsPortal.API
Imports NorteVo

Partial Public Class ClaimsPortal

    ''' <summary>
    ''' Processes every pending portal notification of one API type. In single-case mode it works on
    ''' pCase, handles only notifications whose ApplicationId equals pApplicationID, takes no lock
    ''' and never saves the case, so the caller must persist the changes. In batch mode each
    ''' notification finds, locks, updates and unlocks its own case. ptxtStatus collects the run
    ''' log. pphaseCacheId and pactivityEngineGuid change only when an acknowledge or exit call
    ''' moves the claim on; pphaseCacheName is never written.
    ''' </summary>
    Private Function ProcessNotifications(ByVal pAPIType As String, pAPIVersion As String, ByRef ptxtStatus As String, ByVal pUser As SOLMELIN.User, ByVal pCase As SOLMELIN.Case,
                                          pApplicationID As String, ByRef pphaseCacheId As String,
                                          pphaseCacheName As String, ByRef pactivityEngineGuid As String, pSingleCase As Boolean, pBulkTransferNotifications As Boolean,
                                          pIgnoreClaimsNotOncManager As Boolean) As SOLMELIN.Case
        ' tCase is the case that the current notification acts on, and it is also the function's
        ' return value. Every lookup, Read, lock, case note and save below goes through this one
        ' variable. After the loop it therefore holds whatever the last handled notification left
        ' on it, or the starting case if nothing was handled.
        Dim tCase As New SOLMELIN.Case
        ' Names the portal attachment that the document download should look for. It is cleared at
        ' the start of each notification, and only the interim-rejection and
        ' counter-offer-decision branches set it. Any other notification therefore passes Nothing
        ' to the download.
        Dim tAttachmentName As String = Nothing
        ' The instance created on the declaration line is always replaced here.
        If pSingleCase Then
            ' In single-case mode the caller's case is used directly. No lookup, Read or lock is
            ' done on it later. Its FeeEarnerID, ProcessInd, Status and Defendants, as the caller
            ' loaded them, decide which path each matching notification takes.
            tCase = pCase
        Else
            ' Batch mode starts from an empty case, which is replaced again for each notification
            ' before any lookup. This instance is returned unchanged only when the list is Nothing
            ' or empty.
            tCase = New SOLMELIN.Case
        End If
        ' These values are passed through TDES.DecryptString on every error report and are used
        ' only as error-handler arguments.
        Const gTmpEncryptionKey = "os+CPydBUrxW+jT2d0HhTXH49wl/XTFV"
        Const gTmpMACKey = "uHbDlIHWp83txiAFrOc4PsT5m3pCH/nM"
        Const gTmpUNCPath = "HViczNqyYOljYRRIICJOjE6U1IZnYOXYsDCebcDtii0="
        ' 465 is the standard port for SMTP over implicit TLS, which matches tSSL being True.
        Const tPort = 465
        Const tSSL = True
        ' Portal Process
        Dim tClaimsAPI As New API.Claims
        Dim tClaimsAPI2 As New API.Claims
        ' Used only to delete notifications. One delete follows the reporting of an unmatched
        ' claim, and the other ends normal handling once the message chain and the shared tail are
        ' done.
        Dim tNotificationsAPI As Notifications = New Notifications
        Dim tAPIResponseNotifications As Model.NotificationsResponse
        ' The notification list is fetched once per call and then processed as a snapshot.
        tAPIResponseNotifications = tClaimsAPI.getNotifications(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pBulkTransferNotifications)
        ' Only NotificationsList is used from the response. A Nothing list and an empty list
        ' behave differently. Nothing writes the "No ... Notifications" line, while an empty list
        ' writes nothing at all because the loop simply does not run.
        Dim tNotificationList As List(Of Model.Notification) = tAPIResponseNotifications.NotificationsList
        ' An absent list is logged only. tCase is returned unchanged, which is pCase in
        ' single-case mode.
        If tNotificationList Is Nothing Then
            ' For example, pAPIType "rta" with pBulkTransferNotifications False logs "No rta
            ' BulkNotifications:False Notifications", followed by a newline.
            ptxtStatus &= "No " & pAPIType & " BulkNotifications:" & pBulkTransferNotifications.ToString & " Notifications" & Environment.NewLine
        Else
            ' Each notification is handled inside its own Try, so a failure on one is logged and
            ' the loop moves on to the next. Notifications are taken in the order the portal
            ' returned them.
            For Each tNotification In tNotificationList
                ' Batch mode takes every notification in the list. Single-case mode skips any
                ' whose ApplicationId differs from pApplicationID. A skipped notification is not
                ' logged, processed or deleted, so it stays on the portal for a later run.
                If pSingleCase = False OrElse pApplicationID = tNotification.ApplicationId Then
                    ' True means the shared tail appends the raw notification text as a case note.
                    ' Every branch that writes its own note sets this False, so the message is not
                    ' recorded twice.
                    Dim tDoneTheAppendNotes As Boolean = True
                    ' Set only after a batch-mode TryLock whose result was neither -9 nor -1. The
                    ' outer Catch reads it, so an error raised before the lock, or in single-case
                    ' mode, does not unlock a case that this run never locked.
                    Dim tLocked As Boolean = False
                    ' Built once per notification and used only for the run log, for example
                    ' "[ABC123] " followed by the notification date and message.
                    Dim tmpNotification As String = "[" & tNotification.ApplicationId & "] "
                    ' The log line reads "[ApplicationId] NotificationDateTime: message", with the
                    ' date in its default ToString form.
                    tmpNotification &= tNotification.NotificationDateTime.ToString & ": " & tNotification.NotificationMessage & Environment.NewLine
                    ' Every handled notification gets this log line before any work starts. For
                    ' example "14:02:11 Processing rta Notification: [ABC123] ..." uses the local
                    ' long time format for the current time.
                    ptxtStatus &= Date.Now.ToLongTimeString & " Processing " & pAPIType & " Notification: " & tmpNotification
                    ' Everything from the case lookup to the final delete sits in this Try. An
                    ' exception not caught by a branch's own Try jumps to the Catch at the end and
                    ' leaves the notification on the portal. The branch skip and the -9 or -1 lock
                    ' results also leave without any delete.
                    Try
                        ' Starts as Nothing for every notification. Branches that call
                        ' getClaimStatus fill it, and the acknowledge branches then overwrite its
                        ' GUID and phase. The shared tail can then reuse it instead of fetching
                        ' the status a second time.
                        Dim tClaimStatusAPIResponse As Model.ClaimStatusResponse = Nothing
                        ' Reset so that an attachment name set for one notification is never
                        ' passed on with the next one.
                        tAttachmentName = Nothing
                        If pSingleCase = False Then
                            ' A new case object for each notification keeps fields loaded for the
                            ' previous case from leaking into this one, such as Defendants,
                            ' ProcessInd or Status.
                            tCase = New SOLMELIN.Case
                            ' This is the lookup key for the case: ApplicationId, "::", then the
                            ' notification GUID in upper case. For example "ABC123" and a GUID
                            ' "1f2e..." give "ABC123::1F2E...".
                            tCase.AlternativeID = tNotification.ApplicationId & "::" & tNotification.NotificationGuid.ToString.ToUpper
                            ' Fills FeeEarnerID and the case ID from the key built above. The code
                            ' that follows treats FeeEarnerID "NOTFOUND" as the sign that no case
                            ' carries this key.
                            tCase.GetCaseFeeEarnerAndCaseID(gConn)
                        End If
                        ' In single-case mode this tests the caller's case as passed in. No lookup
                        ' was done for it.
                        If tCase.FeeEarnerID = "NOTFOUND" Then
                            ' Written whatever the ignore setting and the branch count are, so
                            ' every unmatched notification leaves at least this line in the run
                            ' log.
                            ptxtStatus &= "..........Claim not found on cManager Database" & Environment.NewLine
                            ' Ignored notifications are not deleted, so they keep coming back on
                            ' every run. Continue For skips the WaitABit pause.
                            If pIgnoreClaimsNotOncManager Then
                                ptxtStatus &= "..........Notification Not Processed. Case Not on cManager and Ignored due to IgnoreClaimsNotOncManager settting" & Environment.NewLine
                                Continue For
                            Else
                                ' Only with exactly two branches is an unmatched claim reported
                                ' and removed. With any other count, the "not found" line is the
                                ' only trace and the notification stays on the portal.
                                If gBranchListCount = 2 Then
                                    ' These start blank, so the email, the subject and the later
                                    ' case-ID parse still have values to work with when getClaim
                                    ' fails or part of its data cannot be read.
                                    Dim tFAOFirstName As String = ""
                                    Dim tFAOSurname As String = ""
                                    Dim tFAOEmail As String = ""
                                    Dim tClaimReferenceNumber As String = ""
                                    Dim tClaimBranch As String = ""
                                    Dim tClaimantFirstName As String = ""
                                    Dim tClaimantSurname As String = ""
                                    ' The email body is built up in order. It starts with the two
                                    ' fixed sentences and the portal message followed by a blank
                                    ' line. The reference, branch, FAO and client lines follow
                                    ' only when the claim detail can be read.
                                    Dim tEmailBody As String = "Claim not found on cManager under this Portal ID. It may have been deleted or resubmitted to the Portal again under a different Claim Reference " & Environment.NewLine
                                    tEmailBody &= "The Notification below hasn't been processed by cManager and will require manual follow up if required." & Environment.NewLine
                                    tEmailBody &= tNotification.NotificationMessage & Environment.NewLine & Environment.NewLine
                                    ' If getClaim fails, the email is still sent with blank FAO,
                                    ' reference and client fields.
                                    Try
                                        ' The claim is fetched from the portal by the
                                        ' notification's ApplicationId. If this call throws, both
                                        ' detail blocks below are skipped and the Catch further
                                        ' down reports the failure against the notification
                                        ' message.
                                        Dim tClaimDetail As Model.GetClaimClaimData = tClaimsAPI.getClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, tNotification.ApplicationId)
                                        Try
                                            ' A missing block anywhere on this path throws into
                                            ' the Catch below. Fields assigned before the throw
                                            ' keep their values, but neither the reference line
                                            ' nor the FAO line is added to the email.
                                            tFAOFirstName = tClaimDetail.Data.ClaimAndClaimantDetails.ClaimantRepresentative.CompanyDetails.ContactName
                                            tFAOSurname = tClaimDetail.Data.ClaimAndClaimantDetails.ClaimantRepresentative.CompanyDetails.ContactSurname
                                            tFAOEmail = tClaimDetail.Data.ClaimAndClaimantDetails.ClaimantRepresentative.CompanyDetails.EmailAddress
                                            ' This reference is parsed as a case ID further down.
                                            ' It is the second route to the owning case when the
                                            ' lookup by key has failed.
                                            tClaimReferenceNumber = tClaimDetail.Data.ClaimAndClaimantDetails.ClaimantRepresentative.CompanyDetails.ReferenceNumber

                                            ' The branch name is read only for process versions
                                            ' past the release-5 thresholds, using the same
                                            ' subtype split as elsewhere.
                                            If (tCase.CaseSubType = "A" AndAlso tCase.ProcessVersion > gRapidRelease_5_ProcessVersion) Or
                                        (tCase.CaseSubType <> "A" AndAlso tCase.ProcessVersion > gRapidRelease_5_ProcessVersion_ELPL) Then
                                                ' On process versions at or below the thresholds the
                                                ' branch stays blank, and the email line then ends
                                                ' with "Branch : " and nothing after it.
                                                tClaimBranch = tClaimDetail.Data.ClaimAndClaimantDetails.ClaimantRepresentative.CompanyDetails.BranchName
                                            End If
                                            ' For example, reference "10452" on an older process
                                            ' version gives "cManager CaseID when Submitted to
                                            ' Portal: 10452 Branch : " followed by a newline.
                                            tEmailBody &= "cManager CaseID when Submitted to Portal: " & tClaimReferenceNumber & " Branch : " & tClaimBranch & Environment.NewLine
                                            tEmailBody &= "FAO : " & tFAOFirstName & " " & tFAOSurname & Environment.NewLine
                                        Catch ex As Exception
                                            ' The status log and the error report follow one
                                            ' pattern used throughout this method. The log gets
                                            ' the message and then the stack trace. ErrorHandler
                                            ' then gets a context string, which here is the portal
                                            ' data path that could not be read.
                                            ptxtStatus &= "..........An Error has occurred " & ex.Message & Environment.NewLine
                                            ptxtStatus &= ex.StackTrace & Environment.NewLine
                                            ' The application name, the version in major.minor
                                            ' form and the company name identify the reporting
                                            ' program. The three decrypted constants and the port
                                            ' and SSL flag go with every report in the same
                                            ' positions.
                                            ErrorHandler.UnhandledExceptionHandler(ex, "Data/ClaimAndClaimantDetails/ClaimantRepresentative/CompanyDetails", False, False,
                                                                     "BatchUser",
                                                                     gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(gTmpMACKey), tPort, tSSL,
                                                                     TDES.DecryptString(gTmpUNCPath), TDES.DecryptString(gTmpEncryptionKey))
                                        End Try
                                        ' This has a separate Try, so a missing claimant block
                                        ' does not drop the FAO lines already added to the email.
                                        Try
                                            ' These are read after the representative block in a
                                            ' separate Try, so the client line can be added even
                                            ' when the FAO lines could not.
                                            tClaimantFirstName = tClaimDetail.Data.ClaimAndClaimantDetails.ClaimantDetails.PersonalDetails.Name
                                            tClaimantSurname = tClaimDetail.Data.ClaimAndClaimantDetails.ClaimantDetails.PersonalDetails.Surname
                                            ' For example, surname "Smith" and name "Jane" give
                                            ' "Client: Smith, Jane". This line has no trailing
                                            ' newline, and it is the last one added to the body.
                                            tEmailBody &= "Client: " & tClaimantSurname & ", " & tClaimantFirstName
                                        Catch ex As Exception
                                            ptxtStatus &= "..........An Error has occurred " & ex.Message & Environment.NewLine
                                            ptxtStatus &= ex.StackTrace & Environment.NewLine
                                            ' Reported under its own path label, so the error log
                                            ' shows which of the two claim blocks was missing.
                                            ErrorHandler.UnhandledExceptionHandler(ex, "Data/ClaimAndClaimantDetails/ClaimantDetails/PersonalDetails", False, False,
                                                                     "BatchUser",
                                                                     gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(gTmpMACKey), tPort, tSSL,
                                                                     TDES.DecryptString(gTmpUNCPath), TDES.DecryptString(gTmpEncryptionKey))
                                        End Try
                                    Catch ex As Exception
                                        ' Reached when getClaim itself fails. The email then
                                        ' carries only the fixed sentences and the portal message,
                                        ' and the case-ID parse below sees a blank reference.
                                        ptxtStatus &= "..........An Error has occurred in " & ex.Message & Environment.NewLine
                                        ptxtStatus &= ex.StackTrace & Environment.NewLine
                                        ' The context here is the notification message itself,
                                        ' because no single data path applies to a failed claim
                                        ' fetch.
                                        ErrorHandler.UnhandledExceptionHandler(ex, tNotification.NotificationMessage, False, False,
                                                                     "BatchUser",
                                                                     gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(gTmpMACKey), tPort, tSSL,
                                                                     TDES.DecryptString(gTmpUNCPath), TDES.DecryptString(gTmpEncryptionKey))
                                    End Try

                                    Try
                                        ' Errors from the second lookup, the alert or the email
                                        ' are caught and logged here. They never reach the outer
                                        ' Catch, so the Finally delete still removes the
                                        ' notification.
                                        Try
                                            ' The portal's claim reference is parsed as a case ID.
                                            ' For example "10452" gives case ID 10452. A
                                            ' non-numeric reference, or a blank one left by a
                                            ' failed getClaim, forces NOTFOUND. AlternativeID is
                                            ' cleared before the second lookup.
                                            If Integer.TryParse(tClaimReferenceNumber, tCase.ID) Then
                                                tCase.AlternativeID = ""
                                                ' This second lookup is by case ID with the key
                                                ' blanked. The test below reads the FeeEarnerID it
                                                ' leaves, so a match here overrides the earlier
                                                ' "NOTFOUND".
                                                tCase.GetCaseFeeEarnerAndCaseID(gConn)
                                            Else
                                                ' On a failed parse Integer.TryParse has already
                                                ' written 0 into tCase.ID. The alert is then
                                                ' skipped, and the email subject ends in "0", giving
                                                ' "Claim not found on cManager Database0".
                                                tCase.FeeEarnerID = "NOTFOUND"
                                            End If
                                            ' The alert and the fee-earner notification both go to
                                            ' the fee earner of the case found by ID. They use the
                                            ' whole email body as their text, not just the portal
                                            ' message.
                                            If tCase.FeeEarnerID <> "NOTFOUND" Then
                                                FormSubs.AddAlertForFeeEarner(tCase.ID, tCase.FeeEarnerID, "Notification Received for Case " & tCase.ID.ToString, tEmailBody)
                                                FormSubs.TellFEAboutNotification(tCase.ID, tCase.ClientID, tCase.FeeEarnerID, tNotification.NotificationDateTime, tEmailBody, tCase.Status, tCase.FixedFeeCase, tCase.BranchID)
                                            End If
                                            ' This email goes out whether or not the second lookup
                                            ' found a case. tFAOEmail is passed through as the
                                            ' extra recipient argument.
                                            FormSubs.SendEmailToFeeEarner(tCase.FeeEarnerID, "Claim not found on cManager Database" & tCase.ID.ToString, tEmailBody, tFAOEmail)
                                        Catch ex As Exception
                                            ptxtStatus &= "..........An Error has occurred in " & ex.Message & Environment.NewLine
                                            ptxtStatus &= ex.StackTrace & Environment.NewLine
                                            ErrorHandler.UnhandledExceptionHandler(ex, tNotification.NotificationMessage, False, False,
                                                                     "BatchUser",
                                                                     gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(gTmpMACKey), tPort, tSSL,
                                                                     TDES.DecryptString(gTmpUNCPath), TDES.DecryptString(gTmpEncryptionKey))
                                        End Try
                                    Finally
                                        ' Finally ensures an unmatched notification is deleted
                                        ' even when the alert or email above failed. A failure of
                                        ' the delete itself reaches the outer Catch.
                                        tNotificationsAPI.deleteNotification(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID,
                                                                             tNotification.ApplicationId, tNotification.NotificationGuid.ToString)
                                    End Try
                                End If
                            End If
                        Else
                            If pSingleCase = False Then
                                ' Batch mode reads the full case, including defendants and process
                                ' fields. Single-case mode relies on the caller having loaded
                                ' pCase already.
                                tCase.Read(gConn, "", gCMSPathOpen, gCMSPathClosed, False, gRapidProcessVersion, gRapidProcessVersion_ELPL, Nothing, gContinueWithoutFolders,
                                       gAppVersionMajor & "." & gAppVersionMinor, gDeviceName, gIPAddress)
                            End If
                            ' When several companies share one portal ID and there are more than
                            ' two branches, cases of other branches are skipped. The notification
                            ' is not deleted, so the owning branch's run can process it. Continue
                            ' For also skips the WaitABit pause at the end of the loop.
                            If gMultipleCompaniesUsingSamePortalID AndAlso gBranchListCount > 2 AndAlso tCase.BranchID <> pUser.OwnBranchID Then
                                ' For example, "..........Notification Not Processed. Case does
                                ' not belong to branch. CaseID=10452 Case Branch :3 User Branch:
                                ' 1", followed by a newline.
                                ptxtStatus &= "..........Notification Not Processed. Case does not belong to branch. CaseID=" & tCase.ID.ToString & " Case Branch :" & tCase.BranchID.ToString & " User Branch: " & pUser.OwnBranchID.ToString & Environment.NewLine
                                Continue For
                            End If
                            ' lockOK results: -9 means the case is held by another user and -1
                            ' means the case record is gone. Every other value, including the 0
                            ' forced in single-case mode, proceeds. lockError is filled by TryLock
                            ' but not read.
                            Dim lockOK As Integer
                            If pSingleCase Then
                                lockOK = 0
                            Else
                                Dim lockError As String = ""
                                ' The batch lock is taken as "BATCH" and is limited to the user's
                                ' authorised case types.
                                lockOK = tCase.TryLock(gConn, "BATCH", pUser.AuthorisedCaseTypes, lockError)
                                ' Mirrors the proceed condition. In batch mode tLocked is True
                                ' exactly when the message branches below will run for this case.
                                tLocked = (lockOK <> -9 AndAlso lockOK <> -1)
                            End If

                            ' The notification is left on the portal here, so it is tried again on
                            ' the next run. The lock holder gets a high-priority task, due and
                            ' reminding now, that expires when they open the case.
                            If lockOK = -9 Then
                                ' LockUser names the current holder of the case. The same value
                                ' becomes the user of the reminder task below.
                                ptxtStatus &= "..........Notification Not Processed. Case being updated by:  " & tCase.LockUser & " CaseID=" & tCase.ID.ToString & Environment.NewLine
                                ' A reminder task is added for the lock holder. Its text is fixed
                                ' and does not include the notification message, which stays on
                                ' the portal to be tried again.
                                Dim tTask As New SOLMELIN.Task
                                tTask.Status = "N"c
                                tTask.Type = "M"c
                                tTask.UserID = tCase.LockUser
                                tTask.CaseID = tCase.ID
                                tTask.TaskDetails = "Portal Sync Process unable to process a new notification from the Portal for this case as you had it open. Please ensure that you close case in a timely manner when you've finished working on the case. Please re-sync manually to get important portal updates"
                                tTask.Priority = "H"c
                                tTask.DueDate = DateTime.Now
                                tTask.ReminderDate = DateTime.Now
                                tTask.AutoReminder = True
                                tTask.ExpireOnOpen = True
                                ' The task is added under the user name "Batch", and the same name
                                ' is used for the costs-due task further down.
                                tTask.AddTask(gConn, "Batch")
                            ElseIf lockOK = -1 Then
                                ' Nothing is unlocked, because tLocked is False for -1. No task,
                                ' note or delete follows, so the notification remains on the
                                ' portal.
                                ptxtStatus &= "..........Notification Not Processed. Case Record Deleted. CaseID=" & tCase.ID.ToString & Environment.NewLine
                            Else
                                ' The fee earner is told before any branch runs, so they hear
                                ' about the notification even if the handling below fails.
                                FormSubs.TellFEAboutNotification(tCase.ID, tCase.ClientID, tCase.FeeEarnerID, tNotification.NotificationDateTime, tNotification.NotificationMessage, tCase.Status, tCase.FixedFeeCase, tCase.BranchID)
                                ' Only ProcessInd "I" or "E" gets message-specific handling. Any
                                ' other value is logged here and the rest of the chain is skipped.
                                ' The shared tail still runs, so the notification is still noted,
                                ' synced and deleted.
                                If tCase.ProcessInd <> "I"c AndAlso tCase.ProcessInd <> "E"c Then
                                    ' For example, a case whose ProcessInd is neither "I" nor "E"
                                    ' logs that ProcessInd, the ApplicationId and the case ID. It
                                    ' then goes straight to the shared tail.
                                    ptxtStatus &= "..........Claim Not In Process:  ProcessInd=" & CStr(tCase.ProcessInd) & " ClaimID=" & tNotification.ApplicationId & " CaseID=" & tCase.ID.ToString & Environment.NewLine
                                ElseIf tNotification.NotificationMessage.Contains(" accepted by ") Then
                                    ' The whole accepted branch sits in this Try. Its Catch logs
                                    ' and does not rethrow, so even a failed acceptance reaches
                                    ' the shared tail and the notification is deleted. Across the
                                    ' chain, a message is handled by the first substring test that
                                    ' succeeds, so the order of the ElseIf tests matters.
                                    Try
                                        ' Fetched once and reused for the insurer refresh and for
                                        ' the time-limit calculation further down.
                                        Dim tClaimDetail As Model.GetClaimClaimData = tClaimsAPI.getClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, tNotification.ApplicationId)
                                        Dim tInsurerOrganisationId As String
                                        ' Each insurer field read has its own Try, so a missing
                                        ' InsurerInformation block is reported while the
                                        ' acceptance still goes on.
                                        Try
                                            tInsurerOrganisationId = tClaimDetail.Data.ClaimAndClaimantDetails.DefendantDetails.InsurerInformation.InsurerName
                                        Catch ex As Exception
                                            ptxtStatus &= "..........An Error has occurred " & ex.Message & Environment.NewLine
                                            ptxtStatus &= ex.StackTrace & Environment.NewLine
                                            ErrorHandler.UnhandledExceptionHandler(ex, "Missing Attribute InsurerName  " & tNotification.NotificationMessage, False, False,
                                                                         "BatchUser",
                                                                         gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(gTmpMACKey), tPort, tSSL,
                                                                         TDES.DecryptString(gTmpUNCPath), TDES.DecryptString(gTmpEncryptionKey))
                                        End Try

                                        Try
                                            tInsurerOrganisationId = tClaimDetail.Data.ClaimAndClaimantDetails.DefendantDetails.InsurerInformation.InsurerOrganisationId
                                        Catch ex As Exception
                                            ptxtStatus &= "..........An Error has occurred " & ex.Message & Environment.NewLine
                                            ptxtStatus &= ex.StackTrace & Environment.NewLine
                                            ErrorHandler.UnhandledExceptionHandler(ex, "Missing Attribute InsurerOrganizationID  " & tNotification.NotificationMessage, False, False,
                                                                         "BatchUser",
                                                                         gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(gTmpMACKey), tPort, tSSL,
                                                                         TDES.DecryptString(gTmpUNCPath), TDES.DecryptString(gTmpEncryptionKey))
                                        End Try


                                        ' The insurer is refreshed only for single-defendant
                                        ' cases, because Defendants(0) is the record updated.
                                        ' Cases with several defendants keep their stored insurer
                                        ' data.
                                        If tCase.Defendants.Count = 1 Then
                                            ' Stays blank when the insurer response has no
                                            ' reference. A blank value leaves the stored claim
                                            ' reference untouched.
                                            Dim tClaimHandlerReference As String = ""
                                            Try
                                                tClaimHandlerReference = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.ReferenceNumber
                                            Catch ex As Exception

                                            End Try
                                            ' The insurance record is read for the only defendant,
                                            ' keyed by the defendant's person ID and the case ID.
                                            Dim tInsurance As New SOLMELIN.Insurance
                                            tInsurance.PersonID = tCase.Defendants(0).DefendantID
                                            ' A result above zero means the defendant has an
                                            ' insurance record. Without one, nothing is written
                                            ' for the insurer.
                                            If tInsurance.ReadDefIns(gConn, tCase.ID) > 0 Then
                                                ' A blank portal reference never replaces the stored
                                                ' one. The note is written before the overwrite so
                                                ' it shows both values, for example "Updated from
                                                ' AB1 to AB2".
                                                If String.IsNullOrWhiteSpace(tClaimHandlerReference) = False Then
                                                    If tInsurance.ClaimRefNo <> tClaimHandlerReference Then
                                                        ' The note prefix is the day, the abbreviated month
                                                        ' and the two-digit year, then a space and the
                                                        ' 24-hour time, then " (System)". Every case note in
                                                        ' this method uses the same prefix.
                                                        tCase.AppendCaseNotes(gConn,
                                                            Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  " &
                                                            "Defendant Insurer Claim Reference Updated from " & tInsurance.ClaimRefNo & " to " & tClaimHandlerReference & Environment.NewLine)
                                                        ' Set only on the in-memory insurance record. It
                                                        ' reaches the database through the insurance Update
                                                        ' after the contact refresh.
                                                        tInsurance.ClaimRefNo = tClaimHandlerReference
                                                    End If
                                                End If
                                                ' Any failure in the contact refresh is swallowed.
                                                ' The claim reference change above is still saved by
                                                ' the insurance Update below.
                                                Try
                                                    ' These blank defaults mean that an optional field
                                                    ' missing from the portal writes an empty string
                                                    ' over the stored street, district, town, county,
                                                    ' country or postcode of a matched contact.
                                                    Dim tCMContactForename As String = ""
                                                    Dim tCMContactSurname As String = ""
                                                    Dim tCMContactNumber As String = ""
                                                    Dim tCMContactEmail As String = ""
                                                    Dim tCMContactHouseNumber As String = ""
                                                    Dim tCMContactHouseName As String = ""
                                                    Dim tCMContactStreet1 As String = ""
                                                    Dim tCMContactStreet2 As String = ""
                                                    Dim tCMContactDistrict As String = ""
                                                    Dim tCMContactTown As String = ""
                                                    Dim tCMContactCounty As String = ""
                                                    Dim tCMContactCountry As String = ""
                                                    Dim tCMContactPostcode As String = ""
                                                    ' These three are read without their own Try, so a
                                                    ' missing DefendantsInsurer block abandons the whole
                                                    ' contact refresh. The optional fields below each
                                                    ' have a Try and stay blank when absent.
                                                    tCMContactForename = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.ContactName
                                                    tCMContactSurname = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.ContactSurname
                                                    tCMContactNumber = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.TelephoneNumber
                                                    Try
                                                        tCMContactEmail = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.EmailAddress
                                                    Catch ex As Exception

                                                    End Try
                                                    Try
                                                        tCMContactHouseNumber = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.HouseNumber
                                                    Catch ex As Exception

                                                    End Try
                                                    Try
                                                        tCMContactHouseName = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.HouseName
                                                    Catch ex As Exception

                                                    End Try
                                                    Try
                                                        tCMContactStreet1 = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.Street1
                                                    Catch ex As Exception

                                                    End Try
                                                    Try
                                                        tCMContactStreet2 = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.Street2
                                                    Catch ex As Exception

                                                    End Try
                                                    Try
                                                        tCMContactDistrict = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.District
                                                    Catch ex As Exception

                                                    End Try
                                                    Try
                                                        tCMContactTown = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.City
                                                    Catch ex As Exception

                                                    End Try
                                                    Try
                                                        tCMContactCounty = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.County
                                                    Catch ex As Exception

                                                    End Try
                                                    Try
                                                        tCMContactCountry = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.Country
                                                    Catch ex As Exception

                                                    End Try
                                                    Try
                                                        tCMContactPostcode = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.PostCode
                                                    Catch ex As Exception

                                                    End Try
                                                    ' Records whether an existing contact of the insurer
                                                    ' was matched. That decides between updating that
                                                    ' contact and adding a new one.
                                                    Dim tinsuranceContactFound = False
                                                    ' The organisation is the insurer already stored on
                                                    ' the defendant's insurance, so contacts are matched
                                                    ' only among that insurer's contacts.
                                                    Dim tOrg As New SOLMELIN.Org
                                                    tOrg.ID = tInsurance.InsuranceCompanyID
                                                    For Each tContact In tOrg.GetOrgContacts(gConn)
                                                        ' An existing contact is matched only on an exact
                                                        ' forename and surname pair, and the first match
                                                        ' wins. Its phone, email and address are then
                                                        ' overwritten from the portal.
                                                        If tContact.Surname = tCMContactSurname And tContact.Forename = tCMContactForename Then
                                                            ' The matched contact becomes the claim handler on
                                                            ' the insurance record.
                                                            tInsurance.ClaimHandler = tContact.ID
                                                            Dim tTPerson As New SOLMELIN.ThirdParty
                                                            tTPerson.ID = tContact.ID
                                                            ' The stored contact is loaded first, so fields not
                                                            ' set below, such as the names and the title, keep
                                                            ' their stored values.
                                                            tTPerson.GetDetails(gConn, tCase.ID)
                                                            ' Phone and email are copied as they come from the
                                                            ' portal, so a blank portal value replaces a stored
                                                            ' one.
                                                            tTPerson.WorkPhone = tCMContactNumber
                                                            tTPerson.EmailAddress = tCMContactEmail
                                                            ' HouseID is built as the name, a space, then the
                                                            ' number. For example "Rose House" and "12" give
                                                            ' "Rose House 12".
                                                            If String.IsNullOrWhiteSpace(tCMContactHouseName) = False Then tTPerson.HouseID = tCMContactHouseName & " "
                                                            If String.IsNullOrWhiteSpace(tCMContactHouseNumber) = False Then tTPerson.HouseID &= tCMContactHouseNumber
                                                            tTPerson.Street1 = tCMContactStreet1
                                                            tTPerson.Street2 = tCMContactStreet2
                                                            tTPerson.District = tCMContactDistrict
                                                            tTPerson.Town = tCMContactTown
                                                            tTPerson.County = tCMContactCounty
                                                            tTPerson.Country = tCMContactCountry
                                                            tTPerson.Postcode = tCMContactPostcode
                                                            ' Saved under pUser's ID together with the case ID.
                                                            tTPerson.Update(gConn, pUser.ID, tCase.ID)
                                                            tinsuranceContactFound = True
                                                            ' Stops at the first name match, so any later
                                                            ' contact with the same forename and surname is left
                                                            ' untouched.
                                                            Exit For
                                                        End If
                                                    Next
                                                    ' With no match, a new contact is created with a
                                                    ' single-space title and linked to the insurer
                                                    ' organisation. The new contact then becomes the
                                                    ' claim handler.
                                                    If tinsuranceContactFound = False Then
                                                        ' The new contact is built from the same portal
                                                        ' fields as an update would use, with TypeOfPerson
                                                        ' "Contact".
                                                        Dim tinsuranceContact As New SOLMELIN.ThirdParty
                                                        tinsuranceContact.TypeOfPerson = "Contact"
                                                        tinsuranceContact.Title = " "
                                                        tinsuranceContact.Forename = tCMContactForename
                                                        tinsuranceContact.Surname = tCMContactSurname
                                                        tinsuranceContact.WorkPhone = tCMContactNumber
                                                        tinsuranceContact.EmailAddress = tCMContactEmail
                                                        If String.IsNullOrWhiteSpace(tCMContactHouseName) = False Then tinsuranceContact.HouseID = tCMContactHouseName & " "
                                                        If String.IsNullOrWhiteSpace(tCMContactHouseNumber) = False Then tinsuranceContact.HouseID &= tCMContactHouseNumber
                                                        tinsuranceContact.Street1 = tCMContactStreet1
                                                        tinsuranceContact.Street2 = tCMContactStreet2
                                                        tinsuranceContact.District = tCMContactDistrict
                                                        tinsuranceContact.Town = tCMContactTown
                                                        tinsuranceContact.County = tCMContactCounty
                                                        tinsuranceContact.Country = tCMContactCountry
                                                        tinsuranceContact.Postcode = tCMContactPostcode
                                                        ' After Add, the contact's ID is read as the claim
                                                        ' handler and linked to the insurer organisation.
                                                        tinsuranceContact.Add(gConn, pUser.ID, tCase.ID)
                                                        tInsurance.ClaimHandler = tinsuranceContact.ID
                                                        tOrg.AddOrgContact(gConn, tInsurance.InsuranceCompanyID, tInsurance.ClaimHandler)
                                                    End If
                                                Catch ex As Exception

                                                End Try

                                                ' The insurance is saved whether or not the contact
                                                ' refresh succeeded.
                                                tInsurance.Update(gConn, "Defendant", pUser.ID, tCase.ID)
                                            End If
                                        End If
                                        ' The time limit is recalculated with the claim detail
                                        ' already fetched. The acceptance is stamped with the
                                        ' local time of processing, not the notification time.
                                        tCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, tNotification.ApplicationId, tCase, tClaimDetail, pAPIType, pAPIVersion)
                                        tCase.Portal_ClaimAccepted = DateAndTime.Now
                                        ' Batch mode saves as the "BATCH" user. In single-case
                                        ' mode the changes stay on pCase for the caller to save.
                                        ' Every branch below follows the same pattern.
                                        If pSingleCase = False Then
                                            Dim tUser As New SOLMELIN.User
                                            tUser.ID = "BATCH"
                                            tCase.Update(gConn, tUser)
                                        End If
                                    Catch ex As Exception
                                        ' Logs and reports the failure against the notification
                                        ' message. Processing then continues to the shared tail
                                        ' rather than to the notification's own Catch.
                                        ptxtStatus &= "..........An Error has occurred in " & ex.Message & Environment.NewLine
                                        ptxtStatus &= ex.StackTrace & Environment.NewLine
                                        ErrorHandler.UnhandledExceptionHandler(ex, tNotification.NotificationMessage, False, False,
                                                                 "BatchUser",
                                                                 gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(gTmpMACKey), tPort, tSSL,
                                                                 TDES.DecryptString(gTmpUNCPath), TDES.DecryptString(gTmpEncryptionKey))
                                    End Try

                                ElseIf tNotification.NotificationMessage.Contains(" acknowledged by ") Then
                                ElseIf tNotification.NotificationMessage.Contains(" re-assigned by ") OrElse tNotification.NotificationMessage.Contains(" has been transferred from ") OrElse
                                        tNotification.NotificationMessage.Contains(" was transferred from ") Then
                                    ' tMoreInfo collects lookup values as the reassignment
                                    ' proceeds. It is sent with the error report below if anything
                                    ' fails.
                                    Dim tMoreInfo As String = ""
                                    ' With no defendant or with more than one, this branch does
                                    ' nothing and only the shared tail runs. Neither the insurer
                                    ' nor the time limit is then updated.
                                    If tCase.Defendants.Count = 1 Then
                                        ' Unlike the accepted branch, this getClaim is outside any
                                        ' local Try. A failure reaches the outer Catch, and the
                                        ' notification is retried next run.
                                        Dim tClaimDetail As Model.GetClaimClaimData = tClaimsAPI.getClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, tNotification.ApplicationId)
                                        ' Blank defaults; each of these is filled only if its read
                                        ' succeeds.
                                        Dim tInsurerType As String = ""
                                        Dim tInsurerOrganisationId As String = ""
                                        Dim tInsurerOrganisationPath As String = ""

                                        ' InsurerType is read only for subtype "A" cases and
                                        ' defaults to "I" when missing. For other subtypes it
                                        ' stays "", which is not "M", so a missing organisation is
                                        ' always created.
                                        If tCase.CaseSubType = "A" Then
                                            Try
                                                tInsurerType = tClaimDetail.Data.ClaimAndClaimantDetails.DefendantDetails.InsurerInformation.InsurerType
                                            Catch ex As Exception
                                                tInsurerType = "I"
                                                ptxtStatus &= "..........An Error has occurred " & ex.Message & Environment.NewLine
                                                ptxtStatus &= ex.StackTrace & Environment.NewLine
                                                ErrorHandler.UnhandledExceptionHandler(ex, "Missing Attribute InsurerType " & tNotification.NotificationMessage, False, False,
                                                                         "BatchUser",
                                                                         gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(gTmpMACKey), tPort, tSSL,
                                                                         TDES.DecryptString(gTmpUNCPath), TDES.DecryptString(gTmpEncryptionKey))
                                            End Try
                                        End If
                                        Try
                                            ' The portal organisation ID is the first key of the
                                            ' organisation lookup below. If it cannot be read, the
                                            ' lookup runs with a blank ID.
                                            tInsurerOrganisationId = tClaimDetail.Data.ClaimAndClaimantDetails.DefendantDetails.InsurerInformation.InsurerOrganisationId
                                        Catch ex As Exception
                                            ptxtStatus &= "..........An Error has occurred " & ex.Message & Environment.NewLine
                                            ptxtStatus &= ex.StackTrace & Environment.NewLine
                                            ErrorHandler.UnhandledExceptionHandler(ex, "Missing Attribute InsurerOrganizationID " & tNotification.NotificationMessage, False, False,
                                                                         "BatchUser",
                                                                         gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(gTmpMACKey), tPort, tSSL,
                                                                         TDES.DecryptString(gTmpUNCPath), TDES.DecryptString(gTmpEncryptionKey))
                                        End Try

                                        Try
                                            ' This first read of the path only reports a missing
                                            ' value. The second read, inside the next Try, decides
                                            ' whether the update goes on.
                                            tInsurerOrganisationPath = tClaimDetail.Data.ClaimAndClaimantDetails.DefendantDetails.InsurerInformation.InsurerOrganisationPath
                                        Catch ex As Exception
                                            ptxtStatus &= "..........An Error has occurred " & ex.Message & Environment.NewLine
                                            ptxtStatus &= ex.StackTrace & Environment.NewLine
                                            ErrorHandler.UnhandledExceptionHandler(ex, "Missing Attribute InsurerOrganiszationPath " & tNotification.NotificationMessage, False, False,
                                                                         "BatchUser",
                                                                         gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(gTmpMACKey), tPort, tSSL,
                                                                         TDES.DecryptString(gTmpUNCPath), TDES.DecryptString(gTmpEncryptionKey))
                                        End Try


                                        ' Filled from the portal's organisation record, not from
                                        ' the claim detail.
                                        Dim tInsurerName As String = ""
                                        Try
                                            ' The path is read again inside this Try, so a missing
                                            ' path abandons the whole reassignment update. The
                                            ' failure is logged with tMoreInfo.
                                            tInsurerOrganisationPath = tClaimDetail.Data.ClaimAndClaimantDetails.DefendantDetails.InsurerInformation.InsurerOrganisationPath
                                            ' The organisation record is fetched from the portal
                                            ' by its path. Its name feeds the lookup, and its name
                                            ' and address feed any new organisation.
                                            Dim tOrgAPIResponse As Model.OrganisationResponse
                                            Dim tOrgAPI As New API.Organisation
                                            tOrgAPIResponse = tOrgAPI.getOrganisation(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID,
                                                                                      tInsurerOrganisationPath)
                                            tInsurerName = tOrgAPIResponse.OrganisationName
                                            Dim tOrg As New SOLMELIN.Org
                                            Dim tmpTypeOfOrganisation As String
                                            ' "rta" maps to organisation type "Insurance". Every
                                            ' other API type maps to "ELPL_Ins".
                                            If pAPIType = "rta" Then
                                                tmpTypeOfOrganisation = "Insurance"
                                            Else
                                                tmpTypeOfOrganisation = "ELPL_Ins"
                                            End If
                                            ' For example, ID "O1", name "Name1" and type
                                            ' "Insurance" add
                                            ' "thisInsurerOrganizationID:O1thisInsurerName:Name1tmpTypeOfOrganisation:Insurance
                                            ' ". The labelled values have no separator between
                                            ' them.
                                            tMoreInfo &= "thisInsurerOrganizationID:" & tInsurerOrganisationId & "thisInsurerName:" & tInsurerName & "tmpTypeOfOrganisation:" & tmpTypeOfOrganisation & "  "
                                            ' The organisation is looked up by portal organisation
                                            ' ID, name and type. One is created from the portal
                                            ' record only when none is found and the insurer type
                                            ' is not "M".
                                            If tOrg.GetOrgIDByAlternativeID(gConn, tInsurerOrganisationId, tInsurerName, tmpTypeOfOrganisation) = False Then
                                                ' Recorded in tMoreInfo, so an error report shows
                                                ' that the organisation was not found.
                                                tMoreInfo &= "Org doesn't exist"
                                                ' With insurer type "M" no organisation is created
                                                ' here, and the insurance below is still switched to
                                                ' tOrg.ID.
                                                If tInsurerType <> "M" Then
                                                    ' Creation has its own Try, so a failure is logged
                                                    ' and the reassignment still goes on to the
                                                    ' insurance update.
                                                    Try
                                                        tOrg.Name = tOrgAPIResponse.OrganisationName
                                                        ' Cleared first, so the name-and-number build starts
                                                        ' from empty. For example, name "Tower" and number
                                                        ' "5" give "Tower 5".
                                                        tOrg.HouseID = ""
                                                        If String.IsNullOrWhiteSpace(tOrgAPIResponse.Address.HouseName) = False Then tOrg.HouseID = tOrgAPIResponse.Address.HouseName & " "
                                                        If String.IsNullOrWhiteSpace(tOrgAPIResponse.Address.HouseNumber) = False Then tOrg.HouseID &= tOrgAPIResponse.Address.HouseNumber
                                                        ' HouseID is never left empty. With neither a house
                                                        ' name nor a number it becomes "_". With a name only
                                                        ' it keeps the trailing space, for example "Tower ".
                                                        If tOrg.HouseID = "" Then tOrg.HouseID = "_"
                                                        ' Address fields are copied as the portal returned
                                                        ' them, with City stored as Town.
                                                        tOrg.Street1 = tOrgAPIResponse.Address.Street1
                                                        tOrg.Street2 = tOrgAPIResponse.Address.Street2
                                                        tOrg.District = tOrgAPIResponse.Address.District
                                                        tOrg.Town = tOrgAPIResponse.Address.City
                                                        tOrg.County = tOrgAPIResponse.Address.County
                                                        tOrg.Country = tOrgAPIResponse.Address.Country
                                                        tOrg.Postcode = tOrgAPIResponse.Address.PostCode
                                                        ' The portal organisation ID and path are stored on
                                                        ' the new organisation. The ID is the same value the
                                                        ' lookup above is given.
                                                        tOrg.AlternativeID = tOrgAPIResponse.OrganisationId
                                                        tOrg.AlternativeID2 = tOrgAPIResponse.OrganisationPath
                                                        ' For subtypes other than "A" the insurer type was
                                                        ' never read, so SubType is stored blank.
                                                        tOrg.SubType = tInsurerType
                                                        ' Saved as an active organisation of the type chosen
                                                        ' from pAPIType. tOrg.ID is read just below as the
                                                        ' insurer to switch to.
                                                        tOrg.Status = "Active"
                                                        tOrg.UpdateRapidOrg(gConn, pUser.ID, tmpTypeOfOrganisation)
                                                    Catch ex As Exception
                                                        ptxtStatus &= "..........An Error has occurred " & ex.Message & Environment.NewLine
                                                        ptxtStatus &= ex.StackTrace & Environment.NewLine
                                                        ErrorHandler.UnhandledExceptionHandler(ex, tNotification.NotificationMessage, False, False,
                                                                                 "BatchUser",
                                                                                 gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(gTmpMACKey), tPort, tSSL,
                                                                                 TDES.DecryptString(gTmpUNCPath), TDES.DecryptString(gTmpEncryptionKey))
                                                    End Try
                                                End If
                                            End If
                                            ' Records the organisation and the defendant being
                                            ' linked, for the error report if anything below
                                            ' fails.
                                            tMoreInfo &= "tmpOrg.ID:" & tOrg.ID & "DefendantID:" & tCase.Defendants(0).DefendantID & "  "
                                            ' The defendant's insurance is read again here.
                                            ' Without one, nothing is switched, and only the time
                                            ' limit and the reassignment date further down change.
                                            Dim tInsurance As New SOLMELIN.Insurance
                                            tInsurance.PersonID = tCase.Defendants(0).DefendantID
                                            If tInsurance.ReadDefIns(gConn, tCase.ID) > 0 Then
                                                ' Keeps the old insurance company ID in tMoreInfo
                                                ' before it is overwritten.
                                                tMoreInfo &= "thisDefInsurance.ID:" & tInsurance.ID.ToString & "Old InsuranceCompanyID:" & tInsurance.InsuranceCompanyID & "  "
                                                ' The insurer is switched to the found or created
                                                ' organisation. The old claim handler and reference
                                                ' belong to the previous insurer, so both are
                                                ' cleared.
                                                tInsurance.InsuranceCompanyID = tOrg.ID
                                                tInsurance.ClaimHandler = ""

                                                ' The previous reference goes into a case note
                                                ' before it is cleared, so it is not lost.
                                                tCase.AppendCaseNotes(gConn,
                                                        Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  " &
                                                        "Previous Defendant Insurer Claim Reference " & tInsurance.ClaimRefNo & Environment.NewLine)
                                                ' Clearing the reference first means the comparison
                                                ' below records any non-blank new reference.
                                                tInsurance.ClaimRefNo = ""

                                                ' Without a defendant-insurer block, the insurance
                                                ' is saved with no handler and no reference.
                                                If tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer IsNot Nothing Then
                                                    ' Blank when the portal gives no reference. The
                                                    ' insurance then keeps the empty reference set just
                                                    ' above.
                                                    Dim tClaimHandlerReference As String = ""
                                                    Try
                                                        tClaimHandlerReference = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.ReferenceNumber
                                                    Catch ex As Exception

                                                    End Try
                                                    If String.IsNullOrWhiteSpace(tClaimHandlerReference) = False Then
                                                        If tInsurance.ClaimRefNo <> tClaimHandlerReference Then
                                                            ' Unlike the acceptance note, this one names only
                                                            ' the new reference, because the old one was noted
                                                            ' before it was cleared.
                                                            tCase.AppendCaseNotes(gConn,
                                                                  Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  " &
                                                                  "Defendant Insurer Claim Reference Updated to " & tClaimHandlerReference & Environment.NewLine)
                                                            tInsurance.ClaimRefNo = tClaimHandlerReference
                                                        End If
                                                    End If
                                                    Try
                                                        ' This is the same contact refresh as in the
                                                        ' acceptance branch, run against the new insurer. A
                                                        ' failure here is swallowed and the insurance is
                                                        ' still saved.
                                                        Dim tCMContactForename As String = ""
                                                        Dim tCMContactSurname As String = ""
                                                        Dim tCMContactNumber As String = ""
                                                        Dim tCMContactEmail As String = ""
                                                        Dim tCMContactHouseNumber As String = ""
                                                        Dim tCMContactHouseName As String = ""
                                                        Dim tCMContactStreet1 As String = ""
                                                        Dim tCMContactStreet2 As String = ""
                                                        Dim tCMContactDistrict As String = ""
                                                        Dim tCMContactTown As String = ""
                                                        Dim tCMContactCounty As String = ""
                                                        Dim tCMContactCountry As String = ""
                                                        Dim tCMContactPostcode As String = ""
                                                        ' Forename, surname and phone are read without a
                                                        ' guard. A failure abandons the contact refresh and
                                                        ' leaves ClaimHandler blank, as cleared above.
                                                        tCMContactForename = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.ContactName
                                                        tCMContactSurname = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.ContactSurname
                                                        tCMContactNumber = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.TelephoneNumber
                                                        Try
                                                            tCMContactEmail = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.EmailAddress
                                                        Catch ex As Exception

                                                        End Try
                                                        Try
                                                            tCMContactHouseNumber = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.HouseNumber
                                                        Catch ex As Exception

                                                        End Try
                                                        Try
                                                            tCMContactHouseName = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.HouseName
                                                        Catch ex As Exception

                                                        End Try
                                                        Try
                                                            tCMContactStreet1 = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.Street1
                                                        Catch ex As Exception

                                                        End Try
                                                        Try
                                                            tCMContactStreet2 = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.Street2
                                                        Catch ex As Exception

                                                        End Try
                                                        Try
                                                            tCMContactDistrict = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.District
                                                        Catch ex As Exception

                                                        End Try
                                                        Try
                                                            tCMContactTown = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.City
                                                        Catch ex As Exception

                                                        End Try
                                                        Try
                                                            tCMContactCounty = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.County
                                                        Catch ex As Exception

                                                        End Try
                                                        Try
                                                            tCMContactCountry = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.Country
                                                        Catch ex As Exception

                                                        End Try
                                                        Try
                                                            tCMContactPostcode = tClaimDetail.Data.InsurerResponse.ProvidedServices.DefendantsInsurer.Address.PostCode
                                                        Catch ex As Exception

                                                        End Try
                                                        Dim tinsuranceContactFound = False
                                                        ' A separate organisation object is used for the
                                                        ' contact search, keyed by the new insurer's ID.
                                                        Dim tContactOrg As New SOLMELIN.Org
                                                        ' Contacts are searched under the new insurer,
                                                        ' because InsuranceCompanyID was already switched
                                                        ' above.
                                                        tContactOrg.ID = tInsurance.InsuranceCompanyID
                                                        For Each tContact In tContactOrg.GetOrgContacts(gConn)
                                                            If tContact.Surname = tCMContactSurname And tContact.Forename = tCMContactForename Then
                                                                ' The first contact under the new insurer with the
                                                                ' same forename and surname becomes the claim
                                                                ' handler.
                                                                tInsurance.ClaimHandler = tContact.ID
                                                                Dim tTPerson As New SOLMELIN.ThirdParty
                                                                tTPerson.ID = tContact.ID
                                                                ' The stored contact is loaded first, so its names
                                                                ' and title keep their stored values.
                                                                tTPerson.GetDetails(gConn, tCase.ID)
                                                                tTPerson.WorkPhone = tCMContactNumber
                                                                tTPerson.EmailAddress = tCMContactEmail
                                                                If String.IsNullOrWhiteSpace(tCMContactHouseName) = False Then tTPerson.HouseID = tCMContactHouseName & " "
                                                                If String.IsNullOrWhiteSpace(tCMContactHouseNumber) = False Then tTPerson.HouseID &= tCMContactHouseNumber
                                                                tTPerson.Street1 = tCMContactStreet1
                                                                tTPerson.Street2 = tCMContactStreet2
                                                                tTPerson.District = tCMContactDistrict
                                                                tTPerson.Town = tCMContactTown
                                                                tTPerson.County = tCMContactCounty
                                                                tTPerson.Country = tCMContactCountry
                                                                tTPerson.Postcode = tCMContactPostcode
                                                                tTPerson.Update(gConn, pUser.ID, tCase.ID)
                                                                tinsuranceContactFound = True
                                                                Exit For
                                                            End If
                                                        Next
                                                        ' With no name match under the new insurer, a
                                                        ' contact is added from the portal fields and linked
                                                        ' to that insurer.
                                                        If tinsuranceContactFound = False Then
                                                            Dim tinsuranceContact As New SOLMELIN.ThirdParty
                                                            tinsuranceContact.TypeOfPerson = "Contact"
                                                            tinsuranceContact.Title = " "
                                                            tinsuranceContact.Forename = tCMContactForename
                                                            tinsuranceContact.Surname = tCMContactSurname
                                                            tinsuranceContact.WorkPhone = tCMContactNumber
                                                            tinsuranceContact.EmailAddress = tCMContactEmail
                                                            If String.IsNullOrWhiteSpace(tCMContactHouseName) = False Then tinsuranceContact.HouseID = tCMContactHouseName & " "
                                                            If String.IsNullOrWhiteSpace(tCMContactHouseNumber) = False Then tinsuranceContact.HouseID &= tCMContactHouseNumber
                                                            tinsuranceContact.Street1 = tCMContactStreet1
                                                            tinsuranceContact.Street2 = tCMContactStreet2
                                                            tinsuranceContact.District = tCMContactDistrict
                                                            tinsuranceContact.Town = tCMContactTown
                                                            tinsuranceContact.County = tCMContactCounty
                                                            tinsuranceContact.Country = tCMContactCountry
                                                            tinsuranceContact.Postcode = tCMContactPostcode
                                                            tinsuranceContact.Add(gConn, pUser.ID, tCase.ID)
                                                            tInsurance.ClaimHandler = tinsuranceContact.ID
                                                            ' tOrg is replaced by a fresh object holding only
                                                            ' the new insurer's ID before the link is added.
                                                            tOrg = New SOLMELIN.Org
                                                            tOrg.ID = tInsurance.InsuranceCompanyID
                                                            tOrg.AddOrgContact(gConn, tInsurance.InsuranceCompanyID, tInsurance.ClaimHandler)
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                End If
                                                ' The insurance is saved inside the outer Try. A
                                                ' failure is logged with tMoreInfo and does not stop
                                                ' the time-limit update below.
                                                tInsurance.Update(gConn, "Defendant", pUser.ID, tCase.ID)
                                            End If
                                        Catch ex As Exception
                                            ' Logs with tMoreInfo and does not rethrow, so the
                                            ' time limit and the reassignment date below are still
                                            ' set and, in batch mode, saved.
                                            ptxtStatus &= "..........An Error has occurred " & ex.Message & Environment.NewLine
                                            ptxtStatus &= ex.StackTrace & Environment.NewLine
                                            ErrorHandler.UnhandledExceptionHandler(ex, tNotification.NotificationMessage & Environment.NewLine & "MoreInfo:" & tMoreInfo, False, False,
                                                                         "BatchUser",
                                                                         gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(gTmpMACKey), tPort, tSSL,
                                                                         TDES.DecryptString(gTmpUNCPath), TDES.DecryptString(gTmpEncryptionKey))
                                        End Try
                                        ' The time limit and reassignment stamp are set only for
                                        ' single-defendant cases, because they sit inside the
                                        ' defendant-count check.
                                        tCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, tNotification.ApplicationId, tCase, tClaimDetail, pAPIType, pAPIVersion)
                                        tCase.Portal_ClaimReassigned = DateAndTime.Now
                                        If pSingleCase = False Then
                                            Dim tUser As New SOLMELIN.User
                                            tUser.ID = "BATCH"
                                            tCase.Update(gConn, tUser)
                                        End If
                                    End If
                                ElseIf tNotification.NotificationMessage.Contains("Interim payment request rejected by ") Then

                                    ' This status read has no local Try. A failure goes to the
                                    ' notification's Catch, so nothing below runs and the
                                    ' notification is retried on the next run.
                                    tClaimStatusAPIResponse = tClaimsAPI.getClaimStatus(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, tNotification.ApplicationId)
                                    ' The key is rebuilt from the portal's current
                                    ' ActivityEngineGuid, so it follows the claim as it moves
                                    ' through phases.
                                    tCase.AlternativeID = tClaimStatusAPIResponse.ApplicationId & "::" & tClaimStatusAPIResponse.ActivityEngineGuid.ToString.ToUpper
                                    ' The case Status holds the portal phase ID, and the
                                    ' acknowledgement test below compares against it.
                                    tCase.Status = tClaimStatusAPIResponse.PhaseCacheId

                                    ' The note is written before the acknowledgement call, so it
                                    ' exists even if that call fails.
                                    tCase.AppendCaseNotes(gConn,
                                                          Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  " &
                                                          tNotification.NotificationMessage & Environment.NewLine)
                                    tDoneTheAppendNotes = False
                                    ' The acknowledgement is sent only when the portal phase is
                                    ' exactly "InterimSettlementPackRejected". The new GUID and
                                    ' phase replace the fetched status, so the shared tail syncs
                                    ' the advanced state. They also go to the ByRef outputs.
                                    If tCase.Status = "InterimSettlementPackRejected" Then
                                        ' The current GUID is passed back wrapped in a new
                                        ' Model.ActivityEngineGuid. The portal's response supplies
                                        ' the next GUID and phase.
                                        Dim tSuccessfullResponse As Model.SuccessfullResponse = tClaimsAPI2.acknowledgeRejectedInterimSettlementPack(gClaimsPortal_BaseURL,
                                            pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, tClaimStatusAPIResponse.ApplicationId, New Model.ActivityEngineGuid(New Guid(tClaimStatusAPIResponse.ActivityEngineGuid.ToString.ToUpper)))
                                        tClaimStatusAPIResponse.ActivityEngineGuid = tSuccessfullResponse.ActivityEngineGuid
                                        tClaimStatusAPIResponse.PhaseCacheId = tSuccessfullResponse.PhaseCacheId
                                        tClaimStatusAPIResponse.PhaseCacheName = tSuccessfullResponse.PhaseCacheName
                                        pphaseCacheId = tSuccessfullResponse.PhaseCacheId
                                        pactivityEngineGuid = tSuccessfullResponse.ActivityEngineGuid.ToString.ToUpper
                                        ' This key uses the notification's ApplicationId with the
                                        ' upper-cased GUID held in pactivityEngineGuid, for
                                        ' example "ABC123::" followed by the new GUID.
                                        tCase.AlternativeID = tNotification.ApplicationId & "::" & pactivityEngineGuid
                                        tCase.Status = pphaseCacheId
                                    End If
                                    ' Stamped whether or not the acknowledgement was sent.
                                    tCase.Portal_InterimPaymentRequestRejected = DateAndTime.Now
                                    ' CDate(Nothing) yields Date.MinValue. The sent date and the
                                    ' pack's request date are reset to that value.
                                    tCase.Portal_InterimSettlementPackSent = CDate(Nothing)
                                    ' The latest interim pack is read, its request date is
                                    ' cleared, and it is saved under pUser, in both modes.
                                    Dim tInterimSettlementPack As New SOLMELIN.InterimSettlementPack
                                    tInterimSettlementPack.CaseID = tCase.ID
                                    ' The rejection applies to the case's latest interim pack.
                                    tInterimSettlementPack.PackID = tCase.LatestInterimPackID
                                    tInterimSettlementPack.Read(gConn)
                                    tInterimSettlementPack.DateOfRequest = CDate(Nothing)
                                    tInterimSettlementPack.Update(gConn, pUser)
                                    If pSingleCase = False Then
                                        Dim tUser As New SOLMELIN.User
                                        tUser.ID = "BATCH"
                                        tCase.Update(gConn, tUser)
                                    End If
                                    ' The attachment name is used only in the single-case tail,
                                    ' where it is passed to the document download. It is reset at
                                    ' the start of each notification.
                                    tAttachmentName = "InterimSettlementPack.pdf"

                                ElseIf tNotification.NotificationMessage.Contains(" rejected by ") And Not tNotification.NotificationMessage.Contains("Interim payment request rejected by ") Then

                                    ' Any other rejection lands in this branch. The status is
                                    ' fetched first, because the new key, the stored status and
                                    ' the acknowledgement test all depend on it.
                                    tClaimStatusAPIResponse = tClaimsAPI.getClaimStatus(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, tNotification.ApplicationId)
                                    tCase.AlternativeID = tClaimStatusAPIResponse.ApplicationId & "::" & tClaimStatusAPIResponse.ActivityEngineGuid.ToString.ToUpper
                                    tCase.Status = tClaimStatusAPIResponse.PhaseCacheId

                                    ' The note is written before any acknowledgement or exit call,
                                    ' so it is kept if that call fails.
                                    tCase.AppendCaseNotes(gConn,
                                                                  Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  " &
                                                                  tNotification.NotificationMessage & Environment.NewLine)
                                    tDoneTheAppendNotes = False
                                    ' Acknowledgement happens only at phase
                                    ' "AcknowledgeRejectedClaim" on process versions past the
                                    ' release-3 thresholds. Subtype "A" is checked against one
                                    ' threshold and all other subtypes against the ELPL threshold.
                                    ' On older versions the rejection is only recorded.
                                    If tCase.Status = "AcknowledgeRejectedClaim" Then
                                        If (tCase.CaseSubType = "A" AndAlso tCase.ProcessVersion > gRapidRelease_3_ProcessVersion) Or
                                            (tCase.CaseSubType <> "A" AndAlso tCase.ProcessVersion > gRapidRelease_3_ProcessVersion_ELPL) Then
                                            Dim tSuccessfullResponse As Model.SuccessfullResponse
                                            ' gAutoExitRejectedClaims takes the claim out of the
                                            ' portal process and marks the case ended with
                                            ' ProcessInd "E". Otherwise the rejection is only
                                            ' acknowledged and ProcessInd is left as it was.
                                            If gAutoExitRejectedClaims = True Then
                                                ' Exiting the claim also sets ProcessInd to "E" on
                                                ' the case, and the batch save below stores it.
                                                tSuccessfullResponse = tClaimsAPI2.exitRejectedClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID,
                                                                                                     tClaimStatusAPIResponse.ApplicationId, New Model.ActivityEngineGuid(New Guid(tClaimStatusAPIResponse.ActivityEngineGuid.ToString.ToUpper)))
                                                tCase.ProcessInd = "E"c
                                            Else
                                                ' Acknowledging leaves ProcessInd unchanged, so the
                                                ' case stays in process.
                                                tSuccessfullResponse = tClaimsAPI2.acknowledgeRejectedClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID,
                                                                                                            tClaimStatusAPIResponse.ApplicationId, New Model.ActivityEngineGuid(New Guid(tClaimStatusAPIResponse.ActivityEngineGuid.ToString.ToUpper)))
                                            End If
                                            ' Whichever call ran, its response supplies the next
                                            ' GUID and phase. These replace the fetched status for
                                            ' the shared tail.
                                            tClaimStatusAPIResponse.ActivityEngineGuid = tSuccessfullResponse.ActivityEngineGuid
                                            tClaimStatusAPIResponse.PhaseCacheId = tSuccessfullResponse.PhaseCacheId
                                            tClaimStatusAPIResponse.PhaseCacheName = tSuccessfullResponse.PhaseCacheName
                                            pphaseCacheId = tSuccessfullResponse.PhaseCacheId
                                            pactivityEngineGuid = tSuccessfullResponse.ActivityEngineGuid.ToString.ToUpper
                                            tCase.AlternativeID = tNotification.ApplicationId & "::" & pactivityEngineGuid
                                            tCase.Status = pphaseCacheId
                                        End If
                                    End If
                                    ' Stamped for every rejection, whether it was acknowledged,
                                    ' exited or only recorded.
                                    tCase.Portal_ClaimRejected = DateAndTime.Now
                                    If pSingleCase = False Then
                                        Dim tUser As New SOLMELIN.User
                                        tUser.ID = "BATCH"
                                        tCase.Update(gConn, tUser)
                                    End If


                                ElseIf tNotification.NotificationMessage.Contains("Article 75 applied for claim ") Then

                                    ' This branch never acknowledges. It refreshes the key and
                                    ' status, recalculates the time limit and records the date.
                                    tClaimStatusAPIResponse = tClaimsAPI.getClaimStatus(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, tNotification.ApplicationId)
                                    tCase.AlternativeID = tClaimStatusAPIResponse.ApplicationId & "::" & tClaimStatusAPIResponse.ActivityEngineGuid.ToString.ToUpper
                                    tCase.Status = tClaimStatusAPIResponse.PhaseCacheId
                                    ' The time limit is recalculated without claim detail. Here
                                    ' the case is saved before the note is written, unlike most
                                    ' branches.
                                    tCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, tNotification.ApplicationId, tCase, Nothing, pAPIType, pAPIVersion)
                                    tCase.Portal_Article75Applied = DateAndTime.Now
                                    If pSingleCase = False Then
                                        Dim tUser As New SOLMELIN.User
                                        tUser.ID = "BATCH"
                                        tCase.Update(gConn, tUser)
                                    End If
                                    ' The note is written after the save. If the save throws, the
                                    ' note is skipped and the notification is retried on the next
                                    ' run.
                                    tCase.AppendCaseNotes(gConn,
                                                  Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  " &
                                                  tNotification.NotificationMessage & Environment.NewLine)
                                    tDoneTheAppendNotes = False

                                ElseIf tNotification.NotificationMessage.Contains("Liability decision for claim ") And
                                    tNotification.NotificationMessage.Contains("time limit reached") Then
                                    ' The claim is ended locally without any portal call. The
                                    ' case's special task of type "X" is removed using gUser's ID.
                                    tCase.ProcessInd = "E"c
                                    ' Both the end-of-claim and the liability-timeout dates are
                                    ' stamped with the local processing time.
                                    tCase.Portal_EndOfClaim = DateAndTime.Now
                                    tCase.Portal_LiabilityDecisionTimeout = DateAndTime.Now
                                    If pSingleCase = False Then
                                        Dim tUser As New SOLMELIN.User
                                        tUser.ID = "BATCH"
                                        tCase.Update(gConn, tUser)
                                    End If
                                    ' The text starts with a space, and the prefix here ends
                                    ' "(System) " with one space, so the note shows the same
                                    ' two-space gap as the others.
                                    Dim tStatusNote As String = " Liability Decision Time Limit reached. Claim taken out of the Claims Portal process"
                                    tCase.AppendCaseNotes(gConn,
                                                          Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System) " &
                                                          tStatusNote & Environment.NewLine)
                                    tDoneTheAppendNotes = False
                                    Dim tTask As New SOLMELIN.Task
                                    ' Runs after the save and the note, in both modes.
                                    tTask.DeleteSpecialTaskForCase(gConn, "X"c, tCase.ID, gUser.ID)


                                ElseIf (tNotification.NotificationMessage.Contains("Insurer response sent by ") Or tNotification.NotificationMessage.Contains("Compensator response sent by ")) And
                                    tNotification.NotificationMessage.Contains("Liability admitted with negligence") Then

                                    ' This branch must stay ahead of the plain admission branch,
                                    ' because its message also contains "Liability admitted".
                                    tClaimStatusAPIResponse = tClaimsAPI.getClaimStatus(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, tNotification.ApplicationId)
                                    tCase.AlternativeID = tClaimStatusAPIResponse.ApplicationId & "::" & tClaimStatusAPIResponse.ActivityEngineGuid.ToString.ToUpper
                                    tCase.Status = tClaimStatusAPIResponse.PhaseCacheId
                                    ' The claim detail is fetched without a local Try, so a
                                    ' failure goes to the notification's Catch.
                                    Dim tClaimDetail As Model.GetClaimClaimData = tClaimsAPI.getClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken,
                                                                                                      pUser.AlternateID, tNotification.ApplicationId)
                                    Dim tUnadmittedLiabilityReasons As String = ""
                                    Try
                                        ' A missing reasons block is reported, and the note is
                                        ' then written without reasons.
                                        tUnadmittedLiabilityReasons = tClaimDetail.Data.InsurerResponse.LiabilityCausation.UnadmittedLiabilityReasons
                                    Catch ex As Exception
                                        ptxtStatus &= "..........An Error has occurred " & ex.Message & Environment.NewLine
                                        ptxtStatus &= ex.StackTrace & Environment.NewLine
                                        ErrorHandler.UnhandledExceptionHandler(ex, "Missing Attribute UnadmittedLiabilityReasons " & tNotification.NotificationMessage, False, False,
                                                                         "BatchUser",
                                                                         gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(gTmpMACKey), tPort, tSSL,
                                                                         TDES.DecryptString(gTmpUNCPath), TDES.DecryptString(gTmpEncryptionKey))
                                    End Try
                                    ' The note holds the message, then the reasons, then a blank
                                    ' line. With no reasons the message is followed only by empty
                                    ' lines.
                                    tCase.AppendCaseNotes(gConn,
                                                          Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  " &
                                                          tNotification.NotificationMessage & Environment.NewLine &
                                                          tUnadmittedLiabilityReasons & Environment.NewLine & Environment.NewLine)
                                    tDoneTheAppendNotes = False
                                    ' The portal is acknowledged only when it reports phase
                                    ' "LiabilityAdmittedWithNegligence". The admission date is
                                    ' stamped either way.
                                    If tCase.Status = "LiabilityAdmittedWithNegligence" Then
                                        Dim tSuccessfullResponse As Model.SuccessfullResponse = tClaimsAPI2.acknowledgeLiabilityAdmittedWithNeg(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken,
                                                                                                                                                pUser.AlternateID, tClaimStatusAPIResponse.ApplicationId, New Model.ActivityEngineGuid(New Guid(tClaimStatusAPIResponse.ActivityEngineGuid.ToString.ToUpper)))
                                        tClaimStatusAPIResponse.ActivityEngineGuid = tSuccessfullResponse.ActivityEngineGuid
                                        tClaimStatusAPIResponse.PhaseCacheId = tSuccessfullResponse.PhaseCacheId
                                        tClaimStatusAPIResponse.PhaseCacheName = tSuccessfullResponse.PhaseCacheName
                                        pphaseCacheId = tSuccessfullResponse.PhaseCacheId
                                        pactivityEngineGuid = tSuccessfullResponse.ActivityEngineGuid.ToString.ToUpper
                                        tCase.AlternativeID = tNotification.ApplicationId & "::" & pactivityEngineGuid
                                        tCase.Status = pphaseCacheId
                                    End If
                                    ' Stamped for every negligence admission, acknowledged or not.
                                    tCase.Portal_LiabilityAdmittedWithNeg = DateAndTime.Now
                                    If pSingleCase = False Then
                                        Dim tUser As New SOLMELIN.User
                                        tUser.ID = "BATCH"
                                        tCase.Update(gConn, tUser)
                                    End If
                                ElseIf (tNotification.NotificationMessage.Contains("Insurer response sent by ") Or tNotification.NotificationMessage.Contains("Compensator response sent by ")) And
                                    tNotification.NotificationMessage.Contains("Liability admitted") Then
                                    ' Reached by admission messages without the negligence
                                    ' wording. Which date is stamped depends on the portal phase.
                                    tClaimStatusAPIResponse = tClaimsAPI.getClaimStatus(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, tNotification.ApplicationId)
                                    tCase.AlternativeID = tClaimStatusAPIResponse.ApplicationId & "::" & tClaimStatusAPIResponse.ActivityEngineGuid.ToString.ToUpper
                                    tCase.Status = tClaimStatusAPIResponse.PhaseCacheId

                                    If tNotification.NotificationMessage.Contains("Liability admitted with negligence") Then
                                        tCase.Portal_LiabilityAdmittedWithNeg = DateAndTime.Now
                                    ElseIf tCase.Status = "LiabilityAdmittedChildClaim" Then
                                        ' A child-claim admission is detected from the portal
                                        ' phase, not from the message text.
                                        tCase.Portal_LiabilityChildClaim = DateAndTime.Now
                                    Else
                                        tCase.Portal_LiabilityAdmitted = DateAndTime.Now
                                    End If
                                    ' LiabilityAdmit is stamped for every admission variant,
                                    ' alongside the portal-specific date set above.
                                    tCase.LiabilityAdmit = DateAndTime.Now
                                    tCase.AppendCaseNotes(gConn,
                                                          Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  " &
                                                          tNotification.NotificationMessage & Environment.NewLine)
                                    tDoneTheAppendNotes = False
                                    ' Child-claim admissions are acknowledged on any process
                                    ' version. Plain admissions are acknowledged only past the
                                    ' release-2 thresholds.
                                    If tCase.Status = "LiabilityAdmittedChildClaim" Then
                                        ' Acknowledged with no process-version check, unlike a
                                        ' plain admission.
                                        Dim tSuccessfullResponse As Model.SuccessfullResponse = tClaimsAPI2.acknowledgeLiabilityAdmittedForChild(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken,
                                                                                                      pUser.AlternateID, tClaimStatusAPIResponse.ApplicationId, New Model.ActivityEngineGuid(New Guid(tClaimStatusAPIResponse.ActivityEngineGuid.ToString.ToUpper)))
                                        tClaimStatusAPIResponse.ActivityEngineGuid = tSuccessfullResponse.ActivityEngineGuid
                                        tClaimStatusAPIResponse.PhaseCacheId = tSuccessfullResponse.PhaseCacheId
                                        tClaimStatusAPIResponse.PhaseCacheName = tSuccessfullResponse.PhaseCacheName
                                        pphaseCacheId = tSuccessfullResponse.PhaseCacheId
                                        pactivityEngineGuid = tSuccessfullResponse.ActivityEngineGuid.ToString.ToUpper
                                        tCase.AlternativeID = tNotification.ApplicationId & "::" & pactivityEngineGuid
                                        tCase.Status = pphaseCacheId
                                    ElseIf tCase.Status = "LiabilityAdmitted" Then
                                        ' Subtype "A" is checked against one threshold and all
                                        ' other subtypes against the ELPL threshold. At or below
                                        ' it, the admission is recorded but not acknowledged.
                                        If (tCase.CaseSubType = "A" AndAlso tCase.ProcessVersion > gRapidRelease_2_ProcessVersion) Or
                                            (tCase.CaseSubType <> "A" AndAlso tCase.ProcessVersion > gRapidRelease_2_ProcessVersion_ELPL) Then
                                            Dim tSuccessfullResponse As Model.SuccessfullResponse = tClaimsAPI2.acknowledgeLiabilityAdmitted(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken,
                                                                                                                                            pUser.AlternateID, tClaimStatusAPIResponse.ApplicationId, New Model.ActivityEngineGuid(New Guid(tClaimStatusAPIResponse.ActivityEngineGuid.ToString.ToUpper)))
                                            tClaimStatusAPIResponse.ActivityEngineGuid = tSuccessfullResponse.ActivityEngineGuid
                                            tClaimStatusAPIResponse.PhaseCacheId = tSuccessfullResponse.PhaseCacheId
                                            tClaimStatusAPIResponse.PhaseCacheName = tSuccessfullResponse.PhaseCacheName
                                            pphaseCacheId = tSuccessfullResponse.PhaseCacheId
                                            pactivityEngineGuid = tSuccessfullResponse.ActivityEngineGuid.ToString.ToUpper
                                            tCase.AlternativeID = tNotification.ApplicationId & "::" & pactivityEngineGuid
                                            tCase.Status = pphaseCacheId
                                        End If
                                    End If
                                    If pSingleCase = False Then
                                        Dim tUser As New SOLMELIN.User
                                        tUser.ID = "BATCH"
                                        tCase.Update(gConn, tUser)
                                    End If

                                ElseIf (tNotification.NotificationMessage.Contains("Insurer response sent by ") Or tNotification.NotificationMessage.Contains("Compensator response sent by ")) And
                                    tNotification.NotificationMessage.Contains("Liability not admitted") Then

                                    ' Denials reach this branch because "Liability not admitted"
                                    ' does not contain "Liability admitted", so the admission
                                    ' branches above do not catch them.
                                    tClaimStatusAPIResponse = tClaimsAPI.getClaimStatus(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, tNotification.ApplicationId)
                                    tCase.AlternativeID = tClaimStatusAPIResponse.ApplicationId & "::" & tClaimStatusAPIResponse.ActivityEngineGuid.ToString.ToUpper
                                    tCase.Status = tClaimStatusAPIResponse.PhaseCacheId

                                    ' Set on the in-memory case before getClaim. If getClaim
                                    ' throws, the batch save below is not reached and this date is
                                    ' not stored.
                                    tCase.Portal_LiabilityRejected = DateAndTime.Now
                                    Dim tClaimDetail As Model.GetClaimClaimData = tClaimsAPI.getClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken,
                                                                                                  pUser.AlternateID, tNotification.ApplicationId)
                                    Dim tUnadmittedLiabilityReasons As String = ""
                                    Try
                                        ' Unlike the negligence branch, a missing reasons block
                                        ' here is ignored without a report.
                                        tUnadmittedLiabilityReasons = tClaimDetail.Data.InsurerResponse.LiabilityCausation.UnadmittedLiabilityReasons
                                    Catch ex As Exception

                                    End Try
                                    tCase.AppendCaseNotes(gConn,
                                                          Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  " &
                                                          tNotification.NotificationMessage & Environment.NewLine &
                                                          tUnadmittedLiabilityReasons & Environment.NewLine & Environment.NewLine)
                                    tDoneTheAppendNotes = False
                                    ' The denial is acknowledged only at phase
                                    ' "LiabilityRejected". The reasons were already added to the
                                    ' note above, and stay blank when absent.
                                    If tCase.Status = "LiabilityRejected" Then
                                        Dim tSuccessfullResponse As Model.SuccessfullResponse = tClaimsAPI2.acknowledgeDeniedLiability(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken,
                                                                                                    pUser.AlternateID, tClaimStatusAPIResponse.ApplicationId, New Model.ActivityEngineGuid(New Guid(tClaimStatusAPIResponse.ActivityEngineGuid.ToString.ToUpper)))
                                        tClaimStatusAPIResponse.ActivityEngineGuid = tSuccessfullResponse.ActivityEngineGuid
                                        tClaimStatusAPIResponse.PhaseCacheId = tSuccessfullResponse.PhaseCacheId
                                        tClaimStatusAPIResponse.PhaseCacheName = tSuccessfullResponse.PhaseCacheName
                                        pphaseCacheId = tSuccessfullResponse.PhaseCacheId
                                        pactivityEngineGuid = tSuccessfullResponse.ActivityEngineGuid.ToString.ToUpper
                                        tCase.AlternativeID = tNotification.ApplicationId & "::" & pactivityEngineGuid
                                        tCase.Status = pphaseCacheId
                                    End If
                                    If pSingleCase = False Then
                                        Dim tUser As New SOLMELIN.User
                                        tUser.ID = "BATCH"
                                        tCase.Update(gConn, tUser)
                                    End If

                                ElseIf tNotification.NotificationMessage.Contains("must provide earning details to verify loss of earnings by ") Then
                                    ' These can be ignored as cmanager has already sent data
                                ElseIf tNotification.NotificationMessage.Contains("Stage 1 Payment needed for claim ") And
                                    tNotification.NotificationMessage.Contains("time limit reached") Then
                                    ' Only the time limit changes here. No branch note is written,
                                    ' so the shared tail appends the raw message.
                                    tCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, tNotification.ApplicationId, tCase, Nothing, pAPIType, pAPIVersion)
                                    If pSingleCase = False Then
                                        Dim tUser As New SOLMELIN.User
                                        tUser.ID = "BATCH"
                                        tCase.Update(gConn, tUser)
                                    End If
                                ElseIf tNotification.NotificationMessage.Contains("Fraud stated for claim ") Then

                                    ' The status is fetched first, because the fraud
                                    ' acknowledgement depends on the phase it reports.
                                    tClaimStatusAPIResponse = tClaimsAPI.getClaimStatus(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, tNotification.ApplicationId)
                                    tCase.AlternativeID = tClaimStatusAPIResponse.ApplicationId & "::" & tClaimStatusAPIResponse.ActivityEngineGuid.ToString.ToUpper
                                    tCase.Status = tClaimStatusAPIResponse.PhaseCacheId
                                    Dim tClaimDetail As Model.GetClaimClaimData = tClaimsAPI.getClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken,
                                                                                                  pUser.AlternateID, tNotification.ApplicationId)
                                    Dim tFraudComment As String = ""
                                    Try
                                        tFraudComment = tClaimDetail.Data.ApplicationData.FraudStated.FraudComment
                                    Catch ex As Exception
                                        ptxtStatus &= "..........An Error has occurred " & ex.Message & Environment.NewLine
                                        ptxtStatus &= ex.StackTrace & Environment.NewLine
                                        ErrorHandler.UnhandledExceptionHandler(ex, "Missing Attribute FraudComment " & tNotification.NotificationMessage, False, False,
                                                                         "BatchUser",
                                                                         gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(gTmpMACKey), tPort, tSSL,
                                                                         TDES.DecryptString(gTmpUNCPath), TDES.DecryptString(gTmpEncryptionKey))
                                    End Try
                                    ' For example, comment "X" gives a note ending "(System)
                                    ' Fraud Stated: X".
                                    tCase.AppendCaseNotes(gConn,
                                                      Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  Fraud Stated: " & tFraudComment & Environment.NewLine)
                                    tDoneTheAppendNotes = False
                                    ' The claim is ended with ProcessInd "E" only when the fraud
                                    ' acknowledgement is sent. The fraud date and the "X" task
                                    ' removal happen regardless.
                                    If tCase.Status = "FraudStated" Then
                                        Dim tSuccessfullResponse As Model.SuccessfullResponse = tClaimsAPI2.acknowledgeFraudStated(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken,
                                                                                                      pUser.AlternateID, tClaimStatusAPIResponse.ApplicationId, New Model.ActivityEngineGuid(New Guid(tClaimStatusAPIResponse.ActivityEngineGuid.ToString.ToUpper)))
                                        tClaimStatusAPIResponse.ActivityEngineGuid = tSuccessfullResponse.ActivityEngineGuid
                                        tClaimStatusAPIResponse.PhaseCacheId = tSuccessfullResponse.PhaseCacheId
                                        tClaimStatusAPIResponse.PhaseCacheName = tSuccessfullResponse.PhaseCacheName
                                        pphaseCacheId = tSuccessfullResponse.PhaseCacheId
                                        pactivityEngineGuid = tSuccessfullResponse.ActivityEngineGuid.ToString.ToUpper
                                        tCase.AlternativeID = tNotification.ApplicationId & "::" & pactivityEngineGuid
                                        tCase.Status = pphaseCacheId
                                        tCase.ProcessInd = "E"c
                                    End If
                                    ' The fraud date is stamped whether or not the acknowledgement
                                    ' ran.
                                    tCase.Portal_FraudStated = DateAndTime.Now
                                    If pSingleCase = False Then
                                        Dim tUser As New SOLMELIN.User
                                        tUser.ID = "BATCH"
                                        tCase.Update(gConn, tUser)
                                    End If
                                    Dim tTask As New SOLMELIN.Task
                                    ' The "X" task is removed after the save, in both modes.
                                    tTask.DeleteSpecialTaskForCase(gConn, "X"c, tCase.ID, gUser.ID)
                                ElseIf tNotification.NotificationMessage.Contains(" taken out by ") Then
                                    ' This branch has its own Try. A failure is logged and the
                                    ' lock is released, but processing then carries on through the
                                    ' shared tail, so the notification is still deleted. The flag
                                    ' at the end of the Try is then still True, so the raw message
                                    ' is also noted.
                                    Try
                                        ' Both the claim status and the claim detail are fetched
                                        ' here. A failure in either goes to this branch's own
                                        ' Catch.
                                        tClaimStatusAPIResponse = tClaimsAPI.getClaimStatus(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, tNotification.ApplicationId)

                                        tCase.AlternativeID = tClaimStatusAPIResponse.ApplicationId & "::" & tClaimStatusAPIResponse.ActivityEngineGuid.ToString.ToUpper
                                        tCase.Status = tClaimStatusAPIResponse.PhaseCacheId
                                        Dim tClaimDetail As Model.GetClaimClaimData = tClaimsAPI.getClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken,
                                                                                                  pUser.AlternateID, tNotification.ApplicationId)
                                        Dim tExitComment As String = ""
                                        Try
                                            ' A missing exit comment is ignored, and the note then
                                            ' carries an empty second line.
                                            tExitComment = tClaimDetail.Data.ApplicationData.ExitProcess.ExitCm.ExitComment
                                        Catch ex As Exception

                                        End Try
                                        ' The note is written before any acknowledgement, so it is
                                        ' kept if the acknowledgement fails.
                                        tCase.AppendCaseNotes(gConn,
                                                      Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  " & tNotification.NotificationMessage & Environment.NewLine & tExitComment & Environment.NewLine)
                                        ' The exit is acknowledged only at phase "ExitProcess".
                                        ' The case is ended, the time limit recalculated and the
                                        ' exit stamped only on this path.
                                        If tClaimStatusAPIResponse.PhaseCacheId = "ExitProcess" Then
                                            Dim tSuccessfullResponse As Model.SuccessfullResponse = tClaimsAPI2.acknowledgeExitProcess(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID,
                                                                                                                                       tClaimStatusAPIResponse.ApplicationId, New Model.ActivityEngineGuid(New Guid(tClaimStatusAPIResponse.ActivityEngineGuid.ToString.ToUpper)))
                                            tClaimStatusAPIResponse.ActivityEngineGuid = tSuccessfullResponse.ActivityEngineGuid
                                            tClaimStatusAPIResponse.PhaseCacheId = tSuccessfullResponse.PhaseCacheId
                                            tClaimStatusAPIResponse.PhaseCacheName = tSuccessfullResponse.PhaseCacheName
                                            pphaseCacheId = tSuccessfullResponse.PhaseCacheId
                                            pactivityEngineGuid = tSuccessfullResponse.ActivityEngineGuid.ToString.ToUpper
                                            tCase.AlternativeID = tNotification.ApplicationId & "::" & pactivityEngineGuid
                                            tCase.Status = pphaseCacheId
                                            tCase.ProcessInd = "E"c
                                            tCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, tNotification.ApplicationId, tCase, tClaimDetail, pAPIType, pAPIVersion)
                                            tCase.Portal_ExitProcessCOMP = DateAndTime.Now
                                        End If

                                        If pSingleCase = False Then
                                            Dim tUser As New SOLMELIN.User
                                            tUser.ID = "BATCH"
                                            tCase.Update(gConn, tUser)
                                        End If
                                        tDoneTheAppendNotes = False
                                    Catch ex As Exception
                                        ptxtStatus &= "..........An Error has occurred in " & ex.Message & Environment.NewLine
                                        ptxtStatus &= ex.StackTrace & Environment.NewLine
                                        ErrorHandler.UnhandledExceptionHandler(ex, tNotification.NotificationMessage, False, False,
                                                                 "BatchUser",
                                                                 gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(gTmpMACKey), tPort, tSSL,
                                                                 TDES.DecryptString(gTmpUNCPath), TDES.DecryptString(gTmpEncryptionKey))
                                        Try
                                            ' Unlocks here in batch mode; any error from the
                                            ' unlock is ignored.
                                            If pSingleCase = False Then tCase.UnLock(gConn)
                                        Catch
                                        End Try
                                    End Try
                                    ' This runs after the Try, so the "X" task is removed even
                                    ' when the exit handling failed.
                                    Dim tTask As New SOLMELIN.Task
                                    tTask.DeleteSpecialTaskForCase(gConn, "X"c, tCase.ID, gUser.ID)
                                ElseIf tNotification.NotificationMessage.Contains("Stage 2.1 Interim Payment needed for claim ") And
                                   tNotification.NotificationMessage.Contains("time limit reached") Then
                                    ' Only the time limit is recalculated, and the shared tail
                                    ' notes the raw message.
                                    tCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, tNotification.ApplicationId, tCase, Nothing, pAPIType, pAPIVersion)
                                    If pSingleCase = False Then
                                        Dim tUser As New SOLMELIN.User
                                        tUser.ID = "BATCH"
                                        tCase.Update(gConn, tUser)
                                    End If
                                ElseIf tNotification.NotificationMessage.Contains("extended for Stage 2 Settlement Pack decision for claim ") And
                                   tNotification.NotificationMessage.Contains("New date of timeout =") Then
                                    ' The new limit comes from GetRapidTimeOut, and this method
                                    ' does not read the date in the message text. The extension
                                    ' date is also stamped.
                                    tCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, tNotification.ApplicationId, tCase, Nothing, pAPIType, pAPIVersion)
                                    tCase.Portal_S2_ExtendDecisionTimeout = DateAndTime.Now
                                    If pSingleCase = False Then
                                        Dim tUser As New SOLMELIN.User
                                        tUser.ID = "BATCH"
                                        tCase.Update(gConn, tUser)
                                    End If
                                ElseIf tNotification.NotificationMessage.Contains("Stage 2 Settlement Pack response needed for claim ") And
                                    tNotification.NotificationMessage.Contains("time limit reached") Then
                                ElseIf tNotification.NotificationMessage.Contains("the Compensator must pay the Stage 1 costs within") And
                                tNotification.NotificationMessage.Contains("unless the S2SP is repudiated") Then
                                    ' ADD TASK for Costs Code 1
                                    tCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, tNotification.ApplicationId, tCase, Nothing, pAPIType, pAPIVersion)
                                    ' The limit is recalculated first because the costs-due task
                                    ' (code "1") is dated from it.
                                    Call FormSubs.AddPortalCostsDueTask(tCase, "Batch", tCase.raPIDTimeLimit, "1")
                                    ' AddPortalCostsDueTask runs before the mode check, so the
                                    ' task is also added in single-case mode.
                                    If pSingleCase = False Then
                                        Dim tUser As New SOLMELIN.User
                                        tUser.ID = "BATCH"
                                        tCase.Update(gConn, tUser)
                                    End If
                                ElseIf tNotification.NotificationMessage.Contains("new Stage 2 Settlement Pack counter offer decision sent by ") Then
                                    ' The time limit is recalculated and, in batch mode, saved.
                                    tCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, tNotification.ApplicationId, tCase, Nothing, pAPIType, pAPIVersion)
                                    If pSingleCase = False Then
                                        Dim tUser As New SOLMELIN.User
                                        tUser.ID = "BATCH"
                                        tCase.Update(gConn, tUser)
                                    End If
                                    ' In single-case mode the tail looks for this attachment when
                                    ' downloading documents.
                                    tAttachmentName = "SettlementPack.pdf"
                                ElseIf tNotification.NotificationMessage.Contains("extended for Stage 2 Settlement Pack counter offer for claim ") And
                                   tNotification.NotificationMessage.Contains("New date of timeout =") Then
                                    ' Same handling as the decision extension above, but without
                                    ' stamping a date.
                                    tCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, tNotification.ApplicationId, tCase, Nothing, pAPIType, pAPIVersion)
                                    If pSingleCase = False Then
                                        Dim tUser As New SOLMELIN.User
                                        tUser.ID = "BATCH"
                                        tCase.Update(gConn, tUser)
                                    End If
                                ElseIf tNotification.NotificationMessage.Contains("Time extended for Stage 2 Settlement Pack Additional Damages decision for claim") And
                                    tNotification.NotificationMessage.Contains("New date of timeout ") Then
                                    ' This variant matches "New date of timeout " without the "="
                                    ' sign.
                                    tCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, tNotification.ApplicationId, tCase, Nothing, pAPIType, pAPIVersion)
                                    If pSingleCase = False Then
                                        Dim tUser As New SOLMELIN.User
                                        tUser.ID = "BATCH"
                                        tCase.Update(gConn, tUser)
                                    End If
                                ElseIf tNotification.NotificationMessage.Contains("Stage 2 Settlement Pack counter offer needed for claim ") And
                                   tNotification.NotificationMessage.Contains("3 days left") Then
                                    ' The portal-limit task is added in both modes. The urgent
                                    ' email depends on tCase.Status, which this branch does not
                                    ' refresh from the portal.
                                    tCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, tNotification.ApplicationId, tCase, Nothing, pAPIType, pAPIVersion)
                                    ' tUser is declared outside the mode check, because
                                    ' AddPortalLimitTask needs it in both modes.
                                    Dim tUser As New SOLMELIN.User
                                    tUser.ID = "BATCH"
                                    If pSingleCase = False Then tCase.Update(gConn, tUser)
                                    ' The task is given the new time limit and the case's fee
                                    ' earner.
                                    tCase.AddPortalLimitTask(gConn, tUser, tCase.raPIDTimeLimit, tCase.FeeEarnerID)
                                    ' For example, case 10452 gives the subject "cManager URGENT
                                    ' Action required 10452", with the portal message as the body.
                                    If tCase.Status = "Stage2SettlementPackCounterOfferDecision" Then FormSubs.SendEmailToFeeEarner(tCase.FeeEarnerID, "cManager URGENT Action required " & tCase.ID.ToString, tNotification.NotificationMessage)
                                ElseIf tNotification.NotificationMessage.Contains("Stage 2 Settlement Pack counter offer needed for claim ") And
                                   tNotification.NotificationMessage.Contains("1 day left") Then
                                    ' This is the same handling as the three-days-left warning,
                                    ' applied at one day left.
                                    tCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, tNotification.ApplicationId, tCase, Nothing, pAPIType, pAPIVersion)
                                    Dim tUser As New SOLMELIN.User
                                    tUser.ID = "BATCH"
                                    If pSingleCase = False Then tCase.Update(gConn, tUser)
                                    tCase.AddPortalLimitTask(gConn, tUser, tCase.raPIDTimeLimit, tCase.FeeEarnerID)
                                    If tCase.Status = "Stage2SettlementPackCounterOfferDecision" Then FormSubs.SendEmailToFeeEarner(tCase.FeeEarnerID, "cManager URGENT Action required " & tCase.ID.ToString, tNotification.NotificationMessage)
                                ElseIf tNotification.NotificationMessage.Contains("Stage 2 Settlement Pack counter offer needed for claim ") And
                                   tNotification.NotificationMessage.Contains("time limit reached") Then
                                    ' Only the time limit changes for this counter-offer timeout.
                                    tCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, tNotification.ApplicationId, tCase, Nothing, pAPIType, pAPIVersion)
                                    If pSingleCase = False Then
                                        Dim tUser As New SOLMELIN.User
                                        tUser.ID = "BATCH"
                                        tCase.Update(gConn, tUser)
                                    End If
                                ElseIf tNotification.NotificationMessage.Contains("Court Proceedings Pack response needed for claim") And
                                tNotification.NotificationMessage.Contains("time limit reached") Then
                                    ' Only the time limit changes for a court pack timeout.
                                    tCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, tNotification.ApplicationId, tCase, Nothing, pAPIType, pAPIVersion)
                                    If pSingleCase = False Then
                                        Dim tUser As New SOLMELIN.User
                                        tUser.ID = "BATCH"
                                        tCase.Update(gConn, tUser)
                                    End If
                                ElseIf tNotification.NotificationMessage.Contains("Deletion of claim") And
                                tNotification.NotificationMessage.Contains("Data Subject Rights") Then
                                End If

                                ' This shared tail runs after every branch of the message chain.
                                ' That includes messages matching no branch, claims that are not
                                ' in process, and the empty branches for acknowledged, Stage 2
                                ' response time-limit and data-subject deletion messages. In batch
                                ' mode with a case ID, the stored status is synced from the
                                ' portal. Otherwise documents are checked and downloaded.
                                If pSingleCase = False AndAlso tCase.ID <> 0 AndAlso tCase.ID <> 0 Then
                                    ' The status is fetched here only when no branch fetched it. A
                                    ' response an acknowledge branch already updated is reused, so
                                    ' the status sync sees the phase and ActivityEngineGuid after
                                    ' the acknowledgement rather than before.
                                    If tClaimStatusAPIResponse Is Nothing Then tClaimStatusAPIResponse = tClaimsAPI.getClaimStatus(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, tNotification.ApplicationId)
                                    ' The phase ID, phase name and upper-cased GUID come from the
                                    ' status response. After an acknowledgement the stored status
                                    ' therefore shows the new phase. For example, a GUID "1f2e..."
                                    ' is passed as "1F2E...".
                                    ClaimsPortalBatchUpdateCaseStatus(pAPIType, pAPIVersion, True, ptxtStatus, pUser, tCase, Nothing, tClaimStatusAPIResponse.ApplicationId, tClaimStatusAPIResponse.PhaseCacheId, tClaimStatusAPIResponse.PhaseCacheName, tClaimStatusAPIResponse.ActivityEngineGuid.ToString.ToUpper, tCase.ProcessVersion)
                                Else
                                    ' This path also runs in batch mode when the case ID is 0.
                                    ' tAttachmentName is Nothing here unless one of the two
                                    ' attachment branches set it.
                                    CheckAndDownloadDocuments(ptxtStatus, tCase, Nothing, tNotification.ApplicationId, tAttachmentName, pUser, pAPIType, pAPIVersion)
                                End If

                                ' The raw message is appended only if no branch wrote its own
                                ' note.
                                If tDoneTheAppendNotes Then tCase.AppendCaseNotes(gConn,
                                                            Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") & " (System)  " &
                                                            tNotification.NotificationMessage & Environment.NewLine)
                                ' The case is unlocked before deletion. In single-case mode no
                                ' lock was taken, so none is released.
                                If pSingleCase = False Then tCase.UnLock(gConn)

                                ' The notification is deleted only after every step above has
                                ' succeeded. Any exception before this point jumps to the outer
                                ' Catch, so the notification stays on the portal and is picked up
                                ' again on the next run. This delete uses NotificationGuid.
                                tNotificationsAPI.deleteNotification(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID,
                                                                     tNotification.ApplicationId, tNotification.NotificationGuid.ToString)
                                ' The fee earner alert is raised only after the notification has
                                ' been removed from the portal.
                                FormSubs.AddAlertForFeeEarner(tCase.ID, tCase.FeeEarnerID, "Notification Received for Case " & tCase.ID.ToString, tNotification.NotificationMessage)
                            End If
                        End If

                    Catch ex As Exception
                        ' This is the recovery path for the whole notification. The error is
                        ' logged with the ApplicationId, the batch lock is released and the loop
                        ' moves on. The notification is not deleted, so it is retried next time.
                        ' Any case-note or portal writes made before the failure are not undone.
                        ptxtStatus &= "..........An Error has occurred " & ex.Message & Environment.NewLine
                        ptxtStatus &= ex.StackTrace & Environment.NewLine
                        ' The report context is the ApplicationId and the message on separate
                        ' lines, so the failing claim can be identified from the report alone.
                        ErrorHandler.UnhandledExceptionHandler(ex, tNotification.ApplicationId & Environment.NewLine & tNotification.NotificationMessage, False, False,
                                                 "BatchUser",
                                                 gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(gTmpMACKey), tPort, tSSL,
                                                 TDES.DecryptString(gTmpUNCPath), TDES.DecryptString(gTmpEncryptionKey))
                        ' Only a lock this run took is released. A failed unlock is swallowed so
                        ' that one bad case cannot stop the rest of the batch.
                        Try
                            If pSingleCase = False AndAlso tLocked Then tCase.UnLock(gConn)
                        Catch
                        End Try
                    End Try
                End If

                ' The pause runs for every notification, including ones skipped by the single-case
                ' filter, but not after Continue For. The flag passed is True in single-case mode
                ' or on a test system.
                FormSubs.WaitABit(pSingleCase OrElse gTestSystem)
            Next
        End If
        ' In batch mode this returns the case built for the last notification handled, or an empty
        ' case if there were none. In single-case mode it returns pCase.
        Return tCase
    End Function
End Class
