' Sends Stage 2 settlement-pack actions for a case to the claims portal through the shared a2a
' SOAP proxy, and reports each outcome in a RapidClassResponse. Every public method follows the
' same path. It points a2a at gRapidURL_a2a with a two-minute timeout, fetches a portal token, and
' splits pCase.AlternativeID into the application ID and the activity engine GUID. It then sends
' the request and sends it again whenever the portal answers Failure with "Bad Token". On Ok, the
' new application ID, phase ID and upper-cased activity engine GUID go back through the ByRef
' arguments. AddStage2SPFRequest also builds its request XML through RapidXMLClass and then pulls
' the portal's attachments into the case.
Imports cManagerCommon.PIPWSWebReference
Imports cManagerCommon.RSGWebreference3
Imports SOLMELIN
Imports NorteVo
Imports Newtonsoft.Json
Imports RestSharp
Imports cManagerCommon.MedicaSP3WebRef
Imports System.Web.Services.Protocols
Imports System.Runtime.Remoting.Messaging
Imports Newtonsoft.Json.Linq

Partial Public Class RapidClass


#Region "Phase ???????? - Rapid_8850 Settlement Pack Notice - PROD"
#Region "Phase ???????? - Rapid_8860 Settlement Pack Accepted - PROD"
#Region "Acknowledge Stage 2 SPF Confirmation (Stage 2 OPF Accepted) - Rapid_8860"

    ''' <summary>
    ''' Confirms to the portal that the Stage 2 settlement pack confirmation was received. Unlike
    ''' the other methods here, it leaves Result.Message untouched on Ok, so the caller gets the new
    ''' claim details only through ReturnData and the ByRef arguments. On Error or a non-token
    ''' Failure, those ByRef arguments keep whatever the caller passed in.
    ''' </summary>
    Public Function AcknowledgeStage2SPFConfirmation(pUser As SOLMELIN.User, pCase As SOLMELIN.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClass.RapidClassResponse

        Dim Result As New RapidClass.RapidClassResponse
        ' a2a is shared by every method of the class, so the URL and timeout are set again on each
        ' call rather than relying on earlier setup; 120000 is in milliseconds.
        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000 '2 minutes
        Dim requestData As New PIPWSWebReference.acknowledgeStage2SPFConfirmation

        ' False asks for the current token; a refresh with True happens only below, when the
        ' portal rejects the token as Bad Token.
        requestData.accessToken = GetClaimsPortalToken(pUser, False)

        requestData.claimData = New PIPWSWebReference.claimData
        ' AlternativeID holds both portal keys. Characters 0 to 15 become applicationId and
        ' everything from index 18 onward becomes activityEngineGuid, so the characters at 16 and
        ' 17 are dropped. For a 54-character ID this gives a 16-character application ID and a
        ' 36-character GUID. An ID shorter than 18 characters makes Substring throw before
        ' anything is sent.
        requestData.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        requestData.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)


        ' regenerate is cleared at the top of each pass and set again only for a Bad Token
        ' failure. A rejected token is therefore replaced and the same requestData is resent, and
        ' the loop ends on the first reply that is not a Bad Token failure.
        Dim regenerate = True
        Do While regenerate



            regenerate = False
            Dim response As PIPWSWebReference.acknowledgeStage2SPFConfirmationResponse
            response = a2a.acknowledgeStage2SPFConfirmation(requestData)
            ' codeSpecified is false when the reply carries no code element; that case ends the
            ' call with an exception instead of a result. Codes other than Ok, Error and Failure
            ' fall through the Select with only ResponseCode recorded.
            If response.claimInfoResponse.codeSpecified Then
                Result.ResponseCode = response.claimInfoResponse.code
                Select Case response.claimInfoResponse.code
                    Case responseCode.Ok

                        pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        ' The GUID is upper-cased before it reaches the caller, so callers that
                        ' compare or store it see one casing whatever the portal returns.
                        pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper()

                        Result.ReturnData = response.claimInfoResponse.claimInfo


                    Case responseCode.Error
                        Result.Message = response.claimInfoResponse.message
                        ' ErrorInfo receives the name of the running method, read from frame 0 of
                        ' a fresh stack trace, along with the request, the portal message and the
                        ' portal trace. Its return becomes ResponseString, while Message holds the
                        ' raw portal message.
                        Result.ResponseString = ErrorInfo(pCase, requestData, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                    Case responseCode.Failure
                        ' Only the exact text "Bad Token" triggers a retry; any other Failure
                        ' message is reported the same way as an Error.
                        If response.claimInfoResponse.message = "Bad Token" Then
                            requestData.accessToken = GetClaimsPortalToken(pUser, True)
                            regenerate = True
                        Else

                            Result.Message = response.claimInfoResponse.message
                            Result.ResponseString = ErrorInfo(pCase, requestData, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If

                End Select


            Else
                ' Exceptions thrown here, or by the proxy call itself, are not caught in this
                ' method and reach the caller.
                Throw New Exception("Some Serious Error Occurred")
            End If
        Loop

        Return Result


    End Function

#End Region
#End Region
#End Region


#Region "Phase  ???????? - ClaimStatus 9410 Add/Generate Stage 2 SPF - PROD"
#Region "SetStage2SPFCounterOfferNeeded"


    ''' <summary>
    ''' Tells the portal whether a counter offer to the Stage 2 settlement pack is needed, sending
    ''' pCounterOfferNeeded as isStage2SPFCounterOfferNeeded. Token handling, key splitting, the
    ''' retry loop and the ByRef results work as in AcknowledgeStage2SPFConfirmation.
    ''' </summary>
    Public Function SetStage2SPFCounterOfferNeeded(pUser As SOLMELIN.User, pCase As SOLMELIN.Case, pCounterOfferNeeded As Boolean, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClass.RapidClassResponse

        Dim Result As New RapidClass.RapidClassResponse
        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000 '2 minutes
        Dim requestData As New PIPWSWebReference.setStage2SPFCounterOfferNeeded

        requestData.accessToken = GetClaimsPortalToken(pUser, False)

        requestData.claimData = New PIPWSWebReference.claimData
        requestData.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        requestData.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        requestData.isStage2SPFCounterOfferNeeded = pCounterOfferNeeded


        Dim regenerate = True
        Do While regenerate



            regenerate = False
            Dim response As PIPWSWebReference.setStage2SPFCounterOfferNeededResponse
            response = a2a.setStage2SPFCounterOfferNeeded(requestData)
            If response.claimInfoResponse.codeSpecified Then
                Result.ResponseCode = response.claimInfoResponse.code
                Select Case response.claimInfoResponse.code
                    Case responseCode.Ok
                        ' On Ok, Message is appended to rather than replaced, giving four lines:
                        ' claim ID, activity engine GUID, phase ID and phase name. The GUID in
                        ' this text keeps the portal's casing, unlike the upper-cased ByRef copy.
                        Result.Message &= "ClaimID: " & response.claimInfoResponse.claimInfo.applicationId & Environment.NewLine
                        Result.Message &= "ActivityEngineGuid: " & response.claimInfoResponse.claimInfo.activityEngineGuid & Environment.NewLine
                        Result.Message &= "PhaseID: " & response.claimInfoResponse.claimInfo.phaseCacheId & Environment.NewLine
                        Result.Message &= "PhaseName: " & response.claimInfoResponse.claimInfo.phaseCacheName & Environment.NewLine

                        pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper()

                        Result.ReturnData = response.claimInfoResponse.claimInfo


                    Case responseCode.Error
                        Result.Message = response.claimInfoResponse.message
                        Result.ResponseString = ErrorInfo(pCase, requestData, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                    Case responseCode.Failure
                        If response.claimInfoResponse.message = "Bad Token" Then
                            requestData.accessToken = GetClaimsPortalToken(pUser, True)
                            regenerate = True
                        Else

                            Result.Message = response.claimInfoResponse.message
                            Result.ResponseString = ErrorInfo(pCase, requestData, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If

                End Select


            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        Loop

        Return Result


    End Function
#End Region

#Region "AddStage2SPFRequest"

    ''' <summary>
    ''' Submits a Stage 2 settlement pack built from the case's parties, vehicles, accident, police,
    ''' funding, settlement pack and medical report records. On success it downloads the portal's
    ''' attachments into the case. Apart from pCase, this method reads none of the entity arguments
    ''' itself; it only passes them on to RapidXMLClass.
    ''' </summary>
    Public Function AddStage2SPFRequest(pUser As User, pCase As SOLMELIN.Case, pClient As Client, pDefendant As ThirdParty, pDefInsurance As Insurance, pDVehicle As CaseVehicle _
                                         , pClientInsurance As Insurance, pCVehicle As CaseVehicle, pAltVeh As AltVeh, pAccident As Accident _
                                         , pPoliceDetails As PoliceDetails, pCaseBus As CaseBus, pCaseFunding As CaseFunding, pFundingInsCo As Insurance, pFundingMemberOrg As Insurance _
                                         , pSettlementPack As SettlementPack, pMedicalReports As List(Of SOLMELIN.CaseDocument) _
                                         , ByRef pnewApplicationId As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGuid As String) As RapidClass.RapidClassResponse

        Dim Result As New RapidClass.RapidClassResponse
        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000 '2 minutes

        Dim requestData As New PIPWSWebReference.addStage2SPFRequest


        requestData.accessToken = GetClaimsPortalToken(pUser, False)

        requestData.claimData = New PIPWSWebReference.claimData
        requestData.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        requestData.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        ' RapidXMLClass is filled one property at a time, and CreateS2SPFRequestXML reads these
        ' properties, so every assignment has to be made before that call.
        Dim cXML As New RapidXMLClass
        cXML.pCase = pCase

        cXML.pClient = pClient


#Region "Defendant Details"

        cXML.pDefendant = pDefendant
        cXML.pDefInsurance = pDefInsurance
        cXML.pDVehicle = pDVehicle
#End Region

#Region "Client Details"
        cXML.pClientInsurance = pClientInsurance
        cXML.pCVehicle = pCVehicle
#End Region


        cXML.pAltVeh = pAltVeh
        cXML.pAccident = pAccident

        cXML.pPoliceDetails = pPoliceDetails

#Region "Funding Details"
        cXML.pCaseBus = pCaseBus
        cXML.pCaseFunding = pCaseFunding
        cXML.pFundingInsCo = pFundingInsCo
        cXML.pFundingMemberOrg = pFundingMemberOrg
#End Region

        cXML.pSettlementPack = pSettlementPack

#Region "Medical Reports"

        cXML.pMedicalReports = pMedicalReports

#End Region

        ' The XML is generated once, before the retry loop, so a Bad Token retry resends the same
        ' document and only the token changes.
        requestData.S2SPFRequestXML = cXML.CreateS2SPFRequestXML

        Dim regenerate = True
        Do While regenerate

            regenerate = False
            Dim response As PIPWSWebReference.addStage2SPFRequestResponse
            ' Each pass sends the whole settlement pack request, so every token retry uploads the
            ' XML again.
            response = a2a.addStage2SPFRequest(requestData)
            If response.claimInfoResponse.codeSpecified Then
                Result.ResponseCode = response.claimInfoResponse.code
                Select Case response.claimInfoResponse.code
                    Case responseCode.Ok
                        Result.Message &= "ClaimID: " & response.claimInfoResponse.claimInfo.applicationId & Environment.NewLine
                        Result.Message &= "ActivityEngineGuid: " & response.claimInfoResponse.claimInfo.activityEngineGuid & Environment.NewLine
                        Result.Message &= "PhaseID: " & response.claimInfoResponse.claimInfo.phaseCacheId & Environment.NewLine
                        Result.Message &= "PhaseName: " & response.claimInfoResponse.claimInfo.phaseCacheName & Environment.NewLine

                        ' The new application ID is assigned before the document step because
                        ' GetDocumentList below is called with it, not with the ID taken from
                        ' AlternativeID.
                        pnewApplicationId = response.claimInfoResponse.claimInfo.applicationId

                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGuid = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper()

                        Result.ReturnData = response.claimInfoResponse.claimInfo
                        ' Documents are fetched only after the portal has accepted the pack. Any
                        ' exception here is traced and noted in Message, and a failed listing or
                        ' download still returns Ok with the new claim details.
                        Try


                            ' The file with this name is downloaded on every success, even when a
                            ' case document with its GUID already exists; every other attachment
                            ' is downloaded only when new.
                            Dim pDocName As String = "SettlementPack.pdf"


                            ' The case's documents are read once, before the listing. Downloads
                            ' made in the loop below are not added to this list, so it reflects
                            ' the case as it stood before this call.
                            Dim existingCaseDocuments As List(Of CaseDocument) = pCase.GetCaseDocuments(cManagerSettings.gConn, Nothing, Nothing, Nothing, Nothing)
                            Dim pResult = GetDocumentList(pUser, pCase, pnewApplicationId)
                            If pResult.ResponseCode = responseCode.Ok Then
                                ' ReturnData is cast to an attachment array; a Nothing array means
                                ' there is nothing to download.
                                Dim AttachedDocs As PIPWSWebReference.attachment() = CType(pResult.ReturnData, PIPWSWebReference.attachment())
                                If AttachedDocs IsNot Nothing Then
                                    For Each d As PIPWSWebReference.attachment In AttachedDocs

                                        Dim exists As Boolean = False

                                        If existingCaseDocuments IsNot Nothing Then
                                            For Each cd As CaseDocument In existingCaseDocuments
                                                ' An attachment counts as already held when its
                                                ' dataAttachmentGuid matches the DocumentID of any
                                                ' existing case document; the scan stops at the
                                                ' first match.
                                                If d.dataAttachmentGuid = cd.DocumentID Then
                                                    'existing Document
                                                    exists = True
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        ' Example: suppose the portal lists A (already on the
                                        ' case), B (new) and SettlementPack.pdf (already on the
                                        ' case). B and SettlementPack.pdf are downloaded and A is
                                        ' skipped.
                                        If exists = False Or d.dataAttachmentFileName = pDocName Then
                                            ' The result of DownloadDocument is not checked. An
                                            ' exception it throws goes to the Catch below, and the
                                            ' remaining attachments in the list are then skipped.
                                            DownloadDocument(pUser, pCase, d.dataAttachmentGuid, d.dataAttachmentFileName)
                                        End If
                                    Next

                                End If

                            Else
                                ' A listing that is not Ok leaves ResponseCode as Ok; only this
                                ' note in Message shows that no documents were fetched.
                                Result.Message &= "Documents could not be listed: " & pResult.Message & Environment.NewLine
                            End If
                        Catch ex As Exception
                            System.Diagnostics.Trace.TraceError(ex.ToString())
                            Result.Message &= "Documents could not be retrieved: " & ex.Message & Environment.NewLine
                        End Try
                    Case responseCode.Error
                        Result.Message = response.claimInfoResponse.message
                        Result.ResponseString = ErrorInfo(pCase, requestData, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                    Case responseCode.Failure
                        If response.claimInfoResponse.message = "Bad Token" Then
                            requestData.accessToken = GetClaimsPortalToken(pUser, True)
                            regenerate = True
                        Else

                            Result.Message = response.claimInfoResponse.message
                            Result.ResponseString = ErrorInfo(pCase, requestData, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If

                End Select


            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        Loop

        Return Result


    End Function
#End Region

#End Region

#Region "Phase ???????? - ClaimStatus ???????? - Agree / Disagree with Stage 2 SPF(from MDOS) - PROD "
#Region "SetStage2SPFAgreementDecision"

    ''' <summary>
    ''' Sends the agree or disagree decision on the Stage 2 settlement pack as isAgreed, with the
    ''' same token, retry and result handling as the methods above.
    ''' </summary>
    Public Function SetStage2SPFAgreementDecision(pUser As SOLMELIN.User, pCase As SOLMELIN.Case, pIsAgreed As Boolean, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClass.RapidClassResponse

        Dim Result As New RapidClass.RapidClassResponse
        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000 '2 minutes
        Dim requestData As New PIPWSWebReference.setStage2SPFAgreementDecision


        requestData.accessToken = GetClaimsPortalToken(pUser, False)

        requestData.claimData = New PIPWSWebReference.claimData
        requestData.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        requestData.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        requestData.isAgreed = pIsAgreed


        Dim regenerate = True
        Do While regenerate



            regenerate = False
            Dim response As PIPWSWebReference.setStage2SPFAgreementDecisionResponse
            response = a2a.setStage2SPFAgreementDecision(requestData)
            If response.claimInfoResponse.codeSpecified Then
                Result.ResponseCode = response.claimInfoResponse.code
                Select Case response.claimInfoResponse.code
                    Case responseCode.Ok
                        Result.Message &= "ClaimID: " & response.claimInfoResponse.claimInfo.applicationId & Environment.NewLine
                        Result.Message &= "ActivityEngineGuid: " & response.claimInfoResponse.claimInfo.activityEngineGuid & Environment.NewLine
                        Result.Message &= "PhaseID: " & response.claimInfoResponse.claimInfo.phaseCacheId & Environment.NewLine
                        Result.Message &= "PhaseName: " & response.claimInfoResponse.claimInfo.phaseCacheName & Environment.NewLine

                        pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper()

                        Result.ReturnData = response.claimInfoResponse.claimInfo


                    Case responseCode.Error
                        Result.Message = response.claimInfoResponse.message
                        Result.ResponseString = ErrorInfo(pCase, requestData, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                    Case responseCode.Failure
                        If response.claimInfoResponse.message = "Bad Token" Then
                            requestData.accessToken = GetClaimsPortalToken(pUser, True)
                            regenerate = True
                        Else

                            Result.Message = response.claimInfoResponse.message
                            Result.ResponseString = ErrorInfo(pCase, requestData, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If

                End Select


            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        Loop

        Return Result


    End Function
#End Region
#End Region

#Region "Phase 9410 - CS 9460 Valuation Agreed or Disagreed - PROD"
#Region "Extend Stage 2 SPF Counter Offer Timeout - PROD"

    ''' <summary>
    ''' Asks the portal to move the Stage 2 counter offer deadline to pNewDate, giving pReasonCode
    ''' as the reason for the extension. Results come back through ReturnData, Message and the ByRef
    ''' arguments, as in the other methods.
    ''' </summary>
    Public Function ExtendStage2SPFCounterOfferTimeout(pUser As SOLMELIN.User, pCase As SOLMELIN.Case, pNewDate As Date, pReasonCode As String, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClass.RapidClassResponse

        Dim Result As New RapidClass.RapidClassResponse
        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000 '2 minutes
        Dim requestData As New PIPWSWebReference.extendStage2SPFCounterOfferTimeout


        requestData.accessToken = GetClaimsPortalToken(pUser, False)

        requestData.claimData = New PIPWSWebReference.claimData
        requestData.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        requestData.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        requestData.newTimeOut = pNewDate
        ' newTimeOutSpecified must be True for the XML serializer to include newTimeOut at all;
        ' without it the date would be left out of the request.
        requestData.newTimeOutSpecified = True
        requestData.reasonForExtension = pReasonCode


        Dim regenerate = True
        Do While regenerate



            regenerate = False
            Dim response As PIPWSWebReference.extendStage2SPFCounterOfferTimeoutResponse
            response = a2a.extendStage2SPFCounterOfferTimeout(requestData)
            If response.claimInfoResponse.codeSpecified Then
                Result.ResponseCode = response.claimInfoResponse.code
                Select Case response.claimInfoResponse.code
                    Case responseCode.Ok
                        Result.Message &= "ClaimID: " & response.claimInfoResponse.claimInfo.applicationId & Environment.NewLine
                        Result.Message &= "ActivityEngineGuid: " & response.claimInfoResponse.claimInfo.activityEngineGuid & Environment.NewLine
                        Result.Message &= "PhaseID: " & response.claimInfoResponse.claimInfo.phaseCacheId & Environment.NewLine
                        Result.Message &= "PhaseName: " & response.claimInfoResponse.claimInfo.phaseCacheName & Environment.NewLine

                        pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper()

                        Result.ReturnData = response.claimInfoResponse.claimInfo


                    Case responseCode.Error
                        Result.Message = response.claimInfoResponse.message
                        Result.ResponseString = ErrorInfo(pCase, requestData, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                    Case responseCode.Failure
                        ' A Bad Token reply refreshes the token and resends the same date and
                        ' reason unchanged.
                        If response.claimInfoResponse.message = "Bad Token" Then
                            requestData.accessToken = GetClaimsPortalToken(pUser, True)
                            regenerate = True
                        Else

                            Result.Message = response.claimInfoResponse.message
                            Result.ResponseString = ErrorInfo(pCase, requestData, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If

                End Select


            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        Loop

        Return Result


    End Function

#End Region
#End Region

#Region "Phase ???????? - ClaimStatus 6500 Settlement Pack Decision - PROD"
#Region "Accept Partial Interim Payment"

    ''' <summary>
    ''' Records whether the partial interim payment is accepted, sending
    ''' pisPartialInterimPaymentAccepted as isPartialInterimPaymentAccepted. The rest of the flow
    ''' matches the other single-flag methods in this class.
    ''' </summary>
    Public Function AcceptPartialInterimPayment(pUser As SOLMELIN.User, pCase As SOLMELIN.Case, pisPartialInterimPaymentAccepted As Boolean, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClass.RapidClassResponse

        Dim Result As New RapidClass.RapidClassResponse
        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000 '2 minutes
        Dim requestData As New PIPWSWebReference.acceptPartialInterimPayment


        requestData.accessToken = GetClaimsPortalToken(pUser, False)

        requestData.claimData = New PIPWSWebReference.claimData
        requestData.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        requestData.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        requestData.isPartialInterimPaymentAccepted = pisPartialInterimPaymentAccepted


        Dim regenerate = True
        Do While regenerate



            regenerate = False
            Dim response As PIPWSWebReference.acceptPartialInterimPaymentResponse
            response = a2a.acceptPartialInterimPayment(requestData)
            If response.claimInfoResponse.codeSpecified Then
                Result.ResponseCode = response.claimInfoResponse.code
                Select Case response.claimInfoResponse.code
                    Case responseCode.Ok
                        Result.Message &= "ClaimID: " & response.claimInfoResponse.claimInfo.applicationId & Environment.NewLine
                        Result.Message &= "ActivityEngineGuid: " & response.claimInfoResponse.claimInfo.activityEngineGuid & Environment.NewLine
                        Result.Message &= "PhaseID: " & response.claimInfoResponse.claimInfo.phaseCacheId & Environment.NewLine
                        Result.Message &= "PhaseName: " & response.claimInfoResponse.claimInfo.phaseCacheName & Environment.NewLine

                        pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper()

                        Result.ReturnData = response.claimInfoResponse.claimInfo


                    Case responseCode.Error
                        Result.Message = response.claimInfoResponse.message
                        Result.ResponseString = ErrorInfo(pCase, requestData, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                    Case responseCode.Failure
                        If response.claimInfoResponse.message = "Bad Token" Then
                            ' Each refreshed token is written back into requestData so the next
                            ' pass sends it; the loop keeps no count of attempts.
                            requestData.accessToken = GetClaimsPortalToken(pUser, True)
                            regenerate = True
                        Else

                            Result.Message = response.claimInfoResponse.message
                            Result.ResponseString = ErrorInfo(pCase, requestData, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If

                End Select


            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        Loop

        ' Result reflects only the last reply, because a retry overwrites ResponseCode. On Error
        ' or Failure the ByRef arguments are left as the caller supplied them.
        Return Result


    End Function
#End Region
#End Region


End Class
