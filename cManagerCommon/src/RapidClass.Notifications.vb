Imports System.Xml
Imports cManagerCommon.PIPWSWebReference
Imports SOLMELIN
Imports NorteVo
Imports NorteVo.TDES

Partial Public Class RapidClass
    ''' <summary>
    ''' Get a list of new notifications for cManager and try and fill them seamlessly
    ''' if the file is present in the notify folder
    ''' Return any active instructions for the Claim too if applicable
    ''' </summary>
    ''' <param name="pClaimTypes">"rta" or "elpl"</param>
    ''' <param name="ptxtStatus">Add any processing messages to this string</param>
    ''' <param name="pUser">Authenticated User to access the Rapid API</param>
    ''' <param name="pCase">The Case in question</param>
    ''' <param name="pApplicationID">The Portal ID we're using to identify the Claim</param>
    ''' <param name="pphaseCacheId">Current Phase Name e.g. "Stage2SettlementPackOffer"</param>
    ''' <param name="pphaseCacheName">Users Human Understandable Status Name e.g. "Stage 2 Settlement Pack Offer"</param>
    ''' <remarks></remarks>
    Private Function ProcessNotifications(pClaimTypes As String, ByRef ptxtStatus As String, pUser As User, pCase As [Case], pApplicationID As String, ByRef pphaseCacheId As String, pphaseCacheName As String, ByRef pactivityEngineGuid As String, pSingleCase As Boolean, pBulkTransferNotifications As Boolean, pIgnoreClaimsNotOncManager As Boolean) As [Case]

        ' Declared once for the whole run and cleared at the start of each notification, so a file
        ' name set by one branch is handed to CheckAndDownloadDocuments only for that
        ' notification.
        Dim vAttachmentFolder As String = Nothing

        ' In single-case mode the caller's case object is used as given and is never re-read,
        ' locked or saved here; its changes go back through the return value. In batch mode a
        ' fresh Case is built for every notification.
        Dim vCase As [Case]
        If pSingleCase Then
            vCase = pCase
        Else
            vCase = New [Case]
        End If

        ' These SMTP settings are used only by the error reports below. At every
        ' ErrorHandler.UnhandledExceptionHandler call the three encrypted strings go through
        ' DecryptString, together with port 465 and the SSL flag.
        Dim vSMTPServer As String = "HViczNqyYOljYRRIICJOjE6U1IZnYOXYsDCebcDtii0="
        Dim vSMTPPort As Integer = 465
        Dim vSMTPSSL As Boolean = True
        Dim vSMTPUsername As String = "uHbDlIHWp83txiAFrOc4PsT5m3pCH/nM"
        Dim vSMTPPassword As String = "os+QKpeZTkeK+yU7e1AdYLU09iv/IZMA"

        ' The notification fetch, claim and status reads, acknowledgements, time-limit reads and
        ' removals all go through this separate instance. The alert, e-mail, task and document
        ' helpers are called on the current instance.
        Dim vRapid As New RapidClass
        Dim vGetNotificationsResponse As RapidClass.RapidClassResponse

        ' Only the value "rta" selects the RTA service; every other value goes to the ELPL
        ' service.
        If pClaimTypes = "rta" Then
            ' The same pBulkTransferNotifications flag is passed to the fetch here and to each
            ' RemoveNotification call below, so a removal targets the same list the notification
            ' was read from.
            vGetNotificationsResponse = vRapid.GetNotifications(pUser, pBulkTransferNotifications)
        Else
            vGetNotificationsResponse = vRapid.GetNotifications_ELPL(pUser, pBulkTransferNotifications)
        End If
        ' A failed fetch throws before any notification is touched, so nothing is removed from the
        ' portal and the whole batch comes back on the next run.
        If vGetNotificationsResponse.ResponseCode <> PIPWSWebReference.responseCode.Ok Then
            ' The exception leaves the method at once. No status line is written, and the WaitABit
            ' call at the end, which sits in the Else branch, is not reached.
            Throw New Exception(vGetNotificationsResponse.Message & " : " & vGetNotificationsResponse.ResponseString)
        Else
            ' Notifications are handled one at a time in array order. Each has its own Try, so a
            ' failure in one does not stop the ones after it.
            Dim vNotifications As notification() = vGetNotificationsResponse.ReturnData
            ' A Nothing array means the portal returned no notifications. The status line then
            ' reads e.g. "No rta BulkNotifications:False Notifications".
            If vNotifications Is Nothing Then
                ptxtStatus &= "No " & pClaimTypes & " BulkNotifications:" & pBulkTransferNotifications.ToString() & " Notifications" & Environment.NewLine
            Else
                ' A notification is removed from the portal only once it has been handled. Any
                ' path that leaves without removing it leaves it on the portal to be fetched again
                ' on the next run: a lock, a case of another branch, a deleted case, an ignored
                ' unknown claim or an exception.
                For Each vThisNotification As notification In vNotifications
                    ' In single-case mode, notifications for other claims are skipped and left on
                    ' the portal.
                    If pSingleCase = False OrElse pApplicationID = vThisNotification.applicationId Then
                        ' Stays True unless a branch writes its own case note. If it is still True
                        ' at the end, the raw notification text is appended as a generic note, so
                        ' every notification that reaches the end leaves at least one case note.
                        Dim vErrorOccurred As Boolean = True
                        ' The status line has the form "[applicationId] notificationDateTime:
                        ' notificationMessage". The time part is left out when the portal did not
                        ' supply one.
                        Dim vMessage As String = "[" & vThisNotification.applicationId & "] "
                        ' notificationDateTimeSpecified is the web-service proxy's flag for an
                        ' optional value. Without it, notificationDateTime holds only the type's
                        ' default.
                        If vThisNotification.notificationDateTimeSpecified = True Then
                            ' When the flag is False, the status line goes straight from the
                            ' bracketed ID to the message text, e.g. "[123] message".
                            vMessage = vMessage & vThisNotification.notificationDateTime.ToString & ": "
                        End If
                        ' notificationMessage is the text every branch below matches against. It
                        ' is also the text used for case notes, alerts and error reports.
                        vMessage = vMessage & vThisNotification.notificationMessage & Environment.NewLine
                        ' Each line starts with the local time in long time format, followed by
                        ' the run's claim type and the built message, e.g. "... Processing rta
                        ' Notification: [123] message".
                        ptxtStatus &= Now.ToLongTimeString & " Processing " & pClaimTypes & " Notification: " & vMessage
                        ' Records whether this run took the case lock. It stays False in
                        ' single-case mode and for lock results -9 and -1. The outer Catch unlocks
                        ' only when it is True.
                        Dim vLocked As Boolean = False

                        ' Every step for one notification runs inside this Try. An exception that
                        ' no branch catches ends that notification here, and the loop moves on to
                        ' the next one.
                        Try
                            ' Reset for each notification. Branches that already queried the
                            ' portal store the claim info here, so the status update at the end
                            ' reuses it instead of asking again.
                            Dim tmpClaimInfo As PIPWSWebReference.claimInfo = Nothing
                            vAttachmentFolder = Nothing
                            If pSingleCase = False Then
                                ' A new Case for each notification keeps fields such as Status,
                                ' AlternativeID or ProcessInd set by an earlier notification from
                                ' carrying over into this one.
                                vCase = New [Case]
                                ' The lookup key is the application ID and the upper-cased
                                ' notification GUID joined by "::". For example, "123" and "ab-cd"
                                ' give "123::AB-CD".
                                vCase.AlternativeID = vThisNotification.applicationId & "::" & vThisNotification.notificationGuid.ToUpper
                                ' In single-case mode this lookup is skipped, so the NOTFOUND test
                                ' below sees whatever FeeEarnerID the caller's case already holds.
                                vCase.GetCaseFeeEarnerAndCaseID(gConn)
                            End If
                            ' "NOTFOUND" is the sentinel fee earner ID for a claim with no
                            ' matching case.
                            If vCase.FeeEarnerID = "NOTFOUND" Then
                                ' This line is written for every unmatched claim, before the
                                ' ignore setting and the branch count decide whether anything else
                                ' happens.
                                ptxtStatus &= ".........." & "Claim not found on cManager Database" & Environment.NewLine
                                ' An ignored claim's notification is never removed, so it is
                                ' fetched again on every run while this setting stays on.
                                If pIgnoreClaimsNotOncManager = True Then
                                    ptxtStatus &= ".........." & "Notification Not Processed. Case Not on cManager and Ignored due to IgnoreClaimsNotOncManager settting" & Environment.NewLine
                                Else
                                    ' An unmatched claim is reported and removed only when
                                    ' gBranchListCount is exactly 2. For any other value the
                                    ' notification is left on the portal untouched.
                                    If gBranchListCount = 2 Then
                                        ' These start empty. Any field the claim XML lacks
                                        ' therefore shows as blank in the e-mail text and does not
                                        ' stop the message.
                                        Dim tmpSolicitorContactName As String = ""
                                        Dim tmpSolicitorContactSurname As String = ""
                                        Dim tmpSolicitorsEmailAddress As String = ""
                                        Dim tmpSolicitorReferenceNumber As String = ""
                                        Dim tmpSolicitorBranchName As String = ""
                                        Dim tmpClientForename As String = ""
                                        Dim tmpClientSurname As String = ""

                                        ' The e-mail body is built up as far as the claim details
                                        ' allow. Each lookup failure below is logged and reported,
                                        ' and the body is still sent with whatever was gathered.
                                        Dim tmpEmailBody As String = "Claim not found on cManager under this Portal ID. It may have been deleted or resubmitted to the Portal again under a different Claim Reference " & Environment.NewLine
                                        tmpEmailBody &= "The Notification below hasn't been processed by cManager and will require manual follow up if required." & Environment.NewLine
                                        ' The raw notification text is followed by a blank line,
                                        ' and the solicitor and client details are appended after
                                        ' it.
                                        tmpEmailBody &= vThisNotification.notificationMessage & Environment.NewLine & Environment.NewLine

                                        ' This outer Try catches failures of the claim fetch and
                                        ' of reading its XML. The inner Try blocks catch only the
                                        ' attribute reads of each node.
                                        Try

                                            Dim vClaimResponse As RapidClass.RapidClassResponse
                                            ' The case's sub-type is unknown here, so the service
                                            ' follows the claim type of this run: "rta" uses the RTA
                                            ' calls and any other value the ELPL ones. Elsewhere
                                            ' CaseSubType "A" picks the RTA service.
                                            If pClaimTypes = "rta" Then
                                                vClaimResponse = vRapid.GetClaim(pUser, vThisNotification.applicationId)
                                            Else
                                                vClaimResponse = vRapid.GetClaim_ELPL(pUser, vThisNotification.applicationId)
                                            End If
                                            ' If a node is missing, SelectSingleNode returns
                                            ' Nothing and the attribute read throws inside its own
                                            ' Try. A missing solicitor block therefore does not
                                            ' stop the client block from being read.
                                            Dim vClaimXml As XmlDocument = vClaimResponse.ReturnData
                                            ' The XPath is matched from the document node, so it
                                            ' finds something only when the claim XML's root
                                            ' element is named Data.
                                            Dim vSolicitorBaseNode As XmlNode = vClaimXml.SelectSingleNode("Data/ClaimAndClaimantDetails/ClaimantRepresentative/CompanyDetails")
                                            Try
                                                ' Attributes("ContactName") gives Nothing for a
                                                ' missing attribute, so .Value throws and the rest
                                                ' of this block is skipped. Fields read before the
                                                ' failing one keep their values, and later ones stay
                                                ' empty.
                                                tmpSolicitorContactName = vSolicitorBaseNode.Attributes("ContactName").Value
                                                tmpSolicitorContactSurname = vSolicitorBaseNode.Attributes("ContactSurname").Value
                                                tmpSolicitorsEmailAddress = vSolicitorBaseNode.Attributes("EmailAddress").Value
                                                tmpSolicitorReferenceNumber = vSolicitorBaseNode.Attributes("ReferenceNumber").Value
                                                ' BranchName is read only for process versions above
                                                ' the release 5 threshold of the case's claim type;
                                                ' below that it stays empty.
                                                If (vCase.CaseSubType = "A" And vCase.ProcessVersion > gRapidRelease_5_ProcessVersion) Or (vCase.CaseSubType <> "A" And vCase.ProcessVersion > gRapidRelease_5_ProcessVersion_ELPL) Then
                                                    tmpSolicitorBranchName = vSolicitorBaseNode.Attributes("BranchName").Value
                                                End If
                                                ' The solicitor reference holds the cManager case ID
                                                ' the claim was submitted under. It is reused below
                                                ' to find the case again.
                                                tmpEmailBody &= "cManager CaseID when Submitted to Portal: " & tmpSolicitorReferenceNumber & " Branch : " & tmpSolicitorBranchName & Environment.NewLine
                                                ' For example, contact name "First" and surname
                                                ' "Last" add the line "FAO : First Last".
                                                tmpEmailBody &= "FAO : " & tmpSolicitorContactName & " " & tmpSolicitorContactSurname & Environment.NewLine
                                            Catch ex As Exception
                                                ptxtStatus &= ".........." & "An Error has occurred " & ex.Message & Environment.NewLine
                                                ptxtStatus &= ex.StackTrace & Environment.NewLine
                                                ' Both flags are False and the user is "BatchUser"
                                                ' for these per-field reports. The context string
                                                ' names the XPath whose read failed, so the report
                                                ' shows which block was missing.
                                                Call ErrorHandler.UnhandledExceptionHandler(ex, "Data/ClaimAndClaimantDetails/ClaimantRepresentative/CompanyDetails", False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, DecryptString(vSMTPUsername), vSMTPPort, vSMTPSSL, DecryptString(vSMTPServer), DecryptString(vSMTPPassword))
                                            End Try
                                            Dim vClientBaseNode As XmlNode = vClaimXml.SelectSingleNode("Data/ClaimAndClaimantDetails/ClaimantDetails/PersonalDetails")
                                            Try
                                                tmpClientForename = vClientBaseNode.Attributes("Name").Value
                                                tmpClientSurname = vClientBaseNode.Attributes("Surname").Value
                                                ' This line is appended only after both names were
                                                ' read, so a missing Surname adds nothing. It has no
                                                ' trailing newline, e.g. "Client: Last, First".
                                                tmpEmailBody &= "Client: " & tmpClientSurname & ", " & tmpClientForename
                                            Catch ex As Exception
                                                ptxtStatus &= ".........." & "An Error has occurred " & ex.Message & Environment.NewLine
                                                ptxtStatus &= ex.StackTrace & Environment.NewLine
                                                Call ErrorHandler.UnhandledExceptionHandler(ex, "Data/ClaimAndClaimantDetails/ClaimantDetails/PersonalDetails", False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, DecryptString(vSMTPUsername), vSMTPPort, vSMTPSSL, DecryptString(vSMTPServer), DecryptString(vSMTPPassword))
                                            End Try
                                        Catch ex As Exception
                                            ' Reached when the claim fetch or the XML use fails.
                                            ' The reference number then stays empty, TryParse
                                            ' below fails, and the claim is treated as unmatched
                                            ' while the e-mail still goes out.
                                            ptxtStatus &= ".........." & "An Error has occurred in " & ex.Message & Environment.NewLine
                                            ptxtStatus &= ex.StackTrace & Environment.NewLine
                                            Call ErrorHandler.UnhandledExceptionHandler(ex, vThisNotification.notificationMessage, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, DecryptString(vSMTPUsername), vSMTPPort, vSMTPSSL, DecryptString(vSMTPServer), DecryptString(vSMTPPassword))
                                        End Try
                                        ' This is a separate Try, so the second lookup, the
                                        ' e-mails and the removal in Finally still run after the
                                        ' claim details failed.
                                        Try

                                            ' A numeric reference such as "4512" becomes vCase.ID,
                                            ' and the case is looked up again with the portal key
                                            ' cleared. A non-numeric one such as "AB-12" leaves
                                            ' the claim unmatched.
                                            If Integer.TryParse(tmpSolicitorReferenceNumber, vCase.ID) Then
                                                vCase.AlternativeID = ""
                                                vCase.GetCaseFeeEarnerAndCaseID(gConn)
                                            Else
                                                vCase.FeeEarnerID = "NOTFOUND"
                                            End If
                                            ' The alert and the fee earner notice go out only when
                                            ' the second lookup found a fee earner. The e-mail
                                            ' below is sent either way.
                                            If vCase.FeeEarnerID <> "NOTFOUND" Then
                                                ' The alert body is the full e-mail text built
                                                ' above, so the fee earner sees the solicitor and
                                                ' client details along with the notification.
                                                AddAlertForFeeEarner(vCase.ID, vCase.FeeEarnerID, "Notification Received for Case " & vCase.ID.ToString, tmpEmailBody)
                                                TellFEAboutNotification(vCase.ID, vCase.ClientID, vCase.FeeEarnerID, vThisNotification.notificationDateTime, tmpEmailBody, vCase.Status, vCase.FixedFeeCase, vCase.BranchID)
                                            End If
                                            ' The solicitor's e-mail address from the portal is
                                            ' passed along with the fee earner.
                                            SendEmailToFeeEarner(vCase.FeeEarnerID, "Claim not found on cManager Database" & vCase.ID.ToString, tmpEmailBody, tmpSolicitorsEmailAddress)
                                        Catch ex As Exception
                                            ptxtStatus &= ".........." & "An Error has occurred in " & ex.Message & Environment.NewLine
                                            ptxtStatus &= ex.StackTrace & Environment.NewLine
                                            Call ErrorHandler.UnhandledExceptionHandler(ex, vThisNotification.notificationMessage, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, DecryptString(vSMTPUsername), vSMTPPort, vSMTPSSL, DecryptString(vSMTPServer), DecryptString(vSMTPPassword))
                                        Finally
                                            ' This is in Finally, so the notification is removed
                                            ' even when the lookup or the e-mails failed. A
                                            ' failing e-mail therefore does not make the same
                                            ' report repeat on every run.
                                            If pClaimTypes = "rta" Then
                                                ' Removal here follows the run's claim type, like
                                                ' the claim fetch above, because the case's sub-type
                                                ' is not known for an unmatched claim.
                                                vRapid.RemoveNotification(pUser, vThisNotification.notificationGuid, pBulkTransferNotifications)
                                            Else
                                                vRapid.RemoveNotification_ELPL(pUser, vThisNotification.notificationGuid, pBulkTransferNotifications)
                                            End If
                                        End Try
                                    End If
                                End If
                            Else
                                ' In single-case mode, pCase is used as the caller loaded it.
                                If pSingleCase = False Then
                                    ' In batch mode this Read runs after the key lookup and before
                                    ' any case field other than the ID and the fee earner is used
                                    ' by the branch checks below.
                                    vCase.Read(gConn, "", gCMSPathOpen, gCMSPathClosed, False, gRapidProcessVersion, gRapidProcessVersion_ELPL, Nothing, gContinueWithoutFolders, gAppVersionMajor & "." & gAppVersionMinor, gDeviceName, gIPAddress)
                                End If
                                ' When several companies share one portal ID, a notification for
                                ' another branch's case is skipped and left on the portal for that
                                ' branch's run. The case has not been locked yet, so there is
                                ' nothing to release.
                                If gMultipleCompaniesUsingSamePortalID = True And gBranchListCount > 2 AndAlso vCase.BranchID <> pUser.OwnBranchID Then
                                    ' Continue For jumps past the whole common block. This
                                    ' notification gets no case note, no unlock, no removal and no
                                    ' alert, and vLocked is still False.
                                    ptxtStatus &= ".........." & "Notification Not Processed. Case does not belong to branch. CaseID=" & vCase.ID.ToString & " Case Branch :" & vCase.BranchID.ToString & " User Branch: " & pUser.OwnBranchID.ToString & Environment.NewLine
                                    Continue For
                                End If

                                ' Single-case mode skips locking, and 0 is the status that lets
                                ' processing go ahead.
                                Dim vLockStatus As Integer
                                If pSingleCase = True Then
                                    vLockStatus = 0
                                Else
                                    Dim vLockMsg As String = ""
                                    ' The lock is taken as "BATCH", the same user ID the branches
                                    ' below use when they save the case.
                                    vLockStatus = vCase.TryLock(gConn, "BATCH", pUser.AuthorisedCaseTypes, vLockMsg)
                                    ' Every result other than -9 and -1 counts as a lock taken.
                                    ' For example, 0 sets vLocked True, so the outer Catch can
                                    ' release the lock after a failure.
                                    vLocked = (vLockStatus <> -9 AndAlso vLockStatus <> -1)
                                End If
                                ' -9 means another user holds the lock. That user gets a
                                ' high-priority task due now, and the notification stays on the
                                ' portal for the next run.
                                If vLockStatus = -9 Then
                                    ' vCase.LockUser is the user who holds the lock, and the task
                                    ' below is assigned to that user.
                                    ptxtStatus &= ".........." & "Notification Not Processed. Case being updated by:  " & vCase.LockUser & " CaseID=" & vCase.ID.ToString & Environment.NewLine
                                    Dim vTask As New Task
                                    vTask.Status = "N"c
                                    vTask.Type = "M"c
                                    vTask.UserID = vCase.LockUser
                                    vTask.CaseID = vCase.ID
                                    vTask.TaskDetails = "Portal Sync Process unable to process a new notification from the Portal for this case as you had it open. Please ensure that you close case in a timely manner when you've finished working on the case. Please re-sync manually to get important portal updates"
                                    vTask.Priority = "H"c
                                    vTask.DueDate = Now()
                                    vTask.ReminderDate = Now()
                                    vTask.AutoReminder = True
                                    vTask.ExpireOnOpen = True
                                    ' The task is added as "Batch". After that, the notification
                                    ' is neither noted, alerted nor removed, so it is handled
                                    ' again once the case is free.
                                    vTask.AddTask(gConn, "Batch")
                                ElseIf vLockStatus = -1 Then
                                    ' -1 means the case record has gone. The notification is left
                                    ' on the portal and nothing else is done.
                                    ptxtStatus &= ".........." & "Notification Not Processed. Case Record Deleted. CaseID=" & vCase.ID.ToString & Environment.NewLine
                                Else
                                    ' The fee earner is told before any other check, so this also
                                    ' happens for claims that are not in the portal process.
                                    Call TellFEAboutNotification(vCase.ID, vCase.ClientID, vCase.FeeEarnerID, vThisNotification.notificationDateTime, vThisNotification.notificationMessage, vCase.Status, vCase.FixedFeeCase, vCase.BranchID)

                                    ' Only cases with ProcessInd "I" or "E" are acted on; other
                                    ' cases still get the common status update, note, removal and
                                    ' alert below. The message checks that follow are substring
                                    ' matches tried in order, so a longer text must come before a
                                    ' shorter one it contains: "Interim payment request rejected
                                    ' by" before " rejected by", and "Liability admitted with
                                    ' negligence" before "Liability admitted".
                                    If Not (vCase.ProcessInd = "I"c Or vCase.ProcessInd = "E"c) Then
                                        ' vErrorOccurred stays True for such claims, so the common
                                        ' block writes the raw notification text as their case
                                        ' note.
                                        ptxtStatus &= ".........." & "Claim Not In Process:  ProcessInd=" & vCase.ProcessInd & " ClaimID=" & vThisNotification.applicationId & " CaseID=" & vCase.ID.ToString & Environment.NewLine
                                    ElseIf vThisNotification.notificationMessage.Contains(" accepted by ") Then
                                        ' vErrorOccurred is never cleared in this branch, so every
                                        ' accepted notification that reaches the common block ends
                                        ' with its raw text as a case note.
                                        Try
                                            Dim vClaimResponse As RapidClass.RapidClassResponse
                                            If vCase.CaseSubType = "A" Then
                                                vClaimResponse = vRapid.GetClaim(pUser, vThisNotification.applicationId)
                                            Else
                                                vClaimResponse = vRapid.GetClaim_ELPL(pUser, vThisNotification.applicationId)
                                            End If
                                            ' The claim XML is kept and passed to GetRapidTimeOut
                                            ' below, so the claim is fetched only once in this
                                            ' branch.
                                            Dim vClaimXml As XmlDocument = vClaimResponse.ReturnData
                                            ' This node is used only for the two presence checks
                                            ' below. The insurer update itself reads the
                                            ' DefendantsInsurer node further on.
                                            Dim vDefendantInsurerBaseNode As XmlNode = vClaimXml.SelectSingleNode("Data/ClaimAndClaimantDetails/DefendantDetails/InsurerInformation")
                                            Dim vClaimInsuranceBaseNode As XmlNode
                                            ' InsurerName and InsurerOrganizationID are read only
                                            ' to check that they are present. A missing one is
                                            ' logged and reported but does not stop the update.
                                            Try
                                                ' The read value is not used afterwards. This Try
                                                ' only reports when the attribute is absent.
                                                Dim tmpInsurerName As String = vDefendantInsurerBaseNode.Attributes("InsurerName").Value
                                            Catch ex As Exception
                                                ptxtStatus &= ".........." & "An Error has occurred " & ex.Message & Environment.NewLine
                                                ptxtStatus &= ex.StackTrace & Environment.NewLine
                                                Call ErrorHandler.UnhandledExceptionHandler(ex, "Missing Attribute InsurerName  " & vThisNotification.notificationMessage, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, DecryptString(vSMTPUsername), vSMTPPort, vSMTPSSL, DecryptString(vSMTPServer), DecryptString(vSMTPPassword))
                                            End Try
                                            Try
                                                Dim vInsurerOrganisationID As String = vDefendantInsurerBaseNode.Attributes("InsurerOrganizationID").Value
                                            Catch ex As Exception
                                                ptxtStatus &= ".........." & "An Error has occurred " & ex.Message & Environment.NewLine
                                                ptxtStatus &= ex.StackTrace & Environment.NewLine
                                                Call ErrorHandler.UnhandledExceptionHandler(ex, "Missing Attribute InsurerOrganizationID  " & vThisNotification.notificationMessage, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, DecryptString(vSMTPUsername), vSMTPPort, vSMTPSSL, DecryptString(vSMTPServer), DecryptString(vSMTPPassword))
                                            End Try
                                            ' This path is read from the same fetched document as
                                            ' InsurerInformation, so no second portal call is made
                                            ' for it.
                                            vClaimInsuranceBaseNode = vClaimXml.SelectSingleNode("Data/InsurerResponse/ProvidedServices/DefendantsInsurer")
                                            ' Insurer details are updated only when
                                            ' DefendantsInsurer has attributes and the case has
                                            ' exactly one defendant. If the node itself is
                                            ' missing, reading its Attributes throws, and the rest
                                            ' of this branch is skipped, including the time limit
                                            ' and the accepted date.
                                            If vClaimInsuranceBaseNode.Attributes.Count > 0 And vCase.Defendants.Count = 1 Then
                                                Dim vNewInsuranceReference As String = ""
                                                Try
                                                    ' A missing ReferenceNumber leaves the new reference
                                                    ' empty, so the stored reference is kept.
                                                    vNewInsuranceReference = vClaimInsuranceBaseNode.Attributes("ReferenceNumber").Value
                                                Catch ex As Exception
                                                End Try
                                                Dim thisInsuranceRecord As New Insurance
                                                ' The defendant insurance record is identified by
                                                ' the only defendant's person ID together with the
                                                ' case ID passed to ReadDefIns.
                                                thisInsuranceRecord.PersonID = vCase.Defendants.Item(0).DefendantID
                                                ' Only an existing defendant insurance record is
                                                ' updated; none is created here.
                                                If thisInsuranceRecord.ReadDefIns(gConn, vCase.ID) > 0 Then
                                                    ' Comparing with Nothing treats it as an empty
                                                    ' string, so this holds only for a non-blank
                                                    ' reference that differs from the stored one. For
                                                    ' example, "INS-1" replacing "INS-0" writes a note
                                                    ' prefixed "ddMMMyy HH:mm (System)" and changes the
                                                    ' record.
                                                    If vNewInsuranceReference.Trim <> Nothing And thisInsuranceRecord.ClaimRefNo <> vNewInsuranceReference Then
                                                        vCase.AppendCaseNotes(gConn, DateTime.Now.ToString("ddMMMyy") & DateTime.Now.ToString(" HH:mm") & " (System) " & " Defendant Insurer Claim Reference Updated from " & thisInsuranceRecord.ClaimRefNo & " to " & vNewInsuranceReference & Environment.NewLine)
                                                        ' Only the in-memory record changes here. It is
                                                        ' written by the Update that follows the handler
                                                        ' block.
                                                        thisInsuranceRecord.ClaimRefNo = vNewInsuranceReference
                                                    End If

                                                    ' Failures in this block are swallowed so that the
                                                    ' reference change above is still saved by the
                                                    ' Update after it.
                                                    Try
                                                        ' All handler and address fields start empty, so any
                                                        ' part the XML lacks is stored blank, both when a
                                                        ' found contact is updated and when a new one is
                                                        ' created.
                                                        Dim thisinsurerHandlerFName As String = ""
                                                        Dim thisinsurerHandlerSName As String = ""
                                                        Dim thisinsurerHandlerTelNo As String = ""
                                                        Dim thisinsurerHandlerEmail As String = ""

                                                        Dim thisinsurerAddressHouseNo As String = ""
                                                        Dim thisinsurerAddressHouseName As String = ""
                                                        Dim thisinsurerAddressStreet1 As String = ""
                                                        Dim thisinsurerAddressStreet2 As String = ""
                                                        Dim thisinsurerAddressTown As String = ""
                                                        Dim thisInsurerAddressDistrict As String = ""
                                                        Dim thisinsurerAddressCounty As String = ""
                                                        Dim thisinsurerAddressCountry As String = ""
                                                        Dim thisinsurerAddressPostCode As String = ""

                                                        ' ContactName, ContactSurname and TelephoneNumber
                                                        ' are required here. If any one is missing, the
                                                        ' handler is neither matched nor created, but the
                                                        ' insurance record is still saved.
                                                        thisinsurerHandlerFName = vClaimInsuranceBaseNode.Attributes("ContactName").Value
                                                        thisinsurerHandlerSName = vClaimInsuranceBaseNode.Attributes("ContactSurname").Value
                                                        thisinsurerHandlerTelNo = vClaimInsuranceBaseNode.Attributes("TelephoneNumber").Value
                                                        'get what data we can but IDs aren't mandatory on portal >  no email
                                                        Try
                                                            ' A missing EmailAddress leaves this empty. For a
                                                            ' matched contact, the stored e-mail is then
                                                            ' overwritten with the blank value.
                                                            thisinsurerHandlerEmail = vClaimInsuranceBaseNode.Attributes("EmailAddress").Value
                                                        Catch ex As Exception
                                                        End Try

                                                        ' Without an Address node, every read below throws
                                                        ' and is swallowed, which leaves all address parts
                                                        ' blank.
                                                        Dim vClaimAddressBaseNode As XmlNode = vClaimInsuranceBaseNode.SelectSingleNode("Address")

                                                        Try
                                                            ' HouseNumber and HouseName are read separately and
                                                            ' later combined into one HouseID, house name first.
                                                            thisinsurerAddressHouseNo = vClaimAddressBaseNode.Attributes("HouseNumber").Value
                                                        Catch ex As Exception
                                                        End Try
                                                        Try
                                                            thisinsurerAddressHouseName = vClaimAddressBaseNode.Attributes("HouseName").Value
                                                        Catch ex As Exception
                                                        End Try
                                                        Try
                                                            thisinsurerAddressStreet1 = vClaimAddressBaseNode.Attributes("Street1").Value
                                                        Catch ex As Exception
                                                        End Try
                                                        Try
                                                            thisinsurerAddressStreet2 = vClaimAddressBaseNode.Attributes("Street2").Value
                                                        Catch ex As Exception
                                                        End Try
                                                        Try
                                                            ' The portal's District goes to the contact's
                                                            ' District field. The City attribute read below goes
                                                            ' to Town.
                                                            thisInsurerAddressDistrict = vClaimAddressBaseNode.Attributes("District").Value
                                                        Catch ex As Exception
                                                        End Try
                                                        Try
                                                            ' The portal names this part City, and it is stored
                                                            ' in the contact's Town field.
                                                            thisinsurerAddressTown = vClaimAddressBaseNode.Attributes("City").Value
                                                        Catch ex As Exception
                                                        End Try
                                                        Try
                                                            thisinsurerAddressCounty = vClaimAddressBaseNode.Attributes("County").Value
                                                        Catch ex As Exception
                                                        End Try
                                                        Try
                                                            thisinsurerAddressCountry = vClaimAddressBaseNode.Attributes("Country").Value
                                                        Catch ex As Exception
                                                        End Try
                                                        Try
                                                            ' After this, every address part holds either the
                                                            ' portal value or an empty string. No address read
                                                            ' can end the handler step.
                                                            thisinsurerAddressPostCode = vClaimAddressBaseNode.Attributes("PostCode").Value
                                                        Catch ex As Exception
                                                        End Try
                                                        Dim vOrgPersonFound As Boolean = False
                                                        Dim vThisOrg As New SOLMELIN.Org

                                                        ' The handler is searched for among the contacts of
                                                        ' the insurer already on the record.
                                                        vThisOrg.ID = thisInsuranceRecord.InsuranceCompanyID

                                                        For Each vHandlerDetails As BasicPersonDetails In vThisOrg.GetOrgContacts(gConn)
                                                            ' The first contact with the same forename and
                                                            ' surname is used. Its phone, e-mail and address are
                                                            ' overwritten with the portal's values.
                                                            If vHandlerDetails.Surname = thisinsurerHandlerSName And vHandlerDetails.Forename = thisinsurerHandlerFName Then
                                                                ' The insurance record now points at this existing
                                                                ' contact. The contact's own details are refreshed
                                                                ' below.
                                                                thisInsuranceRecord.ClaimHandler = vHandlerDetails.ID
                                                                'Update all details
                                                                Dim vContactDefendantSolicitor As New ThirdParty
                                                                vContactDefendantSolicitor.ID = vHandlerDetails.ID
                                                                ' The contact is loaded first. Only phone, e-mail,
                                                                ' house, streets, district, town, county, country
                                                                ' and postcode are then replaced before Update
                                                                ' writes it back.
                                                                vContactDefendantSolicitor.GetDetails(gConn, vCase.ID)
                                                                vContactDefendantSolicitor.WorkPhone = thisinsurerHandlerTelNo
                                                                vContactDefendantSolicitor.EmailAddress = thisinsurerHandlerEmail

                                                                'Automatically put in house no to improve data quality, add a space
                                                                If thisinsurerAddressHouseName.Trim <> "" Then
                                                                    ' For example, a house name "Rose Cottage" and
                                                                    ' number "12" give "Rose Cottage 12".
                                                                    vContactDefendantSolicitor.HouseID = thisinsurerAddressHouseName & " "
                                                                End If
                                                                If thisinsurerAddressHouseNo.Trim <> "" Then
                                                                    vContactDefendantSolicitor.HouseID &= thisinsurerAddressHouseNo
                                                                End If
                                                                vContactDefendantSolicitor.Street1 = thisinsurerAddressStreet1
                                                                vContactDefendantSolicitor.Street2 = thisinsurerAddressStreet2
                                                                vContactDefendantSolicitor.District = thisInsurerAddressDistrict
                                                                vContactDefendantSolicitor.Town = thisinsurerAddressTown
                                                                vContactDefendantSolicitor.County = thisinsurerAddressCounty
                                                                vContactDefendantSolicitor.Country = thisinsurerAddressCountry
                                                                vContactDefendantSolicitor.Postcode = thisinsurerAddressPostCode
                                                                vContactDefendantSolicitor.Update(gConn, pUser.ID, vCase.ID)
                                                                vOrgPersonFound = True
                                                                Exit For
                                                            End If
                                                        Next

                                                        ' With no matching contact, a new one is created
                                                        ' from the portal data and linked to the insurer, so
                                                        ' later notifications can find it by name.
                                                        If vOrgPersonFound = False Then
                                                            Dim vContactDefendantSolicitor As New ThirdParty
                                                            vContactDefendantSolicitor.TypeOfPerson = "Contact"
                                                            ' Every contact created this way gets TypeOfPerson
                                                            ' "Contact" and a single-space title, with names,
                                                            ' phone and e-mail taken from the portal.
                                                            vContactDefendantSolicitor.Title = " "
                                                            vContactDefendantSolicitor.Forename = thisinsurerHandlerFName
                                                            vContactDefendantSolicitor.Surname = thisinsurerHandlerSName
                                                            vContactDefendantSolicitor.WorkPhone = thisinsurerHandlerTelNo
                                                            vContactDefendantSolicitor.EmailAddress = thisinsurerHandlerEmail
                                                            'Automatically put in house no to improve data quality, add a space
                                                            If thisinsurerAddressHouseName.Trim <> "" Then
                                                                vContactDefendantSolicitor.HouseID = thisinsurerAddressHouseName & " "
                                                            End If
                                                            If thisinsurerAddressHouseNo.Trim <> "" Then
                                                                vContactDefendantSolicitor.HouseID &= thisinsurerAddressHouseNo
                                                            End If
                                                            vContactDefendantSolicitor.Street1 = thisinsurerAddressStreet1
                                                            vContactDefendantSolicitor.Street2 = thisinsurerAddressStreet2
                                                            vContactDefendantSolicitor.District = thisInsurerAddressDistrict
                                                            vContactDefendantSolicitor.Town = thisinsurerAddressTown
                                                            vContactDefendantSolicitor.County = thisinsurerAddressCounty
                                                            vContactDefendantSolicitor.Country = thisinsurerAddressCountry
                                                            vContactDefendantSolicitor.Postcode = thisinsurerAddressPostCode
                                                            vContactDefendantSolicitor.Add(gConn, pUser.ID, vCase.ID)
                                                            ' Add must run before this line, because the new
                                                            ' contact's ID is read from the object only after it
                                                            ' has been added.
                                                            thisInsuranceRecord.ClaimHandler = vContactDefendantSolicitor.ID
                                                            vThisOrg.AddOrgContact(gConn, thisInsuranceRecord.InsuranceCompanyID, thisInsuranceRecord.ClaimHandler)
                                                        End If
                                                    Catch ex As Exception
                                                    End Try

                                                    ' The record is saved whether or not the handler
                                                    ' step succeeded.
                                                    thisInsuranceRecord.Update(gConn, "Defendant", pUser.ID, vCase.ID)

                                                End If
                                            End If

                                            ' The XML already fetched is passed in; the other
                                            ' branches pass Nothing.
                                            vCase.raPIDTimeLimit = vRapid.GetRapidTimeOut(ptxtStatus, pUser, vThisNotification.applicationId, vCase, vClaimXml)
                                            ' This line is reached only after GetRapidTimeOut
                                            ' returns. The accepted date and the new time limit
                                            ' are then saved together by the Update below.
                                            vCase.Portal_ClaimAccepted = Now()

                                            ' In batch mode, changes are saved as user "BATCH". In
                                            ' single-case mode nothing is saved here, and the
                                            ' caller receives the changed case.
                                            If pSingleCase = False Then
                                                Dim vBatchUser As New User
                                                vBatchUser.ID = "BATCH"
                                                ' This save happens inside the branch. The common
                                                ' block's status update and removal run after it.
                                                vCase.Update(gConn, vBatchUser)
                                            End If

                                        Catch ex As Exception
                                            ' The failure is logged and reported, and processing
                                            ' carries on with the common status update and
                                            ' removal. A failed insurer update is therefore not
                                            ' retried.
                                            ptxtStatus &= ".........." & "An Error has occurred in " & ex.Message & Environment.NewLine
                                            ptxtStatus &= ex.StackTrace & Environment.NewLine
                                            Call ErrorHandler.UnhandledExceptionHandler(ex, vThisNotification.notificationMessage, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, DecryptString(vSMTPUsername), vSMTPPort, vSMTPSSL, DecryptString(vSMTPServer), DecryptString(vSMTPPassword))
                                        End Try
                                    ElseIf vThisNotification.notificationMessage.Contains(" acknowledged by ") Then
                                    ElseIf vThisNotification.notificationMessage.Contains(" re-assigned by ") Or
                                    vThisNotification.notificationMessage.Contains(" has been transferred from ") Or
                                    vThisNotification.notificationMessage.Contains(" was transferred from ") Then
                                        ' IDs are collected as the steps run, so the error report
                                        ' below shows how far the transfer got.
                                        Dim tmpInsuranceTransferInsurerDetails As String = ""
                                        ' Transfers are applied only to single-defendant cases.
                                        ' With more defendants, only the common handling below
                                        ' runs.
                                        If vCase.Defendants.Count = 1 Then
                                            ' Failures of the claim fetch are outside the inner
                                            ' Try. They reach the outer handler and leave the
                                            ' notification on the portal.
                                            Dim vClaimResponse As RapidClass.RapidClassResponse
                                            If vCase.CaseSubType = "A" Then
                                                vClaimResponse = vRapid.GetClaim(pUser, vThisNotification.applicationId)
                                            Else
                                                vClaimResponse = vRapid.GetClaim_ELPL(pUser, vThisNotification.applicationId)
                                            End If
                                            ' vClaimXml is also passed to GetRapidTimeOut after
                                            ' the inner Try, so the time limit is worked out from
                                            ' the same fetched claim.
                                            Dim vClaimXml As XmlDocument = vClaimResponse.ReturnData
                                            ' If InsurerInformation is missing, the next line
                                            ' throws outside any inner Try. The outer handler then
                                            ' leaves the notification on the portal.
                                            Dim vDefendantInsurerBaseNode As XmlNode = vClaimXml.SelectSingleNode("Data/ClaimAndClaimantDetails/DefendantDetails/InsurerInformation")
                                            Dim myBranchDetailsNode As XmlNode = vDefendantInsurerBaseNode.SelectSingleNode("BranchDetails")
                                            Dim tmpInsurerType As String = ""
                                            ' InsurerType is read only for RTA claims and falls
                                            ' back to "I" when missing. For ELPL claims it stays
                                            ' empty.
                                            If vCase.CaseSubType = "A" Then
                                                Try
                                                    tmpInsurerType = vDefendantInsurerBaseNode.Attributes("InsurerType").Value
                                                Catch ex As Exception
                                                    tmpInsurerType = "I"
                                                    ptxtStatus &= ".........." & "An Error has occurred " & ex.Message & Environment.NewLine
                                                    ptxtStatus &= ex.StackTrace & Environment.NewLine
                                                    Call ErrorHandler.UnhandledExceptionHandler(ex, "Missing Attribute InsurerType " & vThisNotification.notificationMessage, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, DecryptString(vSMTPUsername), vSMTPPort, vSMTPSSL, DecryptString(vSMTPServer), DecryptString(vSMTPPassword))
                                                End Try
                                            End If
                                            ' The portal organisation ID is one of the keys of the
                                            ' insurer lookup below. If the attribute is missing,
                                            ' it stays empty and the lookup runs with an empty ID.
                                            Dim tmpNewThirdPartyID As String = ""
                                            Try
                                                tmpNewThirdPartyID = vDefendantInsurerBaseNode.Attributes("InsurerOrganizationID").Value
                                            Catch ex As Exception
                                                ptxtStatus &= ".........." & "An Error has occurred " & ex.Message & Environment.NewLine
                                                ptxtStatus &= ex.StackTrace & Environment.NewLine
                                                Call ErrorHandler.UnhandledExceptionHandler(ex, "Missing Attribute InsurerOrganizationID " & vThisNotification.notificationMessage, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, DecryptString(vSMTPUsername), vSMTPPort, vSMTPSSL, DecryptString(vSMTPServer), DecryptString(vSMTPPassword))
                                            End Try
                                            ' The organisation path is the value the
                                            ' organisation-details call below is given.
                                            Dim tmpNewInsuranceCoID As String = ""
                                            Try
                                                tmpNewInsuranceCoID = vDefendantInsurerBaseNode.Attributes("InsurerOrganizationPath").Value
                                            Catch ex As Exception
                                                ptxtStatus &= ".........." & "An Error has occurred " & ex.Message & Environment.NewLine
                                                ptxtStatus &= ex.StackTrace & Environment.NewLine
                                                Call ErrorHandler.UnhandledExceptionHandler(ex, "Missing Attribute InsurerOrganiszationPath " & vThisNotification.notificationMessage, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, DecryptString(vSMTPUsername), vSMTPPort, vSMTPSSL, DecryptString(vSMTPServer), DecryptString(vSMTPPassword))
                                            End Try
                                            ' The insurer's name comes from the organisation
                                            ' details, not from the claim XML, and stays empty if
                                            ' that call fails.
                                            Dim tmpNewInsuranceCoName As String = ""
                                            Try
                                                tmpNewInsuranceCoID = vDefendantInsurerBaseNode.Attributes("InsurerOrganizationPath").Value
                                                Dim vOrgResponse As RapidClass.RapidClassResponse
                                                If vCase.CaseSubType = "A" Then
                                                    ' The organisation is fetched by its portal path.
                                                    vOrgResponse = vRapid.GetOrganisationDetails(pUser, tmpNewInsuranceCoID, Nothing)
                                                Else
                                                    vOrgResponse = vRapid.GetOrganisationDetails_ELPL(pUser, tmpNewInsuranceCoID, Nothing)
                                                End If
                                                Dim tmpNewInsuranceCo As PIPWSWebReference.organisation = vOrgResponse.ReturnData
                                                ' A Nothing ReturnData makes this read throw. The
                                                ' transfer then goes to the Catch below before any
                                                ' insurance record is changed.
                                                tmpNewInsuranceCoName = tmpNewInsuranceCo.organisationName

                                                ' myNewOrg.ID is what the defendant's insurance
                                                ' record is pointed at below, whether the lookup
                                                ' matched or a new organisation was built.
                                                Dim myNewOrg As New SOLMELIN.Org
                                                Dim tmpTypeOfOrganisation As String = ""

                                                ' Organisations are stored as type "Insurance" for
                                                ' RTA and "ELPL_Ins" otherwise, and that type is
                                                ' part of the lookup below.
                                                If pClaimTypes = "rta" Then
                                                    tmpTypeOfOrganisation = "Insurance"
                                                Else
                                                    tmpTypeOfOrganisation = "ELPL_Ins"
                                                End If

                                                ' The labels run together with no separators, and
                                                ' the string is reported only if the transfer fails.
                                                tmpInsuranceTransferInsurerDetails &= "thisInsurerOrganizationID:" & tmpNewThirdPartyID & "thisInsurerName:" & tmpNewInsuranceCoName & "tmpTypeOfOrganisation:" & tmpTypeOfOrganisation & "  "
                                                ' The match is on portal organisation ID, name and
                                                ' type. When there is no match, an organisation is
                                                ' built from the portal details unless InsurerType
                                                ' is "M".
                                                If Not myNewOrg.GetOrgIDByAlternativeID(gConn, tmpNewThirdPartyID, tmpNewInsuranceCoName, tmpTypeOfOrganisation) Then
                                                    tmpInsuranceTransferInsurerDetails &= "Org doesn't exist"
                                                    ' For InsurerType "M" nothing is created, so the
                                                    ' insurance record is pointed at myNewOrg.ID as the
                                                    ' failed lookup left it.
                                                    If tmpInsurerType <> "M" Then
                                                        Try
                                                            myNewOrg.Name = tmpNewInsuranceCo.organisationName
                                                            myNewOrg.HouseID = ""
                                                            ' The address parts come straight from the
                                                            ' web-service object, so house name and number are
                                                            ' checked for Nothing before they are trimmed.
                                                            If tmpNewInsuranceCo.address.houseName IsNot Nothing AndAlso tmpNewInsuranceCo.address.houseName.Trim() <> "" Then
                                                                myNewOrg.HouseID = tmpNewInsuranceCo.address.houseName & " "
                                                            End If
                                                            If tmpNewInsuranceCo.address.houseNumber IsNot Nothing AndAlso tmpNewInsuranceCo.address.houseNumber.Trim() <> "" Then
                                                                myNewOrg.HouseID &= tmpNewInsuranceCo.address.houseNumber
                                                            End If
                                                            ' HouseID is never stored empty: "_" is used when
                                                            ' the portal gives neither a house name nor a
                                                            ' number.
                                                            If myNewOrg.HouseID = "" Then myNewOrg.HouseID = "_"
                                                            ' The remaining address parts are copied as given,
                                                            ' Nothing included.
                                                            myNewOrg.Street1 = tmpNewInsuranceCo.address.street1
                                                            myNewOrg.Street2 = tmpNewInsuranceCo.address.street2
                                                            myNewOrg.District = tmpNewInsuranceCo.address.district
                                                            myNewOrg.Town = tmpNewInsuranceCo.address.city
                                                            myNewOrg.County = tmpNewInsuranceCo.address.county
                                                            myNewOrg.Country = tmpNewInsuranceCo.address.country
                                                            myNewOrg.Postcode = tmpNewInsuranceCo.address.postCode
                                                            ' The portal organisation ID and path are stored on
                                                            ' the new organisation. The lookup above matches on
                                                            ' that ID, the name and the type passed to
                                                            ' UpdateRapidOrg.
                                                            myNewOrg.AlternativeID = tmpNewInsuranceCo.organisationId
                                                            myNewOrg.AlternativeID2 = tmpNewInsuranceCo.organisationPath
                                                            ' SubType keeps the InsurerType read above. For ELPL
                                                            ' claims that value is empty.
                                                            myNewOrg.SubType = tmpInsurerType
                                                            myNewOrg.Status = "Active"
                                                            ' If building or saving the organisation fails, it
                                                            ' is reported below. The transfer then carries on
                                                            ' with myNewOrg.ID as it stands at that point.
                                                            myNewOrg.UpdateRapidOrg(gConn, pUser.ID, tmpTypeOfOrganisation)
                                                        Catch ex As Exception
                                                            ptxtStatus &= ".........." & "An Error has occurred " & ex.Message & Environment.NewLine
                                                            ptxtStatus &= ex.StackTrace & Environment.NewLine
                                                            Call ErrorHandler.UnhandledExceptionHandler(ex, vThisNotification.notificationMessage, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, DecryptString(vSMTPUsername), vSMTPPort, vSMTPSSL, DecryptString(vSMTPServer), DecryptString(vSMTPPassword))
                                                        End Try
                                                    End If
                                                End If
                                                ' Item(0) is the only defendant, since this branch
                                                ' runs only for single-defendant cases.
                                                tmpInsuranceTransferInsurerDetails &= "tmpOrg.ID:" & myNewOrg.ID & "DefendantID:" & vCase.Defendants.Item(0).DefendantID & "  "
                                                Dim thisDefInsurance As New Insurance
                                                thisDefInsurance.PersonID = vCase.Defendants.Item(0).DefendantID
                                                If thisDefInsurance.ReadDefIns(gConn, vCase.ID) > 0 Then
                                                    ' The old claim reference goes into the case notes
                                                    ' before it is cleared. The handler is cleared as
                                                    ' well, since it belonged to the previous insurer.
                                                    tmpInsuranceTransferInsurerDetails &= "thisDefInsurance.ID:" & thisDefInsurance.ID.ToString & "Old InsuranceCompanyID:" & thisDefInsurance.InsuranceCompanyID & "  "
                                                    thisDefInsurance.InsuranceCompanyID = myNewOrg.ID
                                                    thisDefInsurance.ClaimHandler = ""
                                                    vCase.AppendCaseNotes(gConn, DateTime.Now.ToString("ddMMMyy") & DateTime.Now.ToString(" HH:mm") & " (System) " & " Previous Defendant Insurer Claim Reference " & thisDefInsurance.ClaimRefNo & Environment.NewLine)
                                                    thisDefInsurance.ClaimRefNo = ""

                                                    ' If this node is missing, the Count check below
                                                    ' throws. The new insurer and the cleared reference
                                                    ' are then in memory but never saved, because the
                                                    ' Update at the end is skipped.
                                                    Dim vClaimInsuranceBaseNode As XmlNode = vClaimXml.SelectSingleNode("Data/InsurerResponse/ProvidedServices/DefendantsInsurer")
                                                    ' If DefendantsInsurer has no attributes, the new
                                                    ' insurer is saved with no reference and no handler.
                                                    If vClaimInsuranceBaseNode.Attributes.Count > 0 Then
                                                        Dim vNewInsuranceReference As String = ""
                                                        Try
                                                            vNewInsuranceReference = vClaimInsuranceBaseNode.Attributes("ReferenceNumber").Value
                                                        Catch ex As Exception
                                                        End Try
                                                        ' ClaimRefNo was just cleared, so any non-blank
                                                        ' portal reference is taken.
                                                        If vNewInsuranceReference.Trim <> Nothing And thisDefInsurance.ClaimRefNo <> vNewInsuranceReference Then
                                                            ' Unlike the accepted branch, the note gives only
                                                            ' the new reference, because the old one was already
                                                            ' written to the notes above.
                                                            vCase.AppendCaseNotes(gConn, DateTime.Now.ToString("ddMMMyy") & DateTime.Now.ToString(" HH:mm") & " (System) " & " Defendant Insurer Claim Reference Updated to " & vNewInsuranceReference & Environment.NewLine)
                                                            thisDefInsurance.ClaimRefNo = vNewInsuranceReference
                                                        End If
                                                        Try
                                                            ' These are the same fields and steps as in the
                                                            ' accepted branch, but the search below looks
                                                            ' through the new insurer's contacts.
                                                            Dim thisinsurerHandlerFName As String = ""
                                                            Dim thisinsurerHandlerSName As String = ""
                                                            Dim thisinsurerHandlerTelNo As String = ""
                                                            Dim thisinsurerHandlerEmail As String = ""

                                                            Dim thisinsurerAddressHouseNo As String = ""
                                                            Dim thisinsurerAddressHouseName As String = ""
                                                            Dim thisinsurerAddressStreet1 As String = ""
                                                            Dim thisinsurerAddressStreet2 As String = ""
                                                            Dim thisinsurerAddressTown As String = ""
                                                            Dim thisInsurerAddressDistrict As String = ""
                                                            Dim thisinsurerAddressCounty As String = ""
                                                            Dim thisinsurerAddressCountry As String = ""
                                                            Dim thisinsurerAddressPostCode As String = ""

                                                            ' The same rule applies as for an accepted claim: a
                                                            ' missing ContactName, ContactSurname or
                                                            ' TelephoneNumber skips the handler, but the record
                                                            ' is still saved below.
                                                            thisinsurerHandlerFName = vClaimInsuranceBaseNode.Attributes("ContactName").Value
                                                            thisinsurerHandlerSName = vClaimInsuranceBaseNode.Attributes("ContactSurname").Value
                                                            thisinsurerHandlerTelNo = vClaimInsuranceBaseNode.Attributes("TelephoneNumber").Value
                                                            'get what data we can but IDs aren't mandatory on portal >  no email
                                                            Try
                                                                thisinsurerHandlerEmail = vClaimInsuranceBaseNode.Attributes("EmailAddress").Value
                                                            Catch ex As Exception
                                                            End Try

                                                            Dim vClaimAddressBaseNode As XmlNode = vClaimInsuranceBaseNode.SelectSingleNode("Address")

                                                            Try
                                                                thisinsurerAddressHouseNo = vClaimAddressBaseNode.Attributes("HouseNumber").Value
                                                            Catch ex As Exception
                                                            End Try
                                                            Try
                                                                thisinsurerAddressHouseName = vClaimAddressBaseNode.Attributes("HouseName").Value
                                                            Catch ex As Exception
                                                            End Try
                                                            Try
                                                                thisinsurerAddressStreet1 = vClaimAddressBaseNode.Attributes("Street1").Value
                                                            Catch ex As Exception
                                                            End Try
                                                            Try
                                                                thisinsurerAddressStreet2 = vClaimAddressBaseNode.Attributes("Street2").Value
                                                            Catch ex As Exception
                                                            End Try
                                                            Try
                                                                thisInsurerAddressDistrict = vClaimAddressBaseNode.Attributes("District").Value
                                                            Catch ex As Exception
                                                            End Try
                                                            Try
                                                                thisinsurerAddressTown = vClaimAddressBaseNode.Attributes("City").Value
                                                            Catch ex As Exception
                                                            End Try
                                                            Try
                                                                thisinsurerAddressCounty = vClaimAddressBaseNode.Attributes("County").Value
                                                            Catch ex As Exception
                                                            End Try
                                                            Try
                                                                thisinsurerAddressCountry = vClaimAddressBaseNode.Attributes("Country").Value
                                                            Catch ex As Exception
                                                            End Try
                                                            Try
                                                                thisinsurerAddressPostCode = vClaimAddressBaseNode.Attributes("PostCode").Value
                                                            Catch ex As Exception
                                                            End Try

                                                            Dim vOrgPersonFound As Boolean = False
                                                            Dim vThisOrg As New SOLMELIN.Org
                                                            ' InsuranceCompanyID was changed above, so the
                                                            ' handler is searched for among the new insurer's
                                                            ' contacts.
                                                            vThisOrg.ID = thisDefInsurance.InsuranceCompanyID

                                                            For Each vHandlerDetails As BasicPersonDetails In vThisOrg.GetOrgContacts(gConn)
                                                                If vHandlerDetails.Surname = thisinsurerHandlerSName And vHandlerDetails.Forename = thisinsurerHandlerFName Then
                                                                    thisDefInsurance.ClaimHandler = vHandlerDetails.ID
                                                                    'Update all details
                                                                    Dim vContactDefendantSolicitor As New ThirdParty
                                                                    vContactDefendantSolicitor.ID = vHandlerDetails.ID
                                                                    vContactDefendantSolicitor.GetDetails(gConn, vCase.ID)
                                                                    vContactDefendantSolicitor.WorkPhone = thisinsurerHandlerTelNo
                                                                    vContactDefendantSolicitor.EmailAddress = thisinsurerHandlerEmail

                                                                    'Automatically put in house no to improve data quality, add a space
                                                                    If thisinsurerAddressHouseName.Trim <> "" Then
                                                                        vContactDefendantSolicitor.HouseID = thisinsurerAddressHouseName & " "
                                                                    End If
                                                                    If thisinsurerAddressHouseNo.Trim <> "" Then
                                                                        vContactDefendantSolicitor.HouseID &= thisinsurerAddressHouseNo
                                                                    End If
                                                                    vContactDefendantSolicitor.Street1 = thisinsurerAddressStreet1
                                                                    vContactDefendantSolicitor.Street2 = thisinsurerAddressStreet2
                                                                    vContactDefendantSolicitor.District = thisInsurerAddressDistrict
                                                                    vContactDefendantSolicitor.Town = thisinsurerAddressTown
                                                                    vContactDefendantSolicitor.County = thisinsurerAddressCounty
                                                                    vContactDefendantSolicitor.Country = thisinsurerAddressCountry
                                                                    vContactDefendantSolicitor.Postcode = thisinsurerAddressPostCode
                                                                    vContactDefendantSolicitor.Update(gConn, pUser.ID, vCase.ID)
                                                                    vOrgPersonFound = True
                                                                    Exit For
                                                                End If
                                                            Next

                                                            If vOrgPersonFound = False Then
                                                                Dim vContactDefendantSolicitor As New ThirdParty
                                                                vContactDefendantSolicitor.TypeOfPerson = "Contact"
                                                                vContactDefendantSolicitor.Title = " "
                                                                vContactDefendantSolicitor.Forename = thisinsurerHandlerFName
                                                                vContactDefendantSolicitor.Surname = thisinsurerHandlerSName
                                                                vContactDefendantSolicitor.WorkPhone = thisinsurerHandlerTelNo
                                                                vContactDefendantSolicitor.EmailAddress = thisinsurerHandlerEmail
                                                                'Automatically put in house no to improve data quality, add a space
                                                                If thisinsurerAddressHouseName.Trim <> "" Then
                                                                    vContactDefendantSolicitor.HouseID = thisinsurerAddressHouseName & " "
                                                                End If
                                                                If thisinsurerAddressHouseNo.Trim <> "" Then
                                                                    vContactDefendantSolicitor.HouseID &= thisinsurerAddressHouseNo
                                                                End If
                                                                vContactDefendantSolicitor.Street1 = thisinsurerAddressStreet1
                                                                vContactDefendantSolicitor.Street2 = thisinsurerAddressStreet2
                                                                vContactDefendantSolicitor.District = thisInsurerAddressDistrict
                                                                vContactDefendantSolicitor.Town = thisinsurerAddressTown
                                                                vContactDefendantSolicitor.County = thisinsurerAddressCounty
                                                                vContactDefendantSolicitor.Country = thisinsurerAddressCountry
                                                                vContactDefendantSolicitor.Postcode = thisinsurerAddressPostCode
                                                                vContactDefendantSolicitor.Add(gConn, pUser.ID, vCase.ID)
                                                                thisDefInsurance.ClaimHandler = vContactDefendantSolicitor.ID
                                                                ' A fresh Org with the same insurer ID is used for
                                                                ' the link. AddOrgContact is given both IDs
                                                                ' explicitly either way.
                                                                vThisOrg = New SOLMELIN.Org
                                                                vThisOrg.ID = thisDefInsurance.InsuranceCompanyID
                                                                vThisOrg.AddOrgContact(gConn, thisDefInsurance.InsuranceCompanyID, thisDefInsurance.ClaimHandler)
                                                            End If
                                                        Catch ex As Exception
                                                        End Try
                                                    End If
                                                    ' The record is saved only when the defendant
                                                    ' already had an insurance record.
                                                    thisDefInsurance.Update(gConn, "Defendant", pUser.ID, vCase.ID)
                                                End If
                                            Catch ex As Exception
                                                ' A failure anywhere in the transfer is logged
                                                ' together with the collected details. The time
                                                ' limit and the reassigned date below are still set
                                                ' and saved.
                                                ptxtStatus &= ".........." & "An Error has occurred " & ex.Message & Environment.NewLine
                                                ptxtStatus &= ex.StackTrace & Environment.NewLine
                                                Call ErrorHandler.UnhandledExceptionHandler(ex, vThisNotification.notificationMessage & Environment.NewLine & "MoreInfo:" & tmpInsuranceTransferInsurerDetails, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, DecryptString(vSMTPUsername), vSMTPPort, vSMTPSSL, DecryptString(vSMTPServer), DecryptString(vSMTPPassword))
                                            End Try

                                            ' This runs after the inner Try, so it is reached even
                                            ' when the transfer failed. An exception here goes to
                                            ' the outer handler and leaves the notification on the
                                            ' portal.
                                            vCase.raPIDTimeLimit = vRapid.GetRapidTimeOut(ptxtStatus, pUser, vThisNotification.applicationId, vCase, vClaimXml)
                                            vCase.Portal_ClaimReassigned = Now()

                                            If pSingleCase = False Then
                                                Dim vBatchUser As New User
                                                vBatchUser.ID = "BATCH"
                                                vCase.Update(gConn, vBatchUser)
                                            End If
                                        End If

                                    ElseIf vThisNotification.notificationMessage.Contains("Interim payment request rejected by ") Then
                                        ' The status branches share one pattern. First they take
                                        ' the portal's current phase and activity GUID. When that
                                        ' phase is one that waits for an acknowledgement, they
                                        ' acknowledge it and then take status and key from the
                                        ' ByRef phase and GUID values.
                                        Dim vClaimInfoResponse As RapidClass.RapidClassResponse
                                        If vCase.CaseSubType = "A" Then
                                            vClaimInfoResponse = vRapid.GetClaimsStatus(pUser, vThisNotification.applicationId)
                                        Else
                                            vClaimInfoResponse = vRapid.GetClaimsStatus_ELPL(pUser, vThisNotification.applicationId)
                                        End If
                                        ' A Nothing ReturnData makes the next line throw. The
                                        ' notification then goes to the outer handler and is not
                                        ' removed.
                                        tmpClaimInfo = vClaimInfoResponse.ReturnData
                                        ' The key is rebuilt as applicationId::ACTIVITYGUID from
                                        ' the latest claim info.
                                        vCase.AlternativeID = tmpClaimInfo.applicationId & "::" & tmpClaimInfo.activityEngineGuid.ToUpper()
                                        vCase.Status = tmpClaimInfo.phaseCacheId
                                        ' The note is written before any acknowledgement, so it
                                        ' stays in the case notes even if the acknowledgement call
                                        ' throws.
                                        vCase.AppendCaseNotes(gConn, DateTime.Now.ToString("ddMMMyy") & DateTime.Now.ToString(" HH:mm") & " (System) " & " " & vThisNotification.notificationMessage & Environment.NewLine)
                                        vErrorOccurred = False

                                        ' The rejection is acknowledged on the portal only in this
                                        ' phase. The key then uses the GUID from the
                                        ' acknowledgement's returned claim info.
                                        If vCase.Status = "InterimSettlementPackRejected" Then
                                            Dim vAcknowledgeITRejectedResponse As RapidClass.RapidClassResponse
                                            If vCase.CaseSubType = "A" Then
                                                vAcknowledgeITRejectedResponse = vRapid.AcknowledgeRejectedInterimSettlementPack(pUser, vCase, vThisNotification.applicationId, pphaseCacheId, tmpClaimInfo.activityEngineGuid)
                                            Else
                                                vAcknowledgeITRejectedResponse = vRapid.AcknowledgeRejectedInterimSettlementPack_ELPL(pUser, vCase, vThisNotification.applicationId, pphaseCacheId, tmpClaimInfo.activityEngineGuid)
                                            End If
                                            ' The acknowledgement's claim info replaces the
                                            ' earlier one, so the final status update uses it.
                                            tmpClaimInfo = vAcknowledgeITRejectedResponse.ReturnData
                                            vCase.AlternativeID = vThisNotification.applicationId & "::" & tmpClaimInfo.activityEngineGuid.ToUpper()
                                            vCase.Status = pphaseCacheId
                                        End If

                                        vCase.Portal_InterimPaymentRequestRejected = Now
                                        ' The pack is no longer recorded as sent, and the latest
                                        ' pack's request date is cleared below.
                                        vCase.Portal_InterimSettlementPackSent = Nothing

                                        Dim vInterimPack As New InterimSettlementPack
                                        vInterimPack.CaseID = vCase.ID
                                        ' Only the latest interim pack is changed.
                                        vInterimPack.PackID = vCase.LatestInterimPackID
                                        ' The pack is loaded by CaseID and PackID, and then only
                                        ' its request date is cleared and saved.
                                        vInterimPack.Read(gConn)
                                        vInterimPack.DateOfRequest = Nothing
                                        ' Unlike the case save below, the pack is saved in both
                                        ' run modes, under pUser rather than "BATCH".
                                        vInterimPack.Update(gConn, pUser)

                                        If pSingleCase = False Then
                                            Dim vBatchUser As New User
                                            vBatchUser.ID = "BATCH"
                                            vCase.Update(gConn, vBatchUser)
                                        End If

                                        ' This file name is used only when the common block below
                                        ' takes its document-download path.
                                        vAttachmentFolder = "InterimSettlementPack.pdf"

                                    ElseIf vThisNotification.notificationMessage.Contains(" rejected by ") And Not vThisNotification.notificationMessage.Contains("Interim payment request rejected by ") Then
                                        Dim vClaimInfoResponse As RapidClass.RapidClassResponse
                                        If vCase.CaseSubType = "A" Then
                                            vClaimInfoResponse = vRapid.GetClaimsStatus(pUser, vThisNotification.applicationId)
                                        Else
                                            vClaimInfoResponse = vRapid.GetClaimsStatus_ELPL(pUser, vThisNotification.applicationId)
                                        End If
                                        tmpClaimInfo = vClaimInfoResponse.ReturnData
                                        vCase.AlternativeID = tmpClaimInfo.applicationId & "::" & tmpClaimInfo.activityEngineGuid.ToUpper()
                                        vCase.Status = tmpClaimInfo.phaseCacheId
                                        vCase.AppendCaseNotes(gConn, DateTime.Now.ToString("ddMMMyy") & DateTime.Now.ToString(" HH:mm") & " (System) " & " " & vThisNotification.notificationMessage & Environment.NewLine)
                                        vErrorOccurred = False

                                        ' The acknowledgement is sent only for process versions
                                        ' above the release 3 threshold of the claim type. Older
                                        ' versions just record the new status.
                                        If vCase.Status = "AcknowledgeRejectedClaim" AndAlso ((vCase.CaseSubType = "A" And vCase.ProcessVersion > gRapidRelease_3_ProcessVersion) Or (vCase.CaseSubType <> "A" And vCase.ProcessVersion > gRapidRelease_3_ProcessVersion_ELPL)) Then
                                            Dim vAcknowledgeRejectClaimResponse As RapidClass.RapidClassResponse
                                            If vCase.CaseSubType = "A" Then
                                                ' With gAutoExitRejectedClaims set, the claim is
                                                ' exited rather than acknowledged and is marked
                                                ' ProcessInd "E".
                                                If gAutoExitRejectedClaims Then
                                                    ' pactivityEngineGuid is ByRef, and the value it
                                                    ' holds after this call becomes part of the key
                                                    ' built below.
                                                    vAcknowledgeRejectClaimResponse = vRapid.ExitRejectedClaim(pUser, vCase, vThisNotification.applicationId, pphaseCacheId, pactivityEngineGuid)
                                                    ' ProcessInd is set straight after the call returns,
                                                    ' before its response is read.
                                                    vCase.ProcessInd = "E"c
                                                Else
                                                    vAcknowledgeRejectClaimResponse = vRapid.AcknowledgeRejectedClaim(pUser, vCase, vThisNotification.applicationId, pphaseCacheId, pactivityEngineGuid)
                                                End If
                                            Else
                                                If gAutoExitRejectedClaims Then
                                                    vAcknowledgeRejectClaimResponse = vRapid.ExitRejectedClaim_ELPL(pUser, vCase, vThisNotification.applicationId, pphaseCacheId, pactivityEngineGuid)
                                                    vCase.ProcessInd = "E"c
                                                Else
                                                    vAcknowledgeRejectClaimResponse = vRapid.AcknowledgeRejectedClaim_ELPL(pUser, vCase, vThisNotification.applicationId, pphaseCacheId, pactivityEngineGuid)
                                                End If
                                            End If
                                            ' tmpClaimInfo now holds the result of the exit or
                                            ' acknowledgement, and the common status update uses
                                            ' it.
                                            tmpClaimInfo = vAcknowledgeRejectClaimResponse.ReturnData
                                            ' Unlike the interim branch, the key here is built
                                            ' from pactivityEngineGuid, not from the returned
                                            ' claim info.
                                            vCase.AlternativeID = vThisNotification.applicationId & "::" & pactivityEngineGuid.ToUpper()
                                            vCase.Status = pphaseCacheId
                                        End If

                                        ' The rejected date is stamped whether or not an
                                        ' acknowledgement was sent.
                                        vCase.Portal_ClaimRejected = Now

                                        If pSingleCase = False Then
                                            Dim vBatchUser As New User
                                            vBatchUser.ID = "BATCH"
                                            vCase.Update(gConn, vBatchUser)
                                        End If

                                    ElseIf vThisNotification.notificationMessage.Contains("Article 75 applied for claim ") Then
                                        Dim vClaimInfoResponse As RapidClass.RapidClassResponse
                                        ' This branch calls the RTA status service whatever the
                                        ' case's sub-type.
                                        vClaimInfoResponse = vRapid.GetClaimsStatus(pUser, vThisNotification.applicationId)
                                        tmpClaimInfo = vClaimInfoResponse.ReturnData
                                        vCase.AlternativeID = tmpClaimInfo.applicationId & "::" & tmpClaimInfo.activityEngineGuid.ToUpper()
                                        vCase.Status = tmpClaimInfo.phaseCacheId
                                        'Start PID
                                        vCase.raPIDTimeLimit = vRapid.GetRapidTimeOut(ptxtStatus, pUser, vThisNotification.applicationId, vCase, Nothing)
                                        vCase.Portal_Article75Applied = Now()

                                        If pSingleCase = False Then
                                            Dim vBatchUser As New User
                                            vBatchUser.ID = "BATCH"
                                            vCase.Update(gConn, vBatchUser)
                                        End If

                                        ' This note is written after the case has been saved.
                                        vCase.AppendCaseNotes(gConn, DateTime.Now.ToString("ddMMMyy") & DateTime.Now.ToString(" HH:mm") & " (System) " & " " & vThisNotification.notificationMessage & Environment.NewLine)
                                        vErrorOccurred = False
                                    ElseIf vThisNotification.notificationMessage.Contains("Liability decision for claim ") And vThisNotification.notificationMessage.Contains("time limit reached") Then
                                        ' ProcessInd "E" marks the claim as out of the portal
                                        ' process. The end-of-claim and timeout dates are both set
                                        ' to now.
                                        vCase.ProcessInd = "E"c

                                        ' Both dates get separate Now values taken moments apart.
                                        vCase.Portal_EndOfClaim = Now
                                        vCase.Portal_LiabilityDecisionTimeout = Now()

                                        If pSingleCase = False Then
                                            Dim vBatchUser As New User
                                            vBatchUser.ID = "BATCH"
                                            vCase.Update(gConn, vBatchUser)
                                        End If

                                        Dim vCaseNotesEntry As String
                                        vCaseNotesEntry = " Liability Decision Time Limit reached. Claim taken out of the Claims Portal process"
                                        ' The note is written after the case save, and its fixed
                                        ' text replaces the raw notification message.
                                        vCase.AppendCaseNotes(gConn, DateTime.Now.ToString("ddMMMyy") & DateTime.Now.ToString(" HH:mm") & " (System) " & vCaseNotesEntry & Environment.NewLine)
                                        vErrorOccurred = False
                                        Dim vTask As New Task
                                        ' Removes the case's special task of type "X". The same is
                                        ' done after fraud and exit-process notifications.
                                        vTask.DeleteSpecialTaskForCase(gConn, "X"c, vCase.ID, gUser.ID)
                                    ElseIf (vThisNotification.notificationMessage.Contains("Insurer response sent by ") Or vThisNotification.notificationMessage.Contains("Compensator response sent by ")) And vThisNotification.notificationMessage.Contains("Liability admitted with negligence") Then
                                        Dim vClaimInfoResponse As RapidClass.RapidClassResponse
                                        If vCase.CaseSubType = "A" Then
                                            vClaimInfoResponse = vRapid.GetClaimsStatus(pUser, vThisNotification.applicationId)
                                        Else
                                            vClaimInfoResponse = vRapid.GetClaimsStatus_ELPL(pUser, vThisNotification.applicationId)
                                        End If
                                        tmpClaimInfo = vClaimInfoResponse.ReturnData
                                        vCase.AlternativeID = tmpClaimInfo.applicationId & "::" & tmpClaimInfo.activityEngineGuid.ToUpper()
                                        vCase.Status = tmpClaimInfo.phaseCacheId

                                        Dim vClaimResponse As RapidClass.RapidClassResponse
                                        If vCase.CaseSubType = "A" Then
                                            vClaimResponse = vRapid.GetClaim(pUser, vThisNotification.applicationId)
                                        Else
                                            vClaimResponse = vRapid.GetClaim_ELPL(pUser, vThisNotification.applicationId)
                                        End If
                                        ' This is the second portal call in the branch. The status
                                        ' call gave the phase and key, and this claim supplies the
                                        ' liability reasons.
                                        Dim vClaimXml As XmlDocument = vClaimResponse.ReturnData
                                        ' The insurer's unadmitted-liability reasons are added to
                                        ' the note below the notification text. If they are
                                        ' missing, the note holds just the message.
                                        Dim vInsurerResponseBaseNode As XmlNode = vClaimXml.SelectSingleNode("Data/InsurerResponse/LiabilityCausation")
                                        ' The reasons stay empty when the node or attribute is
                                        ' missing, so the note then ends with blank lines after
                                        ' the message.
                                        Dim tmpUnAdmittedLiabilityReasons As String = ""
                                        Try
                                            tmpUnAdmittedLiabilityReasons = vInsurerResponseBaseNode.Attributes("UnadmittedLiabilityReasons").Value
                                        Catch ex As Exception
                                            ptxtStatus &= ".........." & "An Error has occurred " & ex.Message & Environment.NewLine
                                            ptxtStatus &= ex.StackTrace & Environment.NewLine
                                            Call ErrorHandler.UnhandledExceptionHandler(ex, "Missing Attribute UnadmittedLiabilityReasons " & vThisNotification.notificationMessage, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, DecryptString(vSMTPUsername), vSMTPPort, vSMTPSSL, DecryptString(vSMTPServer), DecryptString(vSMTPPassword))
                                        End Try

                                        vCase.AppendCaseNotes(gConn, DateTime.Now.ToString("ddMMMyy") & DateTime.Now.ToString(" HH:mm") & " (System) " & " " & vThisNotification.notificationMessage & Environment.NewLine & tmpUnAdmittedLiabilityReasons & Environment.NewLine & Environment.NewLine)
                                        vErrorOccurred = False

                                        ' The admission is acknowledged only in phase
                                        ' "LiabilityAdmittedWithNegligence".
                                        If vCase.Status = "LiabilityAdmittedWithNegligence" Then
                                            Dim vAcknowledgeLiabilityResponse As RapidClass.RapidClassResponse
                                            ' Only the RTA acknowledgement is called here, for any
                                            ' sub-type. The key then uses the ByRef GUID.
                                            vAcknowledgeLiabilityResponse = vRapid.AcknowledgeLiabilityAdmittedWithNeg(pUser, vCase, vThisNotification.applicationId, pphaseCacheId, pactivityEngineGuid)
                                            tmpClaimInfo = vAcknowledgeLiabilityResponse.ReturnData
                                            vCase.AlternativeID = vThisNotification.applicationId & "::" & pactivityEngineGuid.ToUpper()
                                            vCase.Status = pphaseCacheId
                                        End If

                                        vCase.Portal_LiabilityAdmittedWithNeg = Now()

                                        If pSingleCase = False Then
                                            Dim vBatchUser As New User
                                            vBatchUser.ID = "BATCH"
                                            vCase.Update(gConn, vBatchUser)
                                        End If
                                    ElseIf (vThisNotification.notificationMessage.Contains("Insurer response sent by ") Or vThisNotification.notificationMessage.Contains("Compensator response sent by ")) And (vThisNotification.notificationMessage.Contains("Liability admitted")) Then
                                        Dim vClaimInfoResponse As RapidClass.RapidClassResponse
                                        If vCase.CaseSubType = "A" Then
                                            vClaimInfoResponse = vRapid.GetClaimsStatus(pUser, vThisNotification.applicationId)
                                        Else
                                            vClaimInfoResponse = vRapid.GetClaimsStatus_ELPL(pUser, vThisNotification.applicationId)
                                        End If
                                        tmpClaimInfo = vClaimInfoResponse.ReturnData
                                        vCase.AlternativeID = tmpClaimInfo.applicationId & "::" & tmpClaimInfo.activityEngineGuid.ToUpper()
                                        vCase.Status = tmpClaimInfo.phaseCacheId

                                        If vThisNotification.notificationMessage.Contains("Liability admitted with negligence") Then
                                            vCase.Portal_LiabilityAdmittedWithNeg = Now()
                                        Else
                                            ' A child claim gets its own date. LiabilityAdmit
                                            ' below is set in every case.
                                            If vCase.Status = "LiabilityAdmittedChildClaim" Then
                                                vCase.Portal_LiabilityChildClaim = Now()
                                            Else
                                                vCase.Portal_LiabilityAdmitted = Now()
                                            End If
                                        End If
                                        vCase.LiabilityAdmit = Now

                                        vCase.AppendCaseNotes(gConn, DateTime.Now.ToString("ddMMMyy") & DateTime.Now.ToString(" HH:mm") & " (System) " & " " & vThisNotification.notificationMessage & Environment.NewLine)
                                        vErrorOccurred = False

                                        ' Child-claim admissions are always acknowledged; plain
                                        ' admissions only for process versions above the release 2
                                        ' threshold.
                                        If vCase.Status = "LiabilityAdmittedChildClaim" Then
                                            Dim vAcknowledgeLiabilityResponse As RapidClass.RapidClassResponse
                                            If vCase.CaseSubType = "A" Then
                                                vAcknowledgeLiabilityResponse = vRapid.AcknowledgeLiabilityAdmittedForChild(pUser, vCase, vThisNotification.applicationId, pphaseCacheId, pactivityEngineGuid)
                                            Else
                                                vAcknowledgeLiabilityResponse = vRapid.AcknowledgeLiabilityAdmittedForChild_ELPL(pUser, vCase, vThisNotification.applicationId, pphaseCacheId, pactivityEngineGuid)
                                            End If
                                            tmpClaimInfo = vAcknowledgeLiabilityResponse.ReturnData
                                            vCase.AlternativeID = vThisNotification.applicationId & "::" & pactivityEngineGuid.ToUpper()
                                            vCase.Status = pphaseCacheId
                                        ElseIf vCase.Status = "LiabilityAdmitted" Then
                                            ' Only versions strictly above the threshold are
                                            ' acknowledged. For example, an RTA case whose
                                            ' ProcessVersion equals gRapidRelease_2_ProcessVersion
                                            ' only records the new status.
                                            If (vCase.CaseSubType = "A" And vCase.ProcessVersion > gRapidRelease_2_ProcessVersion) Or (vCase.CaseSubType <> "A" And vCase.ProcessVersion > gRapidRelease_2_ProcessVersion_ELPL) Then
                                                Dim vAcknowledgeLiabilityResponse As RapidClass.RapidClassResponse
                                                If vCase.CaseSubType = "A" Then
                                                    vAcknowledgeLiabilityResponse = vRapid.AcknowledgeLiabilityAdmitted(pUser, vCase, vThisNotification.applicationId, pphaseCacheId, pactivityEngineGuid)
                                                Else
                                                    vAcknowledgeLiabilityResponse = vRapid.AcknowledgeLiabilityAdmitted_ELPL(pUser, vCase, vThisNotification.applicationId, pphaseCacheId, pactivityEngineGuid)
                                                End If
                                                tmpClaimInfo = vAcknowledgeLiabilityResponse.ReturnData
                                                vCase.AlternativeID = vThisNotification.applicationId & "::" & pactivityEngineGuid.ToUpper()
                                                vCase.Status = pphaseCacheId
                                            End If
                                        End If

                                        If pSingleCase = False Then
                                            Dim vBatchUser As New User
                                            vBatchUser.ID = "BATCH"
                                            vCase.Update(gConn, vBatchUser)
                                        End If
                                    ElseIf (vThisNotification.notificationMessage.Contains("Insurer response sent by ") Or vThisNotification.notificationMessage.Contains("Compensator response sent by ")) And (vThisNotification.notificationMessage.Contains("Liability not admitted")) Then
                                        Dim vClaimInfoResponse As RapidClass.RapidClassResponse
                                        If vCase.CaseSubType = "A" Then
                                            vClaimInfoResponse = vRapid.GetClaimsStatus(pUser, vThisNotification.applicationId)
                                        Else
                                            vClaimInfoResponse = vRapid.GetClaimsStatus_ELPL(pUser, vThisNotification.applicationId)
                                        End If
                                        tmpClaimInfo = vClaimInfoResponse.ReturnData
                                        vCase.AlternativeID = tmpClaimInfo.applicationId & "::" & tmpClaimInfo.activityEngineGuid.ToUpper()
                                        vCase.Status = tmpClaimInfo.phaseCacheId

                                        ' This date is set before the claim fetch. If a later step
                                        ' throws, the batch save below is not reached.
                                        vCase.Portal_LiabilityRejected = Now()

                                        Dim vClaimResponse As RapidClass.RapidClassResponse
                                        If vCase.CaseSubType = "A" Then
                                            vClaimResponse = vRapid.GetClaim(pUser, vThisNotification.applicationId)
                                        Else
                                            vClaimResponse = vRapid.GetClaim_ELPL(pUser, vThisNotification.applicationId)
                                        End If
                                        Dim vClaimXml As XmlDocument = vClaimResponse.ReturnData
                                        ' Reasons are optional here. A missing attribute is
                                        ' ignored without an error report.
                                        Dim vInsurerResponseBaseNode As XmlNode = vClaimXml.SelectSingleNode("Data/InsurerResponse/LiabilityCausation")
                                        Dim tmpUnAdmittedLiabilityReasons As String = ""
                                        Try
                                            tmpUnAdmittedLiabilityReasons = vInsurerResponseBaseNode.Attributes("UnadmittedLiabilityReasons").Value
                                        Catch
                                            'no action needed
                                        End Try

                                        ' The note carries the message and then the reasons, which
                                        ' may be empty, followed by a blank line.
                                        vCase.AppendCaseNotes(gConn, DateTime.Now.ToString("ddMMMyy") & DateTime.Now.ToString(" HH:mm") & " (System) " & " " & vThisNotification.notificationMessage & Environment.NewLine & tmpUnAdmittedLiabilityReasons & Environment.NewLine & Environment.NewLine)
                                        vErrorOccurred = False

                                        If vCase.Status = "LiabilityRejected" Then
                                            Dim vAcknowledgeLiabilityResponse As RapidClass.RapidClassResponse
                                            If vCase.CaseSubType = "A" Then
                                                vAcknowledgeLiabilityResponse = vRapid.AcknowledgeDeniedLiability(pUser, vCase, vThisNotification.applicationId, pphaseCacheId, pactivityEngineGuid)
                                            Else
                                                vAcknowledgeLiabilityResponse = vRapid.AcknowledgeDeniedLiability_ELPL(pUser, vCase, vThisNotification.applicationId, pphaseCacheId, pactivityEngineGuid)
                                            End If
                                            tmpClaimInfo = vAcknowledgeLiabilityResponse.ReturnData
                                            vCase.AlternativeID = vThisNotification.applicationId & "::" & pactivityEngineGuid.ToUpper()
                                            vCase.Status = pphaseCacheId
                                        End If

                                        If pSingleCase = False Then
                                            Dim vBatchUser As New User
                                            vBatchUser.ID = "BATCH"
                                            vCase.Update(gConn, vBatchUser)
                                        End If
                                    ElseIf vThisNotification.notificationMessage.Contains("must provide earning details to verify loss of earnings by ") Then
                                        'Do nothing ......
                                    ElseIf vThisNotification.notificationMessage.Contains("Stage 1 Payment needed for claim ") And vThisNotification.notificationMessage.Contains("time limit reached") Then
                                        ' Time-limit notifications only refresh raPIDTimeLimit
                                        ' from the portal and save it. Status, note, removal and
                                        ' alert are left to the common block below.
                                        vCase.raPIDTimeLimit = vRapid.GetRapidTimeOut(ptxtStatus, pUser, vThisNotification.applicationId, vCase, Nothing)

                                        If pSingleCase = False Then
                                            Dim vBatchUser As New User
                                            vBatchUser.ID = "BATCH"
                                            vCase.Update(gConn, vBatchUser)
                                        End If
                                    ElseIf vThisNotification.notificationMessage.Contains("Fraud stated for claim ") Then
                                        Dim vClaimInfoResponse As RapidClass.RapidClassResponse
                                        If vCase.CaseSubType = "A" Then
                                            vClaimInfoResponse = vRapid.GetClaimsStatus(pUser, vThisNotification.applicationId)
                                        Else
                                            vClaimInfoResponse = vRapid.GetClaimsStatus_ELPL(pUser, vThisNotification.applicationId)
                                        End If
                                        tmpClaimInfo = vClaimInfoResponse.ReturnData
                                        vCase.AlternativeID = tmpClaimInfo.applicationId & "::" & tmpClaimInfo.activityEngineGuid.ToUpper()
                                        vCase.Status = tmpClaimInfo.phaseCacheId

                                        Dim vClaimResponse As RapidClass.RapidClassResponse
                                        If vCase.CaseSubType = "A" Then
                                            vClaimResponse = vRapid.GetClaim(pUser, vThisNotification.applicationId)
                                        Else
                                            vClaimResponse = vRapid.GetClaim_ELPL(pUser, vThisNotification.applicationId)
                                        End If
                                        Dim vClaimXml As XmlDocument = vClaimResponse.ReturnData
                                        ' A missing FraudStated node makes the attribute read
                                        ' throw inside the Try below, so it is reported the same
                                        ' way as a missing comment.
                                        Dim vApplicationDataBaseNode As XmlNode = vClaimXml.SelectSingleNode("Data/ApplicationData/FraudStated")
                                        Dim tmpFraudStatedComment As String = ""
                                        Try
                                            ' A missing fraud comment is logged and reported, and
                                            ' the note is written with an empty comment.
                                            tmpFraudStatedComment = vApplicationDataBaseNode.Attributes("FraudComment").Value
                                        Catch ex As Exception
                                            ptxtStatus &= ".........." & "An Error has occurred " & ex.Message & Environment.NewLine
                                            ptxtStatus &= ex.StackTrace & Environment.NewLine
                                            Call ErrorHandler.UnhandledExceptionHandler(ex, "Missing Attribute FraudComment " & vThisNotification.notificationMessage, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, DecryptString(vSMTPUsername), vSMTPPort, vSMTPSSL, DecryptString(vSMTPServer), DecryptString(vSMTPPassword))
                                        End Try

                                        vCase.AppendCaseNotes(gConn, DateTime.Now.ToString("ddMMMyy") & DateTime.Now.ToString(" HH:mm") & " (System) " & " Fraud Stated: " & tmpFraudStatedComment & Environment.NewLine)
                                        vErrorOccurred = False

                                        ' After the fraud statement is acknowledged, the claim is
                                        ' taken out of the process with ProcessInd "E".
                                        If vCase.Status = "FraudStated" Then
                                            Dim vAcknowledgeFraudResponse As RapidClass.RapidClassResponse
                                            If vCase.CaseSubType = "A" Then
                                                vAcknowledgeFraudResponse = vRapid.AcknowledgeFraudStated(pUser, vCase, vThisNotification.applicationId, pphaseCacheId, pactivityEngineGuid)
                                            Else
                                                vAcknowledgeFraudResponse = vRapid.AcknowledgeFraudStated_ELPL(pUser, vCase, vThisNotification.applicationId, pphaseCacheId, pactivityEngineGuid)
                                            End If
                                            tmpClaimInfo = vAcknowledgeFraudResponse.ReturnData
                                            vCase.AlternativeID = vThisNotification.applicationId & "::" & pactivityEngineGuid.ToUpper()
                                            vCase.Status = pphaseCacheId
                                            ' ProcessInd changes only after the acknowledgement
                                            ' call returns. If that call throws, the claim keeps
                                            ' its earlier ProcessInd.
                                            vCase.ProcessInd = "E"c
                                        End If
                                        ' The fraud date is stamped whether or not the phase was
                                        ' FraudStated.
                                        vCase.Portal_FraudStated = Now

                                        If pSingleCase = False Then
                                            Dim vBatchUser As New User
                                            vBatchUser.ID = "BATCH"
                                            vCase.Update(gConn, vBatchUser)
                                        End If

                                        Dim vTask As New Task
                                        ' This runs after the save and uses the logged-in gUser's
                                        ' ID rather than pUser.
                                        vTask.DeleteSpecialTaskForCase(gConn, "X"c, vCase.ID, gUser.ID)
                                    ElseIf vThisNotification.notificationMessage.Contains(" taken out by ") Then
                                        ' Unlike the other status branches, this one catches its
                                        ' own failures. An exit that fails partway therefore still
                                        ' reaches the common block and is removed from the portal.
                                        Try
                                            Dim vClaimInfoResponse As RapidClass.RapidClassResponse
                                            If vCase.CaseSubType = "A" Then
                                                vClaimInfoResponse = vRapid.GetClaimsStatus(pUser, vThisNotification.applicationId)
                                            Else
                                                vClaimInfoResponse = vRapid.GetClaimsStatus_ELPL(pUser, vThisNotification.applicationId)
                                            End If
                                            tmpClaimInfo = vClaimInfoResponse.ReturnData
                                            vCase.AlternativeID = tmpClaimInfo.applicationId & "::" & tmpClaimInfo.activityEngineGuid.ToUpper()
                                            vCase.Status = tmpClaimInfo.phaseCacheId

                                            Dim vClaimResponse As RapidClass.RapidClassResponse
                                            If vCase.CaseSubType = "A" Then
                                                vClaimResponse = vRapid.GetClaim(pUser, vThisNotification.applicationId)
                                            Else
                                                vClaimResponse = vRapid.GetClaim_ELPL(pUser, vThisNotification.applicationId)
                                            End If
                                            Dim vClaimXml As XmlDocument = vClaimResponse.ReturnData
                                            ' The exit comment comes from ExitProcess/ExitCM. A
                                            ' missing node or attribute leaves it empty, and the
                                            ' note is still written.
                                            Dim vApplicationDataBaseNode As XmlNode = vClaimXml.SelectSingleNode("Data/ApplicationData/ExitProcess/ExitCM")
                                            Dim tmpExitProcessComment As String = ""
                                            Try
                                                tmpExitProcessComment = vApplicationDataBaseNode.Attributes("ExitComment").Value
                                            Catch
                                                'no need to record if not there
                                            End Try

                                            ' vErrorOccurred is cleared only at the end of this
                                            ' Try. If a later step throws, the common block adds a
                                            ' second, generic note with the raw text.
                                            vCase.AppendCaseNotes(gConn, DateTime.Now.ToString("ddMMMyy") & DateTime.Now.ToString(" HH:mm") & " (System) " & " " & vThisNotification.notificationMessage & Environment.NewLine & tmpExitProcessComment & Environment.NewLine)
                                            ' Only the ExitProcess phase is acknowledged. After
                                            ' that the time limit is refreshed and the exit date
                                            ' stamped.
                                            If vCase.Status = "ExitProcess" Then
                                                Dim vAcknowledgeExitResponse As RapidClass.RapidClassResponse
                                                If vCase.CaseSubType = "A" Then
                                                    vAcknowledgeExitResponse = vRapid.AcknowledgeExitProcess(pUser, vCase, vThisNotification.applicationId, pphaseCacheId, pactivityEngineGuid)
                                                Else
                                                    vAcknowledgeExitResponse = vRapid.AcknowledgeExitProcess_ELPL(pUser, vCase, vThisNotification.applicationId, pphaseCacheId, pactivityEngineGuid)
                                                End If

                                                tmpClaimInfo = vAcknowledgeExitResponse.ReturnData
                                                vCase.AlternativeID = vThisNotification.applicationId & "::" & pactivityEngineGuid.ToUpper()
                                                vCase.Status = pphaseCacheId
                                                vCase.ProcessInd = "E"c
                                                vCase.raPIDTimeLimit = vRapid.GetRapidTimeOut(ptxtStatus, pUser, vThisNotification.applicationId, vCase, Nothing)
                                                vCase.Portal_ExitProcessCOMP = Now()
                                            End If

                                            If pSingleCase = False Then
                                                Dim vBatchUser As New User
                                                vBatchUser.ID = "BATCH"
                                                vCase.Update(gConn, vBatchUser)
                                            End If

                                            vErrorOccurred = False
                                        Catch ex As Exception
                                            ptxtStatus &= ".........." & "An Error has occurred in " & ex.Message & Environment.NewLine
                                            ptxtStatus &= ex.StackTrace & Environment.NewLine
                                            Call ErrorHandler.UnhandledExceptionHandler(ex, vThisNotification.notificationMessage, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, DecryptString(vSMTPUsername), vSMTPPort, vSMTPSSL, DecryptString(vSMTPServer), DecryptString(vSMTPPassword))
                                            ' The lock is released so that a failed exit does not
                                            ' leave the case locked. UnLock is called again in the
                                            ' common block below.
                                            Try
                                                If pSingleCase = False Then
                                                    vCase.UnLock(gConn)
                                                End If
                                            Catch
                                            End Try
                                        End Try
                                        ' Runs whether or not the exit handling succeeded.
                                        Dim vTask As New Task
                                        vTask.DeleteSpecialTaskForCase(gConn, "X"c, vCase.ID, gUser.ID)
                                    ElseIf vThisNotification.notificationMessage.Contains("Stage 2.1 Interim Payment needed for claim ") And vThisNotification.notificationMessage.Contains("time limit reached") Then
                                        ' This does the same as the Stage 1 time-limit branch:
                                        ' only the time limit is refreshed and saved.
                                        vCase.raPIDTimeLimit = vRapid.GetRapidTimeOut(ptxtStatus, pUser, vThisNotification.applicationId, vCase, Nothing)
                                        If pSingleCase = False Then
                                            Dim vBatchUser As New User
                                            vBatchUser.ID = "BATCH"
                                            vCase.Update(gConn, vBatchUser)
                                        End If
                                    ElseIf vThisNotification.notificationMessage.Contains("extended for Stage 2 Settlement Pack decision for claim ") And vThisNotification.notificationMessage.Contains("New date of timeout =") Then
                                        ' Besides the new time limit, the date of the decision
                                        ' extension is stamped.
                                        vCase.raPIDTimeLimit = vRapid.GetRapidTimeOut(ptxtStatus, pUser, vThisNotification.applicationId, vCase, Nothing)
                                        vCase.Portal_S2_ExtendDecisionTimeout = Now
                                        If pSingleCase = False Then
                                            Dim vBatchUser As New User
                                            vBatchUser.ID = "BATCH"
                                            vCase.Update(gConn, vBatchUser)
                                        End If
                                    ElseIf vThisNotification.notificationMessage.Contains("Stage 2 Settlement Pack response needed for claim ") And vThisNotification.notificationMessage.Contains("time limit reached") Then
                                        'Compensator hasn't responded in time so diff route here [20170130]

                                    ElseIf vThisNotification.notificationMessage.Contains("the Compensator must pay the Stage 1 costs within") And vThisNotification.notificationMessage.Contains("unless the S2SP is repudiated") Then
                                        ' The time limit must be refreshed first, because the
                                        ' costs-due task below takes its date from it.
                                        vCase.raPIDTimeLimit = vRapid.GetRapidTimeOut(ptxtStatus, pUser, vThisNotification.applicationId, vCase, Nothing)
                                        ' A Stage 1 costs-due task is added, dated with the
                                        ' refreshed time limit.
                                        Call AddPortalCostsDueTask(vCase, "Batch", vCase.raPIDTimeLimit, "1")
                                        If pSingleCase = False Then
                                            Dim vBatchUser As New User
                                            vBatchUser.ID = "BATCH"
                                            vCase.Update(gConn, vBatchUser)
                                        End If
                                    ElseIf vThisNotification.notificationMessage.Contains("new Stage 2 Settlement Pack counter offer decision sent by ") Then
                                        ' In batch mode with a case ID, the common block refreshes
                                        ' status rather than checking documents, so the pack file
                                        ' name set below goes unused there.
                                        vCase.raPIDTimeLimit = vRapid.GetRapidTimeOut(ptxtStatus, pUser, vThisNotification.applicationId, vCase, Nothing)
                                        If pSingleCase = False Then
                                            Dim vBatchUser As New User
                                            vBatchUser.ID = "BATCH"
                                            vCase.Update(gConn, vBatchUser)
                                        End If
                                        'Download Settlement Pack  ....
                                        vAttachmentFolder = "SettlementPack.pdf"

                                    ElseIf vThisNotification.notificationMessage.Contains("extended for Stage 2 Settlement Pack counter offer for claim ") And vThisNotification.notificationMessage.Contains("New date of timeout =") Then
                                        vCase.raPIDTimeLimit = vRapid.GetRapidTimeOut(ptxtStatus, pUser, vThisNotification.applicationId, vCase, Nothing)
                                        If pSingleCase = False Then
                                            Dim vBatchUser As New User
                                            vBatchUser.ID = "BATCH"
                                            vCase.Update(gConn, vBatchUser)
                                        End If
                                    ElseIf vThisNotification.notificationMessage.Contains("Time extended for Stage 2 Settlement Pack Additional Damages decision for claim") And vThisNotification.notificationMessage.Contains("New date of timeout ") Then
                                        ' This match looks for "New date of timeout " with a
                                        ' trailing space, while the two extension branches above
                                        ' look for "New date of timeout =".
                                        vCase.raPIDTimeLimit = vRapid.GetRapidTimeOut(ptxtStatus, pUser, vThisNotification.applicationId, vCase, Nothing)
                                        If pSingleCase = False Then
                                            Dim vBatchUser As New User
                                            vBatchUser.ID = "BATCH"
                                            vCase.Update(gConn, vBatchUser)
                                        End If
                                    ElseIf vThisNotification.notificationMessage.Contains("Stage 2 Settlement Pack counter offer needed for claim ") And vThisNotification.notificationMessage.Contains("3 days left") Then
                                        vCase.raPIDTimeLimit = vRapid.GetRapidTimeOut(ptxtStatus, pUser, vThisNotification.applicationId, vCase, Nothing)
                                        ' The batch user is created outside the If because the
                                        ' limit task below needs it in single-case mode too.
                                        Dim vBatchUser As New User
                                        vBatchUser.ID = "BATCH"
                                        If pSingleCase = False Then
                                            vCase.Update(gConn, vBatchUser)
                                        End If
                                        ' The limit task is added in both run modes. The urgent
                                        ' e-mail goes out only when the case is at the
                                        ' counter-offer decision phase.
                                        vCase.AddPortalLimitTask(gConn, vBatchUser, vCase.raPIDTimeLimit, vCase.FeeEarnerID)
                                        If vCase.Status = "Stage2SettlementPackCounterOfferDecision" Then
                                            ' Nothing is passed as the extra address, unlike the
                                            ' unmatched-claim report, which passes the solicitor's
                                            ' e-mail.
                                            SendEmailToFeeEarner(vCase.FeeEarnerID, "cManager URGENT Action required " & vCase.ID.ToString, vThisNotification.notificationMessage, Nothing)
                                        End If
                                    ElseIf vThisNotification.notificationMessage.Contains("Stage 2 Settlement Pack counter offer needed for claim ") And vThisNotification.notificationMessage.Contains("1 day left") Then
                                        ' The one-day warning repeats the three-day steps: time
                                        ' limit, save, limit task and, in the decision phase, the
                                        ' urgent e-mail.
                                        vCase.raPIDTimeLimit = vRapid.GetRapidTimeOut(ptxtStatus, pUser, vThisNotification.applicationId, vCase, Nothing)
                                        Dim vBatchUser As New User
                                        vBatchUser.ID = "BATCH"
                                        If pSingleCase = False Then
                                            vCase.Update(gConn, vBatchUser)
                                        End If
                                        vCase.AddPortalLimitTask(gConn, vBatchUser, vCase.raPIDTimeLimit, vCase.FeeEarnerID)
                                        If vCase.Status = "Stage2SettlementPackCounterOfferDecision" Then
                                            SendEmailToFeeEarner(vCase.FeeEarnerID, "cManager URGENT Action required " & vCase.ID.ToString, vThisNotification.notificationMessage, Nothing)
                                        End If
                                    ElseIf vThisNotification.notificationMessage.Contains("Stage 2 Settlement Pack counter offer needed for claim ") And vThisNotification.notificationMessage.Contains("time limit reached") Then
                                        vCase.raPIDTimeLimit = vRapid.GetRapidTimeOut(ptxtStatus, pUser, vThisNotification.applicationId, vCase, Nothing)
                                        If pSingleCase = False Then
                                            Dim vBatchUser As New User
                                            vBatchUser.ID = "BATCH"
                                            vCase.Update(gConn, vBatchUser)
                                        End If

                                    ElseIf vThisNotification.notificationMessage.Contains("Court Proceedings Pack response needed for claim") And vThisNotification.notificationMessage.Contains("time limit reached") Then
                                        vCase.raPIDTimeLimit = vRapid.GetRapidTimeOut(ptxtStatus, pUser, vThisNotification.applicationId, vCase, Nothing)
                                        If pSingleCase = False Then
                                            Dim vBatchUser As New User
                                            vBatchUser.ID = "BATCH"
                                            vCase.Update(gConn, vBatchUser)
                                        End If

                                    ElseIf vThisNotification.notificationMessage.Contains("Deletion of claim") And vThisNotification.notificationMessage.Contains("Data Subject Rights") Then

                                    End If

                                    ' Batch runs with a case ID refresh the status from the
                                    ' portal. Single-case runs, and batch runs where the case ID
                                    ' is 0, only check for documents.
                                    If Not pSingleCase AndAlso Not (vCase.ID = 0 Or vCase.ID = Nothing) Then
                                        ' The claim info a branch already fetched is reused.
                                        If tmpClaimInfo Is Nothing Then
                                            ' This fetch is needed only after branches that did
                                            ' not ask the portal for status, such as the accepted,
                                            ' transfer and time-limit ones.
                                            Dim vClaimInfoResponse As RapidClass.RapidClassResponse
                                            If vCase.CaseSubType = "A" Then
                                                vClaimInfoResponse = vRapid.GetClaimsStatus(pUser, vThisNotification.applicationId)
                                            Else
                                                vClaimInfoResponse = vRapid.GetClaimsStatus_ELPL(pUser, vThisNotification.applicationId)
                                            End If
                                            ' A Nothing result here makes the phase reads below
                                            ' throw, which sends the notification to the outer
                                            ' handler without removal.
                                            tmpClaimInfo = vClaimInfoResponse.ReturnData
                                        End If
                                        ' The status update is given the portal's current phase
                                        ' ID, phase name and activity GUID.
                                        vRapid.RAPIDBatchUpdateCaseStatus(True, ptxtStatus, pUser, vCase, Nothing, vThisNotification.applicationId, tmpClaimInfo.phaseCacheId, tmpClaimInfo.phaseCacheName, tmpClaimInfo.activityEngineGuid, vCase.ProcessVersion)
                                    Else
                                        ' vAttachmentFolder is Nothing unless a branch named a
                                        ' pack file for this notification.
                                        Call CheckAndDownloadDocuments(ptxtStatus, vCase, Nothing, vThisNotification.applicationId, vAttachmentFolder, pUser)
                                    End If

                                    If vErrorOccurred = True Then
                                        vCase.AppendCaseNotes(gConn, DateTime.Now.ToString("ddMMMyy") & DateTime.Now.ToString(" HH:mm") & " (System) " & " " & vThisNotification.notificationMessage & Environment.NewLine)
                                    End If

                                    ' The case is unlocked before removal. If removal then throws,
                                    ' the outer handler tries to unlock again and ignores any
                                    ' failure.
                                    If Not pSingleCase Then vCase.UnLock(gConn)

                                    ' Removal here follows the case's sub-type, whereas the
                                    ' unmatched-claim path removes by the run's claim type.
                                    If vCase.CaseSubType = "A" Then
                                        vRapid.RemoveNotification(pUser, vThisNotification.notificationGuid, pBulkTransferNotifications)
                                    Else
                                        vRapid.RemoveNotification_ELPL(pUser, vThisNotification.notificationGuid, pBulkTransferNotifications)
                                    End If
                                    ' The alert goes out after removal and carries the raw
                                    ' notification text.
                                    AddAlertForFeeEarner(vCase.ID, vCase.FeeEarnerID, "Notification Received for Case " & vCase.ID.ToString, vThisNotification.notificationMessage)
                                End If

                            End If
                        Catch ex As Exception
                            ' Any failure reaching here skips removal, so the notification is
                            ' fetched again on the next run. A lock this run took is released so
                            ' the case is not left locked.
                            ptxtStatus &= ".........." & "An Error has occurred " & ex.Message & Environment.NewLine
                            ptxtStatus &= ex.StackTrace & Environment.NewLine
                            ' Unlike the per-branch reports, this one passes gDebug, pSingleCase
                            ' and the logged-in user ID.
                            Call ErrorHandler.UnhandledExceptionHandler(ex, vThisNotification.applicationId & Environment.NewLine & vThisNotification.notificationMessage, gDebug, pSingleCase, gUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, DecryptString(vSMTPUsername), vSMTPPort, vSMTPSSL, DecryptString(vSMTPServer), DecryptString(vSMTPPassword))
                            Try
                                ' Because vLocked guards this call, a case locked by another user
                                ' (-9) is never unlocked by this run.
                                If Not pSingleCase AndAlso vLocked Then vCase.UnLock(gConn)
                            Catch
                            End Try
                        End Try

                    End If
                Next
            End If
            ' Called once after every successful fetch, including when there were no
            ' notifications.
            WaitABit(pSingleCase Or gTestSystem, 20, 40)
        End If

        ' In single-case mode this is the caller's pCase with its changes. In batch mode it is the
        ' case built for the last notification handled, or an empty Case if there was none.
        Return vCase

    End Function
End Class
