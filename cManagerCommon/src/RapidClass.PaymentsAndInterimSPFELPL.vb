' Sends case actions to the claims portal through the ELPL web service: marking stage 2.1 payment,
' marking an interim payment as needed, acknowledging denied liability or stated fraud, and
' submitting interim settlement pack or stage 2 counter offer XML. Every method follows the same
' path. It points the shared a2a_ELPL client at gRapidURL_elpl, gets an access token, splits
' pCase.AlternativeID into application id and activity engine GUID, sends the request, and turns
' the reply into a new RapidClassResponse. A "Bad Token" failure gets a token again with the
' second argument True and resends the request. The two submission methods build their XML with
' RapidXMLClass before sending, and on success they fetch the portal's document list and download
' attachments.
Imports System.ServiceModel
Imports cManagerCommon.ELPLWSWebReference
Imports cManagerCommon.MOJIntClaimSubmissionWSWebReference
Imports cManagerCommon.PIPWSWebReference
Imports cManagerCommon.WCAVMOJSRWSWebReference
Imports cManagerCommon.WCAVWSWebReference
Imports cManagerCommon.WCAVMOJWSWebReference
Imports SOLMELIN
Imports NorteVo
Imports System.Runtime.Serialization.Formatters.Binary
Imports cManagerCommon.MOJPortalCoreServiceWSWebReference

