' Pulls a claim's court proceedings pack and its documents from the portal into the local case,
' and acknowledges rejected claims on the portal's second service. ProcessCourtProceedingsPack
' reads the claim XML from GetClaim or GetClaim_ELPL and maps it onto the case's stored
' SettlementPack, then saves it. CheckAndDownloadDocuments compares the portal's document and
' attachment counts with the case's stored documents, downloads the missing ones and raises a task
' for each. AcknowledgeRejectedClaim_ELPL calls the second service, retrying after a fresh token,
' and copies its claim info into the first service's claim info type. Each method picks the PIP or
' ELPL call by whether CaseSubType is "A".
Imports System.Xml
Imports SOLMELIN
Imports NorteVo

Partial Public Class RapidClass

	''' <summary>
	''' Loads the case's SettlementPack from the database, overwrites its offers, CRU, cost and
	''' final-offer fields from the portal's CourtProceedingsPack XML, and writes it back with
	''' Update. It returns True on success; a failed GetClaim or a missing required attribute throws
	''' before anything is saved.
	''' </summary>
	Private Function ProcessCourtProceedingsPack(ByRef ptxtStatus As String, pUser As User, pCase As [Case], pApplicationID As String, pNoteType As String) As Boolean

		' Status text is only added when debugging is on.
		If gDebug Then
			ptxtStatus &= "Processing CourtProceedingsPack CaseID " & pCase.ID.ToString & " ApplicationID: " & pApplicationID & Environment.NewLine

		End If

		Dim lSettlementPack As New SettlementPack
		lSettlementPack.CaseID = pCase.ID
		lSettlementPack.Read(gConn)
		' Offers already stored for the case are dropped, so the offer list always matches what
		' the portal returned in this call.
		lSettlementPack.CPOffer = New List(Of LossDetails)

		Dim lRapidInterface As New RapidClass
		Dim lGetClaimResponse As RapidClassResponse
		If pCase.CaseSubType = "A" Then
			lGetClaimResponse = lRapidInterface.GetClaim(pUser, pApplicationID)
		Else
			lGetClaimResponse = lRapidInterface.GetClaim_ELPL(pUser, pApplicationID)
		End If

		' Both branches return a RapidClassResponse, so one check against the PIP Ok code covers
		' both services.
		If lGetClaimResponse.ResponseCode <> PIPWSWebReference.responseCode.Ok Then
			Throw New Exception("Error Obtaining GetClaim for " & pApplicationID & " " & lGetClaimResponse.Message & " : " & lGetClaimResponse.ResponseString)
		End If

		Dim lReturnedClaim As XmlDocument = lGetClaimResponse.ReturnData


		' Each LastDefendantResponse node becomes one LossDetails entry; if there are no nodes the
		' offer list stays empty.
		Dim lLossOffers As XmlNodeList = lReturnedClaim.SelectNodes("Data/CourtProceedingsPack/LossesToDate/DefendantReplies/LastDefendantResponse")
		Dim lGrossValue As Decimal
		For Each lLossOfferNode As XmlNode In lLossOffers


			Dim lAmountInDispute As String
			lAmountInDispute = ""
			' AmountInDispute and LossType are read without a Try, because XmlAttributeCollection
			' returns Nothing for a missing attribute. A node lacking either throws and stops the
			' whole method.
			lAmountInDispute = lLossOfferNode.Attributes("AmountInDispute").Value

			Dim lComments As String
			lComments = ""
			' Optional attributes are read inside Try blocks, so a missing attribute leaves the
			' string empty, and the parses below turn that into 0 or False.
			Try
				lComments = lLossOfferNode.Attributes("Comments").Value
			Catch ex As Exception
				lComments = ""
			End Try

			Dim lIsGrossAmountAgreed As String
			lIsGrossAmountAgreed = ""
			Try
				lIsGrossAmountAgreed = lLossOfferNode.Attributes("IsGrossAmountAgreed").Value
			Catch ex As Exception
				lIsGrossAmountAgreed = ""
			End Try

			Dim lLossType As String
			lLossType = ""
			lLossType = lLossOfferNode.Attributes("LossType").Value

			Dim lPercContribNegDeductions As String
			lPercContribNegDeductions = ""
			Try
				lPercContribNegDeductions = lLossOfferNode.Attributes("PercContribNegDeductions").Value
			Catch ex As Exception
				lPercContribNegDeductions = ""
			End Try

			Dim lValueOfferedAfterContrib As String
			lValueOfferedAfterContrib = ""
			Try
				lValueOfferedAfterContrib = lLossOfferNode.Attributes("ValueOfferedAfterContrib").Value
			Catch ex As Exception
				lValueOfferedAfterContrib = ""
			End Try

			Dim lRate As String
			lRate = ""
			Try
				lRate = lLossOfferNode.Attributes("PercInterestRate").Value
			Catch ex As Exception
				lRate = ""
			End Try

			Dim lInterest As String
			lInterest = ""

			' Interest is only read for cases whose process version is past the release 2
			' threshold, with a separate threshold for subtype "A" and for other subtypes. Older
			' cases keep 0.
			If (pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_2_ProcessVersion) Or (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > gRapidRelease_2_ProcessVersion_ELPL) Then
				Try
					lInterest = lLossOfferNode.Attributes("Interest").Value
				Catch ex As Exception
					lInterest = ""
				End Try
			End If

			Dim lGrossValueOffered As String
			lGrossValueOffered = ""
			Try
				lGrossValueOffered = lLossOfferNode.Attributes("GrossValueOffered").Value
			Catch ex As Exception
				lGrossValueOffered = ""
			End Try


			Dim lLoss As New LossDetails
			lLoss.added = True
			lLoss.Type = "2"
			lLoss.LossType = lLossType
			lLoss.EvidenceFilename = Nothing
			lLoss.Comments = lComments

			' A value such as "12.50" parses to 12.5. An empty or non-numeric string leaves
			' GrossValue set to 0.
			If Decimal.TryParse(lGrossValueOffered, lLoss.GrossValue) = False Then
				lLoss.GrossValue = 0
			End If

			If Decimal.TryParse(lValueOfferedAfterContrib, lLoss.GrossValueAfterContrib) = False Then
				lLoss.GrossValueAfterContrib = 0
			End If


			If Decimal.TryParse(lRate, lLoss.PercInterestRate) = False Then
				lLoss.PercInterestRate = 0
			End If

			If Decimal.TryParse(lInterest, lLoss.Interest) = False Then
				lLoss.Interest = 0
			End If

			lGrossValue += lLoss.GrossValueAfterContrib

			If Decimal.TryParse(lPercContribNegDeductions, lLoss.PercContribNegDeductions) = False Then
				lLoss.PercContribNegDeductions = 0
			End If


			' Only the exact string "1" counts as agreed, so "true" or an empty string gives
			' False.
			If lIsGrossAmountAgreed = "1" Then
				lLoss.Agreed = True
			Else
				lLoss.Agreed = False
			End If

			If Decimal.TryParse(lAmountInDispute, lLoss.AmountInDispute) = False Then
				lLoss.AmountInDispute = 0
			End If

			lSettlementPack.CPOffer.Add(lLoss)

		Next

		Dim lPackARoot As XmlNode
		' If the Part A node is absent, lPackARoot is Nothing and every attribute read below
		' throws into its Catch. The flags then become False and the CRU amounts and comments keep
		' their database values.
		lPackARoot = lReturnedClaim.SelectSingleNode("Data/CourtProceedingsPack/CourtProceedingsPackPartA")


		Dim lAllDisbursementAgreedAndPaid As String
		lAllDisbursementAgreedAndPaid = ""
		Try
			lAllDisbursementAgreedAndPaid = lPackARoot.Attributes("AllDisbursementAgreedAndPaid").Value
		Catch ex As Exception
			lAllDisbursementAgreedAndPaid = ""
		End Try

		If lAllDisbursementAgreedAndPaid = "1" Then
			lSettlementPack.DisbursementsAgreedAndPaid = True
		Else
			lSettlementPack.DisbursementsAgreedAndPaid = False
		End If


		Try
			' The Catch covers a missing node or attribute. In that case CRUBenefitsReceived keeps
			' whatever Read loaded, while a value that is present but not numeric is set to 0.
			If Decimal.TryParse(lPackARoot.Attributes("CRUBenefitsReceived").Value, lSettlementPack.CRUBenefitsReceived) = False Then
				lSettlementPack.CRUBenefitsReceived = 0
			End If
		Catch ex As Exception

		End Try


		Dim lCRUBenefitsReceivedComments As String
		lCRUBenefitsReceivedComments = ""
		Try
			lCRUBenefitsReceivedComments = lPackARoot.Attributes("CRUBenefitsReceivedComments").Value
			' The comment is only copied onto the pack when the attribute exists, otherwise the
			' stored comment is kept.
			lSettlementPack.CRUBenefitsComments = lCRUBenefitsReceivedComments

		Catch ex As Exception
			lCRUBenefitsReceivedComments = ""
		End Try

		Dim lUpToDateCRUCertificateAttached As String
		lUpToDateCRUCertificateAttached = ""
		Try
			lUpToDateCRUCertificateAttached = lPackARoot.Attributes("UpToDateCRUCertificateAttached").Value
		Catch ex As Exception
			lUpToDateCRUCertificateAttached = ""
		End Try

		If lUpToDateCRUCertificateAttached = "1" Then
			lSettlementPack.UpToDateCRUCertificate = True
		Else
			lSettlementPack.UpToDateCRUCertificate = False
		End If


		Dim lUpToDateCRUCertificateAttachedComments As String
		lUpToDateCRUCertificateAttachedComments = ""
		Try
			lUpToDateCRUCertificateAttachedComments = lPackARoot.Attributes("UpToDateCRUCertificateAttachedComments").Value
			lSettlementPack.CRUCertificateComments = lUpToDateCRUCertificateAttachedComments
		Catch ex As Exception
			lUpToDateCRUCertificateAttachedComments = ""
		End Try

		Dim lPackBRoot As XmlNode
		lPackBRoot = lReturnedClaim.SelectSingleNode("Data/CourtProceedingsPack/CourtProceedingsPackPartB")

		Try
			' Final offers follow the same rule as CRUBenefitsReceived: a missing value keeps the
			' stored amount and an unparsable one becomes 0.
			If Decimal.TryParse(lPackBRoot.Attributes("ClaimantFinalOffer").Value, lSettlementPack.ClaimantFinalOffer) = False Then
				lSettlementPack.ClaimantFinalOffer = 0
			End If
		Catch ex As Exception

		End Try

		Try
			If Decimal.TryParse(lPackBRoot.Attributes("DefendantFinalOffer").Value, lSettlementPack.DefendantFinalOffer) = False Then
				lSettlementPack.DefendantFinalOffer = 0
			End If
		Catch ex As Exception

		End Try

		Dim lDefendantLegalDetails As String
		lDefendantLegalDetails = ""
		Try
			lDefendantLegalDetails = lPackBRoot.Attributes("DefendantLegalDetails").Value

			' The legal representative note is only appended when the attribute exists, because
			' the exception skips this call. The timestamp uses a day, short month and two-digit
			' year, followed by a 24-hour time.
			pCase.AppendCaseNotes(gConn, DateTime.Now.ToString("ddMMMyy") & DateTime.Now.ToString(" HH:mm") & " (System)  Defendant's Legal Representive Details: " & lDefendantLegalDetails & Environment.NewLine)

		Catch ex As Exception
			lDefendantLegalDetails = ""
		End Try

		Dim lFixedCostsRoot As XmlNode
		' FixedCosts sits under Part B. If it is missing, both stage flags below end up False.
		lFixedCostsRoot = lReturnedClaim.SelectSingleNode("Data/CourtProceedingsPack/CourtProceedingsPackPartB/FixedCosts")

		Dim lStage1FixedCostsPaid As String
		lStage1FixedCostsPaid = ""
		Try
			lStage1FixedCostsPaid = lFixedCostsRoot.Attributes("Stage1FixedCostsPaid").Value
		Catch ex As Exception
			lStage1FixedCostsPaid = ""
		End Try

		If lStage1FixedCostsPaid = "1" Then
			lSettlementPack.Stage1CostsPaid = True
		Else
			lSettlementPack.Stage1CostsPaid = False
		End If


		Dim lStage2FixedCostsPaid As String
		lStage2FixedCostsPaid = ""
		Try
			lStage2FixedCostsPaid = lFixedCostsRoot.Attributes("Stage2FixedCostsPaid").Value
		Catch ex As Exception
			lStage2FixedCostsPaid = ""
		End Try

		If lStage2FixedCostsPaid = "1" Then
			lSettlementPack.Stage2CostsPaid = True
		Else
			lSettlementPack.Stage2CostsPaid = False
		End If

		' A case note naming pNoteType is always written once the pack fields are mapped, before
		' disputed disbursements are matched and before the pack is saved.
		pCase.AppendCaseNotes(gConn, DateTime.Now.ToString("ddMMMyy") & DateTime.Now.ToString(" HH:mm") & " (System)  " & pNoteType & Environment.NewLine)

		' Disputed disbursements are not added as new entries. Each one only updates the reason on
		' a stored disbursement it matches.
		Dim lDisputedDisbs As XmlNodeList = lReturnedClaim.SelectNodes("Data/CourtProceedingsPack/DisbursmentDisputed/DisbursementDisputedRequestResponse")

		For Each lDpdDisp As XmlNode In lDisputedDisbs
			Dim lDisbusmentId As String
			' These four attributes are read without a Try, so a node missing any of them throws.
			lDisbusmentId = lDpdDisp.Attributes("DisbursementId").Value

			Dim lDisbursementDisputed As String
			lDisbursementDisputed = ""
			lDisbursementDisputed = lDpdDisp.Attributes("DisbursementDisputed").Value

			Dim lAmountClaimed As String
			lAmountClaimed = ""
			lAmountClaimed = lDpdDisp.Attributes("AmountClaimed").Value

			Dim lAmountPaid As String
			lAmountPaid = lDpdDisp.Attributes("AmountPaid").Value

			Dim lReasonForNotPayingFullDisbursement As String
			Try
				lReasonForNotPayingFullDisbursement = lDpdDisp.Attributes("ReasonForNotPayingFullDisbursement").Value
			Catch ex As Exception
				lReasonForNotPayingFullDisbursement = ""
			End Try

			Dim lFound As Boolean
			lFound = False

			Dim lDataIdx As Integer
			lDataIdx = -1
			Dim lLossHit As New Disbursement()
			Dim l As Disbursement
			For Each l In lSettlementPack.Disbursements
				lDataIdx += 1

				' A stored disbursement matches when its trimmed details equal the trimmed
				' DisbursementDisputed text and its claimed amount equals AmountClaimed exactly.
				' Convert.ToDecimal throws if AmountClaimed is not numeric. Only the first match
				' is updated.
				If l.DisbursementDetails.Trim = lDisbursementDisputed.Trim And l.AmountClaimed = Convert.ToDecimal(lAmountClaimed) Then

					l.ReasonNotPaid = lReasonForNotPayingFullDisbursement

					lLossHit = l

					lFound = True
					Exit For
				End If


			Next

			If lFound Then
				' lDataIdx counts up to the matched element, so the matched disbursement is
				' written back at the position where it was found.
				lSettlementPack.Disbursements(lDataIdx) = lLossHit
			End If

		Next

		' Update saves all the fields changed above in one call, using the user for the save.
		lSettlementPack.Update(gConn, pUser)
		Return True
	End Function


	''' <summary>
	''' Brings a case's stored documents in line with the portal claim. If pClaim is Nothing, it
	''' finds the claim by application ID. Printable documents are fetched when their count differs
	''' from the case's "Document" count or when a filename is forced. Attachments are fetched when
	''' their count differs from the "Attachment" count. Every download raises a high-priority task
	''' for the case's fee earner.
	''' </summary>
	Private Sub CheckAndDownloadDocuments(ByRef ptxtStatus As String, pCase As [Case], pClaim As PIPWSWebReference.claim, pApplicationID As String, pForceDocumentDownloadFileName As String, pUser As User)
		Dim lrapid As New RapidClass

		Dim lDocCount As Integer
		lDocCount = 0

		Dim lAttCount As Integer
		lAttCount = 0

		' With no claim supplied, a search by application ID supplies one. A failed search throws,
		' and a search that returns Nothing only adds a status line and exits.
		If pClaim Is Nothing Then

			Dim lResponse As RapidClassResponse


			If pCase.CaseSubType = "A" Then
				Dim lSearchClaimCriteria As New PIPWSWebReference.searchClaimCriteria
				lSearchClaimCriteria.applicationId = pApplicationID
				lResponse = lrapid.SearchClaims(pUser, lSearchClaimCriteria)
			Else
				Dim lSearchClaimCriteria As New ELPLWSWebReference.searchClaimCriteria
				lSearchClaimCriteria.applicationId = pApplicationID
				lResponse = lrapid.SearchClaims_ELPL(pUser, lSearchClaimCriteria)
			End If

			If lResponse.ResponseCode <> PIPWSWebReference.responseCode.Ok Then
				Throw New System.Exception(lResponse.Message & " : " & lResponse.ResponseString)
			Else
				Dim lReturnedClaims As PIPWSWebReference.claim()
				lReturnedClaims = lResponse.ReturnData
				If lReturnedClaims Is Nothing Then
					ptxtStatus &= "..........Claim Not Found on Claims Portal using SearchClaims - Most likely a bug with the Portal as Case is there. Case ID " & pCase.ID.ToString & " Application ID " & pApplicationID & Environment.NewLine
					Exit Sub
				Else
					' Every returned claim is assigned in turn, so the last one in the array is
					' used.
					For Each lClaim As PIPWSWebReference.claim In lReturnedClaims
						pClaim = lClaim

					Next

				End If

			End If


		End If

		Dim lCases As List(Of CaseDocument)
		' Existing case documents are counted by Type. The same list is used below to decide, by
		' GUID, which portal items are already held.
		lCases = pCase.GetCaseDocuments(gConn, Nothing, Nothing, Nothing, Nothing)

		If lCases IsNot Nothing Then
			For Each l As CaseDocument In lCases
				If l.Type = "Attachment" Then
					lAttCount += 1

				End If
				If l.Type = "Document" Then
					lDocCount += 1
				End If
			Next
		End If

		' VB compares a string with Nothing as if it were an empty string, so an empty forced
		' filename does not force a fetch. A non-empty forced filename makes the list be fetched
		' even when the counts already agree.
		If pClaim.printableDocumentsCount <> lDocCount Or pForceDocumentDownloadFileName <> Nothing Then
			Dim lResponse As RapidClassResponse
			If pCase.CaseSubType = "A" Then
				lResponse = lrapid.GetDocumentList(pUser, pCase, pClaim.applicationId)
			Else
				lResponse = lrapid.GetDocumentList_ELPL(pUser, pCase, pClaim.applicationId)
			End If

			If lResponse.ResponseCode <> PIPWSWebReference.responseCode.Ok Then
				' Unlike a failed search, a failed list call only adds a status line, and the
				' attachment check below still runs.
				ptxtStatus &= "..........Error Obtaining GetDocumentlist for " & pClaim.applicationId & " " & pClaim.applicationReferences & " " & lResponse.Message & " : " & lResponse.ResponseString & Environment.NewLine
			Else
				Dim lAttachment As PIPWSWebReference.attachment()
				lAttachment = lResponse.ReturnData
				If Not lAttachment Is Nothing Then
					Dim lFound As Boolean

					For Each a As PIPWSWebReference.attachment In lAttachment
						lFound = False
						If Not lCases Is Nothing Then
							For Each l As CaseDocument In lCases
								' A portal item is treated as already held when its attachment
								' GUID equals a stored DocumentID. When the case has no documents
								' at all, every item is downloaded.
								If a.dataAttachmentGuid = l.DocumentID Then
									lFound = True
									Exit For
								End If
							Next
						End If
						' The forced filename makes that document download again even if it is
						' already stored.
						If lFound = False Or a.dataAttachmentFileName = pForceDocumentDownloadFileName Then
							ptxtStatus &= "..........New Document Downloaded :  " & pClaim.applicationId & " " & a.dataAttachmentTitle & Environment.NewLine
							If pCase.CaseSubType = "A" Then
								lrapid.DownloadDocument(pUser, pCase, a.dataAttachmentGuid, a.dataAttachmentFileName)

							Else
								lrapid.DownloadDocument_ELPL(pUser, pCase, a.dataAttachmentGuid, a.dataAttachmentFileName)

							End If
							Dim lTask As New SOLMELIN.Task
							lTask.Status = "N"
							lTask.Type = "C"
							lTask.UserID = pCase.FeeEarnerID
							lTask.CaseID = pCase.ID
							lTask.TaskDetails = "Document Received: " & a.dataAttachmentFileName
							lTask.Priority = "H"
							lTask.DueDate = Now
							lTask.ReminderDate = Now
							lTask.AutoReminder = True
							' Document tasks stay after being opened, while attachment tasks below
							' are set to expire on open.
							lTask.ExpireOnOpen = False
							lTask.AddTask(gConn, "Batch")

						End If
					Next

				End If

			End If
		End If


		' The attachment check does not look at the forced filename, so it only runs when the
		' counts differ.
		If pClaim.attachmentsCount <> lAttCount Then
			Dim lResponse As RapidClassResponse

			If pCase.CaseSubType = "A" Then
				lResponse = lrapid.GetFileList(pUser, pCase, pClaim.applicationId)
			Else
				lResponse = lrapid.GetFileList_ELPL(pUser, pCase, pClaim.applicationId)

			End If


			If lResponse.ResponseCode <> PIPWSWebReference.responseCode.Ok Then
				ptxtStatus &= "..........Error Obtaining GetDocumentlist for " & pClaim.applicationId & " " & pClaim.applicationReferences & " " & lResponse.Message & " : " & lResponse.ResponseString & Environment.NewLine
			Else
				Dim lAttachment As PIPWSWebReference.attachment()

				lAttachment = lResponse.ReturnData
				If Not lAttachment Is Nothing Then
					Dim lFound As Boolean

					For Each a As PIPWSWebReference.attachment In lAttachment
						lFound = False
						If Not lCases Is Nothing Then
							For Each l As CaseDocument In lCases
								If a.dataAttachmentGuid = l.DocumentID Then
									lFound = True
									Exit For
								End If
							Next
						End If
						If lFound = False Then
							ptxtStatus &= "..........New Document Downloaded :  " & pClaim.applicationId & " " & a.dataAttachmentTitle & Environment.NewLine
							If pCase.CaseSubType = "A" Then
								lrapid.GetFile(pUser, pCase, a.dataAttachmentGuid, a.dataAttachmentFileName)

							Else
								lrapid.GetFile_ELPL(pUser, pCase, a.dataAttachmentGuid, a.dataAttachmentFileName)
							End If

							Dim lTask As New SOLMELIN.Task
							lTask.Status = "N"
							lTask.Type = "C"
							lTask.UserID = pCase.FeeEarnerID
							lTask.CaseID = pCase.ID

							' An item with no filename is reported as a note. It uses the title,
							' or the description when the title is blank; items with a filename
							' use the title.
							If a.dataAttachmentFileName = Nothing OrElse a.dataAttachmentFileName.Trim = "" Then
								If String.IsNullOrWhiteSpace(a.dataAttachmentTitle) Then
									lTask.TaskDetails = "Note Received: " & a.dataAttachmentDesc

								Else
									lTask.TaskDetails = "Note Received: " & a.dataAttachmentTitle
								End If
							Else
								lTask.TaskDetails = "Attachment Received: " & a.dataAttachmentTitle

							End If

							lTask.Priority = "H"
							lTask.DueDate = Now
							lTask.ReminderDate = Now
							lTask.AutoReminder = True
							lTask.ExpireOnOpen = True
							lTask.AddTask(gConn, "Batch")
							lTask = Nothing
						End If

					Next

				End If
			End If

		End If

	End Sub

	''' <summary>
	''' Acknowledges the case's rejected claim on the ELPL service. On success it returns the new
	''' application ID, phase cache ID and upper-cased activity engine GUID through the ByRef
	''' parameters, and the claim info as a PIP claimInfo in ReturnData. Error and non-token
	''' failures fill Message and ResponseString instead.
	''' </summary>
	Public Function AcknowledgeRejectedClaim_ELPL(pUser As User, pCase As [Case], ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
		Dim lResponse As New RapidClassResponse
		a2a_ELPL.Url = gRapidURL_elpl
		' The timeout is in milliseconds, so 120000 is two minutes.
		a2a_ELPL.Timeout = 120000
		Dim lWSRequest As New ELPLWSWebReference.acknowledgeRejectedClaim
		lWSRequest.accessToken = GetClaimsPortalToken_ELPL(pUser, False)

		lWSRequest.claimData = New ELPLWSWebReference.claimData
		' AlternativeID is split by position: characters 0 to 15 give the application ID, and
		' everything from index 18 on gives the activity engine GUID. An AlternativeID shorter
		' than 18 characters makes Substring throw.
		lWSRequest.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
		lWSRequest.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

		Dim lTryAgain As Boolean
		lTryAgain = True
		' The loop only runs again after a "Bad Token" failure, once a new token has been
		' requested with the second argument True. Every other outcome ends after one call.
		While lTryAgain
			lTryAgain = False
			Dim lDoneResponse As ELPLWSWebReference.acknowledgeRejectedClaimResponse = a2a_ELPL.acknowledgeRejectedClaim(lWSRequest)
			' A response with no code set throws instead of returning a RapidClassResponse.
			If lDoneResponse.claimInfoResponse.codeSpecified Then
				lResponse.ResponseCode = lDoneResponse.claimInfoResponse.code
				Select Case lDoneResponse.claimInfoResponse.code
					Case ELPLWSWebReference.responseCode.Ok
						pnewApplicationID = lDoneResponse.claimInfoResponse.claimInfo.applicationId

						pnewClaimStatusID = lDoneResponse.claimInfoResponse.claimInfo.phaseCacheId

						pnewActivityEngineGUID = lDoneResponse.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper

						Dim lPIPClaimInfo As New PIPWSWebReference.claimInfo

						Dim lELPLClaimInfoProps As Reflection.PropertyInfo() = Nothing
						Dim lPIPClaimInfoProps As Reflection.PropertyInfo() = Nothing

						' get the property info of the object
						lELPLClaimInfoProps = GetType(ELPLWSWebReference.claimInfo).GetProperties()
						lPIPClaimInfoProps = GetType(PIPWSWebReference.claimInfo).GetProperties()

						' set the properties of the object

						PropertyHandler.SetProperties(lELPLClaimInfoProps, lPIPClaimInfoProps, lDoneResponse.claimInfoResponse.claimInfo, lPIPClaimInfo)


						lResponse.ReturnData = lPIPClaimInfo


					Case ELPLWSWebReference.responseCode.Error
						lResponse.Message = lDoneResponse.claimInfoResponse.message

						' The frame 0 method name is the name of this method, and it is passed to
						' ErrorInfo with the request, message and trace to build the response
						' string.
						lResponse.ResponseString = ErrorInfo(pCase, lWSRequest, New StackTrace().GetFrame(0).GetMethod().Name, lDoneResponse.claimInfoResponse.message, lDoneResponse.claimInfoResponse.trace, pUser)

					Case ELPLWSWebReference.responseCode.Failure
						If lDoneResponse.claimInfoResponse.message = "Bad Token" Then
							lWSRequest.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
							lTryAgain = True
						Else
							lResponse.Message = lDoneResponse.claimInfoResponse.message

							lResponse.ResponseString = ErrorInfo(pCase, lWSRequest, New StackTrace().GetFrame(0).GetMethod().Name, lDoneResponse.claimInfoResponse.message, lDoneResponse.claimInfoResponse.trace, pUser)
						End If
				End Select
			Else
				Throw New Exception("Some Serious Error Occurred")
			End If
		End While
		Return lResponse
	End Function
End Class
