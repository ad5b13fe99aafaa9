' Sends claim-stage updates for a case to the a2a web service proxy and turns each reply into a
' RapidClassResponse. Every public function takes the same path: it points the shared a2a proxy at
' the configured URL with a two-minute timeout, gets a portal access token, splits the case's
' AlternativeID into an application ID and an activity-engine GUID, calls the service, then
' branches on the reply code. A Failure reply whose message is "Bad Token" fetches a new token and
' resends the same request object. Ok replies pass the new identifiers back through the ByRef
' arguments. The two Add functions also build an XML payload through RapidXMLClass and, after
' success, download attachments the case does not yet hold.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports RestSharp
Imports System.Web
Imports System.Web.Services
Imports System.Xml.Serialization
Imports SOLMELIN
Imports cManagerCommon.PIPWSWebReference

Partial Public Class RapidClass

    ''' <summary>
    ''' Reports to the service whether stage 1 has been paid (pPaid) for the case. On Ok it writes
    ''' pnewApplicationID, pnewClaimStatusID (taken from phaseCacheId) and the upper-cased
    ''' activity-engine GUID back to the caller, and ReturnData holds the claimInfo. On Error, or on
    ''' a Failure that is not a bad token, these ByRef values keep whatever the caller passed in,
    ''' and Message plus ResponseString carry the error details.
    ''' </summary>
    Public Function SetStage1Payment(pUser As SOLMELIN.User, pCase As [Case], pPaid As Boolean, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClass.RapidClassResponse
        Dim vResponse As New RapidClass.RapidClassResponse
        ' a2a is a field shared by all these functions, so each call sets the URL and a 120000 ms
        ' (two-minute) timeout itself rather than relying on an earlier call.
        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000

        Dim vParamObj As New setStage1Payment
        ' The first attempt passes False to GetClaimsPortalToken; only the Bad Token branch below
        ' asks again, passing True.
        vParamObj.accessToken = GetClaimsPortalToken(pUser, False)

        vParamObj.claimData = New PIPWSWebReference.claimData
        ' AlternativeID holds both identifiers. Characters 0 to 15 are the application ID,
        ' characters 16 and 17 are skipped, and everything from index 18 on is the GUID, so a
        ' 54-character value yields a 36-character GUID. A value shorter than 18 characters makes
        ' Substring throw, and a value of exactly 18 characters gives an empty GUID.
        vParamObj.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        vParamObj.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        vParamObj.isStage1Paid = pPaid


        ' repeatFlg starts True so the body runs at least once. It is cleared at the top of each
        ' pass and only the Bad Token branch sets it again, so the loop has no fixed attempt limit
        ' and repeats for as long as that reply comes back.
        Dim repeatFlg As Boolean = True
        While repeatFlg = True
            repeatFlg = False
            ' On a retry the same vParamObj is sent again; only its accessToken has been replaced.
            Dim vResultObj As setStage1PaymentResponse = a2a.setStage1Payment(vParamObj)
            ' codeSpecified follows the XML-serializer convention for whether code was present in
            ' the reply. Without a code the reply cannot be classified, so a generic exception is
            ' thrown to the caller instead of a response being returned.
            If vResultObj.response.codeSpecified Then
                ' ResponseCode is copied before the Select, so the caller sees the service's code
                ' even for values the Select does not handle.
                vResponse.ResponseCode = vResultObj.response.code
                Select Case vResultObj.response.code
                    Case PIPWSWebReference.responseCode.Ok
                        pnewApplicationID = vResultObj.response.claimInfo.applicationId
                        pnewClaimStatusID = vResultObj.response.claimInfo.phaseCacheId
                        ' ToUpper normalises the case of the returned GUID; the application and
                        ' status IDs are passed back unchanged.
                        pnewActivityEngineGUID = vResultObj.response.claimInfo.activityEngineGuid.ToUpper
                        vResponse.ReturnData = vResultObj.response.claimInfo
                    Case PIPWSWebReference.responseCode.Error
                        vResponse.Message = vResultObj.response.message
                        ' ErrorInfo receives the request object, the reply's message and trace,
                        ' and the running method's name. That name is read from frame 0 of a fresh
                        ' stack trace, giving "SetStage1Payment" here. ErrorInfo's result becomes
                        ' ResponseString.
                        vResponse.ResponseString = ErrorInfo(pCase, vParamObj, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, vResultObj.response.message, vResultObj.response.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        ' Only an exact "Bad Token" message triggers a retry. Any other Failure
                        ' text is reported the same way as an Error.
                        If vResultObj.response.message = "Bad Token" Then
                            vParamObj.accessToken = GetClaimsPortalToken(pUser, True)
                            repeatFlg = True
                        Else
                            vResponse.Message = vResultObj.response.message
                            vResponse.ResponseString = ErrorInfo(pCase, vParamObj, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, vResultObj.response.message, vResultObj.response.trace, pUser)
                        End If
                End Select
            Else
                ' This is reached when the reply carries no code. The exception escapes the loop,
                ' and nothing in vResponse reaches the caller.
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        End While

        ' The function returns once the loop ends after an Ok, an Error, a non-token Failure or an
        ' unhandled code. An unhandled code leaves only ResponseCode set.
        Return vResponse
    End Function
    ''' <summary>
    ''' Follows the same flow as SetStage1Payment but sends the isStage21Paid flag. The reply's
    ''' result sits under claimInfoResponse rather than response.
    ''' </summary>
    Public Function SetStage21Payment(pUser As SOLMELIN.User, pCase As [Case], pPaid As Boolean, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClass.RapidClassResponse
        Dim vResponse As New RapidClass.RapidClassResponse
        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000

        Dim vParamObj As New setStage21Payment
        ' The token is obtained once before the loop and is refreshed only inside the Bad Token
        ' branch.
        vParamObj.accessToken = GetClaimsPortalToken(pUser, False)

        vParamObj.claimData = New PIPWSWebReference.claimData
        ' The identifiers are split the same way as in SetStage1Payment: the first 16 characters
        ' become applicationId and index 18 onward becomes activityEngineGuid, so AlternativeID
        ' must be at least 18 characters long.
        vParamObj.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        vParamObj.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        vParamObj.isStage21Paid = pPaid


        Dim repeatFlg As Boolean = True
        While repeatFlg = True
            repeatFlg = False
            ' The call is made inside the loop so that a refreshed token can be resent without
            ' rebuilding claimData.
            Dim vResultObj As setStage21PaymentResponse = a2a.setStage21Payment(vParamObj)
            ' A reply with no code here also ends in the exception below rather than a returned
            ' response.
            If vResultObj.claimInfoResponse.codeSpecified Then
                vResponse.ResponseCode = vResultObj.claimInfoResponse.code
                Select Case vResultObj.claimInfoResponse.code
                    Case PIPWSWebReference.responseCode.Ok
                        pnewApplicationID = vResultObj.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = vResultObj.claimInfoResponse.claimInfo.phaseCacheId
                        ' The output GUID is upper-cased, while ReturnData keeps the claimInfo
                        ' object exactly as received.
                        pnewActivityEngineGUID = vResultObj.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        vResponse.ReturnData = vResultObj.claimInfoResponse.claimInfo
                    Case PIPWSWebReference.responseCode.Error
                        vResponse.Message = vResultObj.claimInfoResponse.message
                        ' Frame 0 here names "SetStage21Payment", which ErrorInfo records together
                        ' with the request and the reply's trace.
                        vResponse.ResponseString = ErrorInfo(pCase, vParamObj, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, vResultObj.claimInfoResponse.message, vResultObj.claimInfoResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        ' A bad-token Failure sets no Message; the next pass overwrites
                        ' ResponseCode with the new reply's code.
                        If vResultObj.claimInfoResponse.message = "Bad Token" Then
                            vParamObj.accessToken = GetClaimsPortalToken(pUser, True)
                            repeatFlg = True
                        Else
                            vResponse.Message = vResultObj.claimInfoResponse.message
                            vResponse.ResponseString = ErrorInfo(pCase, vParamObj, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, vResultObj.claimInfoResponse.message, vResultObj.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                ' This throw uses the same generic message as the other functions, so the
                ' exception text alone does not identify which service call lacked a code.
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        End While

        ' The ByRef outputs are set only on the Ok path; the caller should check ResponseCode
        ' before trusting them.
        Return vResponse
    End Function
    ''' <summary>
    ''' Tells the service whether an interim payment is needed for the case. Reply handling, retries
    ''' and outputs match SetStage21Payment.
    ''' </summary>
    Public Function SetInterimPaymentNeeded(pUser As SOLMELIN.User, pCase As [Case], pInterimPaymentNeeded As Boolean, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClass.RapidClassResponse
        Dim vResponse As New RapidClass.RapidClassResponse
        a2a.Url = cManagerSettings.gRapidURL_a2a
        ' The two-minute timeout applies to each attempt, so a retried call can take up to twice
        ' that long.
        a2a.Timeout = 120000

        Dim vParamObj As New setInterimPaymentNeeded
        vParamObj.accessToken = GetClaimsPortalToken(pUser, False)

        vParamObj.claimData = New PIPWSWebReference.claimData
        vParamObj.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        vParamObj.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        ' This is the only case-specific field in this request; the rest is token plus
        ' identifiers.
        vParamObj.isInterimPaymentNeeded = pInterimPaymentNeeded


        Dim repeatFlg As Boolean = True
        While repeatFlg = True
            repeatFlg = False
            ' Each pass replaces vResultObj, so only the last reply's code and message feed the
            ' response.
            Dim vResultObj As setInterimPaymentNeededResponse = a2a.setInterimPaymentNeeded(vParamObj)
            If vResultObj.claimInfoResponse.codeSpecified Then
                vResponse.ResponseCode = vResultObj.claimInfoResponse.code
                Select Case vResultObj.claimInfoResponse.code
                    Case PIPWSWebReference.responseCode.Ok
                        pnewApplicationID = vResultObj.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = vResultObj.claimInfoResponse.claimInfo.phaseCacheId
                        ' The new GUID is passed back upper-cased, so a caller storing it sees a
                        ' consistent case across these functions.
                        pnewActivityEngineGUID = vResultObj.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        vResponse.ReturnData = vResultObj.claimInfoResponse.claimInfo
                    Case PIPWSWebReference.responseCode.Error
                        vResponse.Message = vResultObj.claimInfoResponse.message
                        ' Error replies are not retried; the message and ErrorInfo's text are
                        ' returned to the caller.
                        vResponse.ResponseString = ErrorInfo(pCase, vParamObj, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, vResultObj.claimInfoResponse.message, vResultObj.claimInfoResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        If vResultObj.claimInfoResponse.message = "Bad Token" Then
                            ' The fresh token replaces the old one on the same request object
                            ' before the loop repeats.
                            vParamObj.accessToken = GetClaimsPortalToken(pUser, True)
                            repeatFlg = True
                        Else
                            vResponse.Message = vResultObj.claimInfoResponse.message
                            vResponse.ResponseString = ErrorInfo(pCase, vParamObj, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, vResultObj.claimInfoResponse.message, vResultObj.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                ' A reply without a code is treated as fatal instead of being retried.
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        End While

        Return vResponse
    End Function
    ''' <summary>
    ''' Acknowledges a denied-liability outcome for the case. The request carries only the token and
    ''' the claim identifiers, with no flag or payload, and the reply is handled as in
    ''' SetStage21Payment.
    ''' </summary>
    Public Function AcknowledgeDeniedLiability(pUser As SOLMELIN.User, pCase As [Case], ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClass.RapidClassResponse
        Dim vResponse As New RapidClass.RapidClassResponse
        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000

        Dim vParamObj As New acknowledgeDeniedLiability
        ' The token is fetched before the claim data is built; both are needed before the first
        ' call.
        vParamObj.accessToken = GetClaimsPortalToken(pUser, False)

        vParamObj.claimData = New PIPWSWebReference.claimData
        vParamObj.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        vParamObj.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)


        Dim repeatFlg As Boolean = True
        While repeatFlg = True
            repeatFlg = False
            ' Results come back under claimInfoResponse, like every function in this file except
            ' SetStage1Payment.
            Dim vResultObj As acknowledgeDeniedLiabilityResponse = a2a.acknowledgeDeniedLiability(vParamObj)
            If vResultObj.claimInfoResponse.codeSpecified Then
                vResponse.ResponseCode = vResultObj.claimInfoResponse.code
                Select Case vResultObj.claimInfoResponse.code
                    Case PIPWSWebReference.responseCode.Ok
                        pnewApplicationID = vResultObj.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = vResultObj.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = vResultObj.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        ' ReturnData is typed loosely on RapidClassResponse; here it holds the
                        ' claimInfo object, which callers cast back.
                        vResponse.ReturnData = vResultObj.claimInfoResponse.claimInfo
                    Case PIPWSWebReference.responseCode.Error
                        vResponse.Message = vResultObj.claimInfoResponse.message
                        ' ErrorInfo gets "AcknowledgeDeniedLiability" as the method name from the
                        ' stack frame.
                        vResponse.ResponseString = ErrorInfo(pCase, vParamObj, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, vResultObj.claimInfoResponse.message, vResultObj.claimInfoResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        ' A stale token is handled silently: the caller only sees the outcome of
                        ' the retried call.
                        If vResultObj.claimInfoResponse.message = "Bad Token" Then
                            vParamObj.accessToken = GetClaimsPortalToken(pUser, True)
                            repeatFlg = True
                        Else
                            vResponse.Message = vResultObj.claimInfoResponse.message
                            vResponse.ResponseString = ErrorInfo(pCase, vParamObj, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, vResultObj.claimInfoResponse.message, vResultObj.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                ' No partial outputs are set when this throw is reached.
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        End While

        Return vResponse
    End Function
    ''' <summary>
    ''' Acknowledges a stated-fraud outcome for the case. The request and reply handling are the
    ''' same as in AcknowledgeDeniedLiability; only the request type and service method differ.
    ''' </summary>
    Public Function AcknowledgeFraudStated(pUser As SOLMELIN.User, pCase As [Case], ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClass.RapidClassResponse
        Dim vResponse As New RapidClass.RapidClassResponse
        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000

        Dim vParamObj As New acknowledgeFraudStated
        vParamObj.accessToken = GetClaimsPortalToken(pUser, False)

        vParamObj.claimData = New PIPWSWebReference.claimData
        vParamObj.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        ' A shorter AlternativeID throws here, before any service call is made.
        vParamObj.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)


        Dim repeatFlg As Boolean = True
        While repeatFlg = True
            repeatFlg = False
            ' The call blocks for up to the two-minute timeout set on a2a above.
            Dim vResultObj As acknowledgeFraudStatedResponse = a2a.acknowledgeFraudStated(vParamObj)
            If vResultObj.claimInfoResponse.codeSpecified Then
                vResponse.ResponseCode = vResultObj.claimInfoResponse.code
                Select Case vResultObj.claimInfoResponse.code
                    Case PIPWSWebReference.responseCode.Ok
                        pnewApplicationID = vResultObj.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = vResultObj.claimInfoResponse.claimInfo.phaseCacheId
                        ' The application ID, phase cache ID and upper-cased GUID are passed back
                        ' so the caller can update its copy of the claim.
                        pnewActivityEngineGUID = vResultObj.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        vResponse.ReturnData = vResultObj.claimInfoResponse.claimInfo
                    Case PIPWSWebReference.responseCode.Error
                        vResponse.Message = vResultObj.claimInfoResponse.message
                        ' Frame 0 names "AcknowledgeFraudStated" for the error details.
                        vResponse.ResponseString = ErrorInfo(pCase, vParamObj, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, vResultObj.claimInfoResponse.message, vResultObj.claimInfoResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        ' Only a Failure with exactly this message loops; an Error with the same
                        ' text would not.
                        If vResultObj.claimInfoResponse.message = "Bad Token" Then
                            vParamObj.accessToken = GetClaimsPortalToken(pUser, True)
                            repeatFlg = True
                        Else
                            vResponse.Message = vResultObj.claimInfoResponse.message
                            vResponse.ResponseString = ErrorInfo(pCase, vParamObj, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, vResultObj.claimInfoResponse.message, vResultObj.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                ' This is the exception path when the reply lacks a code.
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        End While

        Return vResponse
    End Function

    ''' <summary>
    ''' Submits an interim settlement pack request for the case. The XML payload is built from the
    ''' case's related records and the pack, then sent with the claim identifiers. On Ok it also
    ''' writes a four-line summary into Message and downloads attachments the case does not yet
    ''' hold.
    ''' </summary>
    Public Function AddInterimSPFRequest(pUser As SOLMELIN.User, pCase As [Case], pClient As Client, pDefendant As ThirdParty, pDefInsurance As Insurance, pDVehicle As CaseVehicle, pClientInsurance As Insurance, pCVehicle As CaseVehicle, pAltVeh As AltVeh, pAccident As Accident, pPoliceDetails As PoliceDetails, pCaseBus As CaseBus, pCaseFunding As CaseFunding, pFundingInsCo As Insurance, pFundingMemberOrg As Insurance, pInterimSettlementPack As InterimSettlementPack, pMedicalReports As List(Of CaseDocument), ByRef pnewApplicationId As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGuid As String) As RapidClass.RapidClassResponse
        Dim vResponse As New RapidClass.RapidClassResponse
        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000

        Dim vParamObj As New addInterimSPFRequest
        ' The token is fetched before the XML is built, so a slow XML build does not delay the
        ' token request.
        vParamObj.accessToken = GetClaimsPortalToken(pUser, False)

        vParamObj.claimData = New PIPWSWebReference.claimData
        vParamObj.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        vParamObj.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        ' RapidXMLClass is filled through its public fields. CreateISPFRequestXML is then called
        ' once, before the loop, so a Bad Token retry resends the same XML without rebuilding it.
        Dim vRapidXMLClass As New RapidXMLClass
        vRapidXMLClass.pCase = pCase
        vRapidXMLClass.pClient = pClient
        vRapidXMLClass.pDefendant = pDefendant
        vRapidXMLClass.pDefInsurance = pDefInsurance
        vRapidXMLClass.pDVehicle = pDVehicle
        vRapidXMLClass.pClientInsurance = pClientInsurance
        vRapidXMLClass.pCVehicle = pCVehicle
        vRapidXMLClass.pAltVeh = pAltVeh
        vRapidXMLClass.pAccident = pAccident
        vRapidXMLClass.pPoliceDetails = pPoliceDetails
        vRapidXMLClass.pCaseBus = pCaseBus
        vRapidXMLClass.pCaseFunding = pCaseFunding
        vRapidXMLClass.pFundingInsCo = pFundingInsCo
        vRapidXMLClass.pFundingMemberOrg = pFundingMemberOrg
        vRapidXMLClass.pInterimSettlementPack = pInterimSettlementPack
        vRapidXMLClass.pMedicalReports = pMedicalReports
        ' All the fields above are assigned before this call, so the XML is built from the full
        ' set of inputs passed in.
        vParamObj.ISPFRequestXML = vRapidXMLClass.CreateISPFRequestXML


        Dim repeatFlg As Boolean = True
        While repeatFlg = True
            repeatFlg = False
            Dim vResultObj As addInterimSPFRequestResponse = a2a.addInterimSPFRequest(vParamObj)
            If vResultObj.claimInfoResponse.codeSpecified Then
                vResponse.ResponseCode = vResultObj.claimInfoResponse.code
                Select Case vResultObj.claimInfoResponse.code
                    Case PIPWSWebReference.responseCode.Ok
                        ' Four labelled lines are appended to Message, each ending with a newline.
                        ' The GUID in this text is not upper-cased, whereas pnewActivityEngineGuid
                        ' is.
                        vResponse.Message += "ClaimID: " & vResultObj.claimInfoResponse.claimInfo.applicationId & Environment.NewLine
                        vResponse.Message += "ActivityEngineGuid: " & vResultObj.claimInfoResponse.claimInfo.activityEngineGuid & Environment.NewLine
                        vResponse.Message += "PhaseID: " & vResultObj.claimInfoResponse.claimInfo.phaseCacheId & Environment.NewLine
                        ' phaseCacheName appears only in the message text and is not passed back
                        ' through any ByRef argument.
                        vResponse.Message += "PhaseName: " & vResultObj.claimInfoResponse.claimInfo.phaseCacheName & Environment.NewLine

                        ' The outputs are assigned before the attachment step, so they are set
                        ' even if that step fails.
                        pnewApplicationId = vResultObj.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = vResultObj.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGuid = vResultObj.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        vResponse.ReturnData = vResultObj.claimInfoResponse.claimInfo

                        ' The attachment step runs only on Ok. Any exception inside it is caught
                        ' and discarded, so a download problem does not change the Ok result that
                        ' is returned.
                        Try
                            Dim documentFileName As String = "InterimSettlementPack.pdf"
                            ' The case's stored documents are loaded, with Nothing for the four
                            ' arguments after the connection, and are used only to decide which
                            ' remote attachments are already held.
                            Dim documentIDList As List(Of SOLMELIN.CaseDocument) = pCase.GetCaseDocuments(cManagerSettings.gConn, Nothing, Nothing, Nothing, Nothing)
                            ' The attachment list is requested with the application ID the service
                            ' just returned, not the one split from AlternativeID.
                            Dim attachmentListResponse As RapidClass.RapidClassResponse = GetDocumentList(pUser, pCase, pnewApplicationId)
                            ' Attachments are processed only when GetDocumentList reports Success
                            ' and its ReturnData, cast to an attachment array, is not Nothing.
                            If attachmentListResponse.ResponseCode = Enumerations.rResponseCode.Success Then
                                Dim attachmentList() As PIPWSWebReference.attachment = CType(attachmentListResponse.ReturnData, PIPWSWebReference.attachment())
                                If attachmentList IsNot Nothing Then
                                    For Each rAttachment In attachmentList
                                        Dim documentAlreadyExists As Boolean = False
                                        ' When no local documents are returned, every remote
                                        ' attachment counts as new.
                                        If documentIDList IsNot Nothing Then
                                            For Each cDocument In documentIDList
                                                ' Matching compares the attachment's GUID with each
                                                ' local DocumentID, and the inner loop stops at the
                                                ' first match.
                                                If rAttachment.dataAttachmentGuid = cDocument.DocumentID Then
                                                    documentAlreadyExists = True
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        ' An attachment is downloaded when no local document
                                        ' shares its GUID, or when its file name is exactly
                                        ' InterimSettlementPack.pdf, which is fetched again even
                                        ' if already held. For attachments g1 Letter.pdf (held),
                                        ' g2 Report.pdf (not held) and g3
                                        ' InterimSettlementPack.pdf (held), g2 and g3 are
                                        ' downloaded.
                                        If documentAlreadyExists = False Or rAttachment.dataAttachmentFileName = documentFileName Then
                                            ' Each qualifying attachment is fetched by its GUID
                                            ' and original file name.
                                            DownloadDocument(pUser, pCase, rAttachment.dataAttachmentGuid, rAttachment.dataAttachmentFileName)
                                        End If
                                    Next
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    ' Error and Failure handling skip the attachment step entirely.
                    Case PIPWSWebReference.responseCode.Error
                        vResponse.Message = vResultObj.claimInfoResponse.message
                        vResponse.ResponseString = ErrorInfo(pCase, vParamObj, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, vResultObj.claimInfoResponse.message, vResultObj.claimInfoResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        ' On a retry the XML payload from before the loop is reused unchanged.
                        If vResultObj.claimInfoResponse.message = "Bad Token" Then
                            vParamObj.accessToken = GetClaimsPortalToken(pUser, True)
                            repeatFlg = True
                        Else
                            vResponse.Message = vResultObj.claimInfoResponse.message
                            vResponse.ResponseString = ErrorInfo(pCase, vParamObj, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, vResultObj.claimInfoResponse.message, vResultObj.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                ' When this throw is reached, no attachments are downloaded and no outputs are
                ' set.
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        End While

        Return vResponse
    End Function
    ''' <summary>
    ''' Submits a stage 2 counter offer for the case. It follows the same sequence as
    ''' AddInterimSPFRequest, but the payload comes from pSettlementPack through
    ''' CreateS2SPFCounterOfferByCRXML, and the attachment re-fetched by name is SettlementPack.pdf.
    ''' </summary>
    Public Function AddStage2SPFCounterOfferByCR(pUser As SOLMELIN.User, pCase As [Case], pClient As Client, pDefendant As ThirdParty, pDefInsurance As Insurance, pDVehicle As CaseVehicle, pClientInsurance As Insurance, pCVehicle As CaseVehicle, pAltVeh As AltVeh, pAccident As Accident, pPoliceDetails As PoliceDetails, pCaseBus As CaseBus, pCaseFunding As CaseFunding, pFundingInsCo As Insurance, pFundingMemberOrg As Insurance, pSettlementPack As SettlementPack, pMedicalReports As List(Of CaseDocument), ByRef pnewApplicationId As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGuid As String) As RapidClass.RapidClassResponse
        Dim vResponse As New RapidClass.RapidClassResponse
        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000

        Dim vParamObj As New addStage2SPFCounterOfferByCR
        vParamObj.accessToken = GetClaimsPortalToken(pUser, False)

        vParamObj.claimData = New PIPWSWebReference.claimData
        vParamObj.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        ' The claim identifiers are split from AlternativeID before the XML is built, the same way
        ' as in the other functions.
        vParamObj.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim vRapidXMLClass As New RapidXMLClass
        vRapidXMLClass.pCase = pCase
        vRapidXMLClass.pClient = pClient
        vRapidXMLClass.pDefendant = pDefendant
        vRapidXMLClass.pDefInsurance = pDefInsurance
        vRapidXMLClass.pDVehicle = pDVehicle
        vRapidXMLClass.pClientInsurance = pClientInsurance
        vRapidXMLClass.pCVehicle = pCVehicle
        vRapidXMLClass.pAltVeh = pAltVeh
        vRapidXMLClass.pAccident = pAccident
        vRapidXMLClass.pPoliceDetails = pPoliceDetails
        vRapidXMLClass.pCaseBus = pCaseBus
        vRapidXMLClass.pCaseFunding = pCaseFunding
        vRapidXMLClass.pFundingInsCo = pFundingInsCo
        vRapidXMLClass.pFundingMemberOrg = pFundingMemberOrg
        ' pSettlementPack is used here where AddInterimSPFRequest sets pInterimSettlementPack; the
        ' remaining inputs are the same.
        vRapidXMLClass.pSettlementPack = pSettlementPack
        vRapidXMLClass.pMedicalReports = pMedicalReports
        ' The XML is built once before the loop and reused on any token retry.
        vParamObj.S2SPFCounterOfferByCRXML = vRapidXMLClass.CreateS2SPFCounterOfferByCRXML


        Dim repeatFlg As Boolean = True
        While repeatFlg = True
            repeatFlg = False
            ' The call goes to the counter-offer operation on the shared a2a proxy.
            Dim vResultObj As addStage2SPFCounterOfferByCRResponse = a2a.addStage2SPFCounterOfferByCR(vParamObj)
            If vResultObj.claimInfoResponse.codeSpecified Then
                vResponse.ResponseCode = vResultObj.claimInfoResponse.code
                Select Case vResultObj.claimInfoResponse.code
                    Case PIPWSWebReference.responseCode.Ok
                        ' The summary lines are appended in the same order as in
                        ' AddInterimSPFRequest: claim ID, GUID, phase ID, phase name.
                        vResponse.Message += "ClaimID: " & vResultObj.claimInfoResponse.claimInfo.applicationId & Environment.NewLine
                        vResponse.Message += "ActivityEngineGuid: " & vResultObj.claimInfoResponse.claimInfo.activityEngineGuid & Environment.NewLine
                        vResponse.Message += "PhaseID: " & vResultObj.claimInfoResponse.claimInfo.phaseCacheId & Environment.NewLine
                        vResponse.Message += "PhaseName: " & vResultObj.claimInfoResponse.claimInfo.phaseCacheName & Environment.NewLine

                        pnewApplicationId = vResultObj.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = vResultObj.claimInfoResponse.claimInfo.phaseCacheId
                        ' The GUID is upper-cased for the ByRef output but not for the summary
                        ' lines above.
                        pnewActivityEngineGuid = vResultObj.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        vResponse.ReturnData = vResultObj.claimInfoResponse.claimInfo

                        ' This download step mirrors AddInterimSPFRequest; failures inside it are
                        ' caught and ignored.
                        Try
                            ' This name is compared with the remote file name to decide which
                            ' attachment to re-download even when it is already held.
                            Dim documentFileName As String = "SettlementPack.pdf"
                            Dim documentIDList As List(Of SOLMELIN.CaseDocument) = pCase.GetCaseDocuments(cManagerSettings.gConn, Nothing, Nothing, Nothing, Nothing)
                            ' The list is fetched with the application ID returned by the
                            ' counter-offer reply.
                            Dim attachmentListResponse As RapidClass.RapidClassResponse = GetDocumentList(pUser, pCase, pnewApplicationId)
                            If attachmentListResponse.ResponseCode = Enumerations.rResponseCode.Success Then
                                Dim attachmentList() As PIPWSWebReference.attachment = CType(attachmentListResponse.ReturnData, PIPWSWebReference.attachment())
                                If attachmentList IsNot Nothing Then
                                    For Each rAttachment In attachmentList
                                        Dim documentAlreadyExists As Boolean = False
                                        If documentIDList IsNot Nothing Then
                                            For Each cDocument In documentIDList
                                                ' The match is made on the attachment GUID against
                                                ' the stored DocumentID; file names are not compared
                                                ' here.
                                                If rAttachment.dataAttachmentGuid = cDocument.DocumentID Then
                                                    documentAlreadyExists = True
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        ' A held attachment is downloaded again only when its name
                                        ' is SettlementPack.pdf; new attachments are always
                                        ' downloaded.
                                        If documentAlreadyExists = False Or rAttachment.dataAttachmentFileName = documentFileName Then
                                            DownloadDocument(pUser, pCase, rAttachment.dataAttachmentGuid, rAttachment.dataAttachmentFileName)
                                        End If
                                    Next
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    ' On Error the summary lines are not written; Message holds only the service's
                    ' error text.
                    Case PIPWSWebReference.responseCode.Error
                        vResponse.Message = vResultObj.claimInfoResponse.message
                        ' ErrorInfo receives "AddStage2SPFCounterOfferByCR" as the method name and
                        ' the request object containing the XML.
                        vResponse.ResponseString = ErrorInfo(pCase, vParamObj, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, vResultObj.claimInfoResponse.message, vResultObj.claimInfoResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        If vResultObj.claimInfoResponse.message = "Bad Token" Then
                            vParamObj.accessToken = GetClaimsPortalToken(pUser, True)
                            repeatFlg = True
                        Else
                            vResponse.Message = vResultObj.claimInfoResponse.message
                            vResponse.ResponseString = ErrorInfo(pCase, vParamObj, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, vResultObj.claimInfoResponse.message, vResultObj.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                ' A reply without a code aborts the call before any attachments are downloaded.
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        End While

        ' When the download step fails, the response still reflects the service's Ok.
        Return vResponse
    End Function
    ''' <summary>
    ''' Acknowledges a stage 2 repudiation for the case. It sends only the token and the claim
    ''' identifiers and handles the reply as in AcknowledgeDeniedLiability.
    ''' </summary>
    Public Function AcknowledgeStage2SPFRepudiation(pUser As SOLMELIN.User, pCase As [Case], ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClass.RapidClassResponse
        Dim vResponse As New RapidClass.RapidClassResponse
        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000

        Dim vParamObj As New acknowledgeStage2SPFRepudiation
        ' The first attempt passes False to GetClaimsPortalToken, as in the other functions.
        vParamObj.accessToken = GetClaimsPortalToken(pUser, False)

        vParamObj.claimData = New PIPWSWebReference.claimData
        vParamObj.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        vParamObj.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)


        Dim repeatFlg As Boolean = True
        While repeatFlg = True
            repeatFlg = False
            ' The same request object is used on every pass of the loop.
            Dim vResultObj As acknowledgeStage2SPFRepudiationResponse = a2a.acknowledgeStage2SPFRepudiation(vParamObj)
            If vResultObj.claimInfoResponse.codeSpecified Then
                vResponse.ResponseCode = vResultObj.claimInfoResponse.code
                Select Case vResultObj.claimInfoResponse.code
                    Case PIPWSWebReference.responseCode.Ok
                        pnewApplicationID = vResultObj.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = vResultObj.claimInfoResponse.claimInfo.phaseCacheId
                        ' The outputs are written only when the code is Ok.
                        pnewActivityEngineGUID = vResultObj.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        vResponse.ReturnData = vResultObj.claimInfoResponse.claimInfo
                    Case PIPWSWebReference.responseCode.Error
                        vResponse.Message = vResultObj.claimInfoResponse.message
                        ' Frame 0 names "AcknowledgeStage2SPFRepudiation" for ErrorInfo.
                        vResponse.ResponseString = ErrorInfo(pCase, vParamObj, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, vResultObj.claimInfoResponse.message, vResultObj.claimInfoResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        If vResultObj.claimInfoResponse.message = "Bad Token" Then
                            ' The refreshed token is stored on vParamObj before the loop repeats,
                            ' so the resend uses it.
                            vParamObj.accessToken = GetClaimsPortalToken(pUser, True)
                            repeatFlg = True
                        Else
                            vResponse.Message = vResultObj.claimInfoResponse.message
                            vResponse.ResponseString = ErrorInfo(pCase, vParamObj, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, vResultObj.claimInfoResponse.message, vResultObj.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                ' The reply lacked a code, so the exception reaches the caller.
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        End While

        ' The response carries the code of the last reply received.
        Return vResponse
    End Function

End Class
