' Reconciles claims reported by a claims portal with cases in the cManager database, in two
' overloads: one takes portal model claims and updates through cManagerCommon.ClaimsPortal, and
' the other takes web-service claim records and updates through cManagerCommon.RapidClass. For
' each claim, the matching case is found by alternative ID, read and locked for the batch. The
' portal lock can then be force-cleared, the case's process indicator and closed states are
' checked, and its status, alternative ID and process version are compared with the portal's, with
' any difference sending a batch status update. Progress and errors are appended to the form's
' txtStatus text, and FlushLogFile runs after each claim is handled. A failure on one claim is
' caught inside the loop so later claims still run.
Imports System.Collections.Generic
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.SqlServer.Server
Imports RestSharp
Imports SOLMELIN
Imports NorteVo
Imports VELRIDEX.DocumentManagement.ct.Renderapi
Imports cManagerCommon
Imports DevExpress.XtraEditors
Imports System.Web
Imports Xero.NetStandard.OAuth2.Model.Accounting
Imports SOLMELIN.ClaimsPortal.Model
Imports SOLMELIN.ClaimsPortal.API


Partial Public Class cManagerBatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works through portal model claims one at a time, and a lock conflict, deleted case, GDPR
    ''' flag or state mismatch only writes a status line rather than stopping the run. The process
    ''' version compared with the case is built as VersionMajor plus VersionMinor divided by ten, so
    ''' major 3 and minor 2 give 3.2.
    ''' </summary>
    Private Sub ProcessClaimsList(pRunMode As String, pClaimType As String, pAPIVersion As String, pUser As SOLMELIN.User, pProcessForceUnlock As Boolean, pClaimsList As List(Of SOLMELIN.ClaimsPortal.Model.Claim))

        ' Holds the context text used in the error message in the Catch; it names the claim until
        ' a case is found, then names the case ID.
        Dim lError As String = ""
        Dim lClaimsPortal As New cManagerCommon.ClaimsPortal
        Dim lClaimsAPI As New SOLMELIN.ClaimsPortal.API.Claims
        ' Declared outside the loop so the Catch can reach the current case, and replaced at the
        ' start of every claim so a previous claim's ID cannot lead the Catch to unlock the wrong
        ' case.
        Dim lCase As New [Case]

        For Each lClaimApplication In pClaimsList
            ' Reset for each claim so the Catch only unlocks a case this iteration actually
            ' locked.
            Dim lLocked As Boolean = False

            Try
                lError = " Processing Claim " & lClaimApplication.ApplicationId.ToString

                lCase = New [Case]
                lCase.ID = 0
                lCase.AlternativeID = lClaimApplication.ApplicationId
                ' A result of 0 means no case carries this application ID, and the claim is then
                ' only considered for logging.
                lCase.ID = lCase.GetCaseIDFromAlternativeID(cManagerSettings.gConn)
                ' The not-found line is written only when the claim has a creation time within the
                ' past year; for example, a claim created two months ago gives a date ten months
                ' ahead, which is later than Now, so it is logged, while an unset creation time
                ' skips logging.
                If lCase.ID = 0 Then
                    '  Case Not Found.... Log to File
                    If lClaimApplication.CreationTime = Nothing Then
                        'If there is no creation date then don't log as we don't know if it's an old claim.. may just be first time in...
                    ElseIf lClaimApplication.CreationTime.AddYears(1) > Now Then
                        'If case is over a year old.. then no need to log as may have come down before we started portal integration
                        txtStatus.Text &= Date.Now.ToLongTimeString & "..........Claim Not Found on cManager Database. Application ID " & lClaimApplication.ApplicationId & Environment.NewLine
                    End If
                Else
                    lError = " Case: " & lCase.ID.ToString & Environment.NewLine

                    ' Reading the case before locking makes LockUser available for the message and
                    ' task if the lock is refused.
                    lCase.Read(cManagerSettings.gConn, "", cManagerSettings.gCMSPathOpen, cManagerSettings.gCMSPathClosed, False, cManagerSettings.gRapidProcessVersion, cManagerSettings.gRapidProcessVersion_ELPL, Nothing, cManagerSettings.gContinueWithoutFolders,
                                    $"{cManagerSettings.gAppVersionMajor}.{cManagerSettings.gAppVersionMinor}", cManagerSettings.gDeviceName, cManagerSettings.gIPAddress)
                    Dim lNote As String = ""
                    ' A result of -9 means another user holds the case, -1 means the case record
                    ' is gone, and any other value is treated as this run holding the lock.
                    Dim lRes As Integer = lCase.TryLock(cManagerSettings.gConn, "BATCH", pUser.AuthorisedCaseTypes, lNote)
                    ' Used only by the Catch, so the unlock there is tied to the same codes as the
                    ' branches below.
                    lLocked = (lRes <> -9 AndAlso lRes <> -1)
                    If lRes = -9 Then
                        txtStatus.Text &= Date.Now.ToLongTimeString & "..........Claim Not Processed. Case being updated by:  " & lCase.LockUser & Environment.NewLine
                        ' The lock holder gets a high-priority task, due and reminded now, that
                        ' expires once the case is opened, telling them the sync skipped the case.
                        Dim lTask As New SOLMELIN.Task
                        lTask.Status = "N"c
                        lTask.Type = "M"c
                        lTask.UserID = lCase.LockUser
                        lTask.CaseID = lCase.ID
                        lTask.TaskDetails = "Portal Sync Process unable to review this case as you had it open. Please ensure that you close case in a timely manner when you've finished working on the case"
                        lTask.Priority = "H"c
                        lTask.DueDate = Now
                        lTask.ReminderDate = Now
                        lTask.AutoReminder = True
                        lTask.ExpireOnOpen = True
                        lTask.AddTask(cManagerSettings.gConn, "Batch")
                    ElseIf lRes = -1 Then
                        txtStatus.Text &= Date.Now.ToLongTimeString & "..........Claim Not Processed. Case Record Deleted. " & Environment.NewLine
                    Else
                        ' Reset on the case before any portal call or status update below uses it.
                        lCase.PortalRetryCount = 0

                        '   Clear Lock on Claims Portal in case current user has array locked
                        If pProcessForceUnlock = True Then
                            Try
                                ' Passes the first 16 characters of the case's alternative ID as
                                ' the claim identifier; a shorter ID or any API error is swallowed
                                ' by the empty Catch so the rest of the sync still runs.
                                lClaimsAPI.forceUnlockClaim(cManagerSettings.gClaimsPortal_BaseURL, pClaimType, pAPIVersion, cManagerSettings.gClaimsPortal_AuthToken, pUser.AlternateID, lCase.AlternativeID.Substring(0, 16))
                                cManagerCommon.FormSubs.WaitABit(cManagerSettings.gTestSystem, 20, 40)
                            Catch ex As Exception
                            End Try
                        End If

                        ' A GDPR-deleted claim is only reported; the checks below still run for
                        ' it.
                        If lClaimApplication.GdprClaimDeleted Then
                            txtStatus.Text &= Date.Now.ToLongTimeString & "..........GDPR Claims Deleted :  " & lClaimApplication.ApplicationId & " Case ID: " & lCase.ID.ToString & Environment.NewLine
                        End If

                        ' Only cases whose process indicator is "I" go on to the status
                        ' comparison; other cases are reported and then simply unlocked.
                        If lCase.ProcessInd <> "I"c Then
                            txtStatus.Text &= Date.Now.ToLongTimeString & "..........Case in Portal, but Process Ind on cManager is not in Portal. Case ID: " & lCase.ID.ToString & " Claim ID: " & lClaimApplication.ApplicationId & " Process Ind Status: " & CStr(lCase.ProcessInd) & Environment.NewLine
                        Else
                            ' Closed and pending-close cases are reported with the portal phase
                            ' but never updated from the portal.
                            If lCase.Status = "CLOSED" Then
                                txtStatus.Text &= Date.Now.ToLongTimeString & "..........Case Closed, but still active on Portal. Case ID: " & lCase.ID.ToString & " Claim ID: " & lClaimApplication.ApplicationId & " Claim Portal Status: " & lClaimApplication.PhaseCacheId & Environment.NewLine
                            ElseIf lCase.Status = "PENDING_CLOSE" Then
                                txtStatus.Text &= Date.Now.ToLongTimeString & "..........Case Pending Close, but still active on Portal. Case ID: " & lCase.ID.ToString & " Claim ID: " & lClaimApplication.ApplicationId & " Claim Portal Status: " & lClaimApplication.PhaseCacheId & Environment.NewLine
                            Else
                                'Status on cManager doesn't match status of claim in the Portal.. so update it
                                Dim lClaimprocessVersion As Decimal = lClaimApplication.VersionMajor + (lClaimApplication.VersionMinor / 10)
                                ' The expected alternative ID is the application ID, "::", then
                                ' the engine GUID in upper case, so application 123 with GUID
                                ' ab-cd must match "123::AB-CD". Any one of the three mismatches
                                ' triggers the update, and Or evaluates all three tests.
                                If lCase.Status <> lClaimApplication.PhaseCacheId Or lCase.AlternativeID <> lClaimApplication.ApplicationId & "::" & lClaimApplication.ActivityEngineGuid.ToString.ToUpper Or lCase.ProcessVersion <> lClaimprocessVersion Then
                                    txtStatus.Text &= Date.Now.ToLongTimeString & "..........Claim Status Different :  " & lClaimApplication.ApplicationId & " Old=" & lCase.Status & "[" & lCase.AlternativeID & "] Version: " & lCase.ProcessVersion.ToString & " New=" & lClaimApplication.PhaseCacheId & "[" & lClaimApplication.ApplicationId & "::" & lClaimApplication.ActivityEngineGuid.ToString.ToUpper & "] Version: " & lClaimprocessVersion.ToString & Environment.NewLine
                                    ' The update receives the portal's phase ID and name, the GUID
                                    ' text and the computed version along with the locked case.
                                    lClaimsPortal.ClaimsPortalBatchUpdateCaseStatus(pClaimType, pAPIVersion, True, txtStatus.Text, pUser, lCase, lClaimApplication, lClaimApplication.ApplicationId, lClaimApplication.PhaseCacheId, lClaimApplication.PhaseCacheName, lClaimApplication.ActivityEngineGuid.ToString, lClaimprocessVersion)
                                    cManagerCommon.FormSubs.WaitABit(cManagerSettings.gTestSystem, 20, 40)
                                End If
                            End If
                        End If

                        ' Releases the lock on the normal path; if an exception is thrown before
                        ' here, the Catch releases it instead.
                        lCase.UnLock(cManagerSettings.gConn)
                    End If
                End If
            Catch ex As Exception
                ' The error, message and stack trace go into the status text before the shared
                ' handler is called, so the batch log shows them even if the handler fails.
                txtStatus.Text &= Date.Now.ToLongTimeString & "Error Processing Case " & lError & Environment.NewLine
                txtStatus.Text &= ex.Message & Environment.NewLine
                txtStatus.Text &= ex.StackTrace & Environment.NewLine
                ErrorHandler.UnhandledExceptionHandler(ex, "Error Processing Case " & lError, False, False, "BatchUser", cManagerSettings.gAppName, $"{cManagerSettings.gAppVersionMajor}.{cManagerSettings.gAppVersionMinor}", cManagerSettings.gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))
                Try
                    ' The case is unlocked only once this run holds its lock. The nested Try makes sure an
                    ' unlock failure cannot stop the loop over the remaining claims.
                    If lCase.ID > 0 AndAlso lLocked Then
                        lCase.UnLock(cManagerSettings.gConn)
                    End If
                Catch ex2 As Exception

                End Try
            End Try

            ' Runs after every claim, whether it succeeded, was skipped or failed, so the log on
            ' disk keeps pace with the loop.
            FlushLogFile(pRunMode)
        Next

    End Sub

    ''' <summary>
    ''' Performs the same per-claim reconciliation for web-service claim records, using RapidClass
    ''' for portal calls. Unlike the other overload, every claim without a matching case is logged,
    ''' with no creation-time filter. The GDPR flag here is an integer tested against 1, and the
    ''' engine GUID is already a string.
    ''' </summary>
    Private Sub ProcessClaimsList(pRunMode As String, pUser As SOLMELIN.User, pProcessForceUnlock As Boolean, pClaimsList As PIPWSWebReference.claim())

        Dim lError As String = ""
        ' One broker instance serves every claim in the list, for both force-unlock and status
        ' update calls.
        Dim lBroker As New cManagerCommon.RapidClass
        Dim lRapidClassResponse As cManagerCommon.RapidClass.RapidClassResponse
        Dim lCase As New [Case]

        For Each lClaimApplication In pClaimsList
            Dim lLocked As Boolean = False

            Try
                lError = " Processing Claim " & lClaimApplication.applicationId.ToString

                ' Replaced for each claim so that a failure before the lookup leaves ID at 0 and
                ' the Catch skips the unlock.
                lCase = New [Case]
                lCase.ID = 0
                lCase.AlternativeID = lClaimApplication.applicationId
                lCase.ID = lCase.GetCaseIDFromAlternativeID(cManagerSettings.gConn)
                ' All unmatched claims are reported here, regardless of their age.
                If lCase.ID = 0 Then
                    '  Case Not Found.... Log to File
                    txtStatus.Text &= Date.Now.ToLongTimeString & "..........Claim Not Found on cManager Database. Application ID " & lClaimApplication.applicationId & Environment.NewLine
                Else
                    lError = " Case: " & lCase.ID.ToString & Environment.NewLine

                    lCase.Read(cManagerSettings.gConn, "", cManagerSettings.gCMSPathOpen, cManagerSettings.gCMSPathClosed, False, cManagerSettings.gRapidProcessVersion, cManagerSettings.gRapidProcessVersion_ELPL, Nothing, cManagerSettings.gContinueWithoutFolders,
                                    $"{cManagerSettings.gAppVersionMajor}.{cManagerSettings.gAppVersionMinor}", cManagerSettings.gDeviceName, cManagerSettings.gIPAddress)
                    Dim lNote As String = ""
                    Dim lRes As Integer = lCase.TryLock(cManagerSettings.gConn, "BATCH", pUser.AuthorisedCaseTypes, lNote)
                    ' Used only by the Catch, so its unlock matches the cases where the branches
                    ' below treat the lock as held.
                    lLocked = (lRes <> -9 AndAlso lRes <> -1)
                    If lRes = -9 Then
                        txtStatus.Text &= Date.Now.ToLongTimeString & "..........Claim Not Processed. Case being updated by:  " & lCase.LockUser & Environment.NewLine
                        Dim lTask As New SOLMELIN.Task
                        lTask.Status = "N"c
                        lTask.Type = "M"c
                        lTask.UserID = lCase.LockUser
                        lTask.CaseID = lCase.ID
                        lTask.TaskDetails = "Portal Sync Process unable to review this case as you had it open. Please ensure that you close case in a timely manner when you've finished working on the case"
                        lTask.Priority = "H"c
                        lTask.DueDate = Now
                        lTask.ReminderDate = Now
                        lTask.AutoReminder = True
                        lTask.ExpireOnOpen = True
                        lTask.AddTask(cManagerSettings.gConn, "Batch")
                    ElseIf lRes = -1 Then
                        txtStatus.Text &= Date.Now.ToLongTimeString & "..........Claim Not Processed. Case Record Deleted. " & Environment.NewLine
                    Else
                        lCase.PortalRetryCount = 0

                        '   Clear Lock on Claims Portal in case current user has array locked
                        If pProcessForceUnlock = True Then
                            Try
                                ' A case subtype of "A" uses the standard force-unlock call; every
                                ' other subtype uses the ELPL variant.
                                If lCase.CaseSubType = "A" Then
                                    lRapidClassResponse = lBroker.ForceUnLockClaim(pUser, lCase)
                                Else
                                    lRapidClassResponse = lBroker.ForceUnLockClaim_ELPL(pUser, lCase)
                                End If
                                ' The debug line is written only when debugging is on and the
                                ' response code converts to True; And evaluates both operands.
                                If cManagerSettings.gDebug And CBool(lRapidClassResponse.ResponseCode) Then
                                    txtStatus.Text &= Date.Now.ToLongTimeString & $"..........Debug: Claim Unlocked: {lClaimApplication.applicationId} {lClaimApplication.applicationReferences} Response Code:{lRapidClassResponse.ResponseCode.ToString}" & Environment.NewLine
                                End If
                                ' Any failure in the force-unlock, including the conversion above,
                                ' is swallowed so the comparison still runs.
                                cManagerCommon.FormSubs.WaitABit(cManagerSettings.gTestSystem, 20, 40)
                            Catch ex As Exception
                            End Try
                        End If

                        ' Only the value 1 counts as a GDPR deletion; the claim is still checked
                        ' below.
                        If lClaimApplication.gdprClaimDeleted = 1 Then
                            txtStatus.Text &= Date.Now.ToLongTimeString & "..........GDPR Claims Deleted :  " & lClaimApplication.applicationId & " Case ID: " & lCase.ID.ToString & Environment.NewLine
                        End If

                        ' Cases not marked "I" are reported and skip the comparison, but are still
                        ' unlocked below.
                        If lCase.ProcessInd <> "I"c Then
                            txtStatus.Text &= Date.Now.ToLongTimeString & "..........Case in Portal, but Process Ind on cManager is not in Portal. Case ID: " & lCase.ID.ToString & " Claim ID: " & lClaimApplication.applicationId & " Process Ind Status: " & CStr(lCase.ProcessInd) & Environment.NewLine
                        Else
                            If lCase.Status = "CLOSED" Then
                                txtStatus.Text &= Date.Now.ToLongTimeString & "..........Case Closed, but still active on Portal. Case ID: " & lCase.ID.ToString & " Claim ID: " & lClaimApplication.applicationId & " Claim Portal Status: " & lClaimApplication.phaseCacheId & Environment.NewLine
                            ElseIf lCase.Status = "PENDING_CLOSE" Then
                                txtStatus.Text &= Date.Now.ToLongTimeString & "..........Case Pending Close, but still active on Portal. Case ID: " & lCase.ID.ToString & " Claim ID: " & lClaimApplication.applicationId & " Claim Portal Status: " & lClaimApplication.phaseCacheId & Environment.NewLine
                            Else
                                'Status on cManager doesn't match status of claim in the Portal.. so update it
                                Dim lClaimprocessVersion As Decimal = lClaimApplication.versionMajor + (lClaimApplication.versionMinor / 10)
                                ' The GUID is upper-cased before comparison, so a lower-case GUID
                                ' from the service still matches a case that stored it
                                ' upper-cased.
                                If lCase.Status <> lClaimApplication.phaseCacheId Or lCase.AlternativeID <> lClaimApplication.applicationId & "::" & lClaimApplication.activityEngineGuid.ToUpper Or lCase.ProcessVersion <> lClaimprocessVersion Then
                                    txtStatus.Text &= Date.Now.ToLongTimeString & "..........Claim Status Different :  " & lClaimApplication.applicationId & " Old=" & lCase.Status & "[" & lCase.AlternativeID & "] Version: " & lCase.ProcessVersion.ToString & " New=" & lClaimApplication.phaseCacheId & "[" & lClaimApplication.applicationId & "::" & lClaimApplication.activityEngineGuid.ToUpper & "] Version: " & lClaimprocessVersion.ToString & Environment.NewLine
                                    ' Sends the portal's phase, GUID and computed version to the
                                    ' broker together with the locked case and the current status
                                    ' text.
                                    lBroker.RAPIDBatchUpdateCaseStatus(True, txtStatus.Text, pUser, lCase, lClaimApplication, lClaimApplication.applicationId, lClaimApplication.phaseCacheId, lClaimApplication.phaseCacheName, lClaimApplication.activityEngineGuid, lClaimprocessVersion)
                                    cManagerCommon.FormSubs.WaitABit(cManagerSettings.gTestSystem, 20, 40)
                                End If
                            End If
                        End If

                        ' Normal-path unlock for the lock taken above; an exception before this
                        ' point leaves the unlock to the Catch.
                        lCase.UnLock(cManagerSettings.gConn)
                    End If
                End If
            Catch ex As Exception
                txtStatus.Text &= Date.Now.ToLongTimeString & "Error Processing Case " & lError & Environment.NewLine
                txtStatus.Text &= ex.Message & Environment.NewLine
                txtStatus.Text &= ex.StackTrace & Environment.NewLine
                ErrorHandler.UnhandledExceptionHandler(ex, "Error Processing Case " & lError, False, False, "BatchUser", cManagerSettings.gAppName, $"{cManagerSettings.gAppVersionMajor}.{cManagerSettings.gAppVersionMinor}", cManagerSettings.gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))
                Try
                    ' Unlocks only a case this iteration found and locked, and the nested Try
                    ' keeps an unlock failure from ending the loop.
                    If lCase.ID > 0 AndAlso lLocked Then
                        lCase.UnLock(cManagerSettings.gConn)
                    End If
                Catch ex2 As Exception

                End Try
            End Try

            ' Flushes the log after each claim so output from earlier claims is kept even if a
            ' later one fails.
            FlushLogFile(pRunMode)
        Next

    End Sub
End Class
