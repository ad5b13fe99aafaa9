''' <summary>
''' Pulls data from the OIC portal through SOLMELIN.OIC.OICAPI and records it against cManager cases
''' as files in the case directory, case documents, case notes, zero-cost billing entries and
''' high-priority tasks for the fee earner. OICCheckAndDownloadDocuments and GetMessagesForCase
''' compare the portal's attachment and message lists with the case documents already stored,
''' matching on DocumentID, and pass only unseen items to GetAttachment or GetMessage. Those two
''' methods then write the document record that stops the same item being fetched again.
''' OICBatchUpdateCaseStatus turns a new portal status into note, billing and task text and
''' refreshes the case's time limit through GetOICPortalTimeOut. GetAssignments and GetNotifications
''' poll by time window, keeping each window's start in a parameter record that is advanced after a
''' run, and all database work goes through the shared cManagerSettings.gConn.
''' </summary>
Public Class OIC

  ''' <summary>
  ''' Saves one portal attachment into the case directory under a unique dated name, then records
  ''' it. The portal is queried by pFileInfo.id. When the reply carries the same id, a task is
  ''' always created. Only when content came back are the file written, a billing entry added and a
  ''' case document stored with DocumentID set to that id, which is what lets
  ''' OICCheckAndDownloadDocuments skip it later. The portal's response is returned, with
  ''' fileDetails.Name replaced by the saved name when a file was written.
  ''' </summary>
  Public Function GetAttachment(ByVal pOIC_FileBaseURL As String, ByVal pToken As String, ByVal pUser As SOLMELIN.User, ByVal pCase As SOLMELIN.Case, ByVal pFileInfo As SOLMELIN.OIC.Responses.FileDetails) As SOLMELIN.OIC.Responses.attachmentResponse
    Dim New_datefilename As String
    Dim New_name As String
    Dim i As Integer

    ' The portal name becomes part of a path, so it is cleaned first; the cleaned name is stored
    ' back into pFileInfo.Name, which the task, billing narrative and saved name below all use.
    pFileInfo.Name = NorteVo.FileUtils.MakeValidFileName(pFileInfo.Name, 0)
    'need to check that File does not exist !
    New_name = "Case " & pCase.ID.ToString & " " & Today.ToShortDateString.Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "") & " " & pFileInfo.Name
    ' Paths are joined with a single backslash, and the relative file name stored further down
    ' strips exactly the directory plus that one separator.
    New_datefilename = pCase.Dir & "\" & New_name
    i = 0
    ' Adds a counter until the path is free: if the first name exists, it tries "...1430(1)
    ' report.pdf", then "(2)" and so on. The date and time are read again on each pass, so a pass
    ' that crosses a minute boundary also changes the time part.
    While System.IO.File.Exists(New_datefilename)
      i = i + 1
      New_name = "Case " & pCase.ID.ToString & " " & Today.ToShortDateString.Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "") & "(" & i.ToString & ") " & pFileInfo.Name
      New_datefilename = pCase.Dir & "\" & New_name
    End While
    Dim oaptr As New SOLMELIN.OIC.OICAPI
    ' Content comes back as a base64 string in fileDetails.fileStream and is decoded when the file
    ' is written below.
    Dim attachmentResult As SOLMELIN.OIC.Responses.attachmentResponse = oaptr.getAttachment(pOIC_FileBaseURL, pToken, pFileInfo.id)
    ' A reply carrying a different id is returned untouched, with nothing written or recorded.
    If attachmentResult.fileDetails.id = pFileInfo.id Then
      If attachmentResult.fileDetails.fileStream IsNot Nothing Then
        ' WriteAllBytes would overwrite an existing file, but the loop above has already picked a
        ' name that did not exist when it was checked.
        System.IO.File.WriteAllBytes(New_datefilename, Convert.FromBase64String(attachmentResult.fileDetails.fileStream))
      End If
      ' The task is raised whether or not content came back, so the fee earner is told either way;
      ' only the details text differs.
      Dim lTask As New SOLMELIN.Task
      With lTask
        .Status = "N"
        .Type = "C"
        .UserID = pCase.FeeEarnerID
        .CaseID = pCase.ID
        If attachmentResult.fileDetails.fileStream IsNot Nothing Then
          .TaskDetails = "File Received: " & pFileInfo.category & " " & pFileInfo.Name
        Else
          .TaskDetails = attachmentResult.fileDetails.category & " - No File Received from Portal"
        End If
        .Priority = "H"
        .DueDate = Now
        .ReminderDate = Now
        .AutoReminder = True
        .ExpireOnOpen = False
        .AddTask(cManagerSettings.gConn, "Batch")
      End With

      If attachmentResult.fileDetails.fileStream IsNot Nothing Then
        ' NoOfUnits, Quantity and UnitCost are all zero, so the entry records the download in the
        ' case history under the importing user without any cost.
        Dim lBillEntry As New SOLMELIN.Billing
        With lBillEntry
          .ID = 0
          .StartTime = DateTime.Now
          .EndTime = .StartTime
          .CaseID = pCase.ID
          .FeeEarnerID = pUser.ID
          .Narrative = pFileInfo.category & " File " & pFileInfo.Name & " Downloaded "
          ' Stores the name relative to the case directory: removing Dir.Length + 1 characters
          ' drops the directory and the joining backslash.
          .FileName = New_datefilename.Remove(0, pCase.Dir.Length + 1)
          .NoOfUnits = 0
          .Quantity = 0
          .UnitCost = 0
          .TypeofEntry = "C"
          .BranchID = pCase.BranchID
          .CaseStatusAtTime = pCase.Status
          .FixedFeeEntry = pCase.FixedFeeCase
          .NonChargeable = False
          .UnitType = "U"
          .AddUpdate(cManagerSettings.gConn, pUser.ID, pCase.ClientID, 0, 0, cManagerSettings.gMinutesPerUnit, Nothing, Nothing, cManagerSettings.gVATRates, cManagerSettings.gCreateLinkedFinancialTransaction)
        End With

        Dim lCaseDoc As New SOLMELIN.CaseDocument
        lCaseDoc.CaseID = pCase.ID
        ' DocumentID holds the portal attachment id; OICCheckAndDownloadDocuments matches on it to
        ' decide what is already downloaded.
        lCaseDoc.DocumentID = pFileInfo.id
        lCaseDoc.Title = attachmentResult.fileDetails.Name
        lCaseDoc.Description = attachmentResult.fileDetails.Description
        lCaseDoc.LastUpdatedUser = pUser.ID
        lCaseDoc.Status = "Downloaded"
        lCaseDoc.Type = "Document"
        ' Three known portal category codes get readable sub-types; any other category is stored
        ' exactly as the portal sent it.
        Select Case attachmentResult.fileDetails.category
          Case "CNFCategory"
            lCaseDoc.SubType = "Small claim notification form"
          Case "DCNFCategory"
            lCaseDoc.SubType = "Defendant small claim notification form"
          Case "CompResponseCategory"
            lCaseDoc.SubType = "Compensator’s Response"
          Case Else
            lCaseDoc.SubType = attachmentResult.fileDetails.category
        End Select

        lCaseDoc.Filename = New_datefilename.Remove(0, pCase.Dir.Length + 1)

        lCaseDoc.Timestamp = attachmentResult.fileDetails.createdDateTime
        lCaseDoc.Selected = False
        ' AddUpdateByDocumentID is keyed on the DocumentID set above.
        lCaseDoc.AddUpdateByDocumentID(cManagerSettings.gConn)
        ' Lets the caller see the name the file was saved under instead of the portal's original
        ' name.
        attachmentResult.fileDetails.Name = New_name
      End If

    End If

    Return attachmentResult
  End Function

  ''' <summary>
  ''' Fetches one portal message by id and, when the reply carries that id, records it as a case
  ''' note line, a task, a zero-cost billing entry and a Note-type case document. The case
  ''' document's DocumentID is the message id, which GetMessagesForCase checks so that the same
  ''' message is not fetched again. A reply without messageInfo, or with another id, is returned
  ''' with nothing recorded.
  ''' </summary>
  Public Function GetMessage(ByVal pOICBase_URL As String, ByVal pToken As String, ByVal pUser As SOLMELIN.User, ByVal pCase As SOLMELIN.Case, ByVal pMessageID As String) As SOLMELIN.OIC.Responses.messageResponse

    Dim oaptr As New SOLMELIN.OIC.OICAPI
    Dim messageResult As SOLMELIN.OIC.Responses.messageResponse = oaptr.getMessage(pOICBase_URL, pToken, pMessageID)
    If messageResult.messageInfo IsNot Nothing Then
      If messageResult.messageInfo.id = pMessageID Then
        ' The note line has the shape "ddMMMyy HH:mm (user) Message Received...". The author and
        ' text are joined by a space, and a trailing newline makes later appends start on a new
        ' line.
        pCase.AppendCaseNotes(cManagerSettings.gConn, DateTime.Now.ToString("ddMMMyy") & DateTime.Now.ToString(" HH:mm") & " (" & pUser.ID & ") Message Received from OIC Portal: " & messageResult.author & " " & messageResult.note & System.Environment.NewLine)
        Dim lTask As New SOLMELIN.Task
        With lTask
          .Status = "N"
          .Type = "C"
          .UserID = pCase.FeeEarnerID
          .CaseID = pCase.ID
          .TaskDetails = "Message Received from OIC Portal: " & messageResult.author & " " & messageResult.note
          .Priority = "H"
          .DueDate = Now
          .ReminderDate = Now
          .AutoReminder = True
          .ExpireOnOpen = False
          .AddTask(cManagerSettings.gConn, "Batch")
        End With

        Dim lBillEntry As New SOLMELIN.Billing
        With lBillEntry
          .ID = 0
          .StartTime = DateTime.Now
          .EndTime = .StartTime
          .CaseID = pCase.ID
          ' Unlike the attachment entry, this one is booked to the case's fee earner rather than
          ' to the importing user.
          .FeeEarnerID = pCase.FeeEarnerID
          .Narrative = "Message Received from OIC Portal: " & messageResult.author & " " & messageResult.note
          .FileName = ""
          .NoOfUnits = 0
          .Quantity = 0
          .UnitCost = 0
          .BranchID = pCase.BranchID
          .TypeofEntry = "C"
          .CaseStatusAtTime = pCase.Status
          .FixedFeeEntry = pCase.FixedFeeCase
          .NonChargeable = False
          .UnitType = "U"
          .AddUpdate(cManagerSettings.gConn, pUser.ID, pCase.ClientID, 0, 0, cManagerSettings.gMinutesPerUnit, Nothing, Nothing, cManagerSettings.gVATRates, cManagerSettings.gCreateLinkedFinancialTransaction)
        End With
        Dim lCaseDoc As New SOLMELIN.CaseDocument

        lCaseDoc.CaseID = pCase.ID
        lCaseDoc.DocumentID = messageResult.messageInfo.id
        lCaseDoc.Title = messageResult.messageInfo.category
        lCaseDoc.Description = messageResult.note
        lCaseDoc.LastUpdatedUser = pUser.ID
        lCaseDoc.Status = "Downloaded"
        lCaseDoc.Type = "Note"
        lCaseDoc.SubType = messageResult.messageInfo.category
        ' Messages have no file, so Filename is empty and Type is Note. This keeps them out of the
        ' Document list that OICCheckAndDownloadDocuments reads.
        lCaseDoc.Filename = ""
        lCaseDoc.Selected = False
        lCaseDoc.Timestamp = messageResult.messageInfo.createdDateTime
        Dim sRes As Integer = lCaseDoc.AddUpdateByDocumentID(cManagerSettings.gConn)

      End If
    End If
    Return messageResult
  End Function

  ''' <summary>
  ''' Runs one polling pass: assignments first, then notifications. Each appends progress to
  ''' ptxtStatus and raises tasks for matched claims, and their responses are not kept. The returned
  ''' case is pCase when pSingleCase is set, otherwise a new empty Case; neither is changed here. s,
  ''' u and p are only passed on, and the called methods decrypt them for error reporting.
  ''' </summary>
  Public Function OICProcessAllCasesAssignmentsNotifications(ByVal pOICBase_URL As String, ByVal pToken As String, ByRef ptxtStatus As String, ByVal pUser As SOLMELIN.User, ByVal pCase As SOLMELIN.Case, ByVal pSingleCase As Boolean, ByVal s As String, ByVal u As String, ByVal p As String, Port As Integer, SecureSSL As Boolean) As SOLMELIN.Case
    Dim oaptr As New SOLMELIN.OIC.OICAPI
    Dim aCase As SOLMELIN.Case

    If pSingleCase Then
      aCase = pCase
    Else
      aCase = New SOLMELIN.Case
    End If

    Dim assignmentsResult As New SOLMELIN.OIC.Responses.getAssignmentsResponse
    ' Assignments are read before notifications, and both append to the same ptxtStatus, so the
    ' log shows them in that order.
    assignmentsResult = GetAssignments(pOICBase_URL, pToken, pUser, ptxtStatus, s, u, p, Port, SecureSSL)
    Dim notificationsResult As New SOLMELIN.OIC.Responses.notificationsResponse
    notificationsResult = GetNotifications(pOICBase_URL, pToken, pUser, ptxtStatus, s, u, p, Port, SecureSSL)

    Return aCase
  End Function

  ''' <summary>
  ''' Applies a status read from the portal to a case. On a status change it first writes a "U"
  ''' billing entry, then maps the new status to portal guidance text. That text goes into the case
  ''' notes and an "A" billing entry, and into a high-priority task when the status needs action by
  ''' the firm. The time limit is always refreshed on that path, and the case is saved only when
  ''' pUpdateCase is set. pCase is returned in every case, including after an error, so its
  ''' in-memory fields may be partly updated.
  ''' </summary>
  Public Function OICBatchUpdateCaseStatus(ByVal pUpdateCase As Boolean, ByRef ptxtStatus As String, ByVal pUser As SOLMELIN.User, ByVal pCase As SOLMELIN.Case, ByVal pOICClaimDetails As SOLMELIN.OIC.Responses.getClaimResponse, ByVal pApplicationID As String, ByRef pStatus As String, ByVal s As String, ByVal u As String, ByVal p As String, Port As Integer, SecureSSL As Boolean) As SOLMELIN.Case
    ' Built before the Try so that the error report can name both the case and the status being
    ' applied.
    Dim lCaseReference As String = "Case ID " & pCase.ID.ToString & " Status " & pStatus
    Dim UpdateText As String = ""
    ' True marks statuses where the portal is waiting on the other side; those get a note and
    ' billing entry but no task. Branches that do not set it, including Case Else, leave it False
    ' and so raise a task.
    Dim SetNotActioned As Boolean = False
    Try
      ' A case whose ID is 0 passes through unchanged and is returned as given.
      If (pCase.ID <> 0 Or pCase.ID <> 0) Then
        ' An AlternativeID mismatch on its own still runs the whole path below (notes, billing,
        ' task, time limit and save), even when the status is unchanged. Only the "U" entry needs
        ' a real status change.
        If pCase.Status <> pStatus Or pCase.AlternativeID <> pApplicationID Then
          ptxtStatus = ptxtStatus & "Updating Case Status Case ID:" & pCase.ID.ToString & " Application ID: " & pApplicationID & " From Status:" & pCase.Status & " To:" & pStatus & System.Environment.NewLine
          If pCase.Status <> pStatus Then
            'Update Billing Entry
            Dim lBillEntry As New SOLMELIN.Billing
            With lBillEntry
              .ID = 0
              .StartTime = DateTime.Now
              .EndTime = .StartTime
              .CaseID = pCase.ID
              .FeeEarnerID = pUser.ID
              .Narrative = "Case Status Updated to : " & pStatus
              .FileName = ""
              .NoOfUnits = 0
              .Quantity = 0
              .UnitCost = 0
              .TypeofEntry = "U"
              .BranchID = pCase.BranchID
              ' This is read before the status is overwritten, so the status-change entry records
              ' the status the case is leaving. The "A" entry below records the new one.
              .CaseStatusAtTime = pCase.Status
              .FixedFeeEntry = pCase.FixedFeeCase
              .NonChargeable = False
              .UnitType = "U"
              .AddUpdate(cManagerSettings.gConn, pUser.ID, pCase.ClientID, 0, 0, cManagerSettings.gMinutesPerUnit, Nothing, Nothing, cManagerSettings.gVATRates, cManagerSettings.gCreateLinkedFinancialTransaction)
            End With
          End If
          ' Assigned before the Select, so the "A" entry and the Case Else text below both see the
          ' new status.
          pCase.Status = pStatus

          ' Each recognised status sets the guidance text and whether a task is needed. For
          ' example, "Pending-Liability" gives a note and billing entry but no task, while
          ' "Pending-Medical" also creates a task. Statuses whose text is empty skip the note, the
          ' billing entry and the task entirely.
          Select Case pStatus

            'Pending
            Case "Pending-New"
              UpdateText = "You can complete your Claim submission by selecting Continue."
              SetNotActioned = False
            Case "Pending-Liability"
              UpdateText = "The compensator Is reviewing details Of the accident"
              SetNotActioned = True
            Case "Pending-WaitPrognosisMedical"
              UpdateText = "The compensator has accepted liability in full. You need to select Proceed to medical And arrange a medical examination."
              SetNotActioned = False
            Case "Pending-FirstOffer"
              UpdateText = "You've sent your client’s medical report to the compensator. They’ll contact you regarding any offer"
              SetNotActioned = True
            Case "Pending-WaitPrognosisOffer"
              UpdateText = "Your client has chosen to wait until the end of their prognosis period"
              SetNotActioned = False
            Case "Pending-UpdateOffer"
              UpdateText = "You've requested a new offer from the compensator. The compensator will respond"
              SetNotActioned = True
            Case "Pending-CompensatorAssignment"
              UpdateText = "You’ve submitted your client's claim and we’re identifying the compensator who willl consider you client's claim."
              SetNotActioned = True
            Case "Pending-Acknowledgement"
              UpdateText = "We have notified the Compensator of your Client's decision to accept the fees proposal they made.Please be aware the Compensator will arrange payment of the fees amount accepted within 10 working days."
              SetNotActioned = True

            Case "Pending-UpdateOfferFinancial"
              UpdateText = "The compensator is updating your client’s offer because you have added new items to your client's claim or have received an advanced payment"
              SetNotActioned = True
            Case "Pending-ChallengeLiability"
              UpdateText = "The compensator is reviewing your client's challenge. They will let you know their response."
              SetNotActioned = True
            Case "Pending-NVCResponse"
              UpdateText = "The compensator is reviewing your client's non-protocol vehicle costs"
              SetNotActioned = True

            Case "Pending-LiabilityListReview"
              UpdateText = "The compensator is reviewing the documents you selected for court"
              SetNotActioned = True
            Case "Resolved-CourtLiability"
              'sla
              UpdateText = "Your client has decided to go to court because they disagree with the compensator's response to liability.  The claim and any court proceedings will be dealt with outside of this portal until the court has made a decision. If the court finds in your client's favour then you can return to the portal to continue. "
              SetNotActioned = True
            Case "Pending-OfferListReview"
              UpdateText = "The compensator is reviewing the documents you selected for court"
              SetNotActioned = True
            Case "Resolved-CourtOffer"
              UpdateText = "Your Client has decided to go to court because they disagree with the compensator's offer. The claim,any court proceedings and payments will be dealt with outside of this portal"
              SetNotActioned = True
            Case "Pending-RespondCounter"
              UpdateText = "The compensator is reviewing your client's counter offer"
              SetNotActioned = True
            Case "Pending-RespondCounterFees"
              UpdateText = "The compensator is now reviewing your client's counter offer for fees"
              SetNotActioned = True
            Case "Pending-FeesListReview"
              UpdateText = "The compensator Is reviewing your client's fees dispute court documents"
              SetNotActioned = True
            Case "Resolved-CourtFees"
              'sla
              UpdateText = "Your client decided To go To court because they disagree With the compensator's fees offer. The claim,any court proceedings and any agreed payments will be dealt with outside of this portal."
              SetNotActioned = True
            Case "Pending-Withdrawal"
              UpdateText = "You've withdrawn your client's claim. The claim is now closed"
              SetNotActioned = True
            Case "Resolved-NonPayment"
              'sla
              UpdateText = "Your client has decided To go To court because they have Not received the payment.  The claim Is now closed On the portal"
              SetNotActioned = True
            Case "Pending-ReplaceCounter"
              'sla
              UpdateText = "Your client has withdrawn their counter offer. Your client has the option to go to court. You should consider  first contacting the compensator to discuss or making a replacement offer"
              SetNotActioned = True
            Case "Pending-AcknowledgeNewMedical"
              UpdateText = "The compensator has accepted your request For a further medical report. They will review the information you've provided and instruct a medical report provider"
              SetNotActioned = True
            Case "Pending-UploadOwnMedical"
              UpdateText = "You need To arrange your medical examination. When you receive your medical report upload it by selecting Upload medical report. You should only upload the report once you agree With the content"
              SetNotActioned = False
            Case "Pending-FurtherReport"
              UpdateText = "The compensator will arrange For a medical report provider To contact you And arrange an appointment. Once you are happy that the medical report Is correct, Select Upload medical report To proceed With your claim."
              SetNotActioned = True
            Case "Pending-MRPReportReject"
              UpdateText = "Your request to amend your medical report is being reviewed by the medical expert"
              SetNotActioned = True
            Case "Pending-MedicalReportUpload"
              UpdateText = "You've selected an independent medical expert. They’ll contact you to arrange an appointment"
              SetNotActioned = True
            Case "Pending-DecideNewMedical"
              UpdateText = "The compensator Is reviewing your request For a further medical assessment"
              SetNotActioned = True
            Case "Pending-MedAppointment"
              UpdateText = "You've selected a medical report provider. The appointment will be conducted outside of the service"
              SetNotActioned = True
            Case "Pending-CheckMedical"
              UpdateText = "Your medical report is now ready. Check the report and decide how to proceed."
              SetNotActioned = False
            Case "Pending-ClaimantFurtherMedical"
              UpdateText = "You have chosen To obtain your own medical report. You now need To find a suitable medical report provider, arrange the medical examination And pay For the report. Once you are happy that the medical report Is correct, Select Upload medical report To proceed With your claim."
              SetNotActioned = False
            Case "Pending-ProceedClaim"
              UpdateText = "Select Proceed with claim and decide how you wish to progress your claim"
              SetNotActioned = False
            Case "Pending-FeesOffer"
              UpdateText = "The compensator is now reviewing your client's request to make a fees offer"
              SetNotActioned = True
            Case "Pending-MedicalChallengeRejected"
              UpdateText = "You have challenged the medical report provider's report and they have not accepted your challenge. Select Proceed with claim to progress"
              SetNotActioned = True
            Case "Pending-OfferFeesListReview"
              UpdateText = "The compensator Is reviewing the documents you selected For court"
              SetNotActioned = True
            Case "Pending-NVCClaimant"
              UpdateText = "You may need To enter your client's non-protocol vehicle costs. Select View more details and follow the instructions."
              SetNotActioned = False

            Case "Pending-LiabilityRejected"

              UpdateText = "The compensator has denied your client’s claim"
              SetNotActioned = False
            Case "Pending-Medical"
              UpdateText = "The compensator has accepted liability in full. You need to select Proceed to medical and arrange a medical examination."
              SetNotActioned = False
            Case "Pending-LiabilityCourtList"
              UpdateText = "You need to Select documents your client wants to take to court for their liability dispute"
              SetNotActioned = False
            Case "Pending-LiabilityListAccept"
              UpdateText = "The compensator has reviewed your court documents. Select View more details and review their response"
              SetNotActioned = False
            Case "Pending-LiabilityListAmend"
              UpdateText = "The compensator has reviewed your court documents. Select View more details and review their response"
              SetNotActioned = False
            Case "Pending-OfferCourtList"
              UpdateText = "You need to Select the documents your client wants to take to court for their offer dispute"
              SetNotActioned = False

            'Completed
            Case "Resolved-Completed"
              'sla
              UpdateText = "The compensator has been notified that your client has accepted their offer.  If the compensator has not made a payment within 10 working days, you have the option to go to court. You should contact the compensator if you have any queries regarding payment"
              SetNotActioned = True
            Case "Pending-OfferListAccept"
              UpdateText = "The compensator has reviewed your client's court documents. Select View more details and review their response"
              SetNotActioned = False
            Case "Pending-OfferListAmend"
              UpdateText = "The compensator has reviewed your client's court documents. Select View more details and review their response."
              SetNotActioned = False
            Case "Pending-MedicalPartLiable"
              UpdateText = "The compensator has admitted liability in part (see the Compensator's Response Form). To challenge this response go to My other actions belowYou can make a maximum of 3 challenges. Alternatively, select Proceed to medical to continue your claim."
              SetNotActioned = False
            Case "Pending-MedCausation"
              UpdateText = "The compensator has admitted fault in full, but disputes that the accident caused any injury (see the Compensator's Response Form). Select Proceed to medical to continue your claim."
              SetNotActioned = False
            Case "Pending-MedPartCausation"
              UpdateText = "The compensator has admitted fault in part, but disputes that the accident caused any injury (see the Compensator's Response Form). Select Proceed to medical to continue your claim. "
              SetNotActioned = False

            Case "Pending-FeesCourtList"
              UpdateText = "You need to Select documents you want to take to court for your fees dispute."
              SetNotActioned = False
            Case "Pending-FeesListAccept"
              UpdateText = "The compensator has reviewed your client's fees dispute court documents. Select View more details and review their response."
              SetNotActioned = False
            Case "Pending-FeesListAmend"
              UpdateText = "The compensator has reviewed your client's fees dispute court documents. Select View more details and review their response"
              SetNotActioned = False

            Case "Resolved-Removed"
              'sla
              'end claim
              UpdateText = "The Compensator has removed this claim from the portal. The claim is now closed."
              SetNotActioned = True
              ' The end-of-claim statuses (Removed, Withdrawn, RejectedLiability, NoOffer and
              ' FinalOfferRejected) set ProcessInd to "0", delete the case's special "X" task as
              ' the global user and stamp Portal_EndOfClaim with the current time. Other Resolved
              ' statuses leave these fields unchanged.
              pCase.ProcessInd = "0"
              Dim lTask As New SOLMELIN.Task
              lTask.DeleteSpecialTaskForCase(cManagerSettings.gConn, "X", pCase.ID, cManagerSettings.gUser.ID)
              pCase.Portal_EndOfClaim = Now

            Case "Pending-NewMedReportReject"
              UpdateText = "Compensator objects the request for a further medical report."
              SetNotActioned = False
            Case "Pending-ReplaceOffer"
              'sla
              UpdateText = "The compensator has withdrawn their offer.  Your client has the option to go to court. You may want to contact the compensator first to find out what Is happening."
              SetNotActioned = False
            Case "Pending-FinalWithdrawn"
              'sla
              UpdateText = "The compensator has withdrawn their 3rd offer and rejected your client’s 3rd counter offer. Your client has only one option and that is to go to court."
              SetNotActioned = False
            Case "Pending-OfferNVCDecision"
              UpdateText = "The compensator didn't respond within the required timeframe.Use the messaging service by selecting View or send message to remind them or Select documents to choose the documents you will need to go to court"
              SetNotActioned = False
            Case "Resolved-Withdrawn"
              UpdateText = "You’ve withdrawn your client's claim. The claim is now closed."
              SetNotActioned = True
              pCase.ProcessInd = "0"
              Dim lTask As New SOLMELIN.Task
              lTask.DeleteSpecialTaskForCase(cManagerSettings.gConn, "X", pCase.ID, cManagerSettings.gUser.ID)
              pCase.Portal_EndOfClaim = Now
            Case "Resolved-RejectedLiability"
              UpdateText = "You’ve withdrawn your client's claim after it was denied. The claim is now closed."
              SetNotActioned = True
              pCase.ProcessInd = "0"
              Dim lTask As New SOLMELIN.Task
              lTask.DeleteSpecialTaskForCase(cManagerSettings.gConn, "X", pCase.ID, cManagerSettings.gUser.ID)
              pCase.Portal_EndOfClaim = Now


            Case "Pending-MedicalAfterCourt"
              UpdateText = "A court decision has been made on liability. You can now continue with your client's claim through to the medical stage by selecting Select medical expert."
              SetNotActioned = False
            Case "Pending-CausationNoOffer"
              UpdateText = "The compensator has responded to your client's request for an offer. Select Check compensator’s response to see your options."
              SetNotActioned = False
            Case "Resolved-NoOffer"
              'sla
              UpdateText = "The compensator has disputed that the accident caused any injury. The claim will now be closed and leave the portal."
              SetNotActioned = True
              pCase.ProcessInd = "0"
              Dim lTask As New SOLMELIN.Task
              lTask.DeleteSpecialTaskForCase(cManagerSettings.gConn, "X", pCase.ID, cManagerSettings.gUser.ID)
              pCase.Portal_EndOfClaim = Now
            Case "Resolved-FinalOfferRejected"
              UpdateText = "The compensator has disputed that the accident caused any injury. The claim will now be closed and leave the portal."
              SetNotActioned = True
              pCase.ProcessInd = "0"
              Dim lTask As New SOLMELIN.Task
              lTask.DeleteSpecialTaskForCase(cManagerSettings.gConn, "X", pCase.ID, cManagerSettings.gUser.ID)
              pCase.Portal_EndOfClaim = Now

              'not for NI
            Case "Pending-OfferFeesCourtList"
              UpdateText = "You need to Select documents your client wants to take to court for their non-payment dispute."
              SetNotActioned = False
            Case "Pending-OfferFeesListAccept"
              UpdateText = "The compensator has reviewed your client's court documents. Select View more details and review their response"
              SetNotActioned = False
            Case "Pending-OfferFeesListAmend"
              UpdateText = "The compensator has reviewed your client's court documents. Select View more details and review their response."
              SetNotActioned = False
            Case "Pending-DecideFeesOffer"
              'sla
              UpdateText = "The compensator has rejected your client's counter fees offer. Check fees offer and decide if your client's wants to accept the compensator’s original fees offer or go to court."
              SetNotActioned = False
            Case "Pending-ReviewFeesOffer"
              UpdateText = "Check fees offer to review the compensator's response"
              SetNotActioned = False

            Case "Pending-ReviewOffer"
              UpdateText = "The compensator has made you an offer for your claim, if you choose to accept this offer this will be the settlement of your claim"
              SetNotActioned = False
            Case "Pending-CausationFinalOffer"
              UpdateText = "The compensator has responded to your client's request for an offer.  Select Check compensator’s response to see your options"
              SetNotActioned = False

            ' These statuses are recognised but have empty text, so the block after the Select
            ' records nothing for them.
            Case "Resolved-CourtNoDriverAddress"
              UpdateText = ""
              SetNotActioned = False
            Case "Resolved-DefendantNotLiable"
              UpdateText = ""
              SetNotActioned = True

            'NI
            Case "Pending-DecideNonWhiplash"
              UpdateText = ""
              SetNotActioned = False
            Case "Pending-CheckMedicalPartLiable"
              UpdateText = ""
              SetNotActioned = True
            Case "Pending-ClaimantFurtherMedicalPL"
              UpdateText = ""
              SetNotActioned = False
            Case "Pending-MedAppointmentPart"
              UpdateText = ""
              SetNotActioned = True

            Case Else
              ' pCase.Status already holds pStatus here, so the text names the unrecognised value.
              ' SetNotActioned stays False, so this case also raises a task.
              UpdateText = " Unknown Status (" & pCase.Status & ") Received from the OIC Portal"
          End Select
          ' Visual Basic treats Nothing as an empty string when comparing strings, so this test
          ' skips both Nothing and "" text.
          If UpdateText <> Nothing Then
            UpdateText = "OIC Portal Action Needed: " & UpdateText
            ' The note is stamped "ddMMMyy HH:mm (System)" and ends in a newline, like the message
            ' notes.
            pCase.AppendCaseNotes(cManagerSettings.gConn, DateTime.Now.ToString("ddMMMyy") & DateTime.Now.ToString(" HH:mm") & " (System) " & UpdateText & System.Environment.NewLine)
            Dim lBillEntry As New SOLMELIN.Billing
            With lBillEntry
              .ID = 0
              .StartTime = DateTime.Now
              .EndTime = .StartTime
              .CaseID = pCase.ID
              .FeeEarnerID = pUser.ID
              .Narrative = UpdateText
              .FileName = Nothing
              .NoOfUnits = 0
              .Quantity = 0
              .UnitCost = 0
              ' CaseStatusAtTime now holds the new status, because the status was assigned before
              ' the Select.
              .TypeofEntry = "A"
              .BranchID = pCase.BranchID
              .CaseStatusAtTime = pCase.Status
              .FixedFeeEntry = pCase.FixedFeeCase
              .NonChargeable = False
              .UnitType = "U"
              .AddUpdate(cManagerSettings.gConn, pUser.ID, pCase.ClientID, 0, 0, cManagerSettings.gMinutesPerUnit, Nothing, Nothing, cManagerSettings.gVATRates, cManagerSettings.gCreateLinkedFinancialTransaction)
            End With
            If SetNotActioned = False Then
              Dim lTask As New SOLMELIN.Task
              With lTask
                .Status = "N"
                .Type = "C"
                .UserID = pCase.FeeEarnerID
                .CaseID = pCase.ID
                .TaskDetails = UpdateText
                .Priority = "H"
                .DueDate = Now
                .ReminderDate = Now
                .AutoReminder = True
                .ExpireOnOpen = False
                .AddTask(cManagerSettings.gConn, "Batch")
              End With
            End If
          End If
          ' Uses pOICClaimDetails when the caller supplied it; otherwise GetOICPortalTimeOut
          ' fetches the claim. With no SLA data, the current raPIDTimeLimit comes back unchanged.
          pCase.raPIDTimeLimit = GetOICPortalTimeOut(ptxtStatus, pUser, pApplicationID, pCase, pOICClaimDetails)
          If pUpdateCase Then
            Dim lUser As New SOLMELIN.User
            lUser.ID = "BATCH"
            ' The save is made as a fixed BATCH user, not as pUser; pUser is used here only for
            ' the billing entries.
            pCase.Update(cManagerSettings.gConn, lUser)
          End If

        End If
      End If
    Catch ex As Exception
      ptxtStatus = ptxtStatus & "..........An Error has occurred in " & ex.Message & System.Environment.NewLine
      ptxtStatus = ptxtStatus & ex.StackTrace & System.Environment.NewLine
      ' s, u and p are decrypted only for this report. The exception is not rethrown, so the
      ' caller sees it only in ptxtStatus and through the handler.
      NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, lCaseReference,
                                                    False,
                                                    False, "BatchUser", cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName,
                                                    Nothing, NorteVo.TDES.DecryptString(s), Port, SecureSSL, NorteVo.TDES.DecryptString(u), NorteVo.TDES.DecryptString(p))
    End Try
    Return pCase
  End Function

  ''' <summary>
  ''' Downloads the portal attachments for a claim that the case does not yet hold. Existing
  ''' Document-type case documents are read once, before the loop. Each listed attachment whose id
  ''' matches no stored DocumentID goes to GetAttachment. An attachment that comes back without
  ''' content stores no case document, so the next call requests it again and raises another task.
  ''' </summary>
  Public Sub OICCheckAndDownloadDocuments(ByVal pOICFileBase_URL As String, ByVal pToken As String, ByRef ptxtStatus As String, ByVal pCase As SOLMELIN.Case, ByVal pClaimID As String, ByVal pForceDocumentDownloadFileName As String, ByVal pUser As SOLMELIN.User)
    Dim oaptr As New SOLMELIN.OIC.OICAPI

    Dim lCaseDocs As New List(Of SOLMELIN.CaseDocument)
    lCaseDocs = pCase.RetrieveCaseDocuments(cManagerSettings.gConn, "Document", Nothing)
    Dim attachmentList As New SOLMELIN.OIC.Responses.attachmentsResponse
    attachmentList = oaptr.getAttachmentList(pOICFileBase_URL, pToken, pClaimID)
    ' A list reply without fileDetails downloads nothing.
    If attachmentList.fileDetails IsNot Nothing Then
      For Each vFile As SOLMELIN.OIC.Responses.FileDetails In attachmentList.fileDetails
        ' Records with no DocumentID are skipped, so Equals is never called on Nothing; a match
        ' needs the exact id.
        Dim vCaseDoc As SOLMELIN.CaseDocument = lCaseDocs.FirstOrDefault(Function(d) Not (d.DocumentID Is Nothing) AndAlso d.DocumentID.Equals(vFile.id))

        If vCaseDoc Is Nothing Then
          Dim attachmentResult As New SOLMELIN.OIC.Responses.attachmentResponse
          attachmentResult = GetAttachment(pOICFileBase_URL, pToken, pUser, pCase, vFile)
        End If

      Next
    End If
    lCaseDocs.Clear()
    lCaseDocs = Nothing
  End Sub

  ''' <summary>
  ''' Picks the response deadline for the case from the claim's SLA data, starting from the case's
  ''' current raPIDTimeLimit. The four deadlines are checked in a fixed order, and each one that is
  ''' set overwrites the previous. The last one set therefore wins: offer non-payment over fees
  ''' non-payment over first offer over liability. For example, with only deadlineForLiability and
  ''' deadlineForFirstOffer set, the first-offer date is returned.
  ''' </summary>
  Public Function GetOICPortalTimeOut(ByRef ptxtStatus As String, ByVal pUser As SOLMELIN.User, ByVal pApplicationId As String, ByVal pCase As SOLMELIN.Case, ByVal pOICClaimDetails As SOLMELIN.OIC.Responses.getClaimResponse) As Date
    Dim oaptr As New SOLMELIN.OIC.OICAPI
    ' The fallback fetch uses the global base URL and token rather than values passed in by the
    ' caller.
    If pOICClaimDetails Is Nothing Then
      pOICClaimDetails = oaptr.getClaim(cManagerSettings.gOIC_BaseURL, cManagerSettings.gOIC_AuthToken, pApplicationId)
    End If

    Dim TimeOutType As String = ""
    Dim lResponseTimeOut As Date
    lResponseTimeOut = pCase.raPIDTimeLimit

    ' With no SLA block, nothing is logged and the stored limit is returned as it is.
    If Not pOICClaimDetails.sla Is Nothing Then
      Try
        ' Each check has its own Try, so a failure reading one deadline keeps the value from
        ' earlier checks and still lets the later ones run. A field equal to Nothing counts as
        ' unset.
        If pOICClaimDetails.sla.deadlineForLiability <> Nothing Then
          lResponseTimeOut = pOICClaimDetails.sla.deadlineForLiability
          TimeOutType = "deadlineForLiability"
        End If
      Catch ex As Exception
      End Try

      Try
        If pOICClaimDetails.sla.deadlineForFirstOffer <> Nothing Then
          lResponseTimeOut = pOICClaimDetails.sla.deadlineForFirstOffer
          TimeOutType = "deadlineForFirstOffer"
        End If
      Catch ex As Exception
      End Try

      Try
        If pOICClaimDetails.sla.deadlineFeesNonPayment <> Nothing Then
          lResponseTimeOut = pOICClaimDetails.sla.deadlineFeesNonPayment
          TimeOutType = "deadlineFeesNonPayment"
        End If
      Catch ex As Exception
      End Try

      Try
        If pOICClaimDetails.sla.deadlineForOfferNonPayment <> Nothing Then
          lResponseTimeOut = pOICClaimDetails.sla.deadlineForOfferNonPayment
          TimeOutType = "deadlineForOfferNonPayment"
        End If
      Catch ex As Exception
      End Try

      Try
        ' TimeOutType stays empty when no deadline was set, and the line then reports the
        ' unchanged stored limit.
        ptxtStatus = ptxtStatus & "..........OIC Portal Time Limit for " & TimeOutType & " Updated:  " & pCase.ID.ToString & "-" & pApplicationId & "Date: " & lResponseTimeOut.ToShortDateString & System.Environment.NewLine
      Catch ex As Exception
        ptxtStatus = ptxtStatus & System.Environment.NewLine & Now.ToString & " An Error has occurred " & ex.Message & System.Environment.NewLine
        ptxtStatus = ptxtStatus & ex.StackTrace & System.Environment.NewLine
      End Try
    End If
    Return lResponseTimeOut

  End Function

  ''' <summary>
  ''' Fetches the claim's message list and passes each message not already stored as a Note-type
  ''' case document to GetMessage. Stored notes are read once, before the loop, and matched on
  ''' DocumentID. The full list from the portal is returned, including the messages that were
  ''' skipped.
  ''' </summary>
  Public Function GetMessagesForCase(ByVal pOICBase_URL As String, ByVal pToken As String, ByVal pClaimID As String, ByVal pUser As SOLMELIN.User, ByVal pCase As SOLMELIN.Case) As SOLMELIN.OIC.Responses.messagesResponse
    Dim oaptr As New SOLMELIN.OIC.OICAPI

    Dim lCaseDocs As New List(Of SOLMELIN.CaseDocument)
    lCaseDocs = pCase.RetrieveCaseDocuments(cManagerSettings.gConn, "Note", Nothing)
    Dim messagesResult As New SOLMELIN.OIC.Responses.messagesResponse
    messagesResult = oaptr.getMessageList(pOICBase_URL, pToken, pClaimID)
    ' A reply without results records nothing and is returned as it is.
    If messagesResult.results IsNot Nothing Then
      For Each vMessage As SOLMELIN.OIC.Responses.messageInfo In messagesResult.results

        Dim vCaseDoc As SOLMELIN.CaseDocument = lCaseDocs.FirstOrDefault(Function(d) Not (d.DocumentID Is Nothing) AndAlso d.DocumentID.Equals(vMessage.id))

        If vCaseDoc Is Nothing Then
          Dim messageResult As New SOLMELIN.OIC.Responses.messageResponse
          messageResult = GetMessage(pOICBase_URL, pToken, pUser, pCase, vMessage.id)
        End If

      Next
    End If
    lCaseDocs.Clear()
    lCaseDocs = Nothing


    Return messagesResult
  End Function

  ''' <summary>
  ''' Reads portal assignments from the start saved in the parameter record with code 200021 and ID
  ''' "Assignment". A task is raised for each assignment that has instructions and matches a case by
  ''' claim ID; assignments with blank instructions are only logged. After the loop, the saved start
  ''' moves to the time taken before the portal call, so the next run asks from there.
  ''' </summary>
  Public Function GetAssignments(ByVal pOICBase_URL As String, ByVal pToken As String, ByVal pUser As SOLMELIN.User, ByRef ptxtStatus As String, ByVal s As String, ByVal u As String, ByVal p As String, Port As Integer, SecureSSL As Boolean) As SOLMELIN.OIC.Responses.getAssignmentsResponse
    'Process Assignment Reads
    Dim lParm As New SOLMELIN.Parm
    Dim lDateString As String
    lParm.Code = 200021
    lParm.ID = "Assignment"
    lParm.GetParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, True)
    ' The stored text is sent to the portal unparsed, in the shape written at the end of this
    ' method.
    lDateString = lParm.CharValue

    ' Taken before the portal call, so anything that arrives while this run is processing falls
    ' after the next start.
    Dim mCurrDate As DateTime = Now

    Dim assignmentsResult As SOLMELIN.OIC.Responses.getAssignmentsResponse
    Dim oaptr As New SOLMELIN.OIC.OICAPI
    ' This call is outside the Try, so a failure here reaches the caller and the saved start does
    ' not move.
    assignmentsResult = oaptr.getAssignments(pOICBase_URL, pToken, lDateString)
    Dim aCase As New SOLMELIN.Case
    Try
      If assignmentsResult.assignments IsNot Nothing Then
        For Each assignment As SOLMELIN.OIC.Responses.Assignment In assignmentsResult.assignments
          ptxtStatus = ptxtStatus & System.DateTime.Now.ToLongTimeString & " Processing OIC Assignment: " & assignment.assignmentID & " Claim ID: " & assignment.claimID
          If Not String.IsNullOrWhiteSpace(assignment.instructions) Then
            aCase = New SOLMELIN.Case With {.AlternativeID = assignment.claimID}
            ' A fresh case for every item: the lookup goes by ID once one is set. "NOTFOUND" marks
            ' a claim that has no case.
            aCase.GetCaseFeeEarnerAndCaseID(cManagerSettings.gConn)
            If aCase.FeeEarnerID = "NOTFOUND" Then
              ptxtStatus = ptxtStatus & "..........Claim not found on cManager Database" & System.Environment.NewLine
            Else
              Dim lTask As New SOLMELIN.Task
              With lTask
                .Status = "N"
                .Type = "C"
                .UserID = aCase.FeeEarnerID
                .CaseID = aCase.ID
                .TaskDetails = "Portal Assignment: " & assignment.instructions
                .Priority = "H"
                .DueDate = Now
                .ReminderDate = Now
                .AutoReminder = True
                .ExpireOnOpen = False
                .AddTask(cManagerSettings.gConn, "Batch")
              End With
            End If
          End If
        Next
      End If

      Dim lParm2 As New SOLMELIN.Parm
      lParm2.Code = 200021
      lParm2.ID = "Assignment"
      ' Saved as UTC in the shape yyyyMMddTHHmmss.000 GMT: format "s" gives yyyy-MM-ddTHH:mm:ss,
      ' and the dashes and colons are removed.
      lParm2.CharValue = mCurrDate.ToUniversalTime().ToString("s").Replace("-", "").Replace(":", "") & ".000 GMT"
      ' gParameters is replaced with what UpdateParmRecord returns, so the global set holds the
      ' new value for later reads. An exception inside the loop skips this save, so the same
      ' window is read again on the next run.
      cManagerSettings.gParameters = lParm2.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, pUser.ID, False)
    Catch ex As Exception
      ptxtStatus = ptxtStatus & "..........An Error has occurred in " & ex.Message & System.Environment.NewLine
      ptxtStatus = ptxtStatus & ex.StackTrace & System.Environment.NewLine
      NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "",
                                                      False,
                                                      False, "BatchUser", cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName,
                                                      Nothing, NorteVo.TDES.DecryptString(s), Port, SecureSSL, NorteVo.TDES.DecryptString(u), NorteVo.TDES.DecryptString(p))
    End Try

    Return assignmentsResult
  End Function

  ''' <summary>
  ''' Reads portal notifications from the saved start (code 200021, ID "Notification") up to now in
  ''' UTC. The window is capped at seven days and its start is pulled back for overlap. A task is
  ''' raised for each notification whose claim matches a case. Each notification has its own Try, so
  ''' one failure is reported and the rest still run. The saved start then moves to the window's
  ''' end, so after a long gap the backlog is read in steps of up to seven days per run.
  ''' </summary>
  Public Function GetNotifications(ByVal pOICBase_URL As String, ByVal pToken As String, ByVal pUser As SOLMELIN.User, ByRef ptxtStatus As String, ByVal s As String, ByVal u As String, ByVal p As String, Port As Integer, SecureSSL As Boolean) As SOLMELIN.OIC.Responses.notificationsResponse
    Dim lParm As New SOLMELIN.Parm
    Dim lDateString As String
    lParm.Code = 200021
    lParm.ID = "Notification"
    lParm.GetParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, True)
    lDateString = lParm.CharValue

    Dim lFromDateTime As DateTime
    Try
      ' The stored value must have exactly the shape written below: yyyyMMddTHHmmss followed by
      ' ".000 GMT". 'K' accepts the absence of any zone suffix. Anything else, including an empty
      ' parameter, fails here and is reported. The method then returns Nothing without calling the
      ' portal or moving the saved start.
      lFromDateTime = DateTime.ParseExact(lDateString, "yyyyMMdd'T'HHmmss'.'fff 'GMT'K", System.Globalization.CultureInfo.InvariantCulture)
    Catch ex As Exception
      ptxtStatus = ptxtStatus & "..........An Error has occurred in " & ex.Message & System.Environment.NewLine
      ptxtStatus = ptxtStatus & ex.StackTrace & System.Environment.NewLine
      NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Get Notifications Error converting " & lDateString,
                                                     False,
                                                     False, "BatchUser", cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName,
                                                     Nothing, NorteVo.TDES.DecryptString(s), Port, SecureSSL, NorteVo.TDES.DecryptString(u), NorteVo.TDES.DecryptString(p))
      Return Nothing
    End Try

    Dim mCurrDate As DateTime = DateTime.UtcNow
    ' mCurrDate is UtcNow and the parsed start carries no zone. DateTime subtraction ignores the
    ' kind, so both sides are taken as UTC.
    Dim lDateDiff As TimeSpan = mCurrDate - lFromDateTime
    'Set a limit for max 7 days
    If lDateDiff.Days > 7 Then
      mCurrDate = lFromDateTime.AddDays(7)
    End If
    'Set an overlap of 15 minutes
    If lDateDiff.Minutes < 15 Then
      lFromDateTime = lFromDateTime.AddMinutes(lDateDiff.Minutes - 15)
      ' Only a shifted start is formatted again; otherwise the stored string is sent exactly as it
      ' was read.
      lDateString = lFromDateTime.ToString("s").Replace("-", "").Replace(":", "") & ".000 GMT"
    End If
    ' The end of the window, in the same shape, taken from the possibly clamped time.
    Dim lToDate As String = mCurrDate.ToString("s").Replace("-", "").Replace(":", "") & ".000 GMT"

    Dim notificationsResult As New SOLMELIN.OIC.Responses.notificationsResponse
    Dim oaptr As New SOLMELIN.OIC.OICAPI
    ' Outside the Try, so a failed call reaches the caller and the saved start does not move.
    notificationsResult = oaptr.getNotifications(pOICBase_URL, pToken, lDateString, lToDate)
    Dim aCase As New SOLMELIN.Case
    Try
      If notificationsResult.notifications IsNot Nothing Then
        For Each notification As SOLMELIN.OIC.Responses.Notification In notificationsResult.notifications
          Try
            ptxtStatus = ptxtStatus & System.DateTime.Now.ToLongTimeString & " Processing OIC Notification: " & notification.notificationType & " Claim ID: " & notification.claimID & System.Environment.NewLine
            aCase = New SOLMELIN.Case With {.AlternativeID = notification.claimID}
            aCase.GetCaseFeeEarnerAndCaseID(cManagerSettings.gConn)
            ' Unmatched claims are logged and get no task, yet they still count as read, because
            ' the saved start moves past them.
            If aCase.FeeEarnerID = "NOTFOUND" Then
              ptxtStatus = ptxtStatus & "..........Claim not found on cManager Database" & System.Environment.NewLine
            Else
              Dim lTask As New SOLMELIN.Task
              With lTask
                .Status = "N"
                .Type = "C"
                .UserID = aCase.FeeEarnerID
                .CaseID = aCase.ID
                .TaskDetails = "Portal Notification: " & notification.notificationType
                .Priority = "H"
                .DueDate = Now
                .ReminderDate = Now
                .AutoReminder = True
                .ExpireOnOpen = False
                .AddTask(cManagerSettings.gConn, "Batch")
              End With
            End If
          Catch ex As Exception
            ptxtStatus = ptxtStatus & "..........An Error has occurred in " & ex.Message & System.Environment.NewLine
            ptxtStatus = ptxtStatus & ex.StackTrace & System.Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, notification.claimID,
                                                      False,
                                                      False, "BatchUser", cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName,
                                                      Nothing, NorteVo.TDES.DecryptString(s), Port, SecureSSL, NorteVo.TDES.DecryptString(u), NorteVo.TDES.DecryptString(p))

          End Try
        Next
      End If
      Dim lParm2 As New SOLMELIN.Parm
      lParm2.Code = 200021
      lParm2.ID = "Notification"
      ' mCurrDate is already UTC, so unlike GetAssignments no conversion is needed. The value
      ' saved is the window end, which may be clamped, rather than the current time.
      lParm2.CharValue = mCurrDate.ToString("s").Replace("-", "").Replace(":", "") & ".000 GMT"
      cManagerSettings.gParameters = lParm2.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, pUser.ID, False)
    Catch ex As Exception
      ptxtStatus = ptxtStatus & "..........An Error has occurred in " & ex.Message & System.Environment.NewLine
      ptxtStatus = ptxtStatus & ex.StackTrace & System.Environment.NewLine
      NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "",
                                                    False,
                                                    False, "BatchUser", cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName,
                                                    Nothing, NorteVo.TDES.DecryptString(s), Port, SecureSSL, NorteVo.TDES.DecryptString(u), NorteVo.TDES.DecryptString(p))

    End Try
    Return notificationsResult

  End Function

End Class
