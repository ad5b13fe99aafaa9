' Moves messages between the beA REST service and the local case database for one user at a time.
' Inbound, GetNewMessages logs in and walks each postbox inbox. It saves every new message as an
' .eml file plus a case document row, then files it in a custom processed folder. Outbound, the
' SaveXToOutbox methods queue beaMessage records, CopyMultipleRecipientMessages splits them per
' recipient, SendMessageFromOutboxForUser sends them and GetMessageConfirmations later checks
' delivery. The three network methods first call BeALoginAndGetSessionKey, which reuses or
' refreshes the per-user token and session key held in the shared gbeA_TokenAndSessions list, and
' they call Logout after their loop.
Imports System.IO
Imports MailKit
Imports MimeKit
Imports SOLMELIN.Utilities
Imports NorteVo
Imports SOLMELIN
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading
Imports SOLMELIN.beA
Imports System.Globalization
Imports RestSharp
Imports System.Data.SqlClient
Imports SOLMELIN.beA.Classes
Imports SOLMELIN.beA.GetMessageResponse
Imports Newtonsoft.Json
Public Class bEA
    ''' <summary>
    ''' Client wrapper for the beA calls made by this class. GetNewMessages passes this instance
    ''' into DownloadAndSaveMessage, which takes the wrapper as a parameter.
    ''' </summary>
    Private _beAApi As New SOLMELIN.beA.beAApi
    ''' <summary>
    ''' Counts messages whose reception date could not be found during the current GetNewMessages
    ''' run. GetNewMessages zeroes it, ResolveMessageReceived increments it, and GetNewMessages
    ''' reports it once after all postboxes are done.
    ''' </summary>
    Private _UnresolvedReceptionDates As Integer

    ''' <summary>
    ''' Returns (login token, session key) for the user and logs in only when needed. If either
    ''' stored value is blank, a full certificate login runs. Otherwise CheckSession asks the
    ''' service whether the token is still valid and, if not, logs in again. The values are re-read
    ''' from the list after LogInToBeA because that method stores them rather than returning them.
    ''' Throws if either is still blank, so callers can rely on both being non-empty.
    ''' </summary>
    Public Function BeALoginAndGetSessionKey(pbeARestClient As RestClient, pUser As User) As (String, String)
        'checks if we are logged in and valid (from session variables)
        Dim userTokenSessionKey As (String, String) = GetUserBeA(pUser.ID)
        If String.IsNullOrWhiteSpace(userTokenSessionKey.Item1) OrElse String.IsNullOrWhiteSpace(userTokenSessionKey.Item2) Then
            'login
            LogInToBeA(pbeARestClient, pUser)
            userTokenSessionKey = GetUserBeA(pUser.ID)
        Else
            'check session
            If Not CheckSession(pbeARestClient, pUser.ID, userTokenSessionKey.Item1) Then
                'login
                LogInToBeA(pbeARestClient, pUser)
                userTokenSessionKey = GetUserBeA(pUser.ID)
            End If
        End If
        ' Final guard. LogInToBeA stores the session key before step 3, so a partial login can
        ' leave one value set and the other blank.
        If String.IsNullOrWhiteSpace(userTokenSessionKey.Item1) OrElse String.IsNullOrWhiteSpace(userTokenSessionKey.Item2) Then
            Dim ex As New Exception("Unable to login to beA")
            Throw ex
        End If
        Return userTokenSessionKey
    End Function

    ''' <summary>
    ''' Downloads the new inbox messages of every postbox of the user and returns the responses it
    ''' saved. The list also includes messages downloaded again because their case document was
    ''' flagged for reprocessing. ptxtStatus is only appended to. An error on one message is logged
    ''' and reported, and the loop moves on. A failed login, a postbox without an inbox folder or a
    ''' failed folder creation throws out of the method.
    ''' </summary>
    Public Function GetNewMessages(pbeARestClient As RestClient, pUser As User, ByRef ptxtStatus As String) As List(Of GetMessageResponse)

        Dim NewMessages As New List(Of GetMessageResponse)
        Dim serverInboxFolder As String = Nothing
        Dim serverProcessedFolder As String = Nothing
        ' Reset per run so the report at the end counts only this run's unresolved dates.
        _UnresolvedReceptionDates = 0

        Dim userTokenSessionKey = BeALoginAndGetSessionKey(pbeARestClient, pUser)

        ' Get User Postboxes
        Dim getPostBoxesResp As GetPostboxesResponse = _beAApi.GetPostboxes(pbeARestClient, gbeA_bexIdent, userTokenSessionKey.Item1)
        ' TotalMailCount counts messages moved to the processed folder, TotalMailSavedToDisk
        ' counts those downloaded now, and TotalAlreadyProcessedMails counts those skipped because
        ' a case document already existed. Reprocessed messages are counted separately and take no
        ' part in the totals check after the loop.
        Dim NumberOfPostboxes As Integer = 0
        Dim TotalMailCount As Integer = 0
        Dim TotalMailSavedToDisk As Integer = 0
        Dim TotalAlreadyProcessedMails As Integer = 0
        Dim NoOfReprocessedBeAMessages As Integer = 0


        ' A response without a postbox list goes straight to logout and returns an empty list.
        If getPostBoxesResp.postboxes IsNot Nothing Then
            For Each pb In getPostBoxesResp.postboxes
                NumberOfPostboxes = NumberOfPostboxes + 1
                ' Folder IDs are cleared per postbox so one postbox never reuses another's
                ' folders.
                serverInboxFolder = Nothing
                serverProcessedFolder = Nothing
                'Get the Inbox Folder for that postbox
                For Each fld In pb.folder
                    'Get New Messages From Inbox Folder
                    If fld.type.ToUpper = "INBOX" Then
                        ' The type is compared upper-cased, while the custom folder name must
                        ' match exactly. If several folders match, the last one in the list wins.
                        serverInboxFolder = fld.id
                    ElseIf fld.type.ToUpper = "CUSTOM" AndAlso fld.name = "cManagerProcessed" Then
                        serverProcessedFolder = fld.id
                    End If
                Next
                ' In VB, comparing a String to Nothing with = is also true for an empty string, so
                ' a blank folder ID counts as missing.
                If serverInboxFolder = Nothing Then
                    Throw New Exception("No INBOX folders for User " & pUser.ID & " BRAK ID :" & pUser.SecureID & " PostBox: " & pb.displayName & " Postbox SafeID: " & pb.postboxSafeId)
                End If
                If serverProcessedFolder = Nothing Then
                    ' Creates the processed folder on first use, passing the inbox folder's ID
                    ' with the name. The returned ID is used at once for this postbox's moves.
                    Dim addFolderResp = _beAApi.AddFolder(pbeARestClient, gbeA_bexIdent, userTokenSessionKey.Item1, serverInboxFolder, "cManagerProcessed")
                    If String.IsNullOrWhiteSpace(addFolderResp.id) Then
                        Throw New Exception("Problem creating cManagerProcessed custom folder for postbox. User " & pUser.ID & " BRAK ID :" & pUser.SecureID & " PostBox: " & pb.displayName & " Postbox SafeID: " & pb.postboxSafeId)
                    Else
                        serverProcessedFolder = addFolderResp.id
                    End If
                End If


                ' One CaseDocument is reused as the lookup object for every inbox message of this
                ' postbox.
                Dim cd As New CaseDocument
                Dim cas As New [SOLMELIN].[Case]
                ' SECUREMAIL case documents marked ReProcess for this user and postbox are fetched
                ' and saved again before the inbox is read. DownloadAndSaveMessage gets True for
                ' reprocessing, so SaveMessageEmail rewrites the stored record instead of leaving
                ' it alone. These messages are not moved to any folder here.
                For Each CaseDoc In cas.GetCaseDocuments(gConn, "ReProcess", "SECUREMAIL", pUser.ID, pb.postboxSafeId)
                    Try
                        Dim messageResponse = DownloadAndSaveMessage(pbeARestClient, _beAApi, pUser, pb.displayName, pb.postboxSafeId, userTokenSessionKey.Item2, userTokenSessionKey.Item1, CaseDoc.DocumentID, ptxtStatus, True)
                        NewMessages.Add(messageResponse)
                        NoOfReprocessedBeAMessages = NoOfReprocessedBeAMessages + 1
                    Catch ex As Exception
                        ptxtStatus += "..........Error Processing bea Mail : " & CaseDoc.DocumentID & " " & ex.Message & Environment.NewLine
                        ptxtStatus += ex.StackTrace & Environment.NewLine
                        ptxtStatus += "DocumentID  " & CaseDoc.DocumentID & " User " & pUser.ID & " BRAK ID :" & pUser.SecureID & " PostBox: " & pb.displayName & " Postbox SafeID: " & pb.postboxSafeId & Environment.NewLine
                        NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Processing bea Mail : " & CaseDoc.DocumentID & " User " & pUser.ID & " BRAK ID :" & pUser.SecureID & " PostBox: " & pb.displayName & " Postbox SafeID: " & pb.postboxSafeId, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
                    End Try
                Next
                Dim blnMessageSavedToCMS As Boolean = False
                Dim lastFailedMessageID As String = ""
                ' Only messages currently in the inbox are listed, so messages already moved to
                ' the processed folder are not seen again.
                Dim getFolderOverviewResp As GetFolderOverviewResponse = _beAApi.GetFolderOverview(pbeARestClient, gbeA_bexIdent, userTokenSessionKey.Item1, serverInboxFolder)
                If getFolderOverviewResp.messages IsNot Nothing Then
                    For Each msg In getFolderOverviewResp.messages
                        lastFailedMessageID = msg.messageId
                        Try
                            blnMessageSavedToCMS = False

                            'Check document has been saved to cManager database already
                            cd.DocumentID = msg.messageId
                            ' CaseID and ID are reset before each Read so a value left from the
                            ' previous message cannot be mistaken for a match. A non-zero ID after
                            ' Read means a row for this beA message ID exists.
                            cd.CaseID = 0
                            cd.ID = 0
                            cd.Read(gConn)

                            ' The flag is set when no row was found, which triggers the download
                            ' below.
                            If cd.ID = 0 Then
                                blnMessageSavedToCMS = True
                            Else
                                ptxtStatus += ".........." & "Message ignored as already processed " & msg.messageId & " OutRef:" & msg.referenceNumber & " YourRef:" & msg.referenceNumberJustice & " sender:" & msg.sender.safeId & " CaseDocumentID:" & cd.ID.ToString() & Environment.NewLine
                                TotalAlreadyProcessedMails = TotalAlreadyProcessedMails + 1
                            End If

                            If blnMessageSavedToCMS = True Then

                                Dim messageResponse = DownloadAndSaveMessage(pbeARestClient, _beAApi, pUser, pb.displayName, pb.postboxSafeId, userTokenSessionKey.Item2, userTokenSessionKey.Item1, msg.messageId, ptxtStatus, False)
                                NewMessages.Add(messageResponse)
                                TotalMailSavedToDisk = TotalMailSavedToDisk + 1
                            End If

                            ' The database is read a second time, after any download, so a message
                            ' leaves the inbox only once a row for it exists. A message whose
                            ' download or save failed stays in the inbox and is tried again on the
                            ' next run.
                            cd.DocumentID = msg.messageId
                            cd.CaseID = 0
                            cd.ID = 0
                            cd.Read(gConn)
                            If cd.ID = 0 Then
                                Dim strMessage As String = "Message Not Moved to cManagerProcessedFolder as not saved in database.  messageID: " & msg.messageId & " " & msg.referenceNumber & " " & msg.referenceNumberJustice & " User " & pUser.ID & " BRAK ID :" & pUser.SecureID & " PostBox: " & pb.displayName & " Postbox SafeID: " & pb.postboxSafeId
                                ptxtStatus += ".........." & strMessage & Environment.NewLine
                                NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception(strMessage), "Error Processing bea Inbox Mail : ", False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
                            Else
                                'Move Message To ProcessedFolder 
                                Dim movTocManagerProcessedFolderResp As BasicResponse = _beAApi.MoveMessageToFolder(pbeARestClient, gbeA_bexIdent, userTokenSessionKey.Item1, serverProcessedFolder, msg.messageId)

                                ' A move error is only logged. The message stays in the inbox with
                                ' its row already stored, so the next run counts it as already
                                ' processed and tries the move again.
                                If movTocManagerProcessedFolderResp.error IsNot Nothing Then
                                    ptxtStatus += ".........." & "Error moving message to cManagerProcessed folder " & movTocManagerProcessedFolderResp.error & " messageID:" & msg.messageId & " " & msg.referenceNumber & " " & msg.referenceNumberJustice & " User " & pUser.ID & " BRAK ID :" & pUser.SecureID & " PostBox: " & pb.displayName & " Postbox SafeID: " & pb.postboxSafeId & Environment.NewLine
                                Else
                                    If gDebug Then
                                        ptxtStatus += ".........." & "Message Moved to cManagerProcessed folder " & msg.messageId & " " & msg.referenceNumber & " " & msg.referenceNumberJustice & Environment.NewLine
                                    End If
                                    ' Only successful moves are counted, and the totals check
                                    ' below compares against this number.
                                    TotalMailCount = TotalMailCount + 1
                                End If
                            End If

                        Catch ex As Exception
                            ptxtStatus += ".........." & "An Error has occurred " & ex.Message & Environment.NewLine
                            ptxtStatus += ex.StackTrace & Environment.NewLine
                            ptxtStatus += "MessageID " & msg.messageId & " User " & pUser.ID & " BRAK ID :" & pUser.SecureID & " PostBox: " & pb.displayName & " Postbox SafeID: " & pb.postboxSafeId & " Message ID: " & lastFailedMessageID.ToString() & Environment.NewLine
                            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Processing bea Mail : " & msg.messageId & " User " & pUser.ID & " BRAK ID :" & pUser.SecureID & " PostBox: " & pb.displayName & " Postbox SafeID: " & pb.postboxSafeId, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
                        End Try
                    Next
                End If
                If gDebug AndAlso NumberOfPostboxes > 1 Then ptxtStatus += ".........." & "Number of Postboxes for User " & pUser.ID & " BRAK ID :" & pUser.SecureID & ":" & NumberOfPostboxes.ToString() & Environment.NewLine
            Next
        End If
        'logout
        Logout(pbeARestClient, userTokenSessionKey.Item1)
        If gDebug Then ptxtStatus += ".........." & "Processed " & NewMessages.Count.ToString() & " new messages for user " & pUser.ID & " Reprocessed:" & NoOfReprocessedBeAMessages.ToString() & Environment.NewLine
        ' Every inbox message should end either skipped as stored or saved now, and then moved, so
        ' skipped plus saved should equal moved. Example: 3 skipped and 2 saved but only 4 moved
        ' means one stored message was not moved, for instance because its move failed. The
        ' mismatch is logged and reported, but nothing is retried here.
        If TotalAlreadyProcessedMails + TotalMailSavedToDisk <> TotalMailCount Then
            ptxtStatus += ".........." & "Error. Moved Message Count " & TotalMailCount.ToString() & " not = Saved Messages Count." & TotalMailSavedToDisk.ToString() & " Ignored Message Count: " & TotalAlreadyProcessedMails.ToString() & " Some Messages may not be downloaded and saved " & Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception("Moved Message Count " & TotalMailCount.ToString() & " not = Saved Messages Count " & TotalMailSavedToDisk.ToString() & " Some Messages may not be downloaded and saved "), "", False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
        End If
        ' Reported once per run rather than per message. ResolveMessageReceived has already
        ' written each affected message ID to the status text.
        If _UnresolvedReceptionDates > 0 Then
            Dim reception_Dates_Message As String = "Unable to determine the beA reception date for " & _UnresolvedReceptionDates.ToString & " message(s) for user " & pUser.ID & ". Their document date has defaulted to the download date, so any Frist calculated from it will be wrong. This usually means bea.expert has changed the message metadata - see cManagerRapidUpdate log for the messageIDs and the raw receptionTime values."
            ptxtStatus += ".........." & reception_Dates_Message & Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception(reception_Dates_Message), "beA reception dates could not be determined", False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
        End If
        Return NewMessages
    End Function
    ''' <summary>
    ''' Fetches one message by ID with the session key and token, then hands it to SaveMessageEmail.
    ''' Throws when the service returns an error text, when the response has no message ID, or when
    ''' the save reports failure, so any return means a stored message. pReProcessingMessage is
    ''' passed through to the save and also tags the debug log line.
    ''' </summary>
    Public Function DownloadAndSaveMessage(pbeARestClient As RestClient, _beAApi As beAApi, pUser As User, pPostBoxDisplayName As String, pPostBoxSafeID As String, sessionKey As String, token As String, messageId As String, ByRef ptxtStatus As String, pReProcessingMessage As Boolean) As GetMessageResponse
        Dim messageResponse As GetMessageResponse = _beAApi.GetMessage(pbeARestClient, gbeA_bexIdent, sessionKey, token, messageId)
        ' String <> Nothing in VB is true only for a non-empty string, so an empty error field
        ' counts as no error.
        If messageResponse.error <> Nothing Then
            Throw New Exception(messageResponse.error & " " & messageId)
        End If
        If String.IsNullOrWhiteSpace(messageResponse.messageId) Then
            Throw New Exception("Unable to get message" & messageId)
        Else
            Dim saveResult = SaveMessageEmail(pUser, pPostBoxDisplayName, pPostBoxSafeID, messageResponse, ptxtStatus, pReProcessingMessage)
            If saveResult = False Then
                Throw New Exception("Unable to save message email" & messageId)
            Else
                If gDebug Then ptxtStatus += ".........." & "Message downloaded " & If(pReProcessingMessage = True, "***REPROCESSED*** ", "") & messageResponse.messageId & " " & messageResponse.decSubject & " " & messageResponse.metaData.referenceNumber & " " & messageResponse.metaData.referenceJustice & Environment.NewLine
            End If
        End If
        Return messageResponse
    End Function
    ''' <summary>
    ''' Writes the decrypted message as an .eml file under gSecureMailPath and creates or updates
    ''' its case document, keyed by the beA message ID. Returns True on success, and also when the
    ''' message is already stored and this is not a reprocessing run. Any exception is logged and
    ''' reported and yields False, which DownloadAndSaveMessage turns into an exception. A case is
    ''' linked only when exactly one distinct case is found from the message references; otherwise
    ''' CaseID stays 0.
    ''' </summary>
    Private Function SaveMessageEmail(pUser As User, pPostBoxDisplayName As String, pPostBoxSafeID As String, messageResponse As GetMessageResponse, ByRef ptxtStatus As String, pReProcessingMessage As Boolean) As Boolean
        Dim bSuccess As Boolean = False
        Try
            Dim cd As New CaseDocument
            cd.CaseID = 0
            'Leave a message that is already saved alone
            If Not pReProcessingMessage Then
                ' Reprocessing skips this check so the existing row is rewritten. Otherwise an
                ' existing row ends the save early with success, leaving the file and the row
                ' untouched.
                Dim existingDoc As New CaseDocument
                existingDoc.DocumentID = messageResponse.messageId
                existingDoc.CaseID = 0
                existingDoc.ID = 0
                existingDoc.Read(gConn)
                If existingDoc.ID <> 0 Then
                    ptxtStatus += ".........." & "Message already saved, leaving existing record alone. MessageID:" & messageResponse.messageId & " CaseDocumentID:" & existingDoc.ID.ToString() & " Status:" & existingDoc.Status & " Filename:" & existingDoc.Filename & Environment.NewLine
                    Return True
                End If
            End If
            'Find caseID
            Dim CaseList As List(Of CaseSearchResult)
            ' Both case searches pass a date range from two years before now up to now.
            Dim reqStartDate As Date = Now
            reqStartDate = reqStartDate.AddYears(-2)
            Dim StartDate As Date = New Date(reqStartDate.Ticks)
            Dim EndDate As Date = Now

            Try
                ' Searching runs only when the message carries our reference. Without one,
                ' CaseList stays Nothing and no case is linked.
                If Not String.IsNullOrWhiteSpace(messageResponse.metaData.referenceNumber) Then
                    ' The first search uses the court reference (referenceJustice) as its
                    ' search value; an empty one finds no case.
                    If Not String.IsNullOrWhiteSpace(messageResponse.metaData.referenceJustice) Then CaseList = GetCasesList(gConn, "",     ' Inventory Ref
                                                "",     ' MatterType
                                                "",     ' BrannchID
                                                "",     ' FeeEarnerID
                                                "",     ' ClientID
                                                "",     ' OpponentName
                                                "",     ' SearchText
                                                "",     ' Status
                                                "",     ' List type
                                                "",     ' DocSearchText
                                                "",      ' Prefix OurRef
                                                StartDate,
                                                EndDate,
                                                0,
                                                "",
                                                0,
                                                "",
                                                messageResponse.metaData.referenceJustice, False, 0)
                    ' Fallback when the court reference found nothing or was blank, in which case
                    ' CaseList is still Nothing. The part of our reference before the first slash
                    ' is used as the inventory reference, but only if it is numeric. Example:
                    ' "1234/22" searches inventory reference "1234", while "AB/22" runs no second
                    ' search.
                    If CaseList Is Nothing OrElse CaseList.Count() = 0 Then
                        Dim refNumberValues = messageResponse.metaData.referenceNumber.Split("/"c)
                        If (refNumberValues.Length > 0) AndAlso IsNumeric(refNumberValues(0)) Then
                            CaseList = GetCasesList(gConn, refNumberValues(0),     ' Inventory Ref
                                                "",     ' MatterType
                                                "",     ' BrannchID
                                                "",     ' FeeEarnerID
                                                "",     ' ClientID
                                                "",     ' OpponentName
                                                "",     ' SearchText
                                                "",     ' Status
                                                "",     ' List type
                                                "",     ' DocSearchText
                                                "",      ' Prefix OurRef
                                                StartDate,
                                                EndDate,
                                                0,
                                                "",
                                                0,
                                                "", "", False, 0)
                        End If
                    ElseIf Not CaseList Is Nothing AndAlso CaseList.Count() > 1 Then
                        ' Runs only when the first search returned more than one row. Grouping by
                        ' ID keeps the first row per case, so one case listed several times still
                        ' counts as a single match below.
                        CaseList = CaseList.GroupBy(Function(s) s.ID) _
                                                    .[Select](Function(s) s.[First]()).ToList()
                    End If
                End If
                ' Only a single match is linked. Two or more distinct cases, or none, leave CaseID
                ' at 0.
                If CaseList IsNot Nothing AndAlso CaseList.Count = 1 Then
                    cd.CaseID = CaseList(0).ID
                End If

            Catch ex As Exception
                ' A failed search is only logged to the status text. The message is still saved,
                ' without a case.
                ptxtStatus += ".........." & "Error Finding Case" & messageResponse.messageId.ToString() & " " & messageResponse.metaData.referenceJustice & " " & messageResponse.metaData.referenceNumber & ex.Message & Environment.NewLine
                ptxtStatus += ex.StackTrace & Environment.NewLine
            End Try


            ' The .eml is built from the decrypted beA fields. Sender and addressees carry names
            ' only, with empty mail addresses. The sender's safe ID is stored on the case document
            ' further down.
            Dim cManagerSecureMessage = New MimeMessage()
            'sender to
            cManagerSecureMessage.From.Add(New MailboxAddress(messageResponse.metaData.sender.name, ""))
            If messageResponse.metaData.addressees IsNot Nothing Then
                For Each addressee In messageResponse.metaData.addressees
                    cManagerSecureMessage.[To].Add(New MailboxAddress(addressee.name, ""))
                Next
            End If
            'created date
            cManagerSecureMessage.Date = messageResponse.metaData.created
            'Build Message Body
            Dim builder = New BodyBuilder()
            'Message Subject
            If messageResponse.decMessage Is Nothing Then
                ' Without a decrypted message object, the subject falls back to decSubject and the
                ' body is empty. The If(x Is Nothing, "", x) forms keep Nothing out of the MIME
                ' subject and body.
                cManagerSecureMessage.Subject = If(messageResponse.decSubject Is Nothing, "", messageResponse.decSubject).ToString
                builder.HtmlBody = ""
            Else
                cManagerSecureMessage.Subject = If(messageResponse.decMessage.messageSubject Is Nothing, "", messageResponse.decMessage.messageSubject).ToString
                'HTML Body
                builder.HtmlBody = If(messageResponse.decMessage.messageBody Is Nothing, "", messageResponse.decMessage.messageBody).ToString
            End If

            'Urgent mail
            If messageResponse.metaData.urgent = "True" Then
                cd.Urgent = True
                cManagerSecureMessage.Importance = MimeKit.MessageImportance.High
                cManagerSecureMessage.Priority = MimeKit.MessagePriority.Urgent
            Else
                cd.Urgent = False
                cManagerSecureMessage.Importance = MimeKit.MessageImportance.Normal
                cManagerSecureMessage.Priority = MimeKit.MessagePriority.Normal
            End If
            'Message Attachments
            For Each att In messageResponse.decryptedAttachments
                ' Each decrypted attachment is added with its name and raw bytes, and MimeKit
                ' picks the MIME type from the file name. A Nothing attachment list throws, which
                ' the outer catch turns into a failed save.
                builder.Attachments.Add(att.name, att.data)
            Next
            'Pass HTML body
            cManagerSecureMessage.Body = builder.ToMessageBody
            'Price Message File Name
            Dim fileEml As String = String.Format("{0}\{1}.eml", gSecureMailPath, messageResponse.messageId.ToString())
            Dim fiEml As FileInfo
            fiEml = New FileInfo(fileEml)
            'Save Email 
            cManagerSecureMessage.WriteTo(fileEml)
            ' The existence check turns a missing file into an exception, so no case document is
            ' written for it.
            If Not File.Exists(fileEml) Then
                Throw New Exception("Message file not created " & fileEml & messageResponse.messageId & " " & messageResponse.decSubject & " " & messageResponse.metaData.referenceNumber & " " & messageResponse.metaData.referenceJustice & Environment.NewLine)
            Else
                If gDebug Then ptxtStatus += ".........." & "Message File created " & fileEml & " MessageID:" & messageResponse.messageId & " " & messageResponse.decSubject & " " & messageResponse.metaData.referenceNumber & " " & messageResponse.metaData.referenceJustice & Environment.NewLine
            End If

            'Save to cManager
            cd.Filename = fiEml.Name
            cd.DocumentID = messageResponse.messageId
            ' Receipts are messages whose structure type starts with EEB. They get subtype BEA_EEB
            ' and a description built from the accept or reject data. An accepted receipt appends
            ' its acceptance time. A rejected one appends the CharValue of the parameter with code
            ' 200024 whose ID equals the reject code, then the reject reason; ?. gives Nothing
            ' when no parameter matches, which concatenates as empty. Other messages store their
            ' eebID as the description.
            If messageResponse.metaData.messageStructureType.StartsWith("EEB") Then
                cd.SubType = "BEA_EEB"
                cd.Description = messageResponse.metaData.messageStructureType
                If messageResponse.eebAccepted = True Then
                    cd.Description += ". Empfangsbestaetigung " & messageResponse.acceptedOn
                Else
                    cd.Description += ". Stoerungsmeldung "
                    cd.Description += gParameters.FirstOrDefault(Function(p) p.Code = 200024 AndAlso p.ID = messageResponse.rejectCode)?.CharValue & " "
                    cd.Description += "StoerungsGrund " & messageResponse.rejectReason
                End If
            Else
                cd.Description = messageResponse.eebID
            End If
            cd.Type = "SECUREMAIL"
            cd.Title = cManagerSecureMessage.Subject
            ' ResolveMessageReceived returns Date.MinValue when no source date can be read, and
            ' counts that case for the end-of-run report.
            cd.Timestamp = ResolveMessageReceived(messageResponse, ptxtStatus)
            cd.Status = "Downloaded"

            ' A receipt requirement is matched only on the exact lower-case text "true".
            If messageResponse.metaData.eebAngefordert = "true" Then
                cd.ReceiptRequired = True
            Else
                cd.ReceiptRequired = False
            End If
            'Sender ID is Sender's beA Identifier
            cd.SenderID = messageResponse.metaData.sender.safeId
            cd.Sender = messageResponse.metaData.sender.name
            'Recipient ID is the FE's or CMS user's beA Identifier
            cd.RecipientID = pPostBoxSafeID
            cd.Recipient = pPostBoxDisplayName
            cd.OurRef = messageResponse.metaData.referenceNumber
            cd.YourRef = messageResponse.metaData.referenceJustice
            ' Files the document under the user whose SecureID equals this postbox's safe ID, so a
            ' postbox that belongs to another user is assigned to that user. Otherwise it is filed
            ' under the user being processed.
            cd.FeeEarnerID = GetUserIDFromSecureID(pPostBoxSafeID, pUser.ID)
            cd.LastUpdatedUser = "SYSTEM"
            cd.AddUpdateByDocumentID(gConn)

            bSuccess = True
        Catch ex As Exception
            ptxtStatus += ".........." & "Error Saving bea Mail " & ex.Message & Environment.NewLine
            ptxtStatus += ex.StackTrace & Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Saving bea Mail  " & messageResponse.messageId, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
            bSuccess = False
        End Try
        Return (bSuccess)
    End Function

    ''' <summary>
    ''' Maps a postbox safe ID to the ID of the first user in gAllUsers with that SecureID,
    ''' comparing trimmed values without regard to case, so " ABC " matches "abc". A blank safe ID,
    ''' no match, a missing user list or any exception all fall back to pCurrentUserID.
    ''' </summary>
    Public Function GetUserIDFromSecureID(pPostBoxSafeID As String, pCurrentUserID As String) As String
        Try
            If String.IsNullOrWhiteSpace(pPostBoxSafeID) Then Return (pCurrentUserID)

            If Not gAllUsers Is Nothing Then
                For Each u In gAllUsers
                    If Not String.IsNullOrWhiteSpace(u.SecureID) AndAlso String.Equals(u.SecureID.Trim(), pPostBoxSafeID.Trim(), StringComparison.OrdinalIgnoreCase) Then
                        Return (u.ID)
                    End If
                Next
            End If
        Catch ex As Exception
        End Try

        Return (pCurrentUserID)
    End Function

    ' ------------------------------------------------------------------------------------
    ' Work out the reception date of a beA message.
    '
    ' Sources are checked in order:
    '   1. receptionTime (date text or unix epoch)
    '   2. zugegangen
    '   3. created
    ' If none of them is available the date is left to default to the download date.
    ' ------------------------------------------------------------------------------------
    Private Function ResolveMessageReceived(messageResponse As GetMessageResponse, ByRef ptxtStatus As String) As Date
        ' Exact formats, tried fourth after the culture-based parses. They cover ISO-style text
        ' with or without fractions and offsets, date and time separated by a space, and German
        ' day.month.year with two-digit parts.
        Dim isoFormats() As String = New String() {
            "yyyy-MM-ddTHH:mm:ss.fffffffzzz",
            "yyyy-MM-ddTHH:mm:ss.fffzzz",
            "yyyy-MM-ddTHH:mm:sszzz",
            "yyyy-MM-ddTHH:mm:ss.fffZ",
            "yyyy-MM-ddTHH:mm:ssZ",
            "yyyy-MM-ddTHH:mm:ss.fff",
            "yyyy-MM-ddTHH:mm:ss",
            "yyyy-MM-dd HH:mm:ss.fff",
            "yyyy-MM-dd HH:mm:ss",
            "yyyy-MM-dd",
            "dd.MM.yyyy HH:mm:ss",
            "dd.MM.yyyy HH:mm",
            "dd.MM.yyyy"
        }
        ' If(x, "") turns a Nothing receptionTime into an empty string before trimming, so a
        ' missing value falls through to the metadata dates.
        Dim rawReceptionTime As String = If(messageResponse.metaData.receptionTime, "").Trim()

        If rawReceptionTime.Length > 0 Then
            Dim parsedDateTime As Date
            ' Day.month.year text is read in German order first. Other text is tried with
            ' invariant culture before de-DE.
            If Date.TryParseExact(rawReceptionTime, New String() {"d.M.yyyy H:mm:ss", "d.M.yyyy H:mm", "d.M.yyyy"}, CultureInfo.InvariantCulture, DateTimeStyles.AssumeLocal, parsedDateTime) Then
                Return parsedDateTime
            End If
            ' Invariant parsing runs before the ISO list, so most ISO text is taken here. With
            ' DateTimeStyles.None, text with an offset is converted to local time, and text
            ' without one comes back with an unspecified kind.
            If Date.TryParse(rawReceptionTime, CultureInfo.InvariantCulture, DateTimeStyles.None, parsedDateTime) Then
                Return parsedDateTime
            End If
            If Date.TryParse(rawReceptionTime, New CultureInfo("de-DE"), DateTimeStyles.None, parsedDateTime) Then
                Return parsedDateTime
            End If
            If Date.TryParseExact(rawReceptionTime, isoFormats, CultureInfo.InvariantCulture, DateTimeStyles.AssumeLocal, parsedDateTime) Then
                Return parsedDateTime
            End If
            ' Pure unix epoch (seconds, or milliseconds when absurdly large)
            Dim unixEpoch As Long
            ' Digits-only text is read as unix time. Values above 100000000000 are taken as
            ' milliseconds and smaller ones as seconds, so a 10-digit value such as 1700000000 is
            ' seconds and a 13-digit value is milliseconds. Either result is converted from UTC to
            ' local time. Zero or negative values fall through to the metadata dates.
            If Long.TryParse(rawReceptionTime, NumberStyles.Integer, CultureInfo.InvariantCulture, unixEpoch) _
                AndAlso unixEpoch > 0 Then
                Dim epochStart As New Date(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)
                Return If(unixEpoch > 100000000000L, epochStart.AddMilliseconds(unixEpoch).ToLocalTime(),
                                                     epochStart.AddSeconds(unixEpoch).ToLocalTime())
            End If
        End If

        ' Date.MinValue marks an unset metadata date, so only a real value is returned.
        If messageResponse.metaData.zugegangen > Date.MinValue Then
            Return messageResponse.metaData.zugegangen
        End If
        If messageResponse.metaData.created > Date.MinValue Then
            Return messageResponse.metaData.created
        End If

        ' Unable to find Reception Date - it will default to the download date
        _UnresolvedReceptionDates += 1
        ptxtStatus += ".........." & "Unable to determine the beA reception date for message " & messageResponse.messageId _
                      & ". receptionTime was '" & rawReceptionTime & "', zugegangen and created were both empty. The document date will default to the download date." & Environment.NewLine
        Return Date.MinValue
    End Function

    ''' <summary>
    ''' Queues a receipt reply (EEB) to an incoming beA message as an outgoing Outbox record, which
    ''' SendMessageFromOutboxForUser sends later. Accept and reject differ only in the body text and
    ''' in whether a reject code and narrative are stored. The recipient type comes from the
    ''' organisation found by the recipient's secure ID. On success the new record ID goes to
    ''' pAddedbeAMessageID and True is returned. Any exception is reported and gives False.
    ''' </summary>
    Public Function SaveEEBReceiptToOutbox(pCaseID As Integer, pUser As User, pbeAMessageID As String, pEebID As String, pEEBRecipientID As String,
                                    pEEBRecipientName As String, pAcceptMessage As Boolean, pRejectReasonCode As String, pRejectReason As String, pRejectNarrative As String,
                                    pSubject As String, pOurRef As String, pYourRef As String, pMessageReceived As Date, ByRef pAddedbeAMessageID As Integer) As Boolean
        Dim bSuccess As Boolean = False
        Try
            'Create New message record
            Dim bm As New beaMessage
            bm.ID = 0
            bm.OutgoingMessage = True
            bm.CaseID = pCaseID
            bm.Status = "Outbox"
            bm.SenderID = pUser.SecureID
            bm.UserID = pUser.ID
            bm.SaveToDrafts = False
            ' gTestSystem selects the test message type; otherwise a general message type is used.
            ' SaveMessageToOutbox makes the same choice.
            If gTestSystem Then
                bm.MessageType = "TESTNACHRICHT"
            Else
                bm.MessageType = "ALLGEMEINE_NACHRICHT"
            End If
            ' The subject is "RE ", then the original subject, then the received date as
            ' day.month.year.
            bm.Subject = "RE " & pSubject & " " & pMessageReceived.ToString("dd.MM.yyyy")
            bm.OurRef = pOurRef
            bm.YourRef = pYourRef
            If pAcceptMessage = True Then
                bm.MessageBody = "Empfangsbekenntnis Rückantwort zu " & pSubject.Trim() & " " & pMessageReceived.ToString("dd.MM.yyyy 0000:00")
            Else
                bm.MessageBody = "Ablehnung der Empfangsantwort zu " & pSubject.Trim() & " " & pMessageReceived.ToString("dd.MM.yyyy 0000:00") & Environment.NewLine & pRejectReason & ". " & pRejectNarrative
            End If
            bm.Urgent = False
            bm.EEBRequired = False
            bm.Is_EEB = True
            bm.EEBID = pEebID
            bm.EEBOriginMessageID = pbeAMessageID
            bm.EEBAccept = pAcceptMessage
            ' For an accepted receipt the reject code and narrative are blanked. The stored reject
            ' reason is the narrative, while pRejectReason appears only in the rejection body.
            bm.EEBRejectCode = If(pAcceptMessage = True, "", pRejectReasonCode)
            bm.EEBRejectReason = If(pAcceptMessage = True, "", pRejectNarrative)
            bm.xj = False
            bm.Recipients = New List(Of beAMessageRecipient)
            Dim mr As New beAMessageRecipient
            mr.RecipientID = pEEBRecipientID
            mr.RecipientName = pEEBRecipientName
            Dim o As New SOLMELIN.Org With {.SecureID = pEEBRecipientID}
            ' The organisation's Entity becomes the recipient type, which GetMessageConfirmations
            ' later compares with "Court".
            Dim oDetails As BasicOrgDetails = o.GetOrgDetails(gConn, True)
            mr.RecipientType = oDetails.Entity
            bm.Recipients.Add(mr)
            bm.Attachments = New List(Of beAMessageAttachment)
            bm.AddUpdate(gConn, pUser.ID)
            pAddedbeAMessageID = bm.ID
            bSuccess = True
        Catch ex As Exception
            bSuccess = False
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, pCaseID.ToString() & "||||" & pbeAMessageID, gDebug, True, gUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
        End Try
        Return bSuccess
    End Function

    ''' <summary>
    ''' Queues an ordinary outgoing message with its recipients and attachment list.
    ''' pPendForApproval stores it as PendApprov instead of Outbox. pSaveNotSend is stored as
    ''' SaveToDrafts, which makes SendBeAMessage call SaveMessage instead of SendMessage. Non-Latin
    ''' characters are replaced by spaces in the subject and references and by hyphens in attachment
    ''' names. Returns True with the new ID in pAddedbeAMessageID, or False after reporting any
    ''' exception.
    ''' </summary>
    Public Function SaveMessageToOutbox(pCaseID As Integer, pSaveNotSend As Boolean, pUser As User, pRecipients As List(Of String),
                                   pSubject As String, pOurRef As String, pYourRef As String, pUrgent As Boolean,
                                   pEEBRequired As Boolean, pBody As String, pAttachmentFiles As List(Of SOLMELIN.beA.Classes.Attachment), Optional ByRef pAddedbeAMessageID As Integer = 0, Optional pPendForApproval As Boolean = False, Optional pDueDate As Date = Nothing) As Boolean
        Dim bSuccess As Boolean = False
        Dim su As New StringUtils
        Try
            'Create New message record
            Dim bm As New beaMessage
            bm.ID = 0
            bm.OutgoingMessage = True
            bm.CaseID = pCaseID
            If pPendForApproval = True Then
                bm.Status = "PendApprov"
            Else
                bm.Status = "Outbox"
            End If
            bm.SenderID = pUser.SecureID
            bm.UserID = pUser.ID
            bm.SaveToDrafts = pSaveNotSend
            If gTestSystem Then
                bm.MessageType = "TESTNACHRICHT"
            Else
                bm.MessageType = "ALLGEMEINE_NACHRICHT"
            End If
            bm.Subject = su.ReplaceNonLatinCharacters(pSubject, " ")
            bm.OurRef = su.ReplaceNonLatinCharacters(pOurRef, " ")
            bm.YourRef = su.ReplaceNonLatinCharacters(pYourRef, " ")
            bm.MessageBody = pBody
            bm.Urgent = pUrgent
            bm.EEBRequired = pEEBRequired
            bm.Is_EEB = False
            bm.EEBID = ""
            bm.EEBAccept = False
            bm.EEBRejectCode = ""
            bm.EEBRejectReason = ""
            ' xj is set for ordinary messages and cleared for receipt replies. The send step
            ' passes the flag unchanged into the request.
            bm.xj = True
            'Recipients List
            bm.Recipients = New List(Of beAMessageRecipient)
            ' Each recipient entry is a display string. The name sits between the first " - " and
            ' either " - (Ref : " or " || ", the safe ID sits between " || " and " ## ", and the
            ' type follows " ## ". Example: "P - Name - (Ref : 7) || S1 ## Court" gives name
            ' "Name", ID "S1" and type "Court". A string without the " || " or " ## " marker makes
            ' Substring throw, which fails the whole save.
            For Each r In pRecipients
                Dim mr As New beAMessageRecipient
                mr.RecipientID = r.Substring(r.IndexOf(" || ") + 4, r.IndexOf(" ## ") - (r.IndexOf(" || ") + 4))
                mr.RecipientType = r.Substring(r.IndexOf(" ## ") + 4)
                If r.IndexOf(" - (Ref : ") <> -1 Then
                    mr.RecipientName = r.Substring(0, r.IndexOf(" - (Ref : "))
                    ' The index is taken from the full string. That works because the first " - "
                    ' lies inside the prefix just cut.
                    mr.RecipientName = mr.RecipientName.Substring(r.IndexOf(" - ") + 3).Trim()
                Else
                    mr.RecipientName = r.Substring(0, r.IndexOf(" || "))
                    mr.RecipientName = mr.RecipientName.Substring(r.IndexOf(" - ") + 3).Trim()
                End If
                bm.Recipients.Add(mr)
            Next
            'Attachments List
            bm.Attachments = New List(Of beAMessageAttachment)
            'Create Outbox Folder
            Dim sOutboxPath As String = gSecureMailPath & "\Outbox\" & pCaseID.ToString() & "_" & Now.ToString("yyMMddHHmmss")
            If Not Directory.Exists(sOutboxPath) Then
                Directory.CreateDirectory(sOutboxPath)
            End If
            For Each a In pAttachmentFiles
                Dim bma As New beAMessageAttachment
                bma.AttachmentType = a.Type
                bma.AttachmentFileName = su.ReplaceNonLatinCharacters(a.Name, "-")
                bma.AttachmentFullFileName = a.FullFileName
                bm.Attachments.Add(bma)
            Next
            bm.DueDate = pDueDate
            bm.AddUpdate(gConn, pUser.ID)
            pAddedbeAMessageID = bm.ID
            bSuccess = True
        Catch ex As Exception
            bSuccess = False
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", gDebug, True, gUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
        End Try
        Return bSuccess
    End Function

    ' ----------------------------------------------------------------
    ' Send email messages that are in the Outbox to their recipients
    '---------------------- ------------------------------------------
    Public Function SendMessageFromOutboxForUser(pbeARestClient As RestClient, pBatchMode As Boolean, pUser As User, ByRef ptxtStatus As System.Windows.Forms.TextBox, pUserMessagesToSend As List(Of beaMessage), pUNC As String) As Integer
        ' Names the item being processed for the outer error report. It starts as the user ID so a
        ' login failure is attributed to the user.
        Dim ErrorCurrentItem As String = pUser.ID
        Dim SuccessCount As Integer = 0
        Try

            Dim userTokenSessionKey = BeALoginAndGetSessionKey(pbeARestClient, pUser)

            For Each oMessage In pUserMessagesToSend
                Try
                    'send pending messages
                    If gDebug Then ptxtStatus.Text += DateTime.Now.ToLongTimeString & " Sending beA message ........... Case ID : " & oMessage.CaseID.ToString() & " Message ID" & oMessage.ID.ToString() & " Subject:" & oMessage.Subject

                    ErrorCurrentItem = "Case ID : " & oMessage.CaseID.ToString() & " Message ID" & oMessage.ID.ToString()
                    If oMessage.Recipients Is Nothing OrElse oMessage.Recipients.Count = 0 Then
                        ptxtStatus.Text += Environment.NewLine
                        Throw New Exception("No Recipient specified for message")
                    End If
                    If gDebug Then ptxtStatus.Text += " Recipient:" & oMessage.Recipients(0).RecipientName & Environment.NewLine
                    'Lock Message
                    If oMessage.TryLock(gConn, "BatchUser") < 0 Then
                        ' A negative TryLock result means the lock was not obtained, so the
                        ' message is left for a later run.
                        ptxtStatus.Text += DateTime.Now.ToLongTimeString & "  Message Locked.  Case ID : " & oMessage.CaseID.ToString() & " Message ID" & oMessage.ID.ToString() & " Subject:" & oMessage.Subject & " Recipient:" & oMessage.Recipients(0).RecipientName & Environment.NewLine
                        Continue For
                    End If

                    ' Only Outbox and Failed records are sent, and others are unlocked and
                    ' skipped. Because Failed is allowed, earlier failures are retried on later
                    ' runs.
                    If Not (oMessage.Status = "Outbox" Or oMessage.Status = "Failed") Then
                        ptxtStatus.Text += DateTime.Now.ToLongTimeString & "  Message Status not Locked or Failed. Current DB Status:" & oMessage.Status & "  Case ID : " & oMessage.CaseID.ToString() & " Message ID" & oMessage.ID.ToString() & " Subject:" & oMessage.Subject & " Recipient:" & oMessage.Recipients(0).RecipientName & Environment.NewLine
                        oMessage.UnLock(gConn)
                        Continue For
                    End If

                    Dim recipients = New List(Of String)
                    ' Only the first recipient is sent. The copies made by
                    ' CopyMultipleRecipientMessages cover the other recipients.
                    recipients.Add(oMessage.Recipients(0).RecipientID)
                    Dim objmessageinfo As New SOLMELIN.beA.Messageinfo
                    objmessageinfo.betreff = oMessage.Subject
                    objmessageinfo.aktz_sender = oMessage.OurRef
                    objmessageinfo.aktz_rcv = oMessage.YourRef
                    objmessageinfo.msg_text = oMessage.MessageBody
                    objmessageinfo.dringend = oMessage.Urgent
                    objmessageinfo.pruefen = False
                    objmessageinfo.receivers = recipients
                    objmessageinfo.attachments = New List(Of String)()

                    ' For a receipt reply, is_eeb and is_eeb_response are both set from Is_EEB.
                    ' The originating message ID links the reply to the message it answers;
                    ' without that ID the reply is still sent.
                    objmessageinfo.is_eeb = oMessage.Is_EEB
                    objmessageinfo.is_eeb_response = oMessage.Is_EEB
                    objmessageinfo.eeb_fremdid = oMessage.EEBID
                    If oMessage.Is_EEB = True Then
                        If String.IsNullOrWhiteSpace(oMessage.EEBOriginMessageID) Then
                            'This shouldn't happen
                            ptxtStatus.Text += DateTime.Now.ToLongTimeString & "  EEB reply has no origin beA message ID, sending without eeb_messageid_origin. Case ID : " & oMessage.CaseID.ToString() & " Message ID" & oMessage.ID.ToString() & " EEB ID:" & oMessage.EEBID & Environment.NewLine
                        Else
                            objmessageinfo.eeb_messageid_origin = oMessage.EEBOriginMessageID
                        End If
                    End If
                    objmessageinfo.eeb_date = ""
                    objmessageinfo.verfahrensgegenstand = ""
                    objmessageinfo.eeb_erforderlich = oMessage.EEBRequired.GetValueOrDefault()
                    objmessageinfo.eeb_accept = oMessage.EEBAccept.GetValueOrDefault()
                    objmessageinfo.xj = oMessage.xj
                    objmessageinfo.nachrichten_typ = oMessage.MessageType

                    'versioning 2
                    objmessageinfo.xj_version3 = True
                    objmessageinfo.eeb_reject_code = oMessage.EEBRejectCode
                    objmessageinfo.eeb_reject_grund = oMessage.EEBRejectReason

                    Dim objattachments As New List(Of SOLMELIN.beA.attachment)()
                    Dim strErrorMessage As String = ""
                    Dim returbeAMessageID As String = ""
                    For Each att As beAMessageAttachment In oMessage.Attachments
                        ' A drive-letter path is rewritten onto the pUNC share, so "X:\dir\f.pdf"
                        ' becomes pUNC followed by "\dir\f.pdf". A missing file raises an alert
                        ' for the fee earner, and an empty file is dropped. Either case sets the
                        ' error text, which blocks the send and marks the message failed.
                        If att.AttachmentFullFileName.Substring(1, 1) = ":" Then
                            att.AttachmentFullFileName = pUNC & att.AttachmentFullFileName.Substring(2)
                        End If
                        If File.Exists(att.AttachmentFullFileName) Then
                            Dim a As New SOLMELIN.beA.attachment
                            a.att_type = att.AttachmentType
                            a.name = att.AttachmentFileName
                            objmessageinfo.attachments.Add(a.name)
                            Dim f As Byte() = NorteVo.FileUtils.ReadFileIntoBytes(att.AttachmentFullFileName)
                            ' Code page 28591 (ISO-8859-1) maps each byte to the character with
                            ' the same value, so each byte becomes exactly one character of the
                            ' string.
                            a.data = System.Text.Encoding.GetEncoding(28591).GetString(f)
                            ' The size in KB is the byte count divided by 1024, so 2048 bytes
                            ' gives 2.
                            a.sizeKB = f.Length / 1024
                            If f.Length = 0 Then
                                oMessage.StatusMessage = "Attachment File Empty:" & att.AttachmentFileName
                                strErrorMessage = oMessage.StatusMessage
                            Else
                                objattachments.Add(a)
                            End If
                        Else
                            AddAlertForFeeEarner(oMessage.CaseID, oMessage.UserID, "beA Message Not Sent", "beA message send failed as attachment not found. Please restore attachment to the original location. Attachment:" & att.AttachmentFileName & "Recipient:" & oMessage.Recipients(0).RecipientName & " Reference: " & oMessage.YourRef)
                            oMessage.StatusMessage = "Attachment File Not Found:" & att.AttachmentFileName
                            strErrorMessage = oMessage.StatusMessage
                        End If
                    Next
                    ' The send is skipped once an attachment problem has set strErrorMessage.
                    ' SendBeAMessage fills returbeAMessageID on success and strErrorMessage on
                    ' failure, both through ByRef.
                    If strErrorMessage = "" AndAlso SendBeAMessage(pbeARestClient, userTokenSessionKey, pBatchMode, ptxtStatus, oMessage.ID, oMessage.SaveToDrafts, pUser, objmessageinfo, objattachments, returbeAMessageID, strErrorMessage) Then
                        oMessage.SendDateTime = Now
                        oMessage.beAMessageID = returbeAMessageID
                        oMessage.RetryCount = 0
                        ' RetryCount is reset on acceptance so the confirmation retries in
                        ' GetMessageConfirmations start counting from zero.
                        oMessage.MarkAsSending(gConn, "BatchUser", oMessage.beAMessageID, gMinutesPerUnit)
                        SuccessCount = SuccessCount + 1
                    End If
                    ' The error text from SendBeAMessage is the exception message, which embeds
                    ' the service's own error. When it says a receipt was already answered, beA
                    ' refuses a second reply, so the record is confirmed and set to Sent rather
                    ' than failing again on every run. Any other error marks it Failed with
                    ' RetryCount raised.
                    If strErrorMessage <> "" Then
                        'Mark as Sent if message failed because it's been sent multiple times
                        If strErrorMessage.Contains("has already been answered. It is not permitted to send multiple eeb replies.</faultstring>") Then
                            oMessage.SendDateTime = Now
                            oMessage.MarkAsConfirmed(gConn, "BatchUser", gMinutesPerUnit)
                            oMessage.MarkAsStatus(gConn, "Sent", "beA error 0152: EEB already answered - treated as sent", "BatchUser", gMinutesPerUnit)
                            ptxtStatus.Text += DateTime.Now.ToLongTimeString & "  beA error 0152 (EEB already answered) - marked as sent. Case ID : " & oMessage.CaseID.ToString() & " Message ID" & oMessage.ID.ToString() & " EEB ID:" & oMessage.EEBID & " Origin beA message ID:" & oMessage.EEBOriginMessageID & Environment.NewLine
                        Else
                            oMessage.SendDateTime = Now
                            oMessage.StatusMessage = strErrorMessage
                            oMessage.RetryCount += 1
                            oMessage.MarkAsFailed(gConn, "BatchUser", gMinutesPerUnit)
                        End If
                    End If
                Catch ex As Exception
                    ptxtStatus.Text += "..........An Error has occurred " & ex.Message & Environment.NewLine
                    ptxtStatus.Text += ex.StackTrace & Environment.NewLine
                    NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Sending beA Message.  ID: " & oMessage.ID.ToString() & "  bea Message ID:" & oMessage.beAMessageID, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
                    ' An unexpected exception for one message marks that message failed with the
                    ' exception text, and the batch continues with the next message.
                    oMessage.SendDateTime = Now
                    oMessage.StatusMessage = ex.Message
                    oMessage.RetryCount += 1
                    oMessage.MarkAsFailed(gConn, "BatchUser", gMinutesPerUnit)
                End Try
            Next
            'logout
            Logout(pbeARestClient, userTokenSessionKey.Item1)

        Catch ex As Exception
            ' In batch mode the error goes to the status box and is reported as BatchUser.
            ' Otherwise it is reported against gUser.
            If pBatchMode Then
                ptxtStatus.Text += "Error Sending Bea Messages" & Environment.NewLine
                ptxtStatus.Text += ex.Message & Environment.NewLine
                ptxtStatus.Text += ex.StackTrace & Environment.NewLine
                NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Sending Bea Messages " & ErrorCurrentItem, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
            Else
                NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", gDebug, True, gUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
            End If
        End Try
        Return SuccessCount
    End Function

    ''' <summary>
    ''' Expands a batch so every message has one real recipient. For each extra recipient with a
    ''' non-empty ID, a copy is stored: a JSON round trip gives an independent object, the IDs are
    ''' zeroed, OriginalID points at the source, the lock is cleared and the attachments are copied.
    ''' Example: one message to A, B and C yields the original (A plus two blank slots) and two
    ''' copies addressed to B and C. Any exception returns an empty list, so nothing is sent in that
    ''' run.
    ''' </summary>
    Public Function CopyMultipleRecipientMessages(pUser As User, ByRef ptxtStatus As System.Windows.Forms.TextBox, pUserMessagesToSend As List(Of beaMessage)) As List(Of beaMessage)
        Dim ExtendedMessagesToSend As New List(Of beaMessage)
        Try
            For Each m In pUserMessagesToSend
                'Add the first message back into list.
                ExtendedMessagesToSend.Add(m)
                If m.Recipients.Count > 1 Then
                    For i = 1 To m.Recipients.Count - 1
                        If m.Recipients(i).RecipientID <> "" Then
                            Dim NewMessage As New beaMessage
                            NewMessage = JsonConvert.DeserializeObject(Of beaMessage)(JsonConvert.SerializeObject(m))
                            NewMessage.ID = 0
                            NewMessage.OriginalID = m.ID
                            NewMessage.Recipients = New List(Of beAMessageRecipient)
                            NewMessage.Recipients.Add(JsonConvert.DeserializeObject(Of beAMessageRecipient)(JsonConvert.SerializeObject(m.Recipients(i))))
                            ' Recipient and attachment IDs are zeroed together with the message
                            ' ID, so none of the copy's rows carry the source's IDs.
                            NewMessage.Recipients(0).ID = 0
                            NewMessage.Recipients(0).MessageID = 0
                            'Unlock new message
                            NewMessage.LockUser = Nothing
                            'copy attachments
                            NewMessage.Attachments = New List(Of beAMessageAttachment)
                            For Each a In m.Attachments
                                NewMessage.Attachments.Add(JsonConvert.DeserializeObject(Of beAMessageAttachment)(JsonConvert.SerializeObject(a)))
                            Next
                            For Each a In NewMessage.Attachments
                                a.ID = 0
                                a.MessageID = 0
                            Next
                            ' The copy is saved at once so it has its own ID before it is sent.
                            NewMessage.AddUpdate(gConn, pUser.ID)
                            ExtendedMessagesToSend.Add(NewMessage)
                        End If
                    Next
                End If
            Next
            'Remove recipients from original message
            For Each m In ExtendedMessagesToSend
                ' Extra recipient slots are blanked, not removed, and the message is saved. Copies
                ' hold exactly one slot, so only sources pass this test. Empty IDs are skipped at
                ' the copy step, which keeps a later run from copying the same recipients again.
                If m.Recipients.Count > 1 Then
                    For i = 1 To m.Recipients.Count - 1
                        m.Recipients(i).RecipientName = ""
                        m.Recipients(i).RecipientID = ""
                        m.Recipients(i).RecipientType = ""
                    Next
                    m.AddUpdate(gConn, pUser.ID)
                End If
            Next
        Catch ex As Exception
            ptxtStatus.Text += "Error copying multiple Bea Recipient Messages" & Environment.NewLine
            ptxtStatus.Text += ex.Message & Environment.NewLine
            ptxtStatus.Text += ex.StackTrace & Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Sending Bea Messages ", False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
            ExtendedMessagesToSend = New List(Of beaMessage)
        End Try

        Return ExtendedMessagesToSend
    End Function
    ''' <summary>
    ''' Hands one message to beA. InitMessage, given the token, the sender's safe ID and the session
    ''' key, returns a message token. Then either SaveMessage runs for drafts, or SendMessage runs
    ''' followed by SendMessageValidation, whose response must carry the final beA message ID. On a
    ''' response error, CleanupMessage is called with the message token. The caught exception text
    ''' then becomes pErrorMessage. strToken only gathers breadcrumbs for the batch log. Returns
    ''' True only when beA accepted the message.
    ''' </summary>
    Private Function SendBeAMessage(pbeARestClient As RestClient, pUserTokenSessionKey As (String, String), pBatchMode As Boolean, ByRef ptxtStatus As System.Windows.Forms.TextBox, pMessageID As Integer, pSaveNotSend As Boolean, pUser As User, pMessageInfo As SOLMELIN.beA.Messageinfo, attachments As List(Of SOLMELIN.beA.attachment), ByRef pbeAMessageID As String, ByRef pErrorMessage As String) As Boolean
        Dim blnApproved As Boolean = False
        Dim strToken As String = ""
        Try
            Dim responseInit As MessageInitResponse = _beAApi.InitMessage(pbeARestClient, gbeA_bexIdent, pUserTokenSessionKey.Item1, pUser.SecureID, pMessageInfo, pUserTokenSessionKey.Item2)
            'SendMessageResponse
            Dim sendMessageResponse As SendMessageResponse = Nothing
            'SaveMessageResponse
            Dim saveMessageResponse As BasicResponse = Nothing
            ' Without a message token nothing can be saved or sent, so an empty token throws
            ' straight away.
            If Not String.IsNullOrWhiteSpace(responseInit.messageToken) Then
                'send Message
                Try
                    ' These checks only add notes to strToken for the log and never stop the send.
                    If responseInit Is Nothing Then
                        strToken = strToken & "||initMessage response is empty"
                    Else
                        If responseInit.messageToken Is Nothing Then
                            strToken = strToken & "||initMessage response.messageToken is empty"
                        End If
                        If responseInit.key Is Nothing Then
                            strToken = strToken & "||initMessage response.key is empty"
                        End If
                        If responseInit.key.value Is Nothing Then
                            strToken = strToken & "||initMessage response.key.value is empty"
                        End If
                    End If
                Catch exTc1 As Exception

                End Try

                If pSaveNotSend = True Then
                    saveMessageResponse = _beAApi.SaveMessage(pbeARestClient, gbeA_bexIdent, pMessageInfo, attachments, responseInit)
                Else
                    sendMessageResponse = _beAApi.SendMessage(pbeARestClient, gbeA_bexIdent, pMessageInfo, attachments, responseInit)
                End If
            Else
                Throw New Exception("Error sending email. init messageToken is null " & pMessageID.ToString())
            End If
            Dim msgErrorMessage As String = Nothing

            If pSaveNotSend = True Then
                If saveMessageResponse Is Nothing Then
                    msgErrorMessage = "saveMessageResponse empty"
                    strToken = strToken & "||saveMessageResponse empty"
                Else
                    If Not String.IsNullOrWhiteSpace(saveMessageResponse.error) Then
                        msgErrorMessage = saveMessageResponse.error
                        strToken = strToken & "||saveMessageResponse.error:" & saveMessageResponse.error
                    End If

                    ' A save error calls CleanupMessage with the message token and then throws.
                    ' The catch records the error and returns False.
                    If msgErrorMessage <> Nothing Then
                        blnApproved = False
                        pErrorMessage = msgErrorMessage
                        _beAApi.CleanupMessage(pbeARestClient, gbeA_bexIdent, responseInit.messageToken)
                        Throw New Exception("Error cleaning beA email: " & msgErrorMessage & " " & pMessageID.ToString())
                    End If
                    pbeAMessageID = saveMessageResponse.messageId
                    blnApproved = True
                End If
            Else
                'Send Message Response
                If sendMessageResponse Is Nothing Then
                    msgErrorMessage = "sendMessageResponse empty"
                    strToken = strToken & "||sendMessageResponse empty"
                Else
                    If Not String.IsNullOrWhiteSpace(sendMessageResponse.error) Then
                        msgErrorMessage = sendMessageResponse.error
                        strToken = strToken & "||sendMessageResponse.error:" & sendMessageResponse.error
                    End If

                    'sendMessageValidationResponse
                    If msgErrorMessage = Nothing Then
                        Dim sendMessageValidationResponse As BasicResponse = Nothing
                        ' Sending takes two steps. SendMessage returns a validation token and a
                        ' list of validations, which SendMessageValidation submits together with
                        ' the session key. Without that token an exception is thrown.
                        If Not String.IsNullOrWhiteSpace(sendMessageResponse.validationTokenMSG) Then
                            sendMessageValidationResponse = _beAApi.SendMessageValidation(pbeARestClient, gbeA_bexIdent, sendMessageResponse.validationTokenMSG, sendMessageResponse.validations, pUserTokenSessionKey.Item2)
                            strToken = strToken & "||sendMessageResponse.validationTokenMSG:" & sendMessageResponse.validationTokenMSG
                        Else
                            Throw New Exception("Error sending beA email. validationTokenMSG is null " & pMessageID.ToString())
                        End If
                        If sendMessageValidationResponse Is Nothing Then
                            msgErrorMessage = "sendMessageValidationResponse empty"
                            strToken = strToken & "||sendMessageResponse.validationTokenMSG:null"
                        Else
                            ' Validation fails when info is "false", when an error text is
                            ' present, or when no message ID came back, and the error text is used
                            ' as the message when there is one. The returned ID is still passed
                            ' out, but the throw below makes the method return False.
                            If sendMessageValidationResponse.info = "false" OrElse Not String.IsNullOrWhiteSpace(sendMessageValidationResponse.error) OrElse sendMessageValidationResponse.messageId = Nothing Then
                                msgErrorMessage = If(String.IsNullOrWhiteSpace(sendMessageValidationResponse.error), "sendMessageValidation failed", sendMessageValidationResponse.error)
                                strToken = strToken & "||sendMessageResponse.error:" & sendMessageValidationResponse.error
                            End If
                            pbeAMessageID = sendMessageValidationResponse.messageId
                            strToken = strToken & "||sendMessageValidationResponse.messageId:" & sendMessageValidationResponse.messageId
                        End If
                    End If
                End If
                'check for erros
                If msgErrorMessage <> Nothing Then
                    ' Single exit for all send-path errors: CleanupMessage, then a throw into the
                    ' catch.
                    pErrorMessage = msgErrorMessage
                    blnApproved = False
                    strToken = strToken & "||msgErrorMessage:" & msgErrorMessage
                    _beAApi.CleanupMessage(pbeARestClient, gbeA_bexIdent, responseInit.messageToken)
                    Throw New Exception("Error sending email: " & msgErrorMessage & " " & pMessageID.ToString())
                End If
                blnApproved = True
            End If
        Catch exU As Exception
            ' Replaces any earlier pErrorMessage with the exception text. For message record 17
            ' this reads "Error sending email: " followed by the beA error and " 17". The caller's
            ' search for the already-answered text therefore still works.
            pErrorMessage = exU.Message
            If pBatchMode Then
                ptxtStatus.Text += "Error Sending Bea Message" & Environment.NewLine
                ptxtStatus.Text += exU.Message & Environment.NewLine
                ptxtStatus.Text += "More Info: " & strToken & Environment.NewLine
                ptxtStatus.Text += exU.StackTrace & Environment.NewLine
                NorteVo.ErrorHandler.UnhandledExceptionHandler(exU, "Error Sending Bea Message:" & pMessageID.ToString() & " MoreInfo:" & strToken, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
            Else
                NorteVo.ErrorHandler.UnhandledExceptionHandler(exU, "Error Sending Bea Message:" & pMessageID.ToString(), gDebug, True, gUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
            End If
            blnApproved = False
        End Try
        Return blnApproved
    End Function

    ' Check the delivery confirmations of sent beA messages
    Public Function GetMessageConfirmations(pbeARestClient As RestClient, pUser As User, ByRef ptxtStatus As String, pUserMessagesToConfirm As List(Of beaMessage)) As Integer
        Dim SuccessCount As Integer = 0
        Try


            Dim userTokenSessionKey = BeALoginAndGetSessionKey(pbeARestClient, pUser)
            For Each oMessage In pUserMessagesToConfirm
                Try
                    ' A message without a beA ID cannot be checked, so it is failed at once, which
                    ' makes the send run send it again.
                    If String.IsNullOrWhiteSpace(oMessage.beAMessageID) Then
                        'No beA message ID so no point keep trying to confirm
                        oMessage.MarkAsFailed(gConn, "BatchUser", gMinutesPerUnit)
                        AddAlertForFeeEarner(oMessage.CaseID, oMessage.UserID, "beA message confirmation failed with message (beA Message ID was null). Message will be re-sent", "Message to be re-sent to " & oMessage.Recipients(0).RecipientName & " reference " & oMessage.YourRef & " message time:" & oMessage.MessageTime.ToString("G"))
                        NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception("beA Message Confirmation Failed as beA message ID was NULL. Set to failed to retry."), "beA Message was NULL. ID: " & oMessage.ID.ToString(), gDebug, False, gUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName & " " & gUserName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
                    Else

                        'Lock Message
                        If oMessage.TryLock(gConn, "BatchUser") < 0 Then
                            ' A message whose lock is not obtained is skipped and checked again on
                            ' a later run.
                            ptxtStatus += DateTime.Now.ToLongTimeString & "  Message Locked.  Case ID : " & oMessage.CaseID.ToString() & " Message ID" & oMessage.ID.ToString() & " Subject:" & oMessage.Subject & " Recipient:" & oMessage.Recipients(0).RecipientName & Environment.NewLine
                        Else
                            ' Drafts were never sent, so saving to the drafts folder counts as the
                            ' confirmation.
                            If oMessage.SaveToDrafts Then
                                oMessage.DeliveryConfirmation = "Saved To beA Drafts Folder"
                                oMessage.MarkAsConfirmed(gConn, "BatchUser", gMinutesPerUnit)
                            Else

                                Dim messageConfirmationsRes As MessageConfirmationsResponse = _beAApi.GetMessageConfirmations(pbeARestClient, gbeA_bexIdent, userTokenSessionKey.Item1, oMessage.beAMessageID)

                                Try
                                    ' The whole response is kept as indented JSON with null fields
                                    ' left out, and this is the text later written to the case
                                    ' folder. If serialising fails, the previous value stays.
                                    oMessage.DeliveryConfirmation = JsonConvert.SerializeObject(messageConfirmationsRes, New JsonSerializerSettings With {.Formatting = Formatting.Indented, .NullValueHandling = NullValueHandling.Ignore})
                                Catch exC As Exception
                                    'ignore error
                                End Try

                                ' For court recipients, an error response or an empty confirmation
                                ' list does not confirm the message. An error raises RetryCount
                                ' and leaves the message for a later check. An empty list is
                                ' retried while RetryCount is at most 10, so the check that finds
                                ' RetryCount 11 marks the message failed for re-sending.
                                If oMessage.Recipients(0).RecipientType = "Court" Then
                                    If Not String.IsNullOrEmpty(messageConfirmationsRes.error) Then
                                        'No Delivery Confirmations
                                        oMessage.StatusMessage = If(messageConfirmationsRes Is Nothing, "NULL Message Confirmation Response", messageConfirmationsRes.error)
                                        oMessage.RetryCount += 1
                                        oMessage.AddUpdate(gConn, oMessage.UserID)
                                        AddAlertForFeeEarner(oMessage.CaseID, oMessage.UserID, "beA message confirmation error : " & If(messageConfirmationsRes Is Nothing, "NULL Message Confirmation Response", messageConfirmationsRes.error).ToString() & ". Confirmation will be re-tried later", "Message Confirmation to be retried later. Message to " & oMessage.Recipients(0).RecipientName & " reference " & oMessage.YourRef & " message time:" & oMessage.MessageTime.ToString("G"))
                                        NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception("beA message confirmation error : " & If(messageConfirmationsRes Is Nothing, "NULL Message Confirmation Response", messageConfirmationsRes.error).ToString()), "beA message ID: " & oMessage.beAMessageID.ToString(), gDebug, False, gUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName & " " & gUserName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
                                        Continue For
                                    ElseIf messageConfirmationsRes.confirmations Is Nothing OrElse messageConfirmationsRes.confirmations.Count = 0 Then
                                        If oMessage.RetryCount <= 10 Then
                                            oMessage.StatusMessage = "No Confirmation Responses"
                                            oMessage.RetryCount += 1
                                            oMessage.AddUpdate(gConn, oMessage.UserID)
                                            AddAlertForFeeEarner(oMessage.CaseID, oMessage.UserID, "No beA message confirmation received. Confirmation will be re-tried later", "Message Confirmation to be retried later. Message to " & oMessage.Recipients(0).RecipientName & " reference " & oMessage.YourRef & " message time:" & oMessage.MessageTime.ToString("G"))
                                            NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception("No beA message confirmation received. Confirmation will be re-tried later"), "beA message ID: " & oMessage.beAMessageID.ToString(), gDebug, False, gUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName & " " & gUserName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
                                        Else
                                            oMessage.MarkAsFailed(gConn, "BatchUser", gMinutesPerUnit)
                                            AddAlertForFeeEarner(oMessage.CaseID, oMessage.UserID, "beA message confirmation not received after multiple attempts. Message will be re-sent", "Message to be re-sent to " & oMessage.Recipients(0).RecipientName & " reference " & oMessage.YourRef & " message time:" & oMessage.MessageTime.ToString("G"))
                                            NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception("beA Message Confirmation not received for a Court Message after multiple retries. Set to failed to retry."), "beA message ID: " & oMessage.beAMessageID.ToString(), gDebug, False, gUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName & " " & gUserName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
                                        End If
                                        Continue For
                                    End If
                                Else 'Don't treat Court Messages using this logic as they don't seem to send confirmations most of the time..
                                    ' For other recipients, some answers are cleared to Nothing: a
                                    ' typed recipient whose first payload entry is "|||||fehler",
                                    ' and an untyped recipient whose name starts with neither
                                    ' Amtsgericht nor Landgericht. A cleared response skips the
                                    ' confirmation loop and falls through to MarkAsConfirmed, with
                                    ' no confirmation file.
                                    If Not String.IsNullOrEmpty(oMessage.Recipients(0).RecipientType) Then
                                        'If recipient is not safe company ID, then confirmation fails if not sent
                                        'but not to Types of Court so may add others here too
                                        If messageConfirmationsRes IsNot Nothing AndAlso Not messageConfirmationsRes.payload Is Nothing AndAlso messageConfirmationsRes.payload(0).ToString.ToLower = "|||||fehler" Then
                                            'No confirmation Delivery so treat this as NULL - no confirmations
                                            messageConfirmationsRes = Nothing
                                        End If
                                    ElseIf String.IsNullOrEmpty(oMessage.Recipients(0).RecipientType) AndAlso
                                    Not String.IsNullOrEmpty(oMessage.Recipients(0).RecipientName) AndAlso Not (oMessage.Recipients(0).RecipientName.StartsWith("Amtsgericht") Or oMessage.Recipients(0).RecipientName.StartsWith("Landgericht")) Then
                                        messageConfirmationsRes = Nothing
                                    End If
                                End If


                                Dim bMarkAsSent As Boolean = False
                                Dim bMessageFailed As Boolean = False
                                Dim strErrorMessage As String = ""
                                ' Each confirmation must have result "kein fehler", compared
                                ' ignoring case, and code 0800, compared exactly. Any other entry
                                ' fails the message and stops the loop. A "fehler" entry with code
                                ' W001 is handled apart: while RetryCount is at most 10 it raises
                                ' the count and sets bMarkAsSent, and after that it fails the
                                ' message. Example: entries kein fehler/0800 then Fehler/0123 fail
                                ' on the second.
                                If messageConfirmationsRes IsNot Nothing AndAlso messageConfirmationsRes.confirmations IsNot Nothing Then
                                    For Each conf In messageConfirmationsRes.confirmations
                                        If conf.result.ToLower = "fehler" And conf.code = "W001" Then
                                            'Code W001: Empfänger ist ungültig.
                                            If oMessage.RetryCount > 10 Then
                                                oMessage.StatusMessage = conf.code & " " & conf.code_exec
                                                strErrorMessage = conf.code_exec
                                                bMessageFailed = True
                                            Else
                                                oMessage.StatusMessage = conf.code & " " & conf.code_exec
                                                oMessage.RetryCount += 1
                                                oMessage.AddUpdate(gConn, oMessage.UserID)
                                                bMarkAsSent = True
                                            End If
                                        ElseIf conf.result.ToLower <> "kein fehler" Or conf.code <> "0800" Then
                                            'Code 0800 Signatur geprüft - successful send
                                            strErrorMessage = conf.code_exec
                                            bMessageFailed = True
                                            Exit For
                                        End If
                                    Next
                                End If
                                ' When bMarkAsSent is set, the message is left as it is apart from
                                ' the RetryCount already saved. It is tested before
                                ' bMessageFailed, so a retried W001 entry wins over a failure
                                ' found later in the list.
                                If bMarkAsSent Then
                                    Continue For
                                ElseIf bMessageFailed Then
                                    oMessage.MarkAsFailed(gConn, "BatchUser", gMinutesPerUnit)
                                    AddAlertForFeeEarner(oMessage.CaseID, oMessage.UserID, "beA message confirmation failed with message " & strErrorMessage & ". Message will be re-sent", "Message to be re-sent to " & oMessage.Recipients(0).RecipientName & " reference " & oMessage.YourRef & " message time:" & oMessage.MessageTime.ToString("G"))
                                    NorteVo.ErrorHandler.UnhandledExceptionHandler(New Exception("beA Message Confirmation Failed. Set to failed to retry."), "Message:" & strErrorMessage & "beA message ID: " & oMessage.beAMessageID.ToString(), gDebug, False, gUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName & " " & gUserName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
                                Else
                                    'Secure email is confirmed - Mark as sent
                                    oMessage.MarkAsConfirmed(gConn, "BatchUser", gMinutesPerUnit)
                                    SuccessCount = SuccessCount + 1
                                    'Save confirmations to case file
                                    If messageConfirmationsRes IsNot Nothing AndAlso messageConfirmationsRes.confirmations IsNot Nothing AndAlso oMessage.Is_EEB = False Then
                                        ' Receipt replies and cleared responses get no file and no
                                        ' note. The case is read to find its folder, c.Dir. The
                                        ' JSON is written there as "beA Send Confirmation <beA
                                        ' message ID>.txt", and a case note of entry type C with
                                        ' zero units and costs names that file. A failure here is
                                        ' logged, but the message stays confirmed.
                                        Dim strMessageConfFileName As String = ""
                                        Try
                                            Dim c As New [SOLMELIN].[Case]
                                            c.ID = oMessage.CaseID
                                            c.Read(gConn, "", gCMSPathOpen, gCMSPathClosed, False, gRapidProcessVersion, gRapidProcessVersion_ELPL, Nothing, gContinueWithoutFolders, gAppVersionMajor & "." & gAppVersionMinor, gDeviceName, gIPAddress)
                                            strMessageConfFileName = "beA Send Confirmation " & oMessage.beAMessageID.ToString() & ".txt"
                                            File.WriteAllText(c.Dir & "\" & strMessageConfFileName, oMessage.DeliveryConfirmation)
                                            'Add a case note as we are not currently copying attachments to cManager folders
                                            Dim caseNote As New Billing
                                            caseNote.ID = 0
                                            caseNote.CaseID = c.ID
                                            caseNote.StartTime = Now
                                            caseNote.EndTime = caseNote.StartTime
                                            caseNote.FeeEarnerID = "SYSTEM"
                                            caseNote.Narrative = "beA Message send confirmed to " & oMessage.Recipients(0).RecipientName & " Subject:" & oMessage.Subject & " Message created:" & oMessage.MessageTime.ToString("G")
                                            caseNote.FileName = strMessageConfFileName
                                            caseNote.NoOfUnits = 0
                                            caseNote.Quantity = 0
                                            caseNote.UnitCost = 0
                                            caseNote.TypeofEntry = "C"
                                            caseNote.BranchID = c.BranchID
                                            caseNote.CaseStatusAtTime = c.Status
                                            caseNote.FixedFeeEntry = c.FixedFeeCase
                                            caseNote.UnitType = "U"
                                            caseNote.AddUpdate(gConn, "SYSTEM", c.ClientID, 0, 0, gMinutesPerUnit, Nothing, Nothing, gVATRates, gCreateLinkedFinancialTransaction)
                                        Catch exCon As Exception
                                            ptxtStatus += ".........." & "An Error has occurred " & exCon.Message & Environment.NewLine
                                            ptxtStatus += exCon.StackTrace & Environment.NewLine
                                            NorteVo.ErrorHandler.UnhandledExceptionHandler(exCon, "Error Creating Confimation File on Case ID: " & oMessage.CaseID.ToString() & "  File Name " & strMessageConfFileName, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
                                        End Try
                                    End If
                                    'Delete the secured email outbox directory
                                    Dim strOutboxFolder As String = ""
                                    Try
                                        ' Deletes, with all its contents, the directory of the
                                        ' first attachment whose path starts with
                                        ' gSecureMailPath\Outbox\<caseID>. Attachments stored
                                        ' elsewhere are left alone, and a delete failure is only
                                        ' logged.
                                        If oMessage.Attachments IsNot Nothing AndAlso oMessage.Attachments.Count > 0 Then
                                            For Each att In oMessage.Attachments
                                                If Not String.IsNullOrWhiteSpace(att.AttachmentFullFileName) Then
                                                    If att.AttachmentFullFileName.StartsWith(gSecureMailPath & "\Outbox\" & oMessage.CaseID.ToString()) Then
                                                        strOutboxFolder = oMessage.CaseID.ToString() & "_" & att.AttachmentFullFileName
                                                        Dim outboxFile As New System.IO.FileInfo(att.AttachmentFullFileName)
                                                        System.IO.Directory.Delete(outboxFile.DirectoryName, True)
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        End If
                                    Catch exDir As Exception
                                        ptxtStatus += ".........." & "Error Deleting Outbox folder " & strOutboxFolder & Environment.NewLine
                                        NorteVo.ErrorHandler.UnhandledExceptionHandler(exDir, "Error Deleting Outbox folder Case ID: ", False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
                                    End Try
                                End If
                            End If
                        End If
                    End If
                Catch ex As Exception
                    ptxtStatus += ".........." & "An Error has occurred " & ex.Message & Environment.NewLine
                    ptxtStatus += ex.StackTrace & Environment.NewLine
                    NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Processing bea Message Confirmation for Message ID: " & oMessage.ID.ToString() & "  bea Message ID:" & oMessage.beAMessageID, False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
                End Try
            Next
            'logout
            Logout(pbeARestClient, userTokenSessionKey.Item1)

        Catch ex As Exception
            ptxtStatus += "Error Processing bea Message Confirmation" & Environment.NewLine
            ptxtStatus += ex.Message & Environment.NewLine
            ptxtStatus += ex.StackTrace & Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Processing bea Message Confirmation ", False, False, "BatchUser", gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)

        End Try
        Return (SuccessCount)
    End Function

    ''' <summary>
    ''' Full certificate login in three steps. The results are stored in the shared per-user list,
    ''' not returned. Step 1 sends the lower-case certificate thumbprint and receives tokenPAOS and
    ''' two challenges. Step 2 sends both challenges signed with the user's key and receives an
    ''' RSA-encrypted session key and validation key, which are decrypted with the certificate. Step
    ''' 3 exchanges the decrypted validation key for the login token. Every failure path throws, so
    ''' the method returns True or throws.
    ''' </summary>
    Private Function LogInToBeA(pbeARestClient As RestClient, pUser As User) As Boolean
        'login
        'LoginStep3Response
        Dim step3Response As LoginStep3Response = Nothing
        Dim blnLoginSuccess As Boolean = False
        ' gbeA_BaseURL and gbeA_bexIdent must both be set before any call is attempted.
        If String.IsNullOrEmpty(gbeA_BaseURL) OrElse String.IsNullOrEmpty(gbeA_bexIdent) Then
            Dim ex As New Exception("No Url or Bex-Ident number found!")
            Throw ex
        End If
        If pUser.Certificate Is Nothing Then
            Throw New Exception("User Certificate Not setup")
        End If
        ' Exportable is needed because BuildRequestLogin2 exports the certificate with its private
        ' key to a PFX file for the signing step.
        Dim cert = New X509Certificate2(pUser.Certificate, "", X509KeyStorageFlags.Exportable Or X509KeyStorageFlags.PersistKeySet)
        'STEP 1
        Dim response1 As LoginStep1Response = _beAApi.LoginStep1(pbeARestClient, gbeA_bexIdent, cert.Thumbprint.ToLower())
        ' Step 2 needs all three step 1 values, so a missing one throws with the step 1 error
        ' text.
        If response1 IsNot Nothing AndAlso response1.tokenPAOS IsNot Nothing AndAlso response1.challengeVal IsNot Nothing AndAlso response1.challengeValidation IsNot Nothing Then
            'STEP 2
            Dim request2 As LoginStep2Request = BuildRequestLogin2(pUser, cert, response1)
            Dim response2 As LoginStep2Response = _beAApi.LoginStep2(pbeARestClient, gbeA_bexIdent, request2)
            If response2 IsNot Nothing AndAlso Not String.IsNullOrEmpty(response2.safeId) Then
                'Step3: valdidaton token and Login Token
                'DECRYPT SESSION KEY
                Dim sessionKey = NorteVo.CryptoUtil.RSADecryptString(cert, NorteVo.CryptoUtil.AsciiToByte(response2.sessionKey))
                ' The session key is stored before step 3, so a failed step 3 can leave a session
                ' key without a token. BeALoginAndGetSessionKey checks both values for that
                ' reason.
                SetUserBeASessionKey(pUser.ID, sessionKey)
                'Get Validation Token
                Dim decValTok As String = NorteVo.CryptoUtil.RSADecryptString(cert, NorteVo.CryptoUtil.AsciiToByte(response2.validationKey))
                'DECRYPT VALIDATION TOKEN
                step3Response = _beAApi.LoginStep3(pbeARestClient, gbeA_bexIdent, response2.tokenValidation, decValTok)
                'LoginStep3Response
                'GET TOKEN
                If step3Response IsNot Nothing AndAlso Not String.IsNullOrEmpty(step3Response.token) Then
                    'Login Success
                    'set token for user ID
                    SetUserBeAToken(pUser.ID, step3Response.token)
                    blnLoginSuccess = True
                Else
                    ' A licence error found at step 2 or step 3 also emails the user before the
                    ' exception is thrown.
                    If step3Response.error.Contains("no licence for this safeid") Then
                        NotifyUserOfBeALicenceIssue(pUser, response2.safeId)
                    End If
                    Throw New Exception("Error - Login Step3 " & step3Response.error & " User:" & pUser.ID)
                End If
            Else
                If response2.error.Contains("no licence for this safeid") Then
                    NotifyUserOfBeALicenceIssue(pUser, response2.safeId)
                End If
                Throw New Exception("Error - Login Step2 " & response2.error & " User:" & pUser.ID)
            End If
        Else
            Throw New Exception("Error - Login Step1 " & response1.error & " User:" & pUser.ID)
        End If
        Return blnLoginSuccess
    End Function
    ''' <summary>
    ''' True when the text parses as a GUID. Used to tell UUID challenges, which are signed as text,
    ''' from base64 ones.
    ''' </summary>
    Private Function Is_UUID(ByVal str As String) As Boolean
        Dim rvalue As New Guid
        Return Guid.TryParse(str, rvalue)
    End Function

    ''' <summary>
    ''' Emails the user about a licence problem for the given safe ID, using the address on the user
    ''' record.
    ''' </summary>
    Private Sub NotifyUserOfBeALicenceIssue(pUser As User, psafeId As String)
        Dim subject As String = "URGENT Action required - beA Licence Issue"
        Dim message As String = "Dear " & pUser.Forename & "," & Environment.NewLine & Environment.NewLine & "There is an issue with your beA licence for the safe id: " & psafeId & "." & Environment.NewLine &
            "This means you will not be able to send or receive beA messages in cManager." & Environment.NewLine & Environment.NewLine &
            "Please contact your system IT Team to resolve this issue. You may need to purchase or renew your bea.Expert Licence." & Environment.NewLine & Environment.NewLine &
            "Thank you," & Environment.NewLine &
            "The cManager Team"

        FormSubs.SendEmailToFeeEarner(pUser.ID, subject, message, pUser.EmailAddress)
    End Sub

    ''' <summary>
    ''' Builds the step 2 request. Both step 1 challenges are signed as CMS through SignCmsOpenSSL
    ''' with the private key exported to a temporary folder, and the certificate is attached in PEM
    ''' form. A challenge that parses as a GUID is signed as its ASCII text; anything else is
    ''' base64-decoded first. Errors are reported, and the partly filled request is still returned
    ''' to LogInToBeA. The folder, which holds the key files, is deleted in Finally whatever
    ''' happens.
    ''' </summary>
    Private Function BuildRequestLogin2(pUser As User, cert As X509Certificate2, response1 As LoginStep1Response) As LoginStep2Request
        Dim request2 As New LoginStep2Request
        Dim userTempPath As String = Nothing
        Try
            ' 1. Create per-user temp folder
            userTempPath = Path.Combine(Path.GetTempPath(), "cManager_beA_temp_" & pUser.ID & Guid.NewGuid().ToString())

            ' A new GUID in the folder name keeps concurrent logins, even for the same user, from
            ' sharing files. This delete only removes a leftover folder that has the same name.
            If Directory.Exists(userTempPath) Then
                Directory.Delete(userTempPath, True)
            End If

            Directory.CreateDirectory(userTempPath)

            ' 2. Export cert to file
            Dim certPath = Path.Combine(userTempPath, "user.p12")

            ' Export certificate as PFX (includes private key)
            Dim pfxBytes As Byte() = cert.Export(X509ContentType.Pfx)
            ' SignCmsOpenSSL expects exactly this file, user.p12, in the same folder.
            File.WriteAllBytes(certPath, pfxBytes)

            'Makeup Challenge
            ' Get challenge bytes (either plain ASCII UUID or base64)
            Dim challengeBytes As Byte()

            If Is_UUID(response1.challengeVal) Then
                ' UUID as ASCII
                challengeBytes = System.Text.Encoding.ASCII.GetBytes(response1.challengeVal)
            Else
                ' Assume base64
                challengeBytes = Convert.FromBase64String(response1.challengeVal)
            End If

            ' Use openssl CLI to sign CMS
            request2.challengeSigned = SignCmsOpenSSL(userTempPath, pUser, challengeBytes, "")

            ' Validation challenge
            Dim validationBytes As Byte()
            If Is_UUID(response1.challengeValidation) Then
                validationBytes = System.Text.Encoding.ASCII.GetBytes(response1.challengeValidation)
            Else
                validationBytes = Convert.FromBase64String(response1.challengeValidation)
            End If

            ' An empty pathToOpenssl means openssl.exe is found through the command shell's search
            ' path.
            request2.validationSigned = SignCmsOpenSSL(userTempPath, pUser, validationBytes, "")

            request2.tokenPAOS = response1.tokenPAOS
            Dim base64cert As String = Convert.ToBase64String(cert.RawData)
            ' PEM framing puts a CR before and a CR LF after the base64 body, which itself stays
            ' one unbroken line.
            base64cert = String.Format("-----BEGIN CERTIFICATE-----{0}-----END CERTIFICATE-----", ControlChars.Cr & base64cert & ControlChars.CrLf)
            request2.userCert = CryptoUtil.ByteToAscii(base64cert)
            request2.userCert = CryptoUtil.ByteToAsciiUTF8(base64cert)
        Catch ex As Exception
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, cert.SubjectName.Name, gDebug, True, gUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
        Finally
            ' 3. Clean up
            Try
                If userTempPath IsNot Nothing AndAlso Directory.Exists(userTempPath) Then
                    Directory.Delete(userTempPath, True)
                End If
            Catch exDel As Exception
                NorteVo.ErrorHandler.UnhandledExceptionHandler(exDel, cert.SubjectName.Name, gDebug, True, gUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName,, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
            End Try
        End Try
        Return request2

    End Function

    ''' <summary>
    ''' Ends the server session for the token. The stored token and session key stay in the shared
    ''' list, and CheckSession tests them on the next call.
    ''' </summary>
    Public Function Logout(pbeARestClient As RestClient, pToken As String) As Boolean
        _beAApi.Logout(pbeARestClient, gbeA_bexIdent, pToken)
        Return (True)

    End Function

    ''' <summary>
    ''' Asks beA whether the token is still valid, and only the exact text "true" counts. The token
    ''' returned with it replaces the stored one; any other answer clears the stored token, so
    ''' BeALoginAndGetSessionKey logs in again.
    ''' </summary>
    Private Function CheckSession(pbeARestClient As RestClient, pUserID As String, pToken As String) As Boolean
        Dim response As BasicResponse = Nothing
        response = _beAApi.CheckSession(pbeARestClient, gbeA_bexIdent, pToken)
        If response.info = "true" Then
            'Set TOKEN
            SetUserBeAToken(pUserID, response.token)
            Return True
        End If
        'if not remove from dictionary
        SetUserBeAToken(pUserID, Nothing)
        Return (False)
    End Function

    ''' <summary>
    ''' Creates or updates the user's entry in gbeA_TokenAndSessions as (user ID, token, session
    ''' key), changing only the session key. The tuples are value types, so an existing entry is
    ''' copied, changed and written back to its index; changing the copy alone would leave the list
    ''' unchanged.
    ''' </summary>
    Private Function SetUserBeASessionKey(pUserID As String, pSessionKey As String) As Boolean
        Dim index As Integer = gbeA_TokenAndSessions.FindIndex(Function(ts As (String, String, String)) ts.Item1 = pUserID)
        If index < 0 Then
            Dim ts As ValueTuple(Of String, String, String)
            ts.Item1 = pUserID
            ts.Item2 = Nothing
            ts.Item3 = pSessionKey
            gbeA_TokenAndSessions.Add(ts)
        Else
            Dim existingt = gbeA_TokenAndSessions(index)
            existingt.Item3 = pSessionKey
            gbeA_TokenAndSessions(index) = existingt
        End If
        Return (True)
    End Function

    ''' <summary>
    ''' Works like SetUserBeASessionKey but sets the token, the second item. Passing Nothing clears
    ''' it.
    ''' </summary>
    Private Function SetUserBeAToken(pUserID As String, pToken As String) As Boolean
        Dim index As Integer = gbeA_TokenAndSessions.FindIndex(Function(ts As (String, String, String)) ts.Item1 = pUserID)
        If index < 0 Then
            Dim ts As ValueTuple(Of String, String, String)
            ts.Item1 = pUserID
            ts.Item2 = pToken
            ts.Item3 = Nothing
            gbeA_TokenAndSessions.Add(ts)
        Else
            Dim existingt = gbeA_TokenAndSessions(index)
            existingt.Item2 = pToken
            gbeA_TokenAndSessions(index) = existingt
        End If
        Return (True)
    End Function

    ''' <summary>
    ''' Returns (token, session key) for the user. FirstOrDefault on a value tuple yields a tuple of
    ''' Nothings when the user has no entry, which callers treat as not logged in.
    ''' </summary>
    Private Function GetUserBeA(pUserID As String) As (String, String)
        Dim beAValues As (String, String, String) = gbeA_TokenAndSessions.FirstOrDefault(Function(ts As (String, String, String)) ts.Item1 = pUserID)
        Return (beAValues.Item2, beAValues.Item3)
    End Function

    ''' <summary>
    ''' Signs the given bytes with the user's key through the openssl command line and returns the
    ''' CMS signature as one base64 line. It reads user.p12 from tempDir, converts it to user.pem
    ''' and writes the bytes to challenge.txt. openssl then writes response.p7m in PEM form, using
    ''' RSA-PSS padding with a 32-byte salt and SHA-256. These fixed file names are overwritten on
    ''' each call, so the two challenges of one login are signed one after the other.
    ''' </summary>
    Public Function SignCmsOpenSSL(tempDir As String, pUser As User, toSignChallenge As Byte(), Optional pathToOpenssl As String = "") As String
        'Export certificate so it can be passed to openssl openssl cms command
        Dim certFilePath As String = Path.Combine(tempDir, "user.p12")
        'openssl
        Dim pemCertPath As String = Path.Combine(tempDir, "user.pem")
        ConvertP12ToPem(certFilePath, pemCertPath, "")

        Dim challengeFilePath As String = Path.Combine(tempDir, "challenge.txt")
        ' Write the *bytes*, not a string!
        File.WriteAllBytes(challengeFilePath, toSignChallenge)

        Dim signedChallengeFilePath As String = Path.Combine(tempDir, "response.p7m")
        Dim strOpenSSL As String = "openssl.exe"
        If Not String.IsNullOrEmpty(pathToOpenssl) Then
            strOpenSSL = Path.Combine(pathToOpenssl, strOpenSSL)
        End If
        Dim strOpenSslCommand As String = $"{strOpenSSL} cms -sign -in ""{challengeFilePath}"" -out ""{signedChallengeFilePath}"" -signer ""{pemCertPath}"" -keyopt rsa_padding_mode:pss -keyopt rsa_pss_saltlen:32 -outform pem -md SHA256 -passin pass:{""}"


        ' A non-zero exit code throws with openssl's error text, so the output file is read only
        ' after a successful run.
        RunProcess("cmd.exe", $"/c {strOpenSslCommand}")

        'only need to include the content beA checks the value the first 30 bytes
        Dim cmsBase64 As String
        ' Raw CMS signature output (PEM format)
        Using reader As New StreamReader(signedChallengeFilePath)
            Dim pem As String = reader.ReadToEnd()
            ' Removing the PEM header, footer and line breaks leaves the base64 of the binary CMS
            ' structure.
            cmsBase64 = pem _
               .Replace("-----BEGIN CMS-----", "") _
               .Replace("-----END CMS-----", "") _
               .Replace(vbCr, "") _
               .Replace(vbLf, "")
        End Using


        Return cmsBase64

    End Function


    ''' <summary>
    ''' Runs a command without a window and waits for it to exit. Standard output is read and
    ''' discarded; standard error is kept for the exception message when the exit code is not 0.
    ''' </summary>
    Public Sub RunProcess(shell As String, arguments As String)
        Dim psi As New ProcessStartInfo() With {
            .FileName = shell,
            .Arguments = arguments,
            .RedirectStandardOutput = True,
            .RedirectStandardError = True,
            .UseShellExecute = False,
            .CreateNoWindow = True
        }
        Using proc As New Process With {.StartInfo = psi}
            proc.Start()
            proc.StandardOutput.ReadToEnd()
            Dim err As String = proc.StandardError.ReadToEnd()
            proc.WaitForExit()
            If proc.ExitCode <> 0 Then
                Throw New Exception($"Command failed with exit code {proc.ExitCode}: {err}")
            End If
        End Using
    End Sub


    ''' <summary>
    ''' Rewrites a PKCS#12 file as PEM using BouncyCastle. It writes the private key of the first
    ''' alias that has one, followed by that alias's certificate chain, and then stops, so any
    ''' further keys are ignored. If the store has no key entry, the PEM file is written empty.
    ''' </summary>
    Public Sub ConvertP12ToPem(p12Path As String, pemOutPath As String, p12Password As String)
        Dim p12Bytes As Byte() = File.ReadAllBytes(p12Path)

        Dim store As Org.BouncyCastle.Pkcs.Pkcs12Store = New Org.BouncyCastle.Pkcs.Pkcs12StoreBuilder().Build()
        store.Load(New MemoryStream(p12Bytes), p12Password.ToCharArray())

        Using writer As New StreamWriter(pemOutPath)
            Dim pemWriter As New Org.BouncyCastle.OpenSsl.PemWriter(writer)
            For Each aliasName As String In store.Aliases
                If store.IsKeyEntry(aliasName) Then
                    ' Write private key first
                    Dim privateKeyEntry As Org.BouncyCastle.Pkcs.AsymmetricKeyEntry = store.GetKey(aliasName)
                    ' The key is written before the certificates, so one file gives openssl both
                    ' the signer certificate and its key.
                    pemWriter.WriteObject(privateKeyEntry.Key)
                    'makeup Chain:
                    Dim certEntries = store.GetCertificateChain(aliasName)
                    For Each certEntry In certEntries
                        ' Write corresponding cert
                        pemWriter.WriteObject(certEntry.Certificate)
                    Next
                    Exit For
                End If
            Next
        End Using
    End Sub
End Class
