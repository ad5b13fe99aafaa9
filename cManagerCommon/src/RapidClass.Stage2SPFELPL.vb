' Wraps six Stage 2 SPF operations of the ELPL claims portal web service. Each one builds a
' request from the case's AlternativeID and a portal access token, sends it through the a2a_ELPL
' proxy, and turns the reply into a RapidClassResponse. Every method runs the same loop: call the
' service, copy the response code into the PIP responseCode type, and on Ok return the new
' application ID, phase ID and upper-cased activity engine GUID through ByRef parameters, plus a
' PIP claimInfo built by reflection. A Failure whose message is "Bad Token" gets a token with the
' flag set to True and resends the same request, while other Error and Failure replies are
' reported through Message and ResponseString. AddStage2SPFRequest_ELPL also builds the request
' XML from the case objects and, after an Ok, pulls portal documents into the case.
Imports SOLMELIN
Imports NorteVo
Imports Microsoft.WindowsAPICodePack.Dialogs
Imports System.Xml.XPath
Imports System.Reflection
Imports System.Threading
Imports cManagerCommon.PIPWSWebReference

Partial Public Class RapidClass

#Region "Stage 2 SPF"

    ''' <summary>
    ''' Acknowledges a Stage 2 SPF repudiation for the case. The three ByRef strings are written
    ''' only in the Ok branch, so on Error, Failure, any other code or an exception they keep
    ''' whatever the caller passed in, and callers should check ResponseCode before using them.
    ''' </summary>
    Public Function AcknowledgeStage2SPFRepudiation_ELPL(ByVal pUser As SOLMELIN.User, ByVal pCase As SOLMELIN.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        ' ********************************************************************************
        ' Procedure:    AcknowledgeStage2SPFRepudiation()
        ' ********************************************************************************
        Dim lReply As RapidClassResponse = Nothing
        lReply = New RapidClassResponse

        '  Set the URL
        a2a_ELPL.Url = gRapidURL_elpl
        ' Url and Timeout are reassigned on the a2a_ELPL proxy at every call, so each method
        ' targets gRapidURL_elpl. The timeout is in milliseconds: 120000 gives two minutes per
        ' attempt, and each Bad Token resend gets its own two minutes.
        a2a_ELPL.Timeout = 120000
        Dim request As New ELPLWSWebReference.acknowledgeStage2SPFRepudiation()
        ' The first token request passes False; only the Bad Token branch further down asks again
        ' with True.
        request.accessToken = GetClaimsPortalToken_ELPL(pUser, False)

        request.claimData = New ELPLWSWebReference.claimData()
        ' AlternativeID holds both identifiers: characters 0 to 15 are the application ID and
        ' everything from index 18 on is the activity engine GUID, so the characters at 16 and 17
        ' are skipped. An ID shorter than 18 characters makes one of the two Substring calls throw
        ' before the portal is contacted, and one of exactly 18 gives an empty GUID.
        request.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        request.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        ' retry starts True so the body runs at least once. Each pass clears it, and only the Bad
        ' Token branch sets it again, with no count on how many passes may follow.
        Dim retry As Boolean = True

        While retry = True
            retry = False
            Dim response As ELPLWSWebReference.acknowledgeStage2SPFRepudiationResponse = a2a_ELPL.acknowledgeStage2SPFRepudiation(request)

            ' codeSpecified False means the reply carried no response code at all. The method then
            ' throws instead of returning, so the caller gets no RapidClassResponse, not even one
            ' holding the message.
            If response.claimInfoResponse.codeSpecified = True Then
                ' CType between two enum types converts by the underlying number, so this depends
                ' on the ELPL and PIP responseCode enums numbering their members alike. It is
                ' written before the Select, so a Bad Token pass sets it and the retry then
                ' overwrites it.
                lReply.ResponseCode = CType(response.claimInfoResponse.code, PIPWSWebReference.responseCode)
                Select Case response.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        'Update the app details in cmanager.
                        pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        ' The GUID handed back to the caller is upper case whatever letter case
                        ' the portal used; the GUID cut from AlternativeID for the request is not
                        ' changed.
                        pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        Dim lPIPClaimInfo As New PIPWSWebReference.claimInfo
                        Dim srcprops() As System.Reflection.PropertyInfo = Nothing
                        Dim destprops() As System.Reflection.PropertyInfo = Nothing
                        ' The ELPL and PIP proxies each define their own claimInfo type. Both
                        ' property lists and both objects go to PropertyHandler.SetProperties, so
                        ' on Ok ReturnData holds a PIP claimInfo, consistent with the PIP
                        ' responseCode stored above.
                        srcprops = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        destprops = GetType(PIPWSWebReference.claimInfo).GetProperties
                        PropertyHandler.SetProperties(srcprops, destprops, response.claimInfoResponse.claimInfo, lPIPClaimInfo)
                        lReply.ReturnData = lPIPClaimInfo

                    Case ELPLWSWebReference.responseCode.Error
                        lReply.Message = response.claimInfoResponse.message
                        ' ErrorInfo gets the request, the portal message and trace, and the name
                        ' of the running method read from frame 0 of a new stack trace, here
                        ' AcknowledgeStage2SPFRepudiation_ELPL.
                        lReply.ResponseString = ErrorInfo(pCase, request, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)

                    Case ELPLWSWebReference.responseCode.Failure
                        ' Only a message equal to "Bad Token" leads to a new token and a resend of
                        ' the same request object. Any other Failure text is reported exactly like
                        ' an Error, and the loop ends.
                        If response.claimInfoResponse.message = "Bad Token" Then
                            request.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            retry = True
                        Else
                            lReply.Message = response.claimInfoResponse.message
                            lReply.ResponseString = ErrorInfo(pCase, request, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If

                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        ' A response code outside Ok, Error and Failure matches no Case, so the reply comes back
        ' with only ResponseCode set.
        Return lReply
    End Function

    ''' <summary>
    ''' Confirms the Stage 2 SPF using the same token, AlternativeID split, retry and reply handling
    ''' as the repudiation acknowledgement; only the request and response types differ, and an Ok
    ''' writes nothing to Message.
    ''' </summary>
    Public Function AcknowledgeStage2SPFConfirmation_ELPL(ByVal pUser As SOLMELIN.User, ByVal pCase As SOLMELIN.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        ' ********************************************************************************
        ' Procedure:    AcknowledgeStage2SPFConfirmation()
        ' ********************************************************************************
        Dim lReply As RapidClassResponse = Nothing
        lReply = New RapidClassResponse

        '  Set the URL
        a2a_ELPL.Url = gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim request As New ELPLWSWebReference.acknowledgeStage2SPFConfirmation()
        request.accessToken = GetClaimsPortalToken_ELPL(pUser, False)

        request.claimData = New ELPLWSWebReference.claimData()
        ' Same split as above, so AlternativeID needs at least 18 characters here too.
        request.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        request.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim retry As Boolean = True

        While retry = True
            retry = False
            Dim response As ELPLWSWebReference.acknowledgeStage2SPFConfirmationResponse = a2a_ELPL.acknowledgeStage2SPFConfirmation(request)

            ' A reply without a code throws below rather than returning a partly filled reply.
            If response.claimInfoResponse.codeSpecified = True Then
                lReply.ResponseCode = CType(response.claimInfoResponse.code, PIPWSWebReference.responseCode)
                Select Case response.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        'Update the app details in cmanager.
                        pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        Dim lPIPClaimInfo As New PIPWSWebReference.claimInfo
                        Dim srcprops() As System.Reflection.PropertyInfo = Nothing
                        Dim destprops() As System.Reflection.PropertyInfo = Nothing
                        srcprops = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        destprops = GetType(PIPWSWebReference.claimInfo).GetProperties
                        PropertyHandler.SetProperties(srcprops, destprops, response.claimInfoResponse.claimInfo, lPIPClaimInfo)
                        lReply.ReturnData = lPIPClaimInfo

                    Case ELPLWSWebReference.responseCode.Error
                        lReply.Message = response.claimInfoResponse.message
                        ' The stack frame name here is AcknowledgeStage2SPFConfirmation_ELPL,
                        ' which keeps the ErrorInfo output for the two acknowledgements apart.
                        lReply.ResponseString = ErrorInfo(pCase, request, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)

                    Case ELPLWSWebReference.responseCode.Failure
                        ' Bad Token leads to a refresh and resend; any other Failure text is
                        ' reported and the loop ends.
                        If response.claimInfoResponse.message = "Bad Token" Then
                            request.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            retry = True
                        Else
                            lReply.Message = response.claimInfoResponse.message
                            lReply.ResponseString = ErrorInfo(pCase, request, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If

                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lReply
    End Function

    ''' <summary>
    ''' Tells the portal whether a Stage 2 SPF counter offer is needed. Unlike the two
    ''' acknowledgements, an Ok reply also writes a readable summary of the new claim state into
    ''' Message.
    ''' </summary>
    Public Function SetStage2SPFCounterOfferNeeded_ELPL(ByVal pUser As SOLMELIN.User, ByVal pCase As SOLMELIN.Case, ByVal pCounterOfferNeeded As Boolean, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        ' ********************************************************************************
        ' Procedure:    SetStage2SPFCounterOfferNeeded()
        ' ********************************************************************************
        Dim lReply As RapidClassResponse = Nothing
        lReply = New RapidClassResponse

        '  Set the URL
        a2a_ELPL.Url = gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim request As New ELPLWSWebReference.setStage2SPFCounterOfferNeeded()
        request.accessToken = GetClaimsPortalToken_ELPL(pUser, False)

        request.claimData = New ELPLWSWebReference.claimData()
        request.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        request.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        ' The flag is set once, before the loop, so a Bad Token resend carries the same value.
        request.isStage2SPFCounterOfferNeeded = pCounterOfferNeeded
        Dim retry As Boolean = True

        While retry = True
            retry = False
            Dim response As ELPLWSWebReference.setStage2SPFCounterOfferNeededResponse = a2a_ELPL.setStage2SPFCounterOfferNeeded(request)

            If response.claimInfoResponse.codeSpecified = True Then
                lReply.ResponseCode = CType(response.claimInfoResponse.code, PIPWSWebReference.responseCode)
                Select Case response.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        'Update the app details in cmanager.
                        lReply.Message &= "ClaimID: " & response.claimInfoResponse.claimInfo.applicationId & Environment.NewLine
                        lReply.Message &= "ActivityEngineGuid: " & response.claimInfoResponse.claimInfo.activityEngineGuid & Environment.NewLine
                        lReply.Message &= "PhaseID: " & response.claimInfoResponse.claimInfo.phaseCacheId & Environment.NewLine
                        lReply.Message &= "PhaseName: " & response.claimInfoResponse.claimInfo.phaseCacheName & Environment.NewLine
                        pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        Dim lPIPClaimInfo As New PIPWSWebReference.claimInfo
                        Dim srcprops() As System.Reflection.PropertyInfo = Nothing
                        Dim destprops() As System.Reflection.PropertyInfo = Nothing
                        srcprops = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        destprops = GetType(PIPWSWebReference.claimInfo).GetProperties
                        PropertyHandler.SetProperties(srcprops, destprops, response.claimInfoResponse.claimInfo, lPIPClaimInfo)
                        lReply.ReturnData = lPIPClaimInfo

                    Case ELPLWSWebReference.responseCode.Error
                        lReply.Message = response.claimInfoResponse.message
                        ' The method name ErrorInfo receives here is
                        ' SetStage2SPFCounterOfferNeeded_ELPL.
                        lReply.ResponseString = ErrorInfo(pCase, request, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)

                    Case ELPLWSWebReference.responseCode.Failure
                        ' Same token refresh rule as the other methods: only this exact message
                        ' repeats the call.
                        If response.claimInfoResponse.message = "Bad Token" Then
                            request.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            retry = True
                        Else
                            lReply.Message = response.claimInfoResponse.message
                            lReply.ResponseString = ErrorInfo(pCase, request, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If

                End Select
            Else
                ' A reply without a code throws, leaving the ByRef parameters unchanged.
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lReply
    End Function

    ''' <summary>
    ''' Submits the Stage 2 settlement pack request. Every case object passed in goes to
    ''' RapidXMLClass, which produces the S2SPFRequestXML payload. After an Ok, the portal's
    ''' document list is compared with the case documents and attachments are downloaded.
    ''' </summary>
    Public Function AddStage2SPFRequest_ELPL(ByVal pUser As SOLMELIN.User, ByVal pCase As SOLMELIN.Case, ByVal pClient As SOLMELIN.Client, ByVal pDefendant As SOLMELIN.ThirdParty, ByVal pDefInsurance As SOLMELIN.Insurance, ByVal pDVehicle As SOLMELIN.CaseVehicle, ByVal pClientInsurance As SOLMELIN.Insurance, ByVal pCVehicle As SOLMELIN.CaseVehicle, ByVal pAltVeh As SOLMELIN.AltVeh, ByVal pAccident As SOLMELIN.Accident, ByVal pPoliceDetails As SOLMELIN.PoliceDetails, ByVal pCaseBus As SOLMELIN.CaseBus, ByVal pCaseFunding As SOLMELIN.CaseFunding, ByVal pFundingInsCo As SOLMELIN.Insurance, ByVal pFundingMemberOrg As SOLMELIN.Insurance, ByVal pSettlementPack As SOLMELIN.SettlementPack, ByVal pMedicalReports As List(Of SOLMELIN.CaseDocument), ByRef pnewApplicationId As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGuid As String) As RapidClassResponse
        ' ********************************************************************************
        ' Procedure:    AddStage2SPFRequest()
        ' ********************************************************************************
        Dim lReply As RapidClassResponse = Nothing
        lReply = New RapidClassResponse

        '  Set the URL
        a2a_ELPL.Url = gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim request As New ELPLWSWebReference.addStage2SPFRequest()
        request.accessToken = GetClaimsPortalToken_ELPL(pUser, False)

        request.claimData = New ELPLWSWebReference.claimData()
        request.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        request.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        ' The XML is built once, before the loop, from these assignments. A Bad Token resend
        ' therefore sends the identical XML, and any change to the inputs must happen before this
        ' method is called.
        Dim lRapidXMLClass As New RapidXMLClass
        lRapidXMLClass.pCase = pCase
        lRapidXMLClass.pClient = pClient
        lRapidXMLClass.pDefendant = pDefendant
        lRapidXMLClass.pDefInsurance = pDefInsurance
        lRapidXMLClass.pDVehicle = pDVehicle
        lRapidXMLClass.pClientInsurance = pClientInsurance
        lRapidXMLClass.pCVehicle = pCVehicle
        lRapidXMLClass.pAltVeh = pAltVeh
        lRapidXMLClass.pAccident = pAccident
        lRapidXMLClass.pPoliceDetails = pPoliceDetails
        lRapidXMLClass.pCaseBus = pCaseBus
        lRapidXMLClass.pCaseFunding = pCaseFunding
        lRapidXMLClass.pFundingInsCo = pFundingInsCo
        lRapidXMLClass.pFundingMemberOrg = pFundingMemberOrg
        lRapidXMLClass.pSettlementPack = pSettlementPack
        lRapidXMLClass.pMedicalReports = pMedicalReports

        ' CreateS2SPFRequestXML runs outside the loop and outside any Try, so an exception while
        ' building the XML reaches the caller before the portal is contacted.
        request.S2SPFRequestXML = lRapidXMLClass.CreateS2SPFRequestXML

        Dim retry As Boolean = True

        While retry = True
            retry = False
            Dim response As ELPLWSWebReference.addStage2SPFRequestResponse = a2a_ELPL.addStage2SPFRequest(request)

            If response.claimInfoResponse.codeSpecified = True Then
                lReply.ResponseCode = CType(response.claimInfoResponse.code, PIPWSWebReference.responseCode)
                Select Case response.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        'Update the app details in cmanager.
                        lReply.Message &= "ClaimID: " & response.claimInfoResponse.claimInfo.applicationId & Environment.NewLine
                        lReply.Message &= "ActivityEngineGuid: " & response.claimInfoResponse.claimInfo.activityEngineGuid & Environment.NewLine
                        lReply.Message &= "PhaseID: " & response.claimInfoResponse.claimInfo.phaseCacheId & Environment.NewLine
                        lReply.Message &= "PhaseName: " & response.claimInfoResponse.claimInfo.phaseCacheName & Environment.NewLine
                        ' pnewApplicationId must be set before the document sync, because
                        ' GetDocumentList_ELPL below is called with this new value, not the one
                        ' cut from AlternativeID.
                        pnewApplicationId = response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGuid = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        Dim lPIPClaimInfo As New PIPWSWebReference.claimInfo
                        Dim srcprops() As System.Reflection.PropertyInfo = Nothing
                        Dim destprops() As System.Reflection.PropertyInfo = Nothing
                        srcprops = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        destprops = GetType(PIPWSWebReference.claimInfo).GetProperties
                        PropertyHandler.SetProperties(srcprops, destprops, response.claimInfoResponse.claimInfo, lPIPClaimInfo)
                        lReply.ReturnData = lPIPClaimInfo

                        ' Document syncing runs only after the portal has accepted the request.
                        ' Any exception here is traced and noted in Message, so a failed download
                        ' never changes the Ok reply or the ByRef values already set.
                        Try
                            ' lFileName names the one file that is fetched again even when the
                            ' case already holds a document with that attachment GUID.
                            Dim lFileName As String = "SettlementPack.pdf"
                            ' The case's documents are read once from gConn and reused for every
                            ' attachment comparison in the loop.
                            Dim lDocuments As List(Of SOLMELIN.CaseDocument) = pCase.GetCaseDocuments(gConn, Nothing, Nothing, Nothing, Nothing)
                            Dim lResponse2 As RapidClassResponse = GetDocumentList_ELPL(pUser, pCase, pnewApplicationId)
                            'lResponse2.ReturnData - array of documents from Rapid
                            If lResponse2.ResponseCode = PIPWSWebReference.responseCode.Ok Then
                                ' ReturnData is cast to a PIP attachment array. If it holds any
                                ' other type the cast throws, and the Catch below records that.
                                Dim attachments As PIPWSWebReference.attachment() = CType(lResponse2.ReturnData, PIPWSWebReference.attachment())
                                If attachments IsNot Nothing Then
                                    For Each attach As PIPWSWebReference.attachment In attachments
                                        'If the document is in Rapid but not in CManager then Download the doc
                                        'Also download it again when its filename is lFileName
                                        Dim lFoundDoc As Boolean = False
                                        ' Matching uses the GUID alone: an attachment counts as
                                        ' present when its dataAttachmentGuid equals some
                                        ' DocumentID. When the case document list is Nothing,
                                        ' every attachment counts as missing and is downloaded.
                                        If lDocuments IsNot Nothing Then
                                            For Each lDocument As SOLMELIN.CaseDocument In lDocuments
                                                If attach.dataAttachmentGuid = lDocument.DocumentID Then
                                                    lFoundDoc = True
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        ' Or evaluates both sides, and a download happens when
                                        ' either is true. For example, an attachment already in
                                        ' the case named SettlementPack.pdf is fetched again, one
                                        ' already present under any other name is skipped, and one
                                        ' absent from the case is fetched whatever its name.
                                        If lFoundDoc = False Or attach.dataAttachmentFileName = lFileName Then
                                            ' An exception from any single download leaves the
                                            ' Try, so the remaining attachments are not fetched in
                                            ' this call.
                                            DownloadDocument_ELPL(pUser, pCase, attach.dataAttachmentGuid, attach.dataAttachmentFileName)
                                        End If
                                    Next
                                End If
                            End If
                        Catch ex As Exception
                            ' The trace gets the full exception text with its stack, while Message
                            ' gets only ex.Message.
                            System.Diagnostics.Trace.TraceError(ex.ToString())
                            lReply.Message &= "Documents could not be retrieved: " & ex.Message & Environment.NewLine
                        End Try

                    Case ELPLWSWebReference.responseCode.Error
                        lReply.Message = response.claimInfoResponse.message
                        ' The method name ErrorInfo receives here is AddStage2SPFRequest_ELPL.
                        lReply.ResponseString = ErrorInfo(pCase, request, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)

                    Case ELPLWSWebReference.responseCode.Failure
                        If response.claimInfoResponse.message = "Bad Token" Then
                            request.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            ' The resend reuses the XML already built, so RapidXMLClass is not run
                            ' again.
                            retry = True
                        Else
                            lReply.Message = response.claimInfoResponse.message
                            lReply.ResponseString = ErrorInfo(pCase, request, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If

                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lReply
    End Function
    ''' <summary>
    ''' Sends the agreement decision on the Stage 2 SPF. pIsAgreed goes straight into isAgreed and,
    ''' as in the counter offer call, an Ok reply also lists the new claim state in Message.
    ''' </summary>
    Public Function SetStage2SPFAgreementDecision_ELPL(ByVal pUser As SOLMELIN.User, ByVal pCase As SOLMELIN.Case, ByVal pIsAgreed As Boolean, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        ' ********************************************************************************
        ' Procedure:    SetStage2SPFAgreementDecision()
        ' ********************************************************************************
        Dim lReply As RapidClassResponse = Nothing
        lReply = New RapidClassResponse

        '  Set the URL
        a2a_ELPL.Url = gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim request As New ELPLWSWebReference.setStage2SPFAgreementDecision()
        request.accessToken = GetClaimsPortalToken_ELPL(pUser, False)

        request.claimData = New ELPLWSWebReference.claimData()
        request.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        request.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        ' Set before the loop so a Bad Token resend carries the same decision.
        request.isAgreed = pIsAgreed

        Dim retry As Boolean = True

        While retry = True
            retry = False
            Dim response As ELPLWSWebReference.setStage2SPFAgreementDecisionResponse = a2a_ELPL.setStage2SPFAgreementDecision(request)

            If response.claimInfoResponse.codeSpecified = True Then
                lReply.ResponseCode = CType(response.claimInfoResponse.code, PIPWSWebReference.responseCode)
                Select Case response.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        'Update the app details in cmanager.
                        lReply.Message &= "ClaimID: " & response.claimInfoResponse.claimInfo.applicationId & Environment.NewLine
                        lReply.Message &= "ActivityEngineGuid: " & response.claimInfoResponse.claimInfo.activityEngineGuid & Environment.NewLine
                        lReply.Message &= "PhaseID: " & response.claimInfoResponse.claimInfo.phaseCacheId & Environment.NewLine
                        lReply.Message &= "PhaseName: " & response.claimInfoResponse.claimInfo.phaseCacheName & Environment.NewLine
                        pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        Dim lPIPClaimInfo As New PIPWSWebReference.claimInfo
                        Dim srcprops() As System.Reflection.PropertyInfo = Nothing
                        Dim destprops() As System.Reflection.PropertyInfo = Nothing
                        srcprops = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        destprops = GetType(PIPWSWebReference.claimInfo).GetProperties
                        PropertyHandler.SetProperties(srcprops, destprops, response.claimInfoResponse.claimInfo, lPIPClaimInfo)
                        lReply.ReturnData = lPIPClaimInfo

                    Case ELPLWSWebReference.responseCode.Error
                        lReply.Message = response.claimInfoResponse.message
                        ' The method name ErrorInfo receives here is
                        ' SetStage2SPFAgreementDecision_ELPL.
                        lReply.ResponseString = ErrorInfo(pCase, request, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)

                    Case ELPLWSWebReference.responseCode.Failure
                        If response.claimInfoResponse.message = "Bad Token" Then
                            request.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            retry = True
                        Else
                            lReply.Message = response.claimInfoResponse.message
                            lReply.ResponseString = ErrorInfo(pCase, request, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If

                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lReply
    End Function
    ''' <summary>
    ''' Asks the portal to move the counter offer deadline to pNewDate, giving pReasonCode as the
    ''' reason. The reply is handled like the other Stage 2 SPF calls, including the Message summary
    ''' on Ok.
    ''' </summary>
    Public Function ExtendStage2SPFCounterOfferTimeout_ELPL(ByVal pUser As SOLMELIN.User, ByVal pCase As SOLMELIN.Case, ByVal pNewDate As Date, ByVal pReasonCode As String, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        ' ********************************************************************************
        ' Procedure:    ExtendStage2SPFCounterOfferTimeout()
        ' ********************************************************************************
        Dim lReply As RapidClassResponse = Nothing
        lReply = New RapidClassResponse

        '  Set the URL
        a2a_ELPL.Url = gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim request As New ELPLWSWebReference.extendStage2SPFCounterOfferTimeout()
        request.accessToken = GetClaimsPortalToken_ELPL(pUser, False)

        request.claimData = New ELPLWSWebReference.claimData()
        request.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        request.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        ' The date is passed through as given, with no check here against the current deadline.
        request.newTimeOut = pNewDate
        ' newTimeOut is a value type, and the XML serializer writes it only when its Specified
        ' companion is True; without this line the new date would be left out of the message.
        request.newTimeOutSpecified = True
        ' pReasonCode is sent unchanged, and its value is not checked here.
        request.reasonForExtension = pReasonCode

        Dim retry As Boolean = True

        While retry = True
            retry = False
            Dim response As ELPLWSWebReference.extendStage2SPFCounterOfferTimeoutResponse = a2a_ELPL.extendStage2SPFCounterOfferTimeout(request)

            If response.claimInfoResponse.codeSpecified = True Then
                lReply.ResponseCode = CType(response.claimInfoResponse.code, PIPWSWebReference.responseCode)
                Select Case response.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        'Update the app details in cmanager.
                        lReply.Message &= "ClaimID: " & response.claimInfoResponse.claimInfo.applicationId & Environment.NewLine
                        lReply.Message &= "ActivityEngineGuid: " & response.claimInfoResponse.claimInfo.activityEngineGuid & Environment.NewLine
                        lReply.Message &= "PhaseID: " & response.claimInfoResponse.claimInfo.phaseCacheId & Environment.NewLine
                        lReply.Message &= "PhaseName: " & response.claimInfoResponse.claimInfo.phaseCacheName & Environment.NewLine
                        pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        Dim lPIPClaimInfo As New PIPWSWebReference.claimInfo
                        Dim srcprops() As System.Reflection.PropertyInfo = Nothing
                        Dim destprops() As System.Reflection.PropertyInfo = Nothing
                        srcprops = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        destprops = GetType(PIPWSWebReference.claimInfo).GetProperties
                        PropertyHandler.SetProperties(srcprops, destprops, response.claimInfoResponse.claimInfo, lPIPClaimInfo)
                        lReply.ReturnData = lPIPClaimInfo

                    Case ELPLWSWebReference.responseCode.Error
                        lReply.Message = response.claimInfoResponse.message
                        ' The method name ErrorInfo receives here is
                        ' ExtendStage2SPFCounterOfferTimeout_ELPL.
                        lReply.ResponseString = ErrorInfo(pCase, request, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)

                    Case ELPLWSWebReference.responseCode.Failure
                        If response.claimInfoResponse.message = "Bad Token" Then
                            request.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            ' The refreshed token is stored on the same request, so the date and
                            ' reason are sent again unchanged.
                            retry = True
                        Else
                            lReply.Message = response.claimInfoResponse.message
                            lReply.ResponseString = ErrorInfo(pCase, request, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If

                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        ' As in the other methods, a reply with a code other than Ok carries no ReturnData, and
        ' the ByRef parameters keep the values the caller passed in.
        Return lReply
    End Function


#End Region

End Class
