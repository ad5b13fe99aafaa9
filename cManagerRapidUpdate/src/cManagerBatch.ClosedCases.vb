' Runs batch housekeeping for closed cases from a Windows form, appending progress to txtStatus
' and calling FlushLogFile with the run mode. ProcessClosedCases moves each case folder between
' the open and closed roots to match the case status. IdentifyCasesForDeletion and
' DeleteCasesConfirmedForDeletion share one pattern: read the case, try to lock it as "BATCH", act
' only when the lock is won, and release a lock this run took if an error follows.
' ResetExpiredCaseDeletionPostponements resets lapsed postponements through a stored procedure and
' raises a task for each returned case through CreatePostponementExpiredTask. Errors are caught
' per row, so one failing case does not end its loop.
Imports System.Data.SqlClient
Imports System.IO
Imports SOLMELIN
Imports NorteVo
Imports cManagerCommon
Imports DevExpress.XtraEditors

Partial Public Class cManagerBatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the folder settings, then walks every case in the list, skips cases locked by a user,
    ''' and moves a case folder to whichever root matches its status. Any guard failure logs,
    ''' flushes and ends the run.
    ''' </summary>
    Private Sub ProcessClosedCases(pRunMode As String)

        Dim msg As String = ""
        ' One Case object serves every row. Each pass overwrites ID, Status, CaseType and
        ' LockUser, so no value from the previous case carries over.
        Dim lCase As SOLMELIN.Case = New SOLMELIN.Case

        If Not Directory.Exists(cManagerSettings.gCMSPathOpen) Then
            txtStatus.Text &= DateTime.Now.ToLongTimeString & " Open Case Folder does not Exist " & cManagerSettings.gCMSPathOpen & Environment.NewLine
            FlushLogFile(pRunMode)
            Exit Sub
        End If

        If Not Directory.Exists(cManagerSettings.gCMSPathClosed) Then
            txtStatus.Text &= DateTime.Now.ToLongTimeString & " Closed Case Folder does not Exist " & cManagerSettings.gCMSPathClosed & Environment.NewLine
            FlushLogFile(pRunMode)
            Exit Sub
        End If

        ' The comparison ignores letter case and surrounding spaces, so "C:\Cases " and "c:\cases"
        ' count as the same folder. In that case no move is attempted.
        If cManagerSettings.gCMSPathOpen.Trim.ToUpper = cManagerSettings.gCMSPathClosed.Trim.ToUpper Then
            txtStatus.Text &= DateTime.Now.ToLongTimeString & " Open and Closed Folder the same. No Files moved " & cManagerSettings.gCMSPathClosed & Environment.NewLine
            FlushLogFile(pRunMode)
            Exit Sub
        End If

        ' The procedure takes no parameters. Columns are read by position: 0 is the ID, 1 the
        ' status, 2 the case type and 3 the lock user.
        For Each caseListRow As DataRow In SOLMELIN.Utilities.GetDataTable(cManagerSettings.gConn, "uspGetAllCasesList", Nothing, 600).Rows

            Try
                lCase.ID = caseListRow(0).ToString
                msg = " Processing Case " & lCase.ID.ToString
                ' Null or DBNull is turned into an empty string, so the status and lock checks
                ' below compare strings rather than database nulls.
                If caseListRow(1) IsNot Nothing AndAlso Not TypeOf caseListRow(1) Is DBNull Then
                    lCase.Status = caseListRow(1).ToString
                Else
                    lCase.Status = ""
                End If
                If caseListRow(2) IsNot Nothing AndAlso Not TypeOf caseListRow(2) Is DBNull Then
                    lCase.CaseType = caseListRow(2).ToString
                Else
                    lCase.CaseType = ""
                End If
                If caseListRow(3) IsNot Nothing AndAlso Not TypeOf caseListRow(3) Is DBNull Then
                    lCase.LockUser = caseListRow(3).ToString
                Else
                    lCase.LockUser = ""
                End If

                ' In Visual Basic, comparing a String with Nothing treats Nothing as "", so this
                ' is true only for a non-empty lock user. Locked cases are logged and left where
                ' they are.
                If lCase.LockUser <> Nothing Then
                    txtStatus.Text &= DateTime.Now.ToLongTimeString & "..........Closed Case Checking - Case " & lCase.ID.ToString & " Not Processed. Case being updated by:  " & lCase.LockUser & Environment.NewLine
                    FlushLogFile(pRunMode)
                Else
                    ' Paths follow "<root>\Case <ID>", so ID 123 gives gCMSPathOpen & "\Case 123".
                    ' They are used only for the existence checks, because the move methods
                    ' receive the two roots.
                    Dim OpenFolder As String = cManagerSettings.gCMSPathOpen & "\Case " & lCase.ID.ToString
                    Dim ClosedFolder As String = cManagerSettings.gCMSPathClosed & "\Case " & lCase.ID.ToString
                    ' The match is exact and case-sensitive. Any other status, including an empty
                    ' one, is treated as open.
                    If lCase.Status = "CLOSED" Then
                        If Directory.Exists(OpenFolder) Then
                            ' A closed case found in the open folder is logged only in debug mode.
                            ' The reverse move below is always logged.
                            If cManagerSettings.gDebug Then
                                txtStatus.Text &= DateTime.Now.ToLongTimeString & "..........Case " & lCase.ID.ToString & " Status is " & lCase.Status & ", but in Open folder. Moving Case folder to Closed folder" & Environment.NewLine
                                FlushLogFile(pRunMode)
                            End If
                            lCase.MoveCaseFolderToClosed(cManagerSettings.gCMSPathOpen, cManagerSettings.gCMSPathClosed)
                        End If
                    Else
                        If Directory.Exists(ClosedFolder) Then
                            txtStatus.Text &= DateTime.Now.ToLongTimeString & "..........Case " & lCase.ID.ToString & " Status is " & lCase.Status & ", but in Closed folder. Moving Case folder to Open folder" & Environment.NewLine
                            lCase.MoveCaseFolderToOpen(cManagerSettings.gCMSPathOpen, cManagerSettings.gCMSPathClosed)
                            FlushLogFile(pRunMode)
                        End If
                    End If

                End If

            Catch ex As Exception
                ' msg carries the case ID into the error text and into the handler call below.
                txtStatus.Text &= DateTime.Now.ToLongTimeString & "Error Processing Closed Cases " & msg & Environment.NewLine
                txtStatus.Text &= ex.Message & Environment.NewLine
                txtStatus.Text &= ex.StackTrace & Environment.NewLine
                NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Processing Closed Cases " & msg, False, False, "BatchUser", cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, Nothing, NorteVo.TDES.DecryptString(s), port, SecureSSL, NorteVo.TDES.DecryptString(u), NorteVo.TDES.DecryptString(p))
                FlushLogFile(pRunMode)
            End Try

        Next

    End Sub

    ''' <summary>
    ''' Marks closed cases returned by the retention procedure for deletion. Each one is locked, the
    ''' Delete call is made only if the status is still CLOSED, and the case is unlocked again. It
    ''' counts and reports the cases marked.
    ''' </summary>
    Private Sub IdentifyCasesForDeletion(pRunMode As String, pUser As User)

        txtStatus.Text &= DateAndTime.Now.ToString & " Marking Cases For Deletion " & Environment.NewLine
        Dim msg As String = ""
        Dim lCase As New SOLMELIN.Case
        Dim lnCases As Integer = 0

        ' Column 0 holds the case ID and column 7 the closed date used by the Delete call.
        For Each cRow As DataRow In SOLMELIN.Utilities.GetDataTable(cManagerSettings.gConn, "uspRepClosedCasesForDeletion", Nothing, 600).Rows
            ' This is reset for every row, so the error handler only unlocks a lock taken in this
            ' iteration.
            Dim lLocked As Boolean = False

            Try

                ' A fresh Case for each row keeps state loaded by Read for one case from leaking
                ' into the next.
                lCase = New SOLMELIN.Case
                lCase.ID = cRow(0).ToString
                msg = lCase.ID.ToString

                ' The date is converted via its string form. A DBNull or unparsable value throws,
                ' the catch below logs it, and the case is skipped.
                Dim CaseClosedDate As Date = CType(cRow(7).ToString, Date)

                ' Read loads the full record, including the Status tested after the lock is taken.
                lCase.Read(cManagerSettings.gConn,
                                "",
                                cManagerSettings.gCMSPathOpen,
                                cManagerSettings.gCMSPathClosed,
                                False,
                                cManagerSettings.gRapidProcessVersion,
                                cManagerSettings.gRapidProcessVersion_ELPL, Nothing, cManagerSettings.gContinueWithoutFolders, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gDeviceName, cManagerSettings.gIPAddress)

                Dim lLockUser As String = ""
                ' TryLock returns -1 for a deleted case and -9 for one held by another user. Every
                ' other value is taken to mean the lock was acquired.
                Select Case lCase.TryLock(cManagerSettings.gConn, "BATCH", pUser.AuthorisedCaseTypes, lLockUser)
                    Case -1 'Case already deleted
                        txtStatus.Text &= "..........Case Already Deleted: " & lCase.ID.ToString & Environment.NewLine
                    Case -9 'Case already locked by another user
                        txtStatus.Text &= "..........Cases Not Processed: " & lCase.ID.ToString & " Case being updated by:  " & lCase.LockUser & Environment.NewLine
                    Case Else
                        lLocked = True

                        ' Status is checked while the lock is held. A locked case whose status is
                        ' anything other than CLOSED is only logged, then unlocked.
                        If lCase.Status = "CLOSED" Then

                            ' Unlike the call in DeleteCasesConfirmedForDeletion, this passes True
                            ' with the case's closed date, then False and Date.MinValue. The log
                            ' line records it as marked rather than deleted.
                            lCase.Delete(cManagerSettings.gConn, "Case Retention Period Exceeded", pUser.ID, True, CaseClosedDate, False, Date.MinValue, Nothing)

                            lnCases += 1
                            txtStatus.Text &= DateTime.Now.ToLongTimeString & " Case Marked for Deletetion: " & lCase.ID.ToString & Environment.NewLine
                        Else
                            txtStatus.Text &= "..........Cases Not Processed: " & lCase.ID.ToString & " Case Status not CLOSED:  " & lCase.Status & Environment.NewLine
                        End If

                        ' Runs on both status branches, so each case this loop locks without error
                        ' is released.
                        lCase.UnLock(cManagerSettings.gConn)
                End Select

            Catch ex As Exception
                txtStatus.Text &= DateTime.Now.ToLongTimeString & "Error Deleting Case " & msg & Environment.NewLine
                txtStatus.Text &= ex.Message & Environment.NewLine
                txtStatus.Text &= ex.StackTrace & Environment.NewLine
                NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Marking Cases For Deletion " & msg, False, False, "BatchUser", cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, Nothing, NorteVo.TDES.DecryptString(s), port, SecureSSL, NorteVo.TDES.DecryptString(u), NorteVo.TDES.DecryptString(p))
                FlushLogFile(pRunMode)
                ' Only a lock this run took is released. Unlock errors are swallowed so that one
                ' case cannot stop the loop.
                Try
                    If lCase.ID > 0 AndAlso lLocked Then
                        lCase.UnLock(cManagerSettings.gConn)
                    End If
                Catch ex2 As Exception

                End Try
            End Try

        Next

        ' Counts only cases whose Delete call returned without an exception.
        txtStatus.Text &= DateTime.Now.ToLongTimeString & " Total Cases Marked for Deletion " & lnCases.ToString & Environment.NewLine & Environment.NewLine

    End Sub

    ''' <summary>
    ''' Makes one procedure call that resets the expired postponements, then raises a task for each
    ''' returned case that has a user to notify. Any exception aborts the remaining rows.
    ''' </summary>
    Private Sub ResetExpiredCaseDeletionPostponements(pRunMode As String)

        txtStatus.Text &= Date.Now.ToString & " Resetting Expired Case Deletion Postponements " & Environment.NewLine

        Try

            'Set up and run PROC to reset expired case deletion postponements.
            Dim clsParm As New List(Of SqlParameter)

            ' The same setting is quoted in the task text, so the month count in the message
            ' matches the value sent to the procedure.
            Dim PostponeMonths As New SqlParameter("@PostponeMonths", SqlDbType.Int)
            PostponeMonths.Value = cManagerSettings.gCaseDeletionPostponeMonths
            clsParm.Add(PostponeMonths)

            Dim TotalCasesReset As Integer = 0
            Dim TasksRaised As Integer = 0
            Dim NotifiedUserNoActiveUser As Integer = 0
            Dim rData As DataTable = SOLMELIN.Utilities.GetDataTable(cManagerSettings.gConn, "uspResetExpiredCaseDeletionPostponements", clsParm, 600)

            If rData IsNot Nothing Then

                ' Every returned row is counted, so a failed task shows up as a gap. For example,
                ' 10 rows with 2 lacking a user and 1 failed task report "10 (7 tasks raised, 2
                ' with no active user)".
                TotalCasesReset = rData.Rows.Count
                For Each CaselistRow As DataRow In rData.Rows

                    ' CaseID is converted implicitly from Object. A DBNull here would throw into
                    ' the method-wide catch and stop the remaining rows.
                    Dim lCaseID As Integer = CaselistRow.Item("CaseID")
                    ' No user to notify means no task; the case is only counted and logged.
                    If CaselistRow.Item("NotifyUserID") Is DBNull.Value Then
                        NotifiedUserNoActiveUser += 1
                        txtStatus.Text &= "..........No active user to notify for Case: " & lCaseID.ToString & Environment.NewLine
                    Else
                        Dim PreviousReason As String = ""
                        If CaselistRow.Item("PreviousReason") IsNot DBNull.Value Then
                            PreviousReason = CaselistRow.Item("PreviousReason").ToString.Trim
                        End If

                        Dim lNotifyUserID As String = CaselistRow.Item("NotifyUserID").ToString

                        Dim PostponedBy As String = ""
                        ' The acting user is optional. It only decides whether the task explains
                        ' why it went to the fee earner.
                        If CaselistRow.Item("ActionUserID") IsNot DBNull.Value Then
                            PostponedBy = CaselistRow.Item("ActionUserID").ToString
                        End If

                        ' A failure returns False instead of throwing, so the remaining rows still
                        ' get their tasks.
                        If CreatePostponementExpiredTask(lNotifyUserID, lCaseID, PreviousReason, PostponedBy) Then
                            TasksRaised += 1
                        End If
                    End If
                Next
            End If

            txtStatus.Text &= DateTime.Now.ToLongTimeString & " Total Postponements Reset for Re-Review " & TotalCasesReset.ToString & " (" & TasksRaised.ToString & " tasks raised, " & NotifiedUserNoActiveUser.ToString & " with no active user)" & Environment.NewLine & Environment.NewLine
        Catch ex As Exception
            txtStatus.Text &= DateTime.Now.ToLongTimeString & " Error Resetting Expired Case Deletion Postponements" & Environment.NewLine
            txtStatus.Text &= ex.Message & Environment.NewLine
            txtStatus.Text &= ex.StackTrace & Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Resetting Expired Case Deletion Postponements", False, False, "BatchUser", cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, Nothing, NorteVo.TDES.DecryptString(s), port, SecureSSL, NorteVo.TDES.DecryptString(u), NorteVo.TDES.DecryptString(p))
            FlushLogFile(pRunMode)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a high-priority task, due immediately, that asks the user to make the deletion
    ''' decision again. It returns True once AddTask completes and False after logging any
    ''' exception.
    ''' </summary>
    Private Function CreatePostponementExpiredTask(pUserID As String, pCaseID As Integer, pPreviousReason As String, pPostponedBy As String) As Boolean

        Try
            Dim lTask As SOLMELIN.Task = New SOLMELIN.Task

            ' The single-letter Status, Type and Priority codes are stored as given.
            lTask.Status = "N"
            lTask.Type = "A"
            lTask.UserID = pUserID
            lTask.CaseID = pCaseID
            lTask.Priority = "H"
            lTask.TaskDetails = "Case Postponement Expired" & Environment.NewLine & Environment.NewLine _
                                & "The " & cManagerSettings.gCaseDeletionPostponeMonths.ToString & " month postponement on this case has now expired." & Environment.NewLine _
                                & "The deletion decision needs to be made again on the Review Case Deletions screen."
            If Not String.IsNullOrWhiteSpace(pPreviousReason) Then
                lTask.TaskDetails &= Environment.NewLine & Environment.NewLine & "Reason it was originally postponed: " & pPreviousReason
            End If
            ' The extra sentence is added only when the postponer is known and differs from the
            ' recipient, compared ignoring case. "ABC" postponing and "abc" receiving adds
            ' nothing.
            If Not String.IsNullOrWhiteSpace(pPostponedBy) AndAlso String.Compare(pPostponedBy, pUserID, True) <> 0 Then
                lTask.TaskDetails &= Environment.NewLine & Environment.NewLine & "You are receiving this as the fee earner because " & cManagerCommon.FormSubs.GetUserDisplayName(pPostponedBy) & " is no longer an active user."
            End If

            ' Caps the text at exactly 1000 characters. A 1,200-character text keeps its first 997
            ' characters plus "...".
            If lTask.TaskDetails.Length > 1000 Then
                lTask.TaskDetails = lTask.TaskDetails.Substring(0, 997) & "..."
            End If

            ' Due and reminder dates are both the current time, so the task is due as soon as it
            ' is added.
            lTask.DueDate = DateTime.Now
            lTask.ReminderDate = DateTime.Now
            lTask.AutoReminder = False
            lTask.ExpireOnOpen = False

            lTask.AddTask(cManagerSettings.gConn, "BATCH")
            lTask = Nothing

            Return True
        Catch ex As Exception
            ' The failure goes only to the status text, not to the shared error handler, and the
            ' caller counts it as not raised.
            txtStatus.Text &= "..........Unable to raise postponement task for Case: " & pCaseID.ToString & " User: " & pUserID & " - " & ex.Message & Environment.NewLine
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Deletes the cases the procedure returns as confirmed, then removes each case folder,
    ''' counting the deletions. Cases deleted already or held by another user are logged and
    ''' skipped.
    ''' </summary>
    Private Sub DeleteCasesConfirmedForDeletion(pRunMode As String, pUser As User)

        txtStatus.Text &= DateAndTime.Now.ToString & " Deleting Cases Confirmed For Deletion " & Environment.NewLine
        Dim msg As String = ""
        Dim lCase As New SOLMELIN.Case
        Dim lnCases As Integer = 0

        ' Only the closed root is checked here, although DeleteCaseFolder receives both roots.
        If Not Directory.Exists(cManagerSettings.gCMSPathClosed) Then
            txtStatus.Text &= DateTime.Now.ToLongTimeString & " Closed Case Folder does not Exist " & cManagerSettings.gCMSPathClosed & Environment.NewLine
            FlushLogFile(pRunMode)
            Exit Sub
        End If

        Dim Params As New List(Of SqlParameter)
        Dim lPendingDays As New SqlParameter("@PendingDays", SqlDbType.Int)
        ' PendingDays is fixed at 120 and the approval setting is sent as a bit. The procedure
        ' applies both when choosing the rows.
        lPendingDays.Value = 120
        Params.Add(lPendingDays)
        Dim lApprovalRequired As New SqlParameter("@ApprovalRequired", SqlDbType.Bit)
        lApprovalRequired.Value = cManagerSettings.gCaseDeletionApprovalRequired
        Params.Add(lApprovalRequired)

        ' This only logs the mode. The filtering itself happens inside the procedure through
        ' @ApprovalRequired.
        If cManagerSettings.gCaseDeletionApprovalRequired Then
            txtStatus.Text &= DateAndTime.Now.ToLongTimeString & " Only deleting Cases in Approved Deletion Batches" & Environment.NewLine
        End If

        For Each cRow As DataRow In SOLMELIN.Utilities.GetDataTable(cManagerSettings.gConn, "uspGetCasesConfirmedDeletion", Params, 600).Rows
            Dim lLocked As Boolean = False

            Try

                lCase = New SOLMELIN.Case
                lCase.ID = cRow(0).ToString
                msg = lCase.ID.ToString

                lCase.Read(cManagerSettings.gConn,
                                "",
                                cManagerSettings.gCMSPathOpen,
                                cManagerSettings.gCMSPathClosed,
                                False,
                                cManagerSettings.gRapidProcessVersion,
                                cManagerSettings.gRapidProcessVersion_ELPL, Nothing, cManagerSettings.gContinueWithoutFolders, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gDeviceName, cManagerSettings.gIPAddress)

                Dim lLockUser As String = ""
                ' TryLock uses the same return codes as in IdentifyCasesForDeletion: -1 deleted,
                ' -9 held by another user, anything else locked.
                Select Case lCase.TryLock(cManagerSettings.gConn, "BATCH", pUser.AuthorisedCaseTypes, lLockUser)
                    Case -1 'Case already deleted
                        txtStatus.Text &= "..........Case Already Deleted: " & lCase.ID.ToString & Environment.NewLine
                    Case -9 'Case already locked by another user
                        txtStatus.Text &= "..........Cases Not Processed: " & lCase.ID.ToString & " Case being updated by:  " & lCase.LockUser & Environment.NewLine
                    Case Else
                        lLocked = True

                        ' Unlike the marking call, this passes False with an empty DateTime, then
                        ' True with the current time and the reason repeated as the last argument.
                        lCase.Delete(cManagerSettings.gConn, "Case Retention Period Exceeded", pUser.ID, False, New DateTime, True, DateAndTime.Now, "Case Retention Period Exceeded")

                        ' The count and log happen before the folder removal. If DeleteCaseFolder
                        ' then throws, the case has already been counted as deleted, and the catch
                        ' logs the error and unlocks.
                        lnCases += 1
                        txtStatus.Text &= DateTime.Now.ToLongTimeString & " Case Deleted: " & lCase.ID.ToString & Environment.NewLine

                        ' The folder is removed after the record. Both roots are passed, so the
                        ' method can look in either location.
                        lCase.DeleteCaseFolder(cManagerSettings.gCMSPathOpen, cManagerSettings.gCMSPathClosed)
                End Select


            Catch ex As Exception
                txtStatus.Text &= DateTime.Now.ToLongTimeString & "Error Deleting Case " & msg & Environment.NewLine
                txtStatus.Text &= ex.Message & Environment.NewLine
                txtStatus.Text &= ex.StackTrace & Environment.NewLine
                NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Deleting Cases " & msg, False, False, "BatchUser", cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, Nothing, NorteVo.TDES.DecryptString(s), port, SecureSSL, NorteVo.TDES.DecryptString(u), NorteVo.TDES.DecryptString(p))
                FlushLogFile(pRunMode)
                Try
                    ' Releases the lock only when this iteration took it. Unlock errors are
                    ' swallowed so the loop moves on to the next case.
                    If lCase.ID > 0 AndAlso lLocked Then
                        lCase.UnLock(cManagerSettings.gConn)
                    End If
                Catch ex2 As Exception

                End Try
            End Try

        Next

        ' The total includes cases whose folder removal later failed, because the counter is
        ' incremented first.
        txtStatus.Text &= DateTime.Now.ToLongTimeString & " Total Cases Deleted " & lnCases.ToString & Environment.NewLine & Environment.NewLine

    End Sub
End Class
