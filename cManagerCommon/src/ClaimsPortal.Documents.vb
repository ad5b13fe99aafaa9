' Keeps a case's local document records in step with the claims portal and also pushes files and
' notes to it. CheckAndDownloadDocuments compares the portal's document and attachment counts with
' the case's recorded documents. It then fetches any item whose GUID is not yet recorded, via
' DownloadDocument for printable documents or GetFile for attachments and notes, and raises a task
' for each. Every download, upload or note writes a zero-cost billing entry and a CaseDocument
' row. The upper-cased portal GUID stored as DocumentID is what later calls match against to avoid
' fetching an item twice. All portal calls share the global base URL and auth token, and the
' portal user is identified by pUser.AlternateID.
Imports SOLMELIN.ClaimsPortal
Imports SOLMELIN.ClaimsPortal.API
Imports SOLMELIN.ClaimsPortal.Model
Imports NorteVo
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.IO
Partial Public Class ClaimsPortal


    ''' <summary>
    ''' Adds a progress line to ptxtStatus for each item found, so the caller's string grows across
    ''' calls. A non-empty pForceDocumentDownloadFileName forces the printable list to be fetched,
    ''' and any document with that file name is fetched again even if it is already recorded.
    ''' </summary>
    Private Sub CheckAndDownloadDocuments(ByRef ptxtStatus As String, pCase As SOLMELIN.Case, pClaim As SOLMELIN.ClaimsPortal.Model.Claim, pApplicationID As String, pForceDocumentDownloadFileName As String, pUser As SOLMELIN.User, pAPIType As String, pAPIVersion As String)
        Dim claimsPortalAPI As New SOLMELIN.ClaimsPortal.API.Claims
        Dim documentPortalAPI As New SOLMELIN.ClaimsPortal.API.Documents
        Dim docmentsCount As Integer = 0
        Dim attachmentsCount As Integer = 0

        ' When no claim object is supplied, the claim is looked up by application ID and the first
        ' match is used. An empty search result adds a status line and leaves the case untouched.
        If pClaim Is Nothing Then
            Dim claimSearchCriteria As New SearchClaimRequest
            claimSearchCriteria.ApplicationId = pApplicationID

            Dim response As SearchClaimResponse = claimsPortalAPI.searchClaims(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, claimSearchCriteria)
            If response Is Nothing OrElse response.ClaimsList.Count = 0 Then
                ptxtStatus = ptxtStatus & ".........." & "Claim Not Found on Claims Portal using SearchClaims - Most likely a bug with the Portal as Case is there. Case ID " & pCase.ID.ToString & " Application ID " & pApplicationID & Environment.NewLine
                Exit Sub
            End If
            pClaim = response.ClaimsList.First
        End If

        ' The recorded documents are loaded once and reused for the counts and for both GUID
        ' matching loops below. Items downloaded during this call are not added to this list.
        Dim CaseDocuments As List(Of SOLMELIN.CaseDocument) = pCase.GetCaseDocuments(gConn, Nothing, Nothing, Nothing, Nothing)

        ' Rows are counted by Type only. Rows of type "Note", written by GetFile and SendNote, are
        ' counted in neither total. The count comparisons below therefore only decide whether a
        ' list is fetched, and the per-item GUID match decides what is downloaded.
        If CaseDocuments IsNot Nothing Then
            For Each caseDoc As SOLMELIN.CaseDocument In CaseDocuments
                If caseDoc.Type = "Attachment" Then
                    attachmentsCount = attachmentsCount + 1
                End If
                If caseDoc.Type = "Document" Then
                    docmentsCount = docmentsCount + 1
                End If
            Next
        End If

        ' The printable list is fetched when the counts differ or a forced name is given. Example:
        ' the portal reports 3 printable documents and 2 are recorded locally, so the list is
        ' fetched and each of the 3 GUIDs is checked against the recorded DocumentIDs.
        If Not pClaim.PrintableDocumentsCount = docmentsCount Or Not pForceDocumentDownloadFileName = vbNullString Then
            ' We need to download docInfo
            Dim getDocumentsCriteria As New SearchClaimRequest
            getDocumentsCriteria.ApplicationId = pApplicationID
            Dim getDocumentsResponse As PrintableDocumentsListResponse = documentPortalAPI.getPrintableDocumentList(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pClaim.ApplicationId)
            ' An empty or missing list means nothing is downloaded and no tasks are raised.
            If getDocumentsResponse.PrintableDocumentsList IsNot Nothing AndAlso getDocumentsResponse.PrintableDocumentsList.Count <> 0 Then
                For Each document As PrintableDocument In getDocumentsResponse.PrintableDocumentsList
                    Dim bFoundDoc As Boolean = False
                    If CaseDocuments IsNot Nothing Then
                        For Each caseDoc As SOLMELIN.CaseDocument In CaseDocuments
                            ' DownloadDocument and GetFile store the GUID upper-cased as
                            ' DocumentID, so the comparison here must use the same upper-cased
                            ' form to find a match.
                            If document.DataAttachmentGuid.ToString.ToUpper = caseDoc.DocumentID Then
                                bFoundDoc = True
                                Exit For
                            End If
                        Next
                    End If

                    ' A forced re-download never overwrites the earlier file, because
                    ' DownloadDocument always picks a path that does not yet exist.
                    If Not bFoundDoc Or document.DataAttachmentFileName = pForceDocumentDownloadFileName Then
                        'Download Document
                        ptxtStatus = ptxtStatus & ".........." & "New Document Downloaded :  " & pClaim.ApplicationId & " " & document.DataAttachmentTitle & Environment.NewLine
                        ' The returned file name is not used. The task below is raised whether or
                        ' not the portal returned any file content.
                        DownloadDocument(pUser, pCase, document.DataAttachmentGuid.ToString.ToUpper, document.DataAttachmentFileName, pAPIType, pAPIVersion)


                        'Create Task

                        Dim tTask As New SOLMELIN.Task
                        ' Each task is high priority, due and reminding immediately, and assigned
                        ' to the case's fee earner. Document tasks stay after being opened, unlike
                        ' the attachment tasks below.
                        tTask.Status = "N"c
                        tTask.Type = "C"c
                        tTask.UserID = pCase.FeeEarnerID
                        tTask.CaseID = pCase.ID
                        tTask.TaskDetails = "Document Received: " & document.DataAttachmentFileName
                        tTask.Priority = "H"c
                        tTask.DueDate = Now
                        tTask.ReminderDate = Now
                        tTask.AutoReminder = True
                        tTask.ExpireOnOpen = False

                        tTask.AddTask(gConn, "Batch")
                    End If
                Next
            End If
        End If

        ' Only a count difference triggers the attachment list. A forced file name has no effect
        ' on this branch.
        If Not pClaim.AttachmentsCount = attachmentsCount Then
            'Download Attachment List
            Dim getAttachmentsResponse As AttachmentListResponse = documentPortalAPI.getAttachmentList(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pClaim.ApplicationId)
            If getAttachmentsResponse.AttachmentsList IsNot Nothing AndAlso getAttachmentsResponse.AttachmentsList.Count <> 0 Then
                For Each attachment As Attachment In getAttachmentsResponse.AttachmentsList
                    Dim bFoundAtt As Boolean = False
                    If CaseDocuments IsNot Nothing Then
                        For Each caseDoc As SOLMELIN.CaseDocument In CaseDocuments
                            If attachment.DataAttachmentGuid.ToString.ToUpper = caseDoc.DocumentID Then
                                bFoundAtt = True
                                Exit For
                            End If
                        Next
                    End If

                    ' The task is created before the note/file branch so that each branch can fill
                    ' in its own TaskDetails.
                    If Not bFoundAtt Then
                        'Download Attachment


                        Dim tTask As New SOLMELIN.Task

                        ' An attachment without a file name is a note. GetFile records it in the
                        ' case notes and as a case document of type "Note".
                        If String.IsNullOrWhiteSpace(attachment.DataAttachmentFileName) Then
                            ' A note's task text uses its title, and falls back to the description
                            ' when the title is Nothing.
                            ptxtStatus = ptxtStatus & ".........." & "New Note Recevied:  " & pClaim.ApplicationId & " " & attachment.DataAttachmentDesc & Environment.NewLine
                            ' The blank file name is passed through as is. GetFile substitutes a
                            ' default name, and then decides between note and file from the
                            ' portal's own response.
                            GetFile(pUser, pCase, attachment.DataAttachmentGuid.ToString.ToUpper, attachment.DataAttachmentFileName, pAPIType, pAPIVersion)
                            If attachment.DataAttachmentTitle Is Nothing Then
                                tTask.TaskDetails = "Note Received: " & attachment.DataAttachmentDesc
                            Else
                                tTask.TaskDetails = "Note Received: " & attachment.DataAttachmentTitle
                            End If
                        Else
                            ptxtStatus = ptxtStatus & ".........." & "New Document Downloaded :  " & pClaim.ApplicationId & " " & attachment.DataAttachmentTitle & Environment.NewLine
                            GetFile(pUser, pCase, attachment.DataAttachmentGuid.ToString.ToUpper, attachment.DataAttachmentFileName, pAPIType, pAPIVersion)
                            tTask.TaskDetails = "Attachment Received: " & attachment.DataAttachmentTitle
                        End If


                        'Create Task

                        tTask.Status = "N"c
                        tTask.Type = "C"c
                        tTask.UserID = pCase.FeeEarnerID
                        tTask.CaseID = pCase.ID
                        tTask.Priority = "H"c
                        tTask.DueDate = Now
                        tTask.ReminderDate = Now
                        tTask.AutoReminder = True
                        ' Attachment and note tasks expire when opened, whereas document tasks do
                        ' not.
                        tTask.ExpireOnOpen = True

                        tTask.AddTask(gConn, "Batch")
                        tTask = Nothing
                    End If
                Next
            End If

        End If

    End Sub

    ''' <summary>
    ''' Fetches every printable document on the claim without checking what is already recorded.
    ''' Repeated calls therefore produce extra files with "(n)" suffixes. It adds no status text and
    ''' raises no tasks.
    ''' </summary>
    Private Sub DownloadClaimsForms(pUser As SOLMELIN.User, pCase As SOLMELIN.Case, pApplicationID As String, pAPIType As String, pAPIVersion As String)

        Dim response As SOLMELIN.ClaimsPortal.Model.PrintableDocumentsListResponse
        Dim obj As New SOLMELIN.ClaimsPortal.API.Documents

        response = obj.getPrintableDocumentList(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID)
        If response.PrintableDocumentsList IsNot Nothing Then
            For Each doc As SOLMELIN.ClaimsPortal.Model.PrintableDocument In response.PrintableDocumentsList
                DownloadDocument(pUser, pCase, doc.DataAttachmentGuid.ToString.ToUpper, doc.DataAttachmentFileName, pAPIType, pAPIVersion)
            Next
        End If
    End Sub


    ''' <summary>
    ''' Saves one printable document into the case directory and returns the generated file name.
    ''' The name is returned even when the portal sent nothing and no file was written.
    ''' </summary>
    Public Function DownloadDocument(pUser As SOLMELIN.User, pCase As SOLMELIN.Case, pDocumentID As String, pSaveFileName As String, pAPIType As String, pAPIVersion As String) As String
        Dim response As SOLMELIN.ClaimsPortal.Model.GetPrintableDocumentResponse
        Dim CPAPIDocuments As New Documents
        Dim FileName As String
        Dim fileCounter As Integer
        Dim FullFilePath As String
        Dim f As FileStream

        ' The portal's file name is passed through FileUtils.MakeValidFileName before being used
        ' in the path.
        pSaveFileName = FileUtils.MakeValidFileName(pSaveFileName, 0)
        ' The short date and time follow the current culture. "/" and ":" are removed because they
        ' cannot appear in a Windows file name; other separators pass through unchanged.
        FileName = "Case " & pCase.ID.ToString & " " & Today.ToShortDateString.Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "") & " " & pSaveFileName
        FullFilePath = pCase.Dir & "\" & FileName

        fileCounter = 0

        ' Example: if "Case 42 <date> <time> Form.pdf" exists, the next try is "Case 42 <date>
        ' <time>(1) Form.pdf", then "(2)", and so on. The time is re-read on every pass.
        While System.IO.File.Exists(FullFilePath)
            'File Exists need to uniq name
            fileCounter += 1
            FileName = "Case " & pCase.ID.ToString & " " & Today.ToShortDateString.Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "") & "(" & fileCounter.ToString & ") " & pSaveFileName
            FullFilePath = pCase.Dir & "\" & FileName
        End While

        response = CPAPIDocuments.getPrintableDocument(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pDocumentID)

        If response IsNot Nothing AndAlso response.DataAttachmentFileZip IsNot Nothing Then
            ' FileMode.Create would overwrite an existing file, but the loop above has already
            ' chosen a path that did not exist at that moment.
            f = New FileStream(FullFilePath, FileMode.Create)
            Using f
                f.Write(response.DataAttachmentFileZip, 0, response.DataAttachmentFileZip.Length)
            End Using

            Dim b As New SOLMELIN.Billing
            b.ID = 0
            b.StartTime = DateTime.Now
            b.EndTime = b.StartTime
            b.CaseID = pCase.ID
            b.FeeEarnerID = pUser.ID
            b.Narrative = "File " & pSaveFileName & " Downloaded "
            ' Stores the path relative to the case directory by removing the directory and its
            ' trailing backslash. Example: with Dir "C:\Cases\42" (11 characters), Remove(0, 12)
            ' leaves just the file name.
            b.FileName = FullFilePath.Remove(0, pCase.Dir.Length + 1)
            b.NoOfUnits = 0
            b.Quantity = 0
            b.UnitCost = 0
            b.TypeofEntry = "C"
            b.BranchID = pCase.BranchID
            b.CaseStatusAtTime = pCase.Status
            b.FixedFeeEntry = pCase.FixedFeeCase
            b.NonChargeable = False
            b.UnitType = "U"
            ' All units and costs are zero, so the entry records the download in the case history
            ' without charging anything.
            b.AddUpdate(gConn, pUser.ID, pCase.ClientID, 0, 0, gMinutesPerUnit,,, gVATRates, gCreateLinkedFinancialTransaction)


            Dim CaseDocument As New SOLMELIN.CaseDocument
            CaseDocument.CaseID = pCase.ID
            ' This upper-cased GUID is the key CheckAndDownloadDocuments matches on. Type
            ' "Document" rows are what it counts against PrintableDocumentsCount.
            CaseDocument.DocumentID = response.DataAttachmentGuid.ToString.ToUpper
            CaseDocument.Title = response.DataAttachmentTitle
            CaseDocument.Description = response.DataAttachmentDesc
            CaseDocument.LastUpdatedUser = pUser.ID
            CaseDocument.Status = "Downloaded"
            CaseDocument.Type = "Document"
            CaseDocument.SubType = ""
            CaseDocument.Filename = FullFilePath.Remove(0, pCase.Dir.Length + 1)
            CaseDocument.Selected = False
            CaseDocument.AddUpdateByDocumentID(gConn)

        End If


        Return FileName
    End Function

    ''' <summary>
    ''' Fetches one attachment using the same unique-naming scheme as DownloadDocument and returns
    ''' the generated name. Whether a file is written depends on the portal's response, not on
    ''' pSaveFileName.
    ''' </summary>
    Public Function GetFile(pUser As SOLMELIN.User, pCase As SOLMELIN.Case, pDocumentID As String, pSaveFileName As String, pAPIType As String, pAPIVersion As String) As String
        Dim response As SOLMELIN.ClaimsPortal.Model.AttachmentResponse
        Dim CPAPIDocuments As New Documents
        Dim FileName As String = ""
        Dim fileCounter As Integer
        Dim FullFilePath As String = ""
        Dim f As FileStream

        pSaveFileName = FileUtils.MakeValidFileName(pSaveFileName, 0)
        ' A blank name, which is how notes arrive, is replaced with a readable default so that the
        ' generated name is not left ending in a space.
        If pSaveFileName.Trim = "" Then pSaveFileName = "Claims Portal Note"
        FileName = "Case " & pCase.ID.ToString & " " & Today.ToShortDateString.Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "") & " " & pSaveFileName
        FullFilePath = pCase.Dir & "\" & FileName

        fileCounter = 0

        While System.IO.File.Exists(FullFilePath)
            'File Exists need to uniq name
            fileCounter += 1
            FileName = "Case " & pCase.ID.ToString & " " & Today.ToShortDateString.Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "") & "(" & fileCounter.ToString & ") " & pSaveFileName
            FullFilePath = pCase.Dir & "\" & FileName
        End While

        response = CPAPIDocuments.getAttachment(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pDocumentID)

        ' A response without a title records nothing at all, but the generated name is still
        ' returned.
        If response IsNot Nothing AndAlso response.DataAttachmentTitle IsNot Nothing Then
            Dim b As SOLMELIN.Billing
            ' A blank file name in the response marks a note. No file is written for a note even
            ' though a name was generated above. The note is logged in billing, appended to the
            ' case notes and recorded as a "Note" row with an empty file name.
            If response.DataAttachmentFileName = vbNullString OrElse response.DataAttachmentFileName.Trim = "" Then
                b = New SOLMELIN.Billing
                b.ID = 0
                b.StartTime = DateTime.Now
                b.EndTime = b.StartTime
                b.CaseID = pCase.ID
                b.FeeEarnerID = pUser.ID
                b.Narrative = "Claims Portal Note Downloaded: " & response.DataAttachmentDesc & Environment.NewLine & "Attachedment Owner: " & response.DataAttachmentOwner & " Attachment Date: " & response.DataAttachmentDate
                b.FileName = ""
                b.NoOfUnits = 0
                b.Quantity = 0
                b.UnitCost = 0
                b.TypeofEntry = "C"
                b.BranchID = pCase.BranchID
                b.CaseStatusAtTime = pCase.Status
                b.FixedFeeEntry = pCase.FixedFeeCase
                b.NonChargeable = False
                b.UnitType = "U"
                b.AddUpdate(gConn, pUser.ID, pCase.ClientID, 0, 0, gMinutesPerUnit,,, gVATRates, gCreateLinkedFinancialTransaction)
                b = Nothing

                ' The timestamp prefix uses a day/abbreviated-month/two-digit-year format followed
                ' by a 24-hour time, then the user ID in brackets.
                pCase.AppendCaseNotes(gConn, DateTime.Now.ToString("ddMMMyy") & DateTime.Now.ToString(" HH:mm") & " (" & pUser.ID & ") Claims Portal Note Downloaded: " & response.DataAttachmentTitle & Environment.NewLine & response.DataAttachmentDesc & Environment.NewLine)

                Dim CaseDocument As New SOLMELIN.CaseDocument
                CaseDocument.CaseID = pCase.ID
                CaseDocument.DocumentID = response.DataAttachmentGuid.ToString.ToUpper
                CaseDocument.Title = response.DataAttachmentTitle
                CaseDocument.Description = response.DataAttachmentDesc
                CaseDocument.LastUpdatedUser = pUser.ID
                CaseDocument.Status = "Downloaded"
                CaseDocument.Type = "Note"
                CaseDocument.SubType = ""
                CaseDocument.Filename = ""
                CaseDocument.Selected = False
                CaseDocument.AddUpdateByDocumentID(gConn)
            Else

                ' Only this branch writes the attachment's bytes to disk, at the unique path
                ' chosen above.
                f = New FileStream(FullFilePath, FileMode.Create)
                Using f
                    f.Write(response.DataAttachmentFileZip, 0, response.DataAttachmentFileZip.Length)
                End Using

                b = New SOLMELIN.Billing
                b.ID = 0
                b.StartTime = DateTime.Now
                b.EndTime = b.StartTime
                b.CaseID = pCase.ID
                b.FeeEarnerID = pUser.ID
                ' pSaveFileName and the title are joined with no separator between them.
                b.Narrative = "File " & pSaveFileName & response.DataAttachmentTitle & " Downloaded " & Environment.NewLine & "Attachedment Owner: " & response.DataAttachmentOwner & " Attachment Date: " & response.DataAttachmentDate
                If FileName = vbNullString Then
                    b.FileName = FullFilePath.Remove(0, pCase.Dir.Length + 1)
                Else
                    b.FileName = FileName
                End If

                b.NoOfUnits = 0
                b.Quantity = 0
                b.UnitCost = 0
                b.TypeofEntry = "C"
                b.BranchID = pCase.BranchID
                b.CaseStatusAtTime = pCase.Status
                b.FixedFeeEntry = pCase.FixedFeeCase
                b.NonChargeable = False
                b.UnitType = "U"
                b.AddUpdate(gConn, pUser.ID, pCase.ClientID, 0, 0, gMinutesPerUnit,,, gVATRates, gCreateLinkedFinancialTransaction)
                b = Nothing

                Dim CaseDocument As New SOLMELIN.CaseDocument
                CaseDocument.CaseID = pCase.ID
                CaseDocument.DocumentID = response.DataAttachmentGuid.ToString.ToUpper
                CaseDocument.Title = response.DataAttachmentTitle
                CaseDocument.Description = response.DataAttachmentDesc
                CaseDocument.LastUpdatedUser = pUser.ID
                CaseDocument.Status = "Downloaded"
                ' Type "Attachment" rows are what CheckAndDownloadDocuments counts against the
                ' portal's AttachmentsCount.
                CaseDocument.Type = "Attachment"
                CaseDocument.SubType = ""
                If FileName = vbNullString Then
                    CaseDocument.Filename = FullFilePath.Remove(0, pCase.Dir.Length + 1)
                Else
                    CaseDocument.Filename = FileName
                End If

                CaseDocument.Selected = False
                CaseDocument.AddUpdateByDocumentID(gConn)
            End If
        End If

        Return FileName
    End Function

    ''' <summary>
    ''' Uploads a whole file as an attachment and returns the portal's attachment ID, or an empty
    ''' string if the portal returned no ID. pFileName must lie directly under pCase.Dir, because
    ''' the relative name is derived by cutting off that prefix.
    ''' </summary>
    Public Function SendFile(pUser As SOLMELIN.User, pCase As SOLMELIN.Case, pFileName As String, pShortFileName As String, pDescription As String, pAPIType As String, pAPIVersion As String) As String
        Dim AttachmentID As String
        AttachmentID = ""
        Dim CPAPIDocuments As New Documents
        Dim fileSize As Integer
        Dim pResponse As SOLMELIN.ClaimsPortal.Model.AddAttachmentResponse
        Dim PnewAttachmentRequest As AddAttachmentRequest

        ' FileShare.ReadWrite lets the file be read even while another process has it open for
        ' writing.
        Dim fs As System.IO.FileStream = New System.IO.FileStream(pFileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
        Dim FileContent() As Byte

        Dim txtStatus As String = String.Concat("pCase.AlternativeID=", pCase.AlternativeID, " pFileName:", pFileName)

        Try
            ' Convert.ToInt32 throws for a file larger than Int32.MaxValue bytes. A zero-length
            ' file gives ReDim(-1), which is an empty array.
            fileSize = Convert.ToInt32(fs.Length)
            ReDim FileContent(fileSize - 1)
            fs.Read(FileContent, 0, fileSize)
        Finally
            If fs IsNot Nothing Then fs.Dispose()
        End Try

        PnewAttachmentRequest = New SOLMELIN.ClaimsPortal.Model.AddAttachmentRequest With {
            .DataAttachmentFileName = pShortFileName,
            .DataAttachmentFileZip = FileContent,
            .DataAttachmentTitle = pShortFileName,
            .DataAttachmentDesc = pDescription
        }

        ' The claim is addressed by the first 16 characters of AlternativeID. A shorter
        ' AlternativeID makes Substring throw before anything is sent.
        pResponse = CPAPIDocuments.addAttachment(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pCase.AlternativeID.Substring(0, 16), PnewAttachmentRequest)

        If pResponse IsNot Nothing AndAlso pResponse.Value IsNot Nothing Then
            Dim b As New SOLMELIN.Billing
            b.ID = 0
            b.StartTime = DateTime.Now
            b.EndTime = b.StartTime
            b.CaseID = pCase.ID
            b.FeeEarnerID = pUser.ID
            b.Narrative = "File Sent. File:" & pShortFileName & "(ID = " & pResponse.Value & ")"
            ' Example: with Dir "C:\Cases\42" and pFileName "C:\Cases\42\Report.pdf", Remove(0,
            ' 12) leaves "Report.pdf".
            b.FileName = pFileName.Remove(0, pCase.Dir.Length + 1)
            b.NoOfUnits = 0
            b.Quantity = 0
            b.UnitCost = 0
            b.TypeofEntry = "C"
            b.BranchID = pCase.BranchID
            b.CaseStatusAtTime = pCase.Status
            b.FixedFeeEntry = pCase.FixedFeeCase
            b.NonChargeable = False
            b.UnitType = "U"
            b.AddUpdate(gConn, pUser.ID, pCase.ClientID, 0, 0, gMinutesPerUnit,,, gVATRates, gCreateLinkedFinancialTransaction)
            b = Nothing

            Dim CaseDocument As New SOLMELIN.CaseDocument
            CaseDocument.CaseID = pCase.ID
            CaseDocument.Description = pDescription
            CaseDocument.DocumentID = pResponse.Value
            CaseDocument.Filename = pFileName.Remove(0, pCase.Dir.Length + 1)
            CaseDocument.LastUpdatedTime = Now
            CaseDocument.LastUpdatedUser = pUser.ID
            CaseDocument.Status = "Sent"
            CaseDocument.SubType = "Evidence"
            CaseDocument.Title = pShortFileName
            CaseDocument.Type = "Attachment"
            CaseDocument.Selected = False
            ' Uploads are recorded through the filename variant rather than by document ID, with
            ' status "Sent" and subtype "Evidence".
            CaseDocument.AddUpdateByFilename(gConn)
            AttachmentID = pResponse.Value

        End If

        Return AttachmentID

    End Function

    ''' <summary>
    ''' Sends a note as an attachment with no file name or content. This is the same form that
    ''' GetFile treats as a note when it is downloaded. The title is built from the user's name and
    ''' the current date and time.
    ''' </summary>
    Public Function SendNote(pUser As SOLMELIN.User, pCase As SOLMELIN.Case, pNote As String, pAPIType As String, pAPIVersion As String) As String

        Dim AttachmentID As String
        AttachmentID = ""
        Dim CPAPIDocuments As New Documents

        Dim newAttachmentRequest As New AddAttachmentRequest
        newAttachmentRequest.DataAttachmentTitle = "Note Added by " & pUser.Forename & " " & pUser.Surname & " " & Now.ToShortDateString & " " & Now.ToShortTimeString
        newAttachmentRequest.DataAttachmentDesc = pNote

        Dim response As SOLMELIN.ClaimsPortal.Model.AddAttachmentResponse = CPAPIDocuments.addAttachment(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pCase.AlternativeID.Substring(0, 16), newAttachmentRequest)
        If response IsNot Nothing AndAlso response.Value IsNot Nothing Then
            Dim b As New SOLMELIN.Billing
            b.ID = 0
            b.StartTime = DateTime.Now
            b.EndTime = b.StartTime
            b.CaseID = pCase.ID
            b.FeeEarnerID = pUser.ID
            b.Narrative = "Note Added to Claims Portal:" & pNote
            b.FileName = ""
            b.NoOfUnits = 0
            b.Quantity = 0
            b.UnitCost = 0
            b.BranchID = pCase.BranchID
            b.TypeofEntry = "C"
            b.CaseStatusAtTime = pCase.Status
            b.FixedFeeEntry = pCase.FixedFeeCase
            b.NonChargeable = False
            b.UnitType = "U"
            b.AddUpdate(gConn, pUser.ID, pCase.ClientID, 0, 0, gMinutesPerUnit,,, gVATRates, gCreateLinkedFinancialTransaction)

            ' The case note uses the same timestamp and user prefix as notes downloaded by
            ' GetFile.
            pCase.AppendCaseNotes(gConn, DateTime.Now.ToString("ddMMMyy") & DateTime.Now.ToString(" HH:mm") & " (" & pUser.ID & ") Note Added to Claims Portal :" & pNote & Environment.NewLine)

            Dim CaseDocument As New SOLMELIN.CaseDocument
            CaseDocument.CaseID = pCase.ID
            ' The portal's returned ID is stored exactly as received, whereas
            ' CheckAndDownloadDocuments compares recorded IDs against the upper-cased GUID string.
            CaseDocument.DocumentID = response.Value
            ' The note text goes into Title and the generated heading into Description, the
            ' reverse of the request. The status is "Downloaded", as for notes fetched by GetFile.
            CaseDocument.Title = pNote
            CaseDocument.Description = newAttachmentRequest.DataAttachmentTitle
            CaseDocument.LastUpdatedUser = pUser.ID
            CaseDocument.Status = "Downloaded"
            CaseDocument.Type = "Note"
            CaseDocument.SubType = ""
            CaseDocument.Filename = ""
            CaseDocument.Selected = False
            CaseDocument.AddUpdateByDocumentID(gConn)
            AttachmentID = response.Value
        End If
        Return AttachmentID
    End Function
End Class
