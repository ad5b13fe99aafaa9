' Runs a set of web-service operations on an existing claim, each in the same shape. Each method
' points the shared a2a object at gRapidURL_a2a, builds a request holding an access token and the
' two claim identifiers split out of pCase.AlternativeID, sends it, and turns the reply's
' claimInfoResponse into a RapidClassResponse. An Ok reply copies the application id, phase cache
' id and upper-cased activity engine guid into the caller's ByRef arguments and puts the claimInfo
' in ReturnData. Error and Failure replies fill Message and ResponseString through ErrorInfo, and
' a Failure reading "Bad Token" gets a token again and resends the same request. The additional
' damages request also builds an XML body through RapidXMLClass and, after success, downloads
' remote attachments that the case does not already hold.
Imports cManagerCommon.PIPWSWebReference
Imports VELRIDEX = SOLMELIN

Partial Public Class RapidClass

#Region "Add S2S PIP Additional Damages Request"

    ''' <summary>
    ''' Sends the additional damages request, with an XML body built from the supplied case records.
    ''' pUser is used only for tokens, error reporting and the document calls. The three ByRef
    ''' strings are written only on an Ok reply, so after Error, Failure or an unlisted code the
    ''' caller keeps its earlier values.
    ''' </summary>
    Public Function AddS2SPFAdditionalDamagesRequest(pUser As VELRIDEX.User, pCase As VELRIDEX.Case, pClient As VELRIDEX.Client, pDefendant As VELRIDEX.ThirdParty, pDefInsurance As VELRIDEX.Insurance, pDVehicle As VELRIDEX.CaseVehicle, pClientInsurance As VELRIDEX.Insurance, pCVehicle As VELRIDEX.CaseVehicle, pAltVeh As VELRIDEX.AltVeh, pAccident As VELRIDEX.Accident, pPoliceDetails As VELRIDEX.PoliceDetails, pCaseBus As VELRIDEX.CaseBus, pCaseFunding As VELRIDEX.CaseFunding, pFundingInsCo As VELRIDEX.Insurance, pFundingMemberOrg As VELRIDEX.Insurance, pSettlementPack As VELRIDEX.SettlementPack, pMedicalReports As List(Of VELRIDEX.CaseDocument), ByRef pnewApplicationId As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGuid As String) As RapidClassResponse

        Dim lResponse As New RapidClassResponse

        ' a2a is not declared in these methods and is shared by all of them, so each method sets
        ' Url and the 120000 Timeout again just before its own call.
        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim lReqWS As New cManagerCommon.PIPWSWebReference.addS2SPFAdditionalDamagesRequest
        ' The first token request passes False. Only the "Bad Token" branch below asks again, this
        ' time passing True.
        lReqWS.accessToken = GetClaimsPortalToken(pUser, False)
        lReqWS.claimData = New cManagerCommon.PIPWSWebReference.claimData
        ' AlternativeID holds both identifiers: characters 0 to 15 become applicationId and
        ' everything from index 18 on becomes activityEngineGuid, so the characters at 16 and 17
        ' are dropped. A 54-character ID gives a 16-character applicationId and a 36-character
        ' guid. An ID shorter than 18 characters makes Substring throw ArgumentOutOfRangeException
        ' before the service is called.
        lReqWS.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        lReqWS.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        ' Every record is assigned before CreateAdditionalDamagesRequestXML runs, because the XML
        ' is built from these properties. No argument is checked for Nothing here.
        Dim lBodyXML As New RapidXMLClass
        lBodyXML.pCase = pCase
        lBodyXML.pClient = pClient
        lBodyXML.pDefendant = pDefendant
        lBodyXML.pDefInsurance = pDefInsurance
        lBodyXML.pDVehicle = pDVehicle
        lBodyXML.pClientInsurance = pClientInsurance
        lBodyXML.pCVehicle = pCVehicle
        lBodyXML.pAltVeh = pAltVeh
        lBodyXML.pAccident = pAccident
        lBodyXML.pPoliceDetails = pPoliceDetails
        lBodyXML.pCaseBus = pCaseBus
        lBodyXML.pCaseFunding = pCaseFunding
        lBodyXML.pFundingInsCo = pFundingInsCo
        lBodyXML.pFundingMemberOrg = pFundingMemberOrg
        lBodyXML.pSettlementPack = pSettlementPack
        lBodyXML.pMedicalReports = pMedicalReports

        ' The XML is built once, before the loop, so a retry after a bad token resends the same
        ' body with only accessToken replaced.
        lReqWS.additionalDamagesRequestXML = lBodyXML.CreateAdditionalDamagesRequestXML

        ' lRetry starts True so the body runs at least once, and it is cleared at the top of each
        ' pass. Only the "Bad Token" branch sets it again, so the loop runs once more for each
        ' reply carrying that failure.
        Dim lRetry As Boolean = True
        Do While lRetry = True
            lRetry = False

            Dim lResp As addS2SPFAdditionalDamagesRequestResponse

            lResp = a2a.addS2SPFAdditionalDamagesRequest(lReqWS)

            ' Under the XmlSerializer Specified pattern, codeSpecified is False when the reply had
            ' no code, and that case throws instead of returning. Codes other than Ok, Error and
            ' Failure only set ResponseCode and leave Message empty.
            If lResp.claimInfoResponse.codeSpecified = True Then

                lResponse.ResponseCode = lResp.claimInfoResponse.code

                Select Case lResp.claimInfoResponse.code
                    Case = responseCode.Ok
                        ' Message is appended to rather than assigned. lResponse is new on each
                        ' call and no earlier pass writes Message before an Ok, so it ends with
                        ' exactly these four lines, each followed by Environment.NewLine.
                        lResponse.Message &= "ClaimID: " & lResp.claimInfoResponse.claimInfo.applicationId & System.Environment.NewLine
                        lResponse.Message &= "ActivityEngineGuid: " & lResp.claimInfoResponse.claimInfo.activityEngineGuid & System.Environment.NewLine
                        lResponse.Message &= "PhaseID: " & lResp.claimInfoResponse.claimInfo.phaseCacheId & System.Environment.NewLine
                        lResponse.Message &= "PhaseName: " & lResp.claimInfoResponse.claimInfo.phaseCacheName & System.Environment.NewLine

                        pnewApplicationId = lResp.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = lResp.claimInfoResponse.claimInfo.phaseCacheId
                        ' Only the activity engine guid is upper-cased for the caller. The Message
                        ' text above keeps the service's own casing.
                        pnewActivityEngineGuid = lResp.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper

                        lResponse.ReturnData = lResp.claimInfoResponse.claimInfo
                        ' The document sync runs after the ByRef values and ReturnData are set,
                        ' and any exception inside it is caught with no action. A failed listing
                        ' or download therefore still returns the Ok response unchanged.
                        Try
                            Dim lFileName As String
                            Dim lDocument As cManagerCommon.PIPWSWebReference.attachment
                            lFileName = "Stage 2 Additional Damages.pdf"
                            Dim lDocs As List(Of VELRIDEX.CaseDocument) = pCase.GetCaseDocuments(gConn, Nothing, Nothing, Nothing, Nothing)
                            ' GetDocumentList is given pnewApplicationId, the id the service has
                            ' just returned, so this call must stay after that assignment.
                            Dim lWSResp As RapidClassResponse = GetDocumentList(pUser, pCase, pnewApplicationId)
                            If lWSResp.ResponseCode = PIPWSWebReference.responseCode.Ok Then
                                Dim lRetDocs As cManagerCommon.PIPWSWebReference.attachment() = lWSResp.ReturnData
                                ' If the remote list is Nothing, nothing is downloaded. If the
                                ' case's own document list is Nothing, every remote attachment is
                                ' downloaded.
                                If lRetDocs IsNot Nothing Then
                                    For Each lDocument In lRetDocs
                                        Dim lDownload As Boolean = False
                                        If lDocs IsNot Nothing Then
                                            For Each lCDoc As VELRIDEX.CaseDocument In lDocs
                                                ' An attachment counts as already held when its
                                                ' dataAttachmentGuid equals the DocumentID of any
                                                ' case document. The inner loop stops at the first
                                                ' match.
                                                If lDocument.dataAttachmentGuid = lCDoc.DocumentID Then
                                                    lDownload = True
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        ' A file is downloaded when it is not held, or when it is
                                        ' named "Stage 2 Additional Damages.pdf", which is fetched
                                        ' even if held. Example: remote files A (held), that pdf
                                        ' (held) and B (not held) lead to downloads of the pdf and
                                        ' B only.
                                        If lDownload = False Or lDocument.dataAttachmentFileName = lFileName Then
                                            DownloadDocument(pUser, pCase, lDocument.dataAttachmentGuid, lDocument.dataAttachmentFileName)
                                        End If
                                    Next
                                End If
                            End If
                        Catch lEx As Exception

                        End Try
                    Case = responseCode.Error
                        lResponse.Message = lResp.claimInfoResponse.message
                        ' Frame 0 of a new StackTrace is the running method, so ErrorInfo receives
                        ' "AddS2SPFAdditionalDamagesRequest" with the request, the service message
                        ' and its trace. Message keeps only the bare service message.
                        lResponse.ResponseString = ErrorInfo(pCase, lReqWS, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lResp.claimInfoResponse.message, lResp.claimInfoResponse.trace, pUser)
                    Case = responseCode.Failure
                        ' Only the exact message "Bad Token" leads to a retry. Any other Failure
                        ' is reported in the same way as an Error.
                        If lResp.claimInfoResponse.message = "Bad Token" Then
                            ' The same lReqWS object is reused, so claimData and the XML body are
                            ' kept and only the token changes before the loop runs again.
                            lReqWS.accessToken = GetClaimsPortalToken(pUser, True)
                            lRetry = True
                        Else
                            lResponse.Message = lResp.claimInfoResponse.message
                            lResponse.ResponseString = ErrorInfo(pCase, lReqWS, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lResp.claimInfoResponse.message, lResp.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        Loop

        Return lResponse
    End Function

#End Region

#Region "Set S2S PIP Additional Damages Decision"

    ''' <summary>
    ''' Sends pIsAgreed as the decision on the claim. Token, retry and reply handling match the
    ''' request method, but there is no XML body and no document download.
    ''' </summary>
    Public Function SetS2SPFAdditionalDamagesDecision(pUser As VELRIDEX.User, pCase As VELRIDEX.Case, pIsAgreed As Boolean, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse

        Dim lResponse As New RapidClassResponse

        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim lReqWS As New cManagerCommon.PIPWSWebReference.setS2SPFAdditionalDamagesDecision
        lReqWS.accessToken = GetClaimsPortalToken(pUser, False)
        lReqWS.claimData = New cManagerCommon.PIPWSWebReference.claimData
        lReqWS.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        lReqWS.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        lReqWS.isAgreed = pIsAgreed
        ' Under the XmlSerializer Specified pattern, isAgreed is written into the request only
        ' while isAgreedSpecified is True. Without this flag a False decision could not be told
        ' apart from an omitted one.
        lReqWS.isAgreedSpecified = True

        Dim lRetry As Boolean = True
        Do While lRetry = True
            lRetry = False

            Dim lResp As setS2SPFAdditionalDamagesDecisionResponse

            ' The call sits inside the loop so a token refresh resends it. isAgreed and claimData
            ' stay as set above across retries.
            lResp = a2a.setS2SPFAdditionalDamagesDecision(lReqWS)

            If lResp.claimInfoResponse.codeSpecified = True Then

                ' ResponseCode is set for every coded reply, including codes that no branch below
                ' handles.
                lResponse.ResponseCode = lResp.claimInfoResponse.code

                Select Case lResp.claimInfoResponse.code
                    Case = responseCode.Ok
                        lResponse.Message &= "ClaimID: " & lResp.claimInfoResponse.claimInfo.applicationId & System.Environment.NewLine
                        lResponse.Message &= "ActivityEngineGuid: " & lResp.claimInfoResponse.claimInfo.activityEngineGuid & System.Environment.NewLine
                        lResponse.Message &= "PhaseID: " & lResp.claimInfoResponse.claimInfo.phaseCacheId & System.Environment.NewLine
                        lResponse.Message &= "PhaseName: " & lResp.claimInfoResponse.claimInfo.phaseCacheName & System.Environment.NewLine

                        ' These ByRef values replace the caller's identifiers only on Ok.
                        pnewApplicationID = lResp.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = lResp.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = lResp.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper

                        lResponse.ReturnData = lResp.claimInfoResponse.claimInfo
                    Case = responseCode.Error
                        lResponse.Message = lResp.claimInfoResponse.message
                        ' ErrorInfo receives "SetS2SPFAdditionalDamagesDecision" as the method
                        ' name here.
                        lResponse.ResponseString = ErrorInfo(pCase, lReqWS, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lResp.claimInfoResponse.message, lResp.claimInfoResponse.trace, pUser)
                    Case = responseCode.Failure
                        If lResp.claimInfoResponse.message = "Bad Token" Then
                            lReqWS.accessToken = GetClaimsPortalToken(pUser, True)
                            lRetry = True
                        Else
                            lResponse.Message = lResp.claimInfoResponse.message
                            lResponse.ResponseString = ErrorInfo(pCase, lReqWS, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lResp.claimInfoResponse.message, lResp.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        Loop

        Return lResponse
    End Function

#End Region

#Region "Acknowledge Additional Damages Agreement"

    ''' <summary>
    ''' Sends an acknowledgement carrying only the token and claim identifiers. Unlike the request
    ''' and decision methods, its Ok branch writes no Message, so the claim details reach callers
    ''' only through ReturnData and the ByRef arguments.
    ''' </summary>
    Public Function AcknowledgeAdditionalDamagesAgreement(pUser As VELRIDEX.User, pCase As VELRIDEX.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse

        Dim lResponse As New RapidClassResponse

        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim lReqWS As New cManagerCommon.PIPWSWebReference.acknowledgeAdditionalDamagesAgreement
        lReqWS.accessToken = GetClaimsPortalToken(pUser, False)
        lReqWS.claimData = New cManagerCommon.PIPWSWebReference.claimData
        ' This uses the same 16-character and from-index-18 split of AlternativeID, so the same
        ' 18-character minimum length applies.
        lReqWS.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        lReqWS.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim lRetry As Boolean = True
        Do While lRetry = True
            lRetry = False

            Dim lResp As acknowledgeAdditionalDamagesAgreementResponse

            ' The request is sent again only after a "Bad Token" Failure. Each pass overwrites
            ' lResp, so only the last reply shapes the result.
            lResp = a2a.acknowledgeAdditionalDamagesAgreement(lReqWS)

            If lResp.claimInfoResponse.codeSpecified = True Then

                lResponse.ResponseCode = lResp.claimInfoResponse.code

                Select Case lResp.claimInfoResponse.code
                    Case = responseCode.Ok
                        ' The application id and phase cache id pass through as the service sent
                        ' them. Only the guid is upper-cased.
                        pnewApplicationID = lResp.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = lResp.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = lResp.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper

                        lResponse.ReturnData = lResp.claimInfoResponse.claimInfo
                    Case = responseCode.Error
                        lResponse.Message = lResp.claimInfoResponse.message
                        ' ErrorInfo receives "AcknowledgeAdditionalDamagesAgreement" as the method
                        ' name here.
                        lResponse.ResponseString = ErrorInfo(pCase, lReqWS, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lResp.claimInfoResponse.message, lResp.claimInfoResponse.trace, pUser)
                    Case = responseCode.Failure
                        If lResp.claimInfoResponse.message = "Bad Token" Then
                            lReqWS.accessToken = GetClaimsPortalToken(pUser, True)
                            lRetry = True
                        Else
                            lResponse.Message = lResp.claimInfoResponse.message
                            lResponse.ResponseString = ErrorInfo(pCase, lReqWS, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lResp.claimInfoResponse.message, lResp.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                ' Reached only when the reply has no code, so callers must be ready for an
                ' exception as well as for a non-Ok ResponseCode.
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        Loop

        Return lResponse

    End Function

#End Region

#Region "Acknowledge All Damages Agreed"

    ''' <summary>
    ''' Follows the same flow as AcknowledgeAdditionalDamagesAgreement. Only the request type and
    ''' the a2a operation called differ.
    ''' </summary>
    Public Function AcknowledgeAllDamagesAgreed(pUser As VELRIDEX.User, pCase As VELRIDEX.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse

        Dim lResponse As New RapidClassResponse

        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim lReqWS As New cManagerCommon.PIPWSWebReference.acknowledgeAllDamagesAgreed
        ' The token is fetched before the loop, and the loop replaces it only after a "Bad Token"
        ' reply.
        lReqWS.accessToken = GetClaimsPortalToken(pUser, False)
        lReqWS.claimData = New cManagerCommon.PIPWSWebReference.claimData
        lReqWS.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        lReqWS.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim lRetry As Boolean = True
        Do While lRetry = True
            lRetry = False

            Dim lResp As acknowledgeAllDamagesAgreedResponse

            ' A reply with no code ends the method with an exception below. Any other code leaves
            ' the loop unless it is a "Bad Token" Failure.
            lResp = a2a.acknowledgeAllDamagesAgreed(lReqWS)

            If lResp.claimInfoResponse.codeSpecified = True Then

                lResponse.ResponseCode = lResp.claimInfoResponse.code

                Select Case lResp.claimInfoResponse.code
                    Case = responseCode.Ok
                        ' The ByRef outputs are written only here, so they stay unchanged on Error
                        ' and Failure.
                        pnewApplicationID = lResp.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = lResp.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = lResp.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper

                        lResponse.ReturnData = lResp.claimInfoResponse.claimInfo
                    Case = responseCode.Error
                        lResponse.Message = lResp.claimInfoResponse.message
                        ' ErrorInfo receives "AcknowledgeAllDamagesAgreed" as the method name
                        ' here.
                        lResponse.ResponseString = ErrorInfo(pCase, lReqWS, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lResp.claimInfoResponse.message, lResp.claimInfoResponse.trace, pUser)
                    Case = responseCode.Failure
                        If lResp.claimInfoResponse.message = "Bad Token" Then
                            lReqWS.accessToken = GetClaimsPortalToken(pUser, True)
                            lRetry = True
                        Else
                            lResponse.Message = lResp.claimInfoResponse.message
                            lResponse.ResponseString = ErrorInfo(pCase, lReqWS, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lResp.claimInfoResponse.message, lResp.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        Loop

        Return lResponse

    End Function

#End Region

#Region "Acknowledge Additional Damages Decision Timeout"

    ''' <summary>
    ''' Acknowledges the decision timeout for the claim, using the same token, retry and reply
    ''' handling as the other acknowledgement methods. Its Ok branch, like theirs, writes no
    ''' Message.
    ''' </summary>
    Public Function AcknowledgeAdditionalDamagesDecisionTimeout(pUser As VELRIDEX.User, pCase As VELRIDEX.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse

        Dim lResponse As New RapidClassResponse

        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim lReqWS As New cManagerCommon.PIPWSWebReference.acknowledgeAdditionalDamagesDecisionTimeout
        lReqWS.accessToken = GetClaimsPortalToken(pUser, False)
        lReqWS.claimData = New cManagerCommon.PIPWSWebReference.claimData
        lReqWS.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        ' The guid part is sent as it appears in AlternativeID. Any upper-casing applies only to
        ' the value returned to the caller.
        lReqWS.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim lRetry As Boolean = True
        Do While lRetry = True
            lRetry = False

            Dim lResp As acknowledgeAdditionalDamagesDecisionTimeoutResponse

            lResp = a2a.acknowledgeAdditionalDamagesDecisionTimeout(lReqWS)

            If lResp.claimInfoResponse.codeSpecified = True Then

                ' Code, ByRef values and ReturnData all come from this single reply. Nothing from
                ' an earlier "Bad Token" pass is kept except the new token.
                lResponse.ResponseCode = lResp.claimInfoResponse.code

                Select Case lResp.claimInfoResponse.code
                    Case = responseCode.Ok
                        pnewApplicationID = lResp.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = lResp.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = lResp.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper

                        lResponse.ReturnData = lResp.claimInfoResponse.claimInfo
                    Case = responseCode.Error
                        lResponse.Message = lResp.claimInfoResponse.message
                        ' ErrorInfo receives "AcknowledgeAdditionalDamagesDecisionTimeout" as the
                        ' method name here.
                        lResponse.ResponseString = ErrorInfo(pCase, lReqWS, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lResp.claimInfoResponse.message, lResp.claimInfoResponse.trace, pUser)
                    Case = responseCode.Failure
                        If lResp.claimInfoResponse.message = "Bad Token" Then
                            lReqWS.accessToken = GetClaimsPortalToken(pUser, True)
                            lRetry = True
                        Else
                            lResponse.Message = lResp.claimInfoResponse.message
                            lResponse.ResponseString = ErrorInfo(pCase, lReqWS, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lResp.claimInfoResponse.message, lResp.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        Loop

        Return lResponse

    End Function

#End Region

#Region "Return To Start Of Stage 21"

    ''' <summary>
    ''' Calls the service's returnToStartOfStage21 operation, passing only the token and the claim
    ''' identifiers. Replies are handled as in the acknowledgement methods.
    ''' </summary>
    Public Function ReturnToStartOfStage21(pUser As VELRIDEX.User, pCase As VELRIDEX.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse

        Dim lResponse As New RapidClassResponse

        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim lReqWS As New cManagerCommon.PIPWSWebReference.returnToStartOfStage21
        lReqWS.accessToken = GetClaimsPortalToken(pUser, False)
        lReqWS.claimData = New cManagerCommon.PIPWSWebReference.claimData
        lReqWS.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        lReqWS.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim lRetry As Boolean = True
        Do While lRetry = True
            lRetry = False

            Dim lResp As returnToStartOfStage21Response

            ' The new phase appears in the reply's phaseCacheId, which is passed back through
            ' pnewClaimStatusID on Ok.
            lResp = a2a.returnToStartOfStage21(lReqWS)

            If lResp.claimInfoResponse.codeSpecified = True Then

                lResponse.ResponseCode = lResp.claimInfoResponse.code

                Select Case lResp.claimInfoResponse.code
                    Case = responseCode.Ok
                        pnewApplicationID = lResp.claimInfoResponse.claimInfo.applicationId
                        ' pnewClaimStatusID takes phaseCacheId, not a separate status field, so
                        ' the caller's status value is the service's phase cache id.
                        pnewClaimStatusID = lResp.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = lResp.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper

                        lResponse.ReturnData = lResp.claimInfoResponse.claimInfo
                    Case = responseCode.Error
                        lResponse.Message = lResp.claimInfoResponse.message
                        ' ErrorInfo receives "ReturnToStartOfStage21" as the method name here.
                        lResponse.ResponseString = ErrorInfo(pCase, lReqWS, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lResp.claimInfoResponse.message, lResp.claimInfoResponse.trace, pUser)
                    Case = responseCode.Failure
                        If lResp.claimInfoResponse.message = "Bad Token" Then
                            lReqWS.accessToken = GetClaimsPortalToken(pUser, True)
                            lRetry = True
                        Else
                            lResponse.Message = lResp.claimInfoResponse.message
                            lResponse.ResponseString = ErrorInfo(pCase, lReqWS, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lResp.claimInfoResponse.message, lResp.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        Loop

        Return lResponse

    End Function

#End Region

#Region "Acknowledge Rejected Claim"

    ''' <summary>
    ''' Acknowledges a rejected claim with the same request shape and reply handling as the other
    ''' acknowledgement methods.
    ''' </summary>
    Public Function AcknowledgeRejectedClaim(pUser As VELRIDEX.User, pCase As VELRIDEX.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse

        Dim lResponse As New RapidClassResponse

        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim lReqWS As New cManagerCommon.PIPWSWebReference.acknowledgeRejectedClaim
        lReqWS.accessToken = GetClaimsPortalToken(pUser, False)
        lReqWS.claimData = New cManagerCommon.PIPWSWebReference.claimData
        lReqWS.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        lReqWS.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim lRetry As Boolean = True
        Do While lRetry = True
            lRetry = False

            Dim lResp As acknowledgeRejectedClaimResponse

            ' Failure replies other than "Bad Token" end the loop after one pass, with Message and
            ' ResponseString set.
            lResp = a2a.acknowledgeRejectedClaim(lReqWS)

            If lResp.claimInfoResponse.codeSpecified = True Then

                lResponse.ResponseCode = lResp.claimInfoResponse.code

                Select Case lResp.claimInfoResponse.code
                    Case = responseCode.Ok
                        pnewApplicationID = lResp.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = lResp.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = lResp.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper

                        ' ReturnData holds the claimInfo object itself, so callers can read fields
                        ' such as phaseCacheName that are not copied into the ByRef arguments.
                        lResponse.ReturnData = lResp.claimInfoResponse.claimInfo
                    Case = responseCode.Error
                        lResponse.Message = lResp.claimInfoResponse.message
                        ' ErrorInfo receives "AcknowledgeRejectedClaim" as the method name here.
                        lResponse.ResponseString = ErrorInfo(pCase, lReqWS, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lResp.claimInfoResponse.message, lResp.claimInfoResponse.trace, pUser)
                    Case = responseCode.Failure
                        If lResp.claimInfoResponse.message = "Bad Token" Then
                            lReqWS.accessToken = GetClaimsPortalToken(pUser, True)
                            lRetry = True
                        Else
                            lResponse.Message = lResp.claimInfoResponse.message
                            lResponse.ResponseString = ErrorInfo(pCase, lReqWS, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lResp.claimInfoResponse.message, lResp.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        Loop

        Return lResponse

    End Function

#End Region

#Region "Exit Rejected Claim"

    ''' <summary>
    ''' Sends the exitRejectedClaim operation for the case. Token, identifier and reply handling are
    ''' the same as in AcknowledgeRejectedClaim.
    ''' </summary>
    Public Function ExitRejectedClaim(pUser As VELRIDEX.User, pCase As VELRIDEX.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse

        Dim lResponse As New RapidClassResponse

        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim lReqWS As New cManagerCommon.PIPWSWebReference.exitRejectedClaim
        lReqWS.accessToken = GetClaimsPortalToken(pUser, False)
        lReqWS.claimData = New cManagerCommon.PIPWSWebReference.claimData
        lReqWS.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        lReqWS.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim lRetry As Boolean = True
        Do While lRetry = True
            lRetry = False

            Dim lResp As exitRejectedClaimResponse

            ' As in every method here, Url and Timeout on a2a were reset just above, so a2a
            ' settings left by an earlier method do not carry into this call.
            lResp = a2a.exitRejectedClaim(lReqWS)

            If lResp.claimInfoResponse.codeSpecified = True Then

                lResponse.ResponseCode = lResp.claimInfoResponse.code

                Select Case lResp.claimInfoResponse.code
                    Case = responseCode.Ok
                        pnewApplicationID = lResp.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = lResp.claimInfoResponse.claimInfo.phaseCacheId
                        ' On Ok the caller receives the identifiers the service returns for the
                        ' claim after this exit.
                        pnewActivityEngineGUID = lResp.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper

                        lResponse.ReturnData = lResp.claimInfoResponse.claimInfo
                    Case = responseCode.Error
                        lResponse.Message = lResp.claimInfoResponse.message
                        ' ErrorInfo receives "ExitRejectedClaim" as the method name here.
                        lResponse.ResponseString = ErrorInfo(pCase, lReqWS, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lResp.claimInfoResponse.message, lResp.claimInfoResponse.trace, pUser)
                    Case = responseCode.Failure
                        If lResp.claimInfoResponse.message = "Bad Token" Then
                            lReqWS.accessToken = GetClaimsPortalToken(pUser, True)
                            lRetry = True
                        Else
                            lResponse.Message = lResp.claimInfoResponse.message
                            lResponse.ResponseString = ErrorInfo(pCase, lReqWS, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lResp.claimInfoResponse.message, lResp.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        Loop

        ' On a non-Ok coded reply, the returned object still has ResponseCode set but ReturnData
        ' left unassigned.
        Return lResponse

    End Function

#End Region

End Class