Partial Public Class RapidClass

	''' <summary>
	''' Sets the stage 2.1 paid flag on the portal claim. On an Ok reply the three ByRef ids take
	''' the claim's new application id, phase id and activity engine GUID, and ReturnData holds a
	''' PIPWSWebReference.claimInfo. On Error or Failure only Message and ResponseString are set,
	''' and the ByRef ids keep whatever the caller passed in.
	''' </summary>
	Public Function SetStage21Payment_ELPL(pUser As User, pCase As [Case], pPaid As Boolean, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse

		' The function name serves as the result variable, so each branch below sets fields on
		' this one object and the function returns it when the loop ends.
		SetStage21Payment_ELPL = New RapidClassResponse

		' a2a_ELPL is shared with the other methods, so its Url and Timeout are set again on every
		' call before it is used. Timeout is in milliseconds, so 120000 is two minutes per call.
		a2a_ELPL.Url = gRapidURL_elpl
		a2a_ELPL.Timeout = 120000

		Dim request As New ELPLWSWebReference.setStage21Payment
		' The first request uses a token fetched with False. Only the "Bad Token" branch below
		' asks again with True.
		request.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
		request.claimData = New ELPLWSWebReference.claimData
		' AlternativeID packs both portal identifiers: characters 0 to 15 are the application id,
		' characters 16 and 17 are skipped, and the rest is the activity engine GUID. For an
		' AlternativeID of 54 characters, the GUID is characters 18 to 53. Substring throws
		' ArgumentOutOfRangeException if AlternativeID is shorter than 18 characters.
		request.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
		request.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
		request.isStage21Paid = pPaid
		' The loop runs at least once. It repeats only when a reply is a Failure with the message
		' "Bad Token", and every repeat sends the same request with the new token.
		Dim bRetry As Boolean = True
		While bRetry


			' Cleared at the start of each pass, so any outcome other than a bad token ends the
			' loop after this pass.
			bRetry = False

			Dim response As ELPLWSWebReference.setStage21PaymentResponse = a2a_ELPL.setStage21Payment(request)
			' A reply whose code was not transmitted cannot be classified, so it raises a general
			' exception instead of returning a response.
			If response.claimInfoResponse.codeSpecified Then
				' ResponseCode is stored for every coded reply before branching. A code other than
				' Ok, Error or Failure therefore returns with only ResponseCode set.
				SetStage21Payment_ELPL.ResponseCode = response.claimInfoResponse.code
				Select Case (response.claimInfoResponse.code)
					Case ELPLWSWebReference.responseCode.Ok
						pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
						pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
						' The GUID is upper-cased here. The applicationId and phaseCacheId are
						' passed on unchanged.
						pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
						Dim oClaimInfo As New PIPWSWebReference.claimInfo
						Dim oSourceProperties() As System.Reflection.PropertyInfo = Nothing
						Dim oTargetProperties() As System.Reflection.PropertyInfo = Nothing
						oSourceProperties = GetType(ELPLWSWebReference.claimInfo).GetProperties
						oTargetProperties = GetType(PIPWSWebReference.claimInfo).GetProperties
						' The ELPL and PIP web references have separate claimInfo types.
						' PropertyHandler.SetProperties receives both property lists and both
						' objects and fills oClaimInfo from the ELPL reply, so ReturnData carries
						' the PIP type rather than the ELPL one.
						PropertyHandler.SetProperties(oSourceProperties, oTargetProperties, response.claimInfoResponse.claimInfo, oClaimInfo)
						SetStage21Payment_ELPL.ReturnData = oClaimInfo
					Case ELPLWSWebReference.responseCode.Error
						SetStage21Payment_ELPL.Message = response.claimInfoResponse.message
						' GetFrame(0) of a new StackTrace is the current method, so ErrorInfo
						' receives this method's own name along with the request, the portal
						' message and the trace.
						SetStage21Payment_ELPL.ResponseString = ErrorInfo(pCase, request, New StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
					Case ELPLWSWebReference.responseCode.Failure
						' Only this exact message text, with matching case, triggers a retry. Any
						' other Failure message is reported the same way as Error.
						If response.claimInfoResponse.message = "Bad Token" Then
							' The token is replaced on the existing request object, so the claim
							' data set earlier is reused on the resend.
							request.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
							bRetry = True
						Else
							SetStage21Payment_ELPL.Message = response.claimInfoResponse.message
							SetStage21Payment_ELPL.ResponseString = ErrorInfo(pCase, request, New StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
						End If
				End Select
			Else
				Throw New Exception("Some Serious Error Occurred")
			End If
		End While

	End Function

	''' <summary>
	''' Sends the interim payment needed flag and handles the reply exactly as
	''' SetStage21Payment_ELPL does, including the bad-token retry and the conversion to PIP
	''' claimInfo.
	''' </summary>
	Public Function SetInterimPaymentNeeded_ELPL(pUser As User, pCase As [Case], pInterimPaymentNeeded As Boolean, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse

		SetInterimPaymentNeeded_ELPL = New RapidClassResponse

		a2a_ELPL.Url = gRapidURL_elpl
		a2a_ELPL.Timeout = 120000

		Dim request As New ELPLWSWebReference.setInterimPaymentNeeded
		request.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
		request.claimData = New ELPLWSWebReference.claimData
		request.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
		request.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
		' This boolean is the only field that differs from the stage 2.1 payment request.
		request.isInterimPaymentNeeded = pInterimPaymentNeeded
		Dim bRetry As Boolean = True
		While bRetry


			bRetry = False

			Dim response As ELPLWSWebReference.setInterimPaymentNeededResponse = a2a_ELPL.setInterimPaymentNeeded(request)
			If response.claimInfoResponse.codeSpecified Then
				SetInterimPaymentNeeded_ELPL.ResponseCode = response.claimInfoResponse.code
				Select Case (response.claimInfoResponse.code)
					Case ELPLWSWebReference.responseCode.Ok
						pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
						pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
						pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
						Dim oClaimInfo As New PIPWSWebReference.claimInfo
						Dim oSourceProperties() As System.Reflection.PropertyInfo = Nothing
						Dim oTargetProperties() As System.Reflection.PropertyInfo = Nothing
						oSourceProperties = GetType(ELPLWSWebReference.claimInfo).GetProperties
						oTargetProperties = GetType(PIPWSWebReference.claimInfo).GetProperties
						PropertyHandler.SetProperties(oSourceProperties, oTargetProperties, response.claimInfoResponse.claimInfo, oClaimInfo)
						SetInterimPaymentNeeded_ELPL.ReturnData = oClaimInfo
					Case ELPLWSWebReference.responseCode.Error
						SetInterimPaymentNeeded_ELPL.Message = response.claimInfoResponse.message
						SetInterimPaymentNeeded_ELPL.ResponseString = ErrorInfo(pCase, request, New StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
					Case ELPLWSWebReference.responseCode.Failure
						If response.claimInfoResponse.message = "Bad Token" Then
							request.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
							bRetry = True
						Else
							SetInterimPaymentNeeded_ELPL.Message = response.claimInfoResponse.message
							SetInterimPaymentNeeded_ELPL.ResponseString = ErrorInfo(pCase, request, New StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
						End If
				End Select
			Else
				' A reply with no code raises here, as in the other methods, instead of returning
				' a RapidClassResponse.
				Throw New Exception("Some Serious Error Occurred")
			End If
		End While

	End Function

	''' <summary>
	''' Sends an acknowledgement of denied liability for the claim. It carries only the token and
	''' the claim identifiers, and its reply handling matches SetStage21Payment_ELPL.
	''' </summary>
	Public Function AcknowledgeDeniedLiability_ELPL(pUser As User, pCase As [Case], ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse

		AcknowledgeDeniedLiability_ELPL = New RapidClassResponse

		a2a_ELPL.Url = gRapidURL_elpl
		a2a_ELPL.Timeout = 120000

		Dim request As New ELPLWSWebReference.acknowledgeDeniedLiability
		request.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
		request.claimData = New ELPLWSWebReference.claimData
		request.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
		request.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
		Dim bRetry As Boolean = True
		While bRetry


			bRetry = False

			Dim response As ELPLWSWebReference.acknowledgeDeniedLiabilityResponse = a2a_ELPL.acknowledgeDeniedLiability(request)
			If response.claimInfoResponse.codeSpecified Then
				AcknowledgeDeniedLiability_ELPL.ResponseCode = response.claimInfoResponse.code
				Select Case (response.claimInfoResponse.code)
					Case ELPLWSWebReference.responseCode.Ok
						pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
						pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
						' The upper-cased GUID is what callers receive as the new activity engine
						' GUID.
						pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
						Dim oClaimInfo As New PIPWSWebReference.claimInfo
						Dim oSourceProperties() As System.Reflection.PropertyInfo = Nothing
						Dim oTargetProperties() As System.Reflection.PropertyInfo = Nothing
						oSourceProperties = GetType(ELPLWSWebReference.claimInfo).GetProperties
						oTargetProperties = GetType(PIPWSWebReference.claimInfo).GetProperties
						PropertyHandler.SetProperties(oSourceProperties, oTargetProperties, response.claimInfoResponse.claimInfo, oClaimInfo)
						AcknowledgeDeniedLiability_ELPL.ReturnData = oClaimInfo
					Case ELPLWSWebReference.responseCode.Error
						AcknowledgeDeniedLiability_ELPL.Message = response.claimInfoResponse.message
						AcknowledgeDeniedLiability_ELPL.ResponseString = ErrorInfo(pCase, request, New StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
					Case ELPLWSWebReference.responseCode.Failure
						If response.claimInfoResponse.message = "Bad Token" Then
							request.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
							bRetry = True
						Else
							AcknowledgeDeniedLiability_ELPL.Message = response.claimInfoResponse.message
							AcknowledgeDeniedLiability_ELPL.ResponseString = ErrorInfo(pCase, request, New StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
						End If
				End Select
			Else
				Throw New Exception("Some Serious Error Occurred")
			End If
		End While

	End Function

	''' <summary>
	''' Sends an acknowledgement of stated fraud for the claim. Its request shape and reply handling
	''' are the same as AcknowledgeDeniedLiability_ELPL.
	''' </summary>
	Public Function AcknowledgeFraudStated_ELPL(pUser As User, pCase As [Case], ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse

		AcknowledgeFraudStated_ELPL = New RapidClassResponse

		a2a_ELPL.Url = gRapidURL_elpl
		a2a_ELPL.Timeout = 120000

		Dim request As New ELPLWSWebReference.acknowledgeFraudStated
		request.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
		request.claimData = New ELPLWSWebReference.claimData
		request.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
		request.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
		Dim bRetry As Boolean = True
		While bRetry


			bRetry = False

			Dim response As ELPLWSWebReference.acknowledgeFraudStatedResponse = a2a_ELPL.acknowledgeFraudStated(request)
			If response.claimInfoResponse.codeSpecified Then
				AcknowledgeFraudStated_ELPL.ResponseCode = response.claimInfoResponse.code
				Select Case (response.claimInfoResponse.code)
					Case ELPLWSWebReference.responseCode.Ok
						pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
						pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
						' The new phase id is returned through pnewClaimStatusID, so the caller
						' can record the claim's portal phase after the acknowledgement.
						pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
						Dim oClaimInfo As New PIPWSWebReference.claimInfo
						Dim oSourceProperties() As System.Reflection.PropertyInfo = Nothing
						Dim oTargetProperties() As System.Reflection.PropertyInfo = Nothing
						oSourceProperties = GetType(ELPLWSWebReference.claimInfo).GetProperties
						oTargetProperties = GetType(PIPWSWebReference.claimInfo).GetProperties
						PropertyHandler.SetProperties(oSourceProperties, oTargetProperties, response.claimInfoResponse.claimInfo, oClaimInfo)
						AcknowledgeFraudStated_ELPL.ReturnData = oClaimInfo
					Case ELPLWSWebReference.responseCode.Error
						AcknowledgeFraudStated_ELPL.Message = response.claimInfoResponse.message
						AcknowledgeFraudStated_ELPL.ResponseString = ErrorInfo(pCase, request, New StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
					Case ELPLWSWebReference.responseCode.Failure
						If response.claimInfoResponse.message = "Bad Token" Then
							request.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
							bRetry = True
						Else
							AcknowledgeFraudStated_ELPL.Message = response.claimInfoResponse.message
							AcknowledgeFraudStated_ELPL.ResponseString = ErrorInfo(pCase, request, New StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
						End If
				End Select
			Else
				Throw New Exception("Some Serious Error Occurred")
			End If
		End While

	End Function


	''' <summary>
	''' Submits an interim settlement pack request built from the case's related records. On success
	''' it also builds a four-line summary in Message and then syncs portal attachments onto the
	''' case. The many parameters exist only to feed RapidXMLClass.
	''' </summary>
	Public Function AddInterimSPFRequest_ELPL(pUser As User, pCase As [Case], pClient As SOLMELIN.Client, pDefendant As ThirdParty, pDefInsurance As Insurance, pDVehicle As CaseVehicle, pClientInsurance As Insurance, pCVehicle As CaseVehicle, pAltVeh As AltVeh, pAccident As Accident, pPoliceDetails As PoliceDetails, pCaseBus As CaseBus, pCaseFunding As CaseFunding, pFundingInsCo As Insurance, pFundingMemberOrg As Insurance, pInterimSettlementPack As InterimSettlementPack, pMedicalReports As List(Of CaseDocument), ByRef pnewApplicationId As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGuid As String) As RapidClassResponse

		AddInterimSPFRequest_ELPL = New RapidClassResponse

		a2a_ELPL.Url = gRapidURL_elpl
		a2a_ELPL.Timeout = 120000

		Dim request As New ELPLWSWebReference.addInterimSPFRequest
		request.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
		request.claimData = New ELPLWSWebReference.claimData
		request.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
		request.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
		' Every input must be assigned to oRapid before CreateISPFRequestXML is read, because the
		' XML is built from these fields at that point.
		Dim oRapid As New RapidXMLClass
		oRapid.pCase = pCase
		oRapid.pClient = pClient
		oRapid.pDefendant = pDefendant
		oRapid.pDefInsurance = pDefInsurance
		oRapid.pDVehicle = pDVehicle
		oRapid.pClientInsurance = pClientInsurance
		oRapid.pCVehicle = pCVehicle
		oRapid.pAltVeh = pAltVeh
		oRapid.pAccident = pAccident
		oRapid.pPoliceDetails = pPoliceDetails
		oRapid.pCaseBus = pCaseBus
		oRapid.pCaseFunding = pCaseFunding
		oRapid.pFundingInsCo = pFundingInsCo
		oRapid.pFundingMemberOrg = pFundingMemberOrg
		oRapid.pInterimSettlementPack = pInterimSettlementPack
		oRapid.pMedicalReports = pMedicalReports
		' The XML is built once, before the retry loop, so a bad-token resend submits identical
		' content.
		request.ISPFRequestXML = oRapid.CreateISPFRequestXML

		Dim bRetry As Boolean = True
		While bRetry


			bRetry = False

			Dim response As ELPLWSWebReference.addInterimSPFRequestResponse = a2a_ELPL.addInterimSPFRequest(request)
			If response.claimInfoResponse.codeSpecified Then
				AddInterimSPFRequest_ELPL.ResponseCode = response.claimInfoResponse.code
				Select Case (response.claimInfoResponse.code)
					Case ELPLWSWebReference.responseCode.Ok
						' Message is appended to rather than replaced. It receives four labelled
						' lines: claim id, activity engine GUID as returned without upper-casing,
						' phase id and phase name, each ending with a newline.
						AddInterimSPFRequest_ELPL.Message &= "ClaimID: " & response.claimInfoResponse.claimInfo.applicationId & System.Environment.NewLine
						AddInterimSPFRequest_ELPL.Message &= "ActivityEngineGuid: " & response.claimInfoResponse.claimInfo.activityEngineGuid & System.Environment.NewLine
						AddInterimSPFRequest_ELPL.Message &= "PhaseID: " & response.claimInfoResponse.claimInfo.phaseCacheId & System.Environment.NewLine
						AddInterimSPFRequest_ELPL.Message &= "PhaseName: " & response.claimInfoResponse.claimInfo.phaseCacheName & System.Environment.NewLine
						pnewApplicationId = response.claimInfoResponse.claimInfo.applicationId
						pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
						pnewActivityEngineGuid = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
						Dim oClaimInfo As New PIPWSWebReference.claimInfo
						Dim oSourceProperties() As System.Reflection.PropertyInfo = Nothing
						Dim oTargetProperties() As System.Reflection.PropertyInfo = Nothing
						oSourceProperties = GetType(ELPLWSWebReference.claimInfo).GetProperties
						oTargetProperties = GetType(PIPWSWebReference.claimInfo).GetProperties
						PropertyHandler.SetProperties(oSourceProperties, oTargetProperties, response.claimInfoResponse.claimInfo, oClaimInfo)
						' ReturnData and the ByRef ids are set before the document sync. A failure
						' in the sync below leaves the Ok result intact.
						AddInterimSPFRequest_ELPL.ReturnData = oClaimInfo

						' Any exception in this block is caught and ignored, so the method still
						' returns the Ok result even if the document list or a download fails.
						Try
							Dim sInterimSettlementPackName = "InterimSettlementPack.pdf"
							' The case's stored documents are loaded so the portal attachments can
							' be matched against them by id.
							Dim pCaseDocuments As List(Of CaseDocument) = pCase.GetCaseDocuments(gConn, Nothing, Nothing, Nothing, Nothing)
							' The document list is requested with the application id the portal
							' just returned, not the one taken from AlternativeID.
							Dim oDocumentRapidResponse As RapidClassResponse = GetDocumentList_ELPL(pUser, pCase, pnewApplicationId)
							If oDocumentRapidResponse.ResponseCode = PIPWSWebReference.responseCode.Ok Then
								Dim oAttachments As PIPWSWebReference.attachment() = oDocumentRapidResponse.ReturnData
								If oAttachments IsNot Nothing Then
									For Each oAttachment As PIPWSWebReference.attachment In oAttachments
										Dim bDownloadDoc As Boolean = False
										' bDownloadDoc becomes True when the attachment's
										' dataAttachmentGuid equals a stored DocumentID, so True
										' means the case already holds that document.
										If pCaseDocuments IsNot Nothing Then
											For Each oCaseDocument As CaseDocument In pCaseDocuments
												If oAttachment.dataAttachmentGuid = oCaseDocument.DocumentID Then
													bDownloadDoc = True
													Exit For
												End If
											Next
										End If
										' An attachment is downloaded when the case does not hold
										' it yet, or when its file name is exactly
										' "InterimSettlementPack.pdf", which is always downloaded
										' again. Example: for attachments A (held), B (not held)
										' and C (held, named InterimSettlementPack.pdf), B and C
										' are downloaded and A is skipped.
										If bDownloadDoc = False Or oAttachment.dataAttachmentFileName = sInterimSettlementPackName Then
											DownloadDocument_ELPL(pUser, pCase, oAttachment.dataAttachmentGuid, oAttachment.dataAttachmentFileName)
										End If
									Next
								End If
							End If
						Catch ex As Exception

						End Try
					' In the Error branch the Message summary is replaced by the portal's message,
					' and no document sync runs.
					Case ELPLWSWebReference.responseCode.Error
						AddInterimSPFRequest_ELPL.Message = response.claimInfoResponse.message
						AddInterimSPFRequest_ELPL.ResponseString = ErrorInfo(pCase, request, New StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
					' This is the same bad-token handling as above. The resend reuses the XML
					' built before the loop.
					Case ELPLWSWebReference.responseCode.Failure
						If response.claimInfoResponse.message = "Bad Token" Then
							request.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
							bRetry = True
						Else
							AddInterimSPFRequest_ELPL.Message = response.claimInfoResponse.message
							AddInterimSPFRequest_ELPL.ResponseString = ErrorInfo(pCase, request, New StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
						End If
				End Select
			Else
				Throw New Exception("Some Serious Error Occurred")
			End If
		End While

	End Function

	''' <summary>
	''' Submits a stage 2 counter offer by the claimant representative. It follows the same steps as
	''' AddInterimSPFRequest_ELPL but takes a SettlementPack and builds the counter offer XML.
	''' </summary>
	Public Function AddStage2SPFCounterOfferByCR_ELPL(pUser As User, pCase As [Case], pClient As SOLMELIN.Client, pDefendant As ThirdParty, pDefInsurance As Insurance, pDVehicle As CaseVehicle, pClientInsurance As Insurance, pCVehicle As CaseVehicle, pAltVeh As AltVeh, pAccident As Accident, pPoliceDetails As PoliceDetails, pCaseBus As CaseBus, pCaseFunding As CaseFunding, pFundingInsCo As Insurance, pFundingMemberOrg As Insurance, pSettlementPack As SOLMELIN.SettlementPack, pMedicalReports As List(Of CaseDocument), ByRef pnewApplicationId As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGuid As String) As RapidClassResponse

		AddStage2SPFCounterOfferByCR_ELPL = New RapidClassResponse

		a2a_ELPL.Url = gRapidURL_elpl
		a2a_ELPL.Timeout = 120000

		Dim request As New ELPLWSWebReference.addStage2SPFCounterOfferByCR
		request.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
		request.claimData = New ELPLWSWebReference.claimData
		request.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
		request.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
		Dim oRapid As New RapidXMLClass
		oRapid.pCase = pCase
		oRapid.pClient = pClient
		oRapid.pDefendant = pDefendant
		oRapid.pDefInsurance = pDefInsurance
		oRapid.pDVehicle = pDVehicle
		oRapid.pClientInsurance = pClientInsurance
		oRapid.pCVehicle = pCVehicle
		oRapid.pAltVeh = pAltVeh
		oRapid.pAccident = pAccident
		oRapid.pPoliceDetails = pPoliceDetails
		oRapid.pCaseBus = pCaseBus
		oRapid.pCaseFunding = pCaseFunding
		oRapid.pFundingInsCo = pFundingInsCo
		oRapid.pFundingMemberOrg = pFundingMemberOrg
		' The settlement pack goes into pSettlementPack here, whereas the interim request fills
		' pInterimSettlementPack.
		oRapid.pSettlementPack = pSettlementPack
		oRapid.pMedicalReports = pMedicalReports
		' The XML is built once here and resent unchanged if the token has to be replaced.
		request.S2SPFCounterOfferByCRXML = oRapid.CreateS2SPFCounterOfferByCRXML

		Dim bRetry As Boolean = True
		While bRetry


			bRetry = False

			Dim response As ELPLWSWebReference.addStage2SPFCounterOfferByCRResponse = a2a_ELPL.addStage2SPFCounterOfferByCR(request)
			If response.claimInfoResponse.codeSpecified Then
				AddStage2SPFCounterOfferByCR_ELPL.ResponseCode = response.claimInfoResponse.code
				Select Case (response.claimInfoResponse.code)
					Case ELPLWSWebReference.responseCode.Ok
						' This is the same four-line summary as in the interim request, appended
						' to Message on success.
						AddStage2SPFCounterOfferByCR_ELPL.Message &= "ClaimID: " & response.claimInfoResponse.claimInfo.applicationId & System.Environment.NewLine
						AddStage2SPFCounterOfferByCR_ELPL.Message &= "ActivityEngineGuid: " & response.claimInfoResponse.claimInfo.activityEngineGuid & System.Environment.NewLine
						AddStage2SPFCounterOfferByCR_ELPL.Message &= "PhaseID: " & response.claimInfoResponse.claimInfo.phaseCacheId & System.Environment.NewLine
						AddStage2SPFCounterOfferByCR_ELPL.Message &= "PhaseName: " & response.claimInfoResponse.claimInfo.phaseCacheName & System.Environment.NewLine
						pnewApplicationId = response.claimInfoResponse.claimInfo.applicationId
						pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
						pnewActivityEngineGuid = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
						Dim oClaimInfo As New PIPWSWebReference.claimInfo
						Dim oSourceProperties() As System.Reflection.PropertyInfo = Nothing
						Dim oTargetProperties() As System.Reflection.PropertyInfo = Nothing
						oSourceProperties = GetType(ELPLWSWebReference.claimInfo).GetProperties
						oTargetProperties = GetType(PIPWSWebReference.claimInfo).GetProperties
						PropertyHandler.SetProperties(oSourceProperties, oTargetProperties, response.claimInfoResponse.claimInfo, oClaimInfo)
						AddStage2SPFCounterOfferByCR_ELPL.ReturnData = oClaimInfo

						Try
							' The pack file name that is always downloaded again differs from the
							' interim request's.
							Dim sSettlementPackName = "SettlementPack.pdf"
							Dim pCaseDocuments As List(Of CaseDocument) = pCase.GetCaseDocuments(gConn, Nothing, Nothing, Nothing, Nothing)
							Dim oDocumentRapidResponse As RapidClassResponse = GetDocumentList_ELPL(pUser, pCase, pnewApplicationId)
							If oDocumentRapidResponse.ResponseCode = PIPWSWebReference.responseCode.Ok Then
								Dim oAttachments As PIPWSWebReference.attachment() = oDocumentRapidResponse.ReturnData
								If oAttachments IsNot Nothing Then
									For Each oAttachment As PIPWSWebReference.attachment In oAttachments
										Dim bDownloadDoc As Boolean = False
										If pCaseDocuments IsNot Nothing Then
											For Each oCaseDocument As CaseDocument In pCaseDocuments
												If oAttachment.dataAttachmentGuid = oCaseDocument.DocumentID Then
													bDownloadDoc = True
													Exit For
												End If
											Next
										End If
										' An attachment is downloaded when the case has no
										' document with its id, or when it is named exactly
										' "SettlementPack.pdf". A held attachment under any other
										' name is skipped.
										If bDownloadDoc = False Or oAttachment.dataAttachmentFileName = sSettlementPackName Then
											DownloadDocument_ELPL(pUser, pCase, oAttachment.dataAttachmentGuid, oAttachment.dataAttachmentFileName)
										End If
									Next
								End If
							End If
						Catch ex As Exception

						End Try
					Case ELPLWSWebReference.responseCode.Error
						AddStage2SPFCounterOfferByCR_ELPL.Message = response.claimInfoResponse.message
						AddStage2SPFCounterOfferByCR_ELPL.ResponseString = ErrorInfo(pCase, request, New StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
					Case ELPLWSWebReference.responseCode.Failure
						' A "Bad Token" failure gets a token with True and loops again. Every
						' other Failure message is returned through Message and ResponseString.
						If response.claimInfoResponse.message = "Bad Token" Then
							request.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
							bRetry = True
						Else
							AddStage2SPFCounterOfferByCR_ELPL.Message = response.claimInfoResponse.message
							AddStage2SPFCounterOfferByCR_ELPL.ResponseString = ErrorInfo(pCase, request, New StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
						End If
				End Select
			Else
				Throw New Exception("Some Serious Error Occurred")
			End If
		End While

	End Function

End Class
