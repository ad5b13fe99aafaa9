' Wraps calls to the ELPL claims-portal web service for one case: accepting a partial interim
' payment, submitting and acknowledging a CPPF request, exiting the process and acknowledging that
' exit. It also covers searching compensators by name and fetching an organisation's details. Each
' method points the shared a2a_ELPL proxy at the configured URL and builds a request with a portal
' access token. For case calls, the request also carries the application ID and activity engine
' GUID cut from pCase.AlternativeID. The request is sent in a loop that fetches a token again and
' resends whenever the reply is Failure with "Bad Token". Ok replies are copied from ELPL types
' into PIPWSWebReference types, go into RapidClassResponse.ReturnData, and pass new identifiers
' back through ByRef parameters. Error and other Failure replies are routed through ErrorInfo into
' ResponseString.
Imports System.Data.SqlClient
Imports cManagerCommon.PIPWSWebReference
Imports System.ServiceModel
Imports System.Xml.Serialization
Imports System.Web.Services.Protocols
Imports System.Security.Cryptography.X509Certificates
Imports System.Web.Services
Imports SOLMELIN.Common
Imports System.Windows.Forms

Partial Public Class RapidClass


#Region "ELPL Functions"

    ''' <summary>
    ''' Sends the case's yes/no decision on a partial interim payment to the ELPL service. On Ok,
    ''' the application ID, phase cache ID and upper-cased activity engine GUID from the reply go
    ''' into the three ByRef parameters, a four-line summary is appended to Message, and a
    ''' PIPWSWebReference claimInfo copy becomes ReturnData. On Error, on a non-token Failure or on
    ''' any other code, the ByRef parameters keep whatever the caller passed in, so callers should
    ''' check ResponseCode before using them.
    ''' </summary>
    Public Function AcceptPartialInterimPayment_ELPL(pUser As SOLMELIN.User, pCase As SOLMELIN.Case, pisPartialInterimPaymentAccepted As Boolean, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        Dim lRapidClassResponse As New RapidClassResponse
        ' a2a_ELPL is a member of RapidClass shared by every method here. Each method therefore
        ' sets its URL and timeout itself rather than relying on what an earlier call left behind.
        a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim lacceptPartialInterimPayment As New ELPLWSWebReference.acceptPartialInterimPayment
        ' The first attempt passes False to the token helper. The True form is used only inside
        ' the loop, after the service has answered "Bad Token".
        lacceptPartialInterimPayment.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        lacceptPartialInterimPayment.claimData = New ELPLWSWebReference.claimData
        ' AlternativeID packs both identifiers. Characters 0 to 15 are the application ID, the
        ' characters at index 16 and 17 are skipped, and everything from index 18 onward is the
        ' activity engine GUID. For example, a 16-character ID, a two-character separator and a
        ' 36-character GUID make a 54-character value that splits into 16 and 36. A value shorter
        ' than 18 characters makes Substring throw ArgumentOutOfRangeException before anything is
        ' sent.
        lacceptPartialInterimPayment.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        lacceptPartialInterimPayment.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        lacceptPartialInterimPayment.isPartialInterimPaymentAccepted = pisPartialInterimPaymentAccepted

        ' The flag is cleared at the top of every pass, so the body runs once unless the "Bad
        ' Token" branch sets it again. It repeats as long as the service keeps giving that answer,
        ' resending the same request object with only accessToken replaced.
        Dim loop_condition As Boolean = True
        While loop_condition = True
            loop_condition = False

            ' Exceptions raised by the proxy call itself, such as a timeout or a transport error,
            ' are not caught in this method and reach the caller.
            Dim lacceptPartialInterimPaymentResponse As ELPLWSWebReference.acceptPartialInterimPaymentResponse = a2a_ELPL.acceptPartialInterimPayment(lacceptPartialInterimPayment)
            ' codeSpecified is the serializer's flag saying whether the reply actually contained a
            ' code. Without it the code field holds only a default, so the method throws instead
            ' of guessing an outcome.
            If lacceptPartialInterimPaymentResponse.claimInfoResponse.codeSpecified = True Then
                ' ResponseCode is copied before branching. Callers therefore see the service's
                ' code even in the Case Else outcome, which sets nothing else.
                lRapidClassResponse.ResponseCode = lacceptPartialInterimPaymentResponse.claimInfoResponse.code
                Select Case lacceptPartialInterimPaymentResponse.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        ' In the Ok branch Message is built with +=, adding to any earlier text.
                        ' The Error and Failure branches assign it with =.
                        lRapidClassResponse.Message += "ClaimID: " & lacceptPartialInterimPaymentResponse.claimInfoResponse.claimInfo.applicationId & Environment.NewLine
                        lRapidClassResponse.Message += "ActivityEngineGuid: " & lacceptPartialInterimPaymentResponse.claimInfoResponse.claimInfo.activityEngineGuid & Environment.NewLine
                        lRapidClassResponse.Message += "PhaseID: " & lacceptPartialInterimPaymentResponse.claimInfoResponse.claimInfo.phaseCacheId & Environment.NewLine
                        lRapidClassResponse.Message += "PhaseName: " & lacceptPartialInterimPaymentResponse.claimInfoResponse.claimInfo.phaseCacheName & Environment.NewLine
                        pnewApplicationID = lacceptPartialInterimPaymentResponse.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = lacceptPartialInterimPaymentResponse.claimInfoResponse.claimInfo.phaseCacheId
                        ' Only the GUID is upper-cased; the application ID and phase cache ID are
                        ' passed back as received. A reply with no GUID makes ToUpper throw a
                        ' NullReferenceException that nothing here catches.
                        pnewActivityEngineGUID = lacceptPartialInterimPaymentResponse.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        Dim lclaimInfo As New claimInfo
                        Dim lPropertiesClaimInfo() As System.Reflection.PropertyInfo = Nothing
                        Dim lPropertiesclaimInfoResponse() As System.Reflection.PropertyInfo = Nothing
                        ' The ELPL and PIP claimInfo are separate generated types. The reply is
                        ' copied into a PIP claimInfo (the unqualified claimInfo above comes
                        ' through the PIPWSWebReference import) by handing both property lists,
                        ' the source object and the target object to
                        ' NorteVo.PropertyHandler.SetProperties. Callers then receive the PIP type
                        ' in ReturnData.
                        lPropertiesClaimInfo = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        lPropertiesclaimInfoResponse = GetType(PIPWSWebReference.claimInfo).GetProperties
                        NorteVo.PropertyHandler.SetProperties(lPropertiesClaimInfo, lPropertiesclaimInfoResponse, lacceptPartialInterimPaymentResponse.claimInfoResponse.claimInfo, lclaimInfo)
                        lRapidClassResponse.ReturnData = lclaimInfo
                    Case ELPLWSWebReference.responseCode.Error
                        lRapidClassResponse.Message = lacceptPartialInterimPaymentResponse.claimInfoResponse.message
                        ' A fresh stack trace's frame 0 gives the name of the running method. That
                        ' name goes to ErrorInfo together with the case, the request that was
                        ' sent, and the service's message and trace; ErrorInfo's result becomes
                        ' ResponseString.
                        lRapidClassResponse.ResponseString = ErrorInfo(pCase, lacceptPartialInterimPayment, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lacceptPartialInterimPaymentResponse.claimInfoResponse.message, lacceptPartialInterimPaymentResponse.claimInfoResponse.trace, pUser)
                    Case ELPLWSWebReference.responseCode.Failure
                        ' Only the exact message "Bad Token" triggers a retry. Any other Failure
                        ' text is reported the same way as an Error.
                        If lacceptPartialInterimPaymentResponse.claimInfoResponse.message = "Bad Token" Then
                            lacceptPartialInterimPayment.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            loop_condition = True
                        Else
                            lRapidClassResponse.Message = lacceptPartialInterimPaymentResponse.claimInfoResponse.message
                            lRapidClassResponse.ResponseString = ErrorInfo(pCase, lacceptPartialInterimPayment, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lacceptPartialInterimPaymentResponse.claimInfoResponse.message, lacceptPartialInterimPaymentResponse.claimInfoResponse.trace, pUser)
                        End If
                    ' Any other code leaves Message, ResponseString and ReturnData unset, so
                    ' ResponseCode alone shows what happened.
                    Case Else
                End Select
            Else
                ' A reply without a code never becomes a RapidClassResponse. It surfaces as a
                ' plain Exception that the caller must handle.
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lRapidClassResponse

    End Function

    ''' <summary>
    ''' Submits a CPPF request for the case. The XML payload is built from the full set of case,
    ''' party, vehicle, accident, funding, settlement-pack and medical-report objects. On Ok the
    ''' method fills the ByRef identifiers, Message and ReturnData as the other submissions do. It
    ''' then brings down any portal documents for the claim that are not yet stored against the
    ''' case.
    ''' </summary>
    Public Function AddCPPFRequest_ELPL(pUser As SOLMELIN.User, pCase As SOLMELIN.Case, pClient As SOLMELIN.Client, pDefendant As SOLMELIN.ThirdParty, pDefInsurance As SOLMELIN.Insurance, pDVehicle As SOLMELIN.CaseVehicle, pDNS As SOLMELIN.BasicOrgDetails, pClientInsurance As SOLMELIN.Insurance, pCVehicle As SOLMELIN.CaseVehicle, pAltVeh As SOLMELIN.AltVeh, pAccident As SOLMELIN.Accident, pPoliceDetails As SOLMELIN.PoliceDetails, pCaseBus As SOLMELIN.CaseBus, pCaseFunding As SOLMELIN.CaseFunding, pFundingInsCo As SOLMELIN.Insurance, pFundingMemberOrg As SOLMELIN.Insurance, pSettlementPack As SOLMELIN.SettlementPack, pMedicalReports As List(Of SOLMELIN.CaseDocument), ByRef pnewApplicationId As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGuid As String) As RapidClassResponse

        Dim lRapidClassResponse As New RapidClassResponse

        a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
        a2a_ELPL.Timeout = 120000

        Dim laddCPPFRequest As New ELPLWSWebReference.addCPPFRequest
        laddCPPFRequest.accessToken = GetClaimsPortalToken_ELPL(pUser, False)

        laddCPPFRequest.claimData = New ELPLWSWebReference.claimData
        laddCPPFRequest.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        laddCPPFRequest.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        ' RapidXMLClass receives its inputs through properties rather than a constructor. Every
        ' parameter is handed over here, before CreateCPPFRequestXML is called to produce the
        ' CPPFRequestXML string.
        Dim lXMLClass As RapidXMLClass
        lXMLClass = New RapidXMLClass
        lXMLClass.pCase = pCase
        lXMLClass.pClient = pClient
        lXMLClass.pDefendant = pDefendant
        lXMLClass.pDefInsurance = pDefInsurance
        lXMLClass.pDVehicle = pDVehicle
        lXMLClass.pDNS = pDNS
        lXMLClass.pClientInsurance = pClientInsurance
        lXMLClass.pCVehicle = pCVehicle
        lXMLClass.pAltVeh = pAltVeh
        lXMLClass.pAccident = pAccident
        lXMLClass.pPoliceDetails = pPoliceDetails
        lXMLClass.pCaseBus = pCaseBus
        lXMLClass.pCaseFunding = pCaseFunding
        lXMLClass.pFundingInsCo = pFundingInsCo
        lXMLClass.pFundingMemberOrg = pFundingMemberOrg
        lXMLClass.pSettlementPack = pSettlementPack
        lXMLClass.pMedicalReports = pMedicalReports

        ' The XML is generated once, outside the retry loop. A "Bad Token" retry therefore resends
        ' the identical document with only the token changed.
        laddCPPFRequest.CPPFRequestXML = lXMLClass.CreateCPPFRequestXML

        Dim loop_condition As Boolean = True
        While loop_condition = True
            loop_condition = False

            ' As with the other operations, faults thrown by the proxy call are not caught here.
            ' That includes a failure partway through sending the XML.
            Dim laddCPPFRequestResponse As ELPLWSWebReference.addCPPFRequestResponse = a2a_ELPL.addCPPFRequest(laddCPPFRequest)
            If laddCPPFRequestResponse.claimInfoResponse.codeSpecified = True Then
                lRapidClassResponse.ResponseCode = laddCPPFRequestResponse.claimInfoResponse.code
                Select Case laddCPPFRequestResponse.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        lRapidClassResponse.Message += "ClaimID: " & laddCPPFRequestResponse.claimInfoResponse.claimInfo.applicationId & Environment.NewLine
                        lRapidClassResponse.Message += "ActivityEngineGuid: " & laddCPPFRequestResponse.claimInfoResponse.claimInfo.activityEngineGuid & Environment.NewLine
                        lRapidClassResponse.Message += "PhaseID: " & laddCPPFRequestResponse.claimInfoResponse.claimInfo.phaseCacheId & Environment.NewLine
                        lRapidClassResponse.Message += "PhaseName: " & laddCPPFRequestResponse.claimInfoResponse.claimInfo.phaseCacheName & Environment.NewLine
                        pnewApplicationId = laddCPPFRequestResponse.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = laddCPPFRequestResponse.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGuid = laddCPPFRequestResponse.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        Dim lclaimInfo As New claimInfo
                        Dim lPropertiesClaimInfo() As System.Reflection.PropertyInfo = Nothing
                        Dim lPropertiesclaimInfoResponse() As System.Reflection.PropertyInfo = Nothing
                        lPropertiesClaimInfo = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        lPropertiesclaimInfoResponse = GetType(PIPWSWebReference.claimInfo).GetProperties
                        NorteVo.PropertyHandler.SetProperties(lPropertiesClaimInfo, lPropertiesclaimInfoResponse, laddCPPFRequestResponse.claimInfoResponse.claimInfo, lclaimInfo)
                        lRapidClassResponse.ReturnData = lclaimInfo

                        ' Documents are synchronised only after a successful submission. The work
                        ' sits in a Try with an empty Catch, so any failure while reading stored
                        ' documents, listing portal attachments or downloading leaves the Ok
                        ' response built above as it was.
                        Try

                            ' An attachment with this exact file name is downloaded even when its
                            ' GUID already matches a stored document. Every other attachment is
                            ' fetched only when it is new to the case.
                            Dim laSettlementPackAttachment As String = "SettlementPack.pdf"
                            ' Documents already held for the case are read from the database with
                            ' four Nothing filter arguments. They are then matched against the
                            ' portal's attachment list by GUID.
                            Dim laExistingDocuments As List(Of SOLMELIN.CaseDocument) = pCase.GetCaseDocuments(cManagerSettings.gConn, Nothing, Nothing, Nothing, Nothing)

                            ' The attachment list is requested with the application ID just
                            ' returned by this submission, not the one cut from AlternativeID. Its
                            ' reply is tested against the PIP Ok code, and its ReturnData is read
                            ' as an array of PIP attachments.
                            Dim lDocumentResponse As RapidClassResponse = GetDocumentList_ELPL(pUser, pCase, pnewApplicationId)
                            If lDocumentResponse.ResponseCode = PIPWSWebReference.responseCode.Ok Then

                                Dim lDocuments As PIPWSWebReference.attachment() = lDocumentResponse.ReturnData
                                ' A Nothing attachment array means there is nothing to download. A
                                ' Nothing list of stored documents means every attachment counts
                                ' as new.
                                If Not lDocuments Is Nothing Then
                                    For Each ldocument As PIPWSWebReference.attachment In lDocuments

                                        Dim lFound As Boolean = False
                                        If Not laExistingDocuments Is Nothing Then
                                            For Each lExistingDocument As SOLMELIN.CaseDocument In laExistingDocuments
                                                ' An attachment counts as already held when its
                                                ' dataAttachmentGuid equals the DocumentID of any
                                                ' stored case document. The inner loop stops at the
                                                ' first match.
                                                If ldocument.dataAttachmentGuid = lExistingDocument.DocumentID Then
                                                    lFound = True
                                                    Exit For
                                                End If
                                            Next
                                        End If

                                        ' Example: the portal lists A (stored), B (not stored) and
                                        ' SettlementPack.pdf (stored). Then B and
                                        ' SettlementPack.pdf are downloaded and A is skipped. With
                                        ' no stored documents at all, all three would be
                                        ' downloaded.
                                        If lFound = False Or ldocument.dataAttachmentFileName = laSettlementPackAttachment Then
                                            ' Each download is a separate service call keyed by
                                            ' the attachment GUID, with the portal's file name
                                            ' passed along.
                                            DownloadDocument_ELPL(pUser, pCase, ldocument.dataAttachmentGuid, ldocument.dataAttachmentFileName)
                                        End If

                                    Next
                                End If
                            End If
                        Catch ex As Exception

                        End Try
                    Case ELPLWSWebReference.responseCode.Error
                        lRapidClassResponse.Message = laddCPPFRequestResponse.claimInfoResponse.message
                        ' The request object given to ErrorInfo here includes the generated CPPF
                        ' XML.
                        lRapidClassResponse.ResponseString = ErrorInfo(pCase, laddCPPFRequest, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, laddCPPFRequestResponse.claimInfoResponse.message, laddCPPFRequestResponse.claimInfoResponse.trace, pUser)
                    Case ELPLWSWebReference.responseCode.Failure
                        If laddCPPFRequestResponse.claimInfoResponse.message = "Bad Token" Then
                            ' The retry reuses laddCPPFRequest, so the claim identifiers and XML
                            ' set before the loop are sent again unchanged.
                            laddCPPFRequest.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            loop_condition = True
                        Else
                            lRapidClassResponse.Message = laddCPPFRequestResponse.claimInfoResponse.message
                            lRapidClassResponse.ResponseString = ErrorInfo(pCase, laddCPPFRequest, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, laddCPPFRequestResponse.claimInfoResponse.message, laddCPPFRequestResponse.claimInfoResponse.trace, pUser)
                        End If
                    Case Else
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lRapidClassResponse

    End Function

    ''' <summary>
    ''' Acknowledges the CPPF response for the case, with the same request shape and retry handling
    ''' as the submission calls. On Ok it fills the three ByRef identifiers and a PIP claimInfo in
    ''' ReturnData. Unlike AcceptPartialInterimPayment_ELPL and AddCPPFRequest_ELPL, it writes no
    ''' summary into Message.
    ''' </summary>
    Public Function AcknowledgeCPPFResponse_ELPL(pUser As SOLMELIN.User, pCase As SOLMELIN.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        Dim lRapidClassResponse As New RapidClassResponse

        a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
        a2a_ELPL.Timeout = 120000

        Dim lacknowledgeCPPFResponse As New ELPLWSWebReference.acknowledgeCPPFResponse

        lacknowledgeCPPFResponse.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        lacknowledgeCPPFResponse.claimData = New ELPLWSWebReference.claimData
        ' The identifiers come from the same AlternativeID layout used throughout this file. The
        ' ID must be at least 18 characters long, or Substring throws here.
        lacknowledgeCPPFResponse.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        lacknowledgeCPPFResponse.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim loop_condition As Boolean = True
        While loop_condition = True
            loop_condition = False

            ' The acknowledgement carries only the token and claim identifiers; no other content
            ' is sent.
            Dim lacknowledgeCPPFResponseResponse As ELPLWSWebReference.acknowledgeCPPFResponseResponse = a2a_ELPL.acknowledgeCPPFResponse(lacknowledgeCPPFResponse)
            If lacknowledgeCPPFResponseResponse.claimInfoResponse.codeSpecified = True Then
                lRapidClassResponse.ResponseCode = lacknowledgeCPPFResponseResponse.claimInfoResponse.code
                Select Case lacknowledgeCPPFResponseResponse.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        pnewApplicationID = lacknowledgeCPPFResponseResponse.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = lacknowledgeCPPFResponseResponse.claimInfoResponse.claimInfo.phaseCacheId
                        ' The new phase cache ID is passed back as pnewClaimStatusID.
                        pnewActivityEngineGUID = lacknowledgeCPPFResponseResponse.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        Dim lclaimInfo As New claimInfo
                        Dim lPropertiesClaimInfo() As System.Reflection.PropertyInfo = Nothing
                        Dim lPropertiesclaimInfoResponse() As System.Reflection.PropertyInfo = Nothing
                        lPropertiesClaimInfo = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        lPropertiesclaimInfoResponse = GetType(PIPWSWebReference.claimInfo).GetProperties
                        NorteVo.PropertyHandler.SetProperties(lPropertiesClaimInfo, lPropertiesclaimInfoResponse, lacknowledgeCPPFResponseResponse.claimInfoResponse.claimInfo, lclaimInfo)
                        lRapidClassResponse.ReturnData = lclaimInfo
                    Case ELPLWSWebReference.responseCode.Error
                        lRapidClassResponse.Message = lacknowledgeCPPFResponseResponse.claimInfoResponse.message
                        lRapidClassResponse.ResponseString = ErrorInfo(pCase, lacknowledgeCPPFResponse, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lacknowledgeCPPFResponseResponse.claimInfoResponse.message, lacknowledgeCPPFResponseResponse.claimInfoResponse.trace, pUser)
                    Case ELPLWSWebReference.responseCode.Failure
                        If lacknowledgeCPPFResponseResponse.claimInfoResponse.message = "Bad Token" Then
                            lacknowledgeCPPFResponse.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            loop_condition = True
                        Else
                            lRapidClassResponse.Message = lacknowledgeCPPFResponseResponse.claimInfoResponse.message
                            lRapidClassResponse.ResponseString = ErrorInfo(pCase, lacknowledgeCPPFResponse, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lacknowledgeCPPFResponseResponse.claimInfoResponse.message, lacknowledgeCPPFResponseResponse.claimInfoResponse.trace, pUser)
                        End If
                    Case Else
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lRapidClassResponse

    End Function

    ''' <summary>
    ''' Searches the portal's insurer index by organisation name, then turns each hit into a full
    ''' PIP organisation record by calling GetOrganisationDetails_ELPL for it. A search returning n
    ''' insurers makes n + 1 service calls, plus any token retries inside those calls. No case is
    ''' involved, so the error paths pass Nothing to ErrorInfo.
    ''' </summary>
    Public Function SearchCompensatorsByInsurerIndex_ELPL(pUser As SOLMELIN.User, pSearchString As String) As RapidClassResponse
        Dim lRapidClassResponse As New RapidClassResponse

        a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
        a2a_ELPL.Timeout = 120000

        Dim lsearchCompensatorsByInsurerIndex As New ELPLWSWebReference.searchCompensatorsByInsurerIndex
        lsearchCompensatorsByInsurerIndex.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        ' compensatorType is sent as Nothing, so the search is narrowed only by the organisation
        ' name text.
        lsearchCompensatorsByInsurerIndex.compensatorType = Nothing
        lsearchCompensatorsByInsurerIndex.organisationName = pSearchString

        ' The list is declared outside the retry loop. It is filled only in the Ok branch, which
        ' never sets the loop flag again, so a token retry cannot leave partial results in it.
        Dim larrayList As New ArrayList

        Dim loop_condition As Boolean = True

        While loop_condition = True
            loop_condition = False

            Dim lsearchCompensatorsByInsurerIndexResponse As ELPLWSWebReference.searchCompensatorsByInsurerIndexResponse = a2a_ELPL.searchCompensatorsByInsurerIndex(lsearchCompensatorsByInsurerIndex)
            ' The code lives on InsurerIndexList rather than claimInfoResponse. A missing code
            ' throws, as in the claim operations.
            If lsearchCompensatorsByInsurerIndexResponse.InsurerIndexList.codeSpecified = True Then
                lRapidClassResponse.ResponseCode = lsearchCompensatorsByInsurerIndexResponse.InsurerIndexList.code
                Select Case lsearchCompensatorsByInsurerIndexResponse.InsurerIndexList.code
                    Case ELPLWSWebReference.responseCode.Ok
                        If lsearchCompensatorsByInsurerIndexResponse.InsurerIndexList.insurerInfoList Is Nothing Then
                            ' This Nothing does not survive. After the loop, ReturnData is
                            ' reassigned from the list, so an empty search ends as an empty
                            ' organisation array.
                            lRapidClassResponse.ReturnData = Nothing
                        Else
                            For Each linsurerInfo As ELPLWSWebReference.insurerInfo In lsearchCompensatorsByInsurerIndexResponse.InsurerIndexList.insurerInfoList
                                ' rapidInsurerName is passed as the override name, so each record
                                ' carries the name from the index rather than the one held on the
                                ' organisation. If a lookup ends in Error, Failure or no
                                ' organisation, its ReturnData is Nothing and a Nothing entry is
                                ' still added. For example, three hits where the second lookup
                                ' fails give an array of length 3 whose index 1 is Nothing.
                                larrayList.Add(GetOrganisationDetails_ELPL(pUser, linsurerInfo.rapidInsurerPath, linsurerInfo.rapidInsurerName).ReturnData)
                            Next
                            ' ToArray with the organisation type produces a typed organisation()
                            ' array rather than Object(). That array is cast for ReturnData.
                            lRapidClassResponse.ReturnData = CType(larrayList.ToArray(GetType(PIPWSWebReference.organisation)), PIPWSWebReference.organisation())

                        End If
                    Case ELPLWSWebReference.responseCode.Error
                        lRapidClassResponse.Message = lsearchCompensatorsByInsurerIndexResponse.InsurerIndexList.message
                        ' Without a case, Nothing fills ErrorInfo's case argument.
                        lRapidClassResponse.ResponseString = ErrorInfo(Nothing, lsearchCompensatorsByInsurerIndex, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lsearchCompensatorsByInsurerIndexResponse.InsurerIndexList.message, lsearchCompensatorsByInsurerIndexResponse.InsurerIndexList.trace, pUser)
                    Case ELPLWSWebReference.responseCode.Failure
                        If lsearchCompensatorsByInsurerIndexResponse.InsurerIndexList.message = "Bad Token" Then
                            lsearchCompensatorsByInsurerIndex.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            loop_condition = True
                        Else
                            lRapidClassResponse.Message = lsearchCompensatorsByInsurerIndexResponse.InsurerIndexList.message
                            lRapidClassResponse.ResponseString = ErrorInfo(Nothing, lsearchCompensatorsByInsurerIndex, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lsearchCompensatorsByInsurerIndexResponse.InsurerIndexList.message, lsearchCompensatorsByInsurerIndexResponse.InsurerIndexList.trace, pUser)
                        End If
                    Case Else
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While
        ' This runs for every outcome that does not throw and overwrites any ReturnData set above.
        ' Error, Failure and Case Else results therefore also return an empty organisation array
        ' rather than Nothing.
        lRapidClassResponse.ReturnData = CType(larrayList.ToArray(GetType(PIPWSWebReference.organisation)), PIPWSWebReference.organisation())
        Return lRapidClassResponse
    End Function

    ''' <summary>
    ''' Fetches one organisation by its portal path and returns it as a PIP organisation. Only the
    ''' address, ID, name and path are carried across, and the name can be replaced by pOverideName.
    ''' The result sits in ReturnData, which stays Nothing when the reply has no organisation or the
    ''' call fails.
    ''' </summary>
    Public Function GetOrganisationDetails_ELPL(pUser As SOLMELIN.User, POrganisationpath As String, pOverideName As String) As RapidClassResponse
        Dim lRapidClassResponse As New RapidClassResponse

        a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
        a2a_ELPL.Timeout = 120000

        Dim lgetOrganisation As New ELPLWSWebReference.getOrganisation
        lgetOrganisation.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        ' The path comes from the caller, for example rapidInsurerPath from a compensator search.
        ' It is sent as given.
        lgetOrganisation.organisationPath = POrganisationpath

        Dim loop_condition As Boolean = True
        While loop_condition = True
            loop_condition = False

            Dim lgetOrganisationResponse As ELPLWSWebReference.getOrganisationResponse = a2a_ELPL.getOrganisation(lgetOrganisation)
            If lgetOrganisationResponse.organisationResponse.codeSpecified = True Then
                lRapidClassResponse.ResponseCode = lgetOrganisationResponse.organisationResponse.code
                Select Case lgetOrganisationResponse.organisationResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        ' An Ok reply with no organisation is treated as an empty result, not as
                        ' an error.
                        If lgetOrganisationResponse.organisationResponse.organisation Is Nothing Then
                            lRapidClassResponse.ReturnData = Nothing
                        Else
                            ' Any value other than Nothing replaces the name, including an empty
                            ' string. The replacement is written onto the response object before
                            ' the copy, so it reaches lorganisation.organisationName below.
                            If pOverideName IsNot Nothing Then
                                lgetOrganisationResponse.organisationResponse.organisation.organisationName = pOverideName
                            End If
                            ' The PIP address object is created first because SetProperties
                            ' receives it as the target of the copy.
                            Dim lorganisation As New PIPWSWebReference.organisation
                            lorganisation.address = New PIPWSWebReference.address
                            Dim lPropertiesAddress() As System.Reflection.PropertyInfo = Nothing
                            Dim lPropertiesorganisationResponse() As System.Reflection.PropertyInfo = Nothing
                            ' Only the address goes through the property-list copy. The three
                            ' organisation fields after it are assigned by hand, and no other
                            ' organisation fields are carried over.
                            lPropertiesAddress = GetType(ELPLWSWebReference.address).GetProperties
                            lPropertiesorganisationResponse = GetType(PIPWSWebReference.address).GetProperties
                            NorteVo.PropertyHandler.SetProperties(lPropertiesAddress, lPropertiesorganisationResponse, lgetOrganisationResponse.organisationResponse.organisation.address, lorganisation.address)
                            lorganisation.organisationId = lgetOrganisationResponse.organisationResponse.organisation.organisationId
                            lorganisation.organisationName = lgetOrganisationResponse.organisationResponse.organisation.organisationName
                            lorganisation.organisationPath = lgetOrganisationResponse.organisationResponse.organisation.organisationPath
                            lRapidClassResponse.ReturnData = lorganisation
                        End If
                    Case ELPLWSWebReference.responseCode.Error
                        lRapidClassResponse.Message = lgetOrganisationResponse.organisationResponse.message
                        lRapidClassResponse.ResponseString = ErrorInfo(Nothing, lgetOrganisation, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lgetOrganisationResponse.organisationResponse.message, lgetOrganisationResponse.organisationResponse.trace, pUser)
                    Case ELPLWSWebReference.responseCode.Failure
                        If lgetOrganisationResponse.organisationResponse.message = "Bad Token" Then
                            ' After a fresh token the same getOrganisation request is sent again
                            ' for the same path.
                            lgetOrganisation.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            loop_condition = True
                        Else
                            lRapidClassResponse.Message = lgetOrganisationResponse.organisationResponse.message
                            lRapidClassResponse.ResponseString = ErrorInfo(Nothing, lgetOrganisation, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lgetOrganisationResponse.organisationResponse.message, lgetOrganisationResponse.organisationResponse.trace, pUser)
                        End If
                    Case Else
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lRapidClassResponse
    End Function

    ''' <summary>
    ''' Asks the ELPL service to take the case out of the process. The reason code and comment are
    ''' sent as given, with no checks here. On Ok it fills the three ByRef identifiers and a PIP
    ''' claimInfo in ReturnData, without a Message summary. Other outcomes follow the shared Error,
    ''' Failure and Case Else handling.
    ''' </summary>
    Public Function ExitProcess_ELPL(pUser As SOLMELIN.User, pCase As SOLMELIN.Case, pExitReasonCode As String, pExitComment As String, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        Dim lRapidClassResponse As New RapidClassResponse

        a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
        a2a_ELPL.Timeout = 120000

        Dim lexitProcess As New ELPLWSWebReference.exitProcess

        lexitProcess.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        lexitProcess.claimData = New ELPLWSWebReference.claimData
        lexitProcess.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        lexitProcess.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        ' The reason code is a free string at this level. Any check of its allowed values happens
        ' on the service side or in the caller.
        lexitProcess.exitReasonCode = pExitReasonCode
        lexitProcess.exitComment = pExitComment

        Dim loop_condition As Boolean = True
        While loop_condition = True
            loop_condition = False

            ' Because the request object is reused on retry, the exit reason and comment are
            ' resent unchanged after a token refresh.
            Dim lexitProcessResponse As ELPLWSWebReference.exitProcessResponse = a2a_ELPL.exitProcess(lexitProcess)
            If lexitProcessResponse.claimInfoResponse.codeSpecified = True Then
                lRapidClassResponse.ResponseCode = lexitProcessResponse.claimInfoResponse.code
                Select Case lexitProcessResponse.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        pnewApplicationID = lexitProcessResponse.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = lexitProcessResponse.claimInfoResponse.claimInfo.phaseCacheId
                        ' As in the other Ok branches, a reply with no GUID throws at ToUpper.
                        pnewActivityEngineGUID = lexitProcessResponse.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        Dim lclaimInfo As New claimInfo
                        Dim lPropertiesClaimInfo() As System.Reflection.PropertyInfo = Nothing
                        Dim lPropertiesclaimInfoResponse() As System.Reflection.PropertyInfo = Nothing
                        lPropertiesClaimInfo = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        lPropertiesclaimInfoResponse = GetType(PIPWSWebReference.claimInfo).GetProperties
                        NorteVo.PropertyHandler.SetProperties(lPropertiesClaimInfo, lPropertiesclaimInfoResponse, lexitProcessResponse.claimInfoResponse.claimInfo, lclaimInfo)
                        lRapidClassResponse.ReturnData = lclaimInfo
                    Case ELPLWSWebReference.responseCode.Error
                        lRapidClassResponse.Message = lexitProcessResponse.claimInfoResponse.message
                        ' The exitProcess request, including the comment text, is passed to
                        ' ErrorInfo with the service's message and trace.
                        lRapidClassResponse.ResponseString = ErrorInfo(pCase, lexitProcess, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lexitProcessResponse.claimInfoResponse.message, lexitProcessResponse.claimInfoResponse.trace, pUser)
                    Case ELPLWSWebReference.responseCode.Failure
                        If lexitProcessResponse.claimInfoResponse.message = "Bad Token" Then
                            lexitProcess.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            loop_condition = True
                        Else
                            lRapidClassResponse.Message = lexitProcessResponse.claimInfoResponse.message
                            lRapidClassResponse.ResponseString = ErrorInfo(pCase, lexitProcess, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lexitProcessResponse.claimInfoResponse.message, lexitProcessResponse.claimInfoResponse.trace, pUser)
                        End If
                    Case Else
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lRapidClassResponse

    End Function

    ''' <summary>
    ''' Acknowledges the exit of the case. It has the same flow as AcknowledgeCPPFResponse_ELPL and
    ''' differs only in the request type and the proxy operation it calls. On Ok the ByRef
    ''' identifiers and ReturnData are filled and Message is left empty.
    ''' </summary>
    Public Function AcknowledgeExitProcess_ELPL(pUser As SOLMELIN.User, pCase As SOLMELIN.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        Dim lRapidClassResponse As New RapidClassResponse

        a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
        a2a_ELPL.Timeout = 120000

        Dim lacknowledgeExitProcess As New ELPLWSWebReference.acknowledgeExitProcess

        lacknowledgeExitProcess.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        lacknowledgeExitProcess.claimData = New ELPLWSWebReference.claimData
        ' The identifiers are cut from AlternativeID in the same way as in every claim operation
        ' in this file.
        lacknowledgeExitProcess.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        lacknowledgeExitProcess.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim loop_condition As Boolean = True
        While loop_condition = True
            loop_condition = False

            ' The acknowledgement carries only the token and the two claim identifiers.
            Dim lacknowledgeExitProcessResponse As ELPLWSWebReference.acknowledgeExitProcessResponse = a2a_ELPL.acknowledgeExitProcess(lacknowledgeExitProcess)
            If lacknowledgeExitProcessResponse.claimInfoResponse.codeSpecified = True Then
                lRapidClassResponse.ResponseCode = lacknowledgeExitProcessResponse.claimInfoResponse.code
                Select Case lacknowledgeExitProcessResponse.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        pnewApplicationID = lacknowledgeExitProcessResponse.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = lacknowledgeExitProcessResponse.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = lacknowledgeExitProcessResponse.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        Dim lclaimInfo As New claimInfo
                        Dim lPropertiesClaimInfo() As System.Reflection.PropertyInfo = Nothing
                        Dim lPropertiesclaimInfoResponse() As System.Reflection.PropertyInfo = Nothing
                        lPropertiesClaimInfo = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        lPropertiesclaimInfoResponse = GetType(PIPWSWebReference.claimInfo).GetProperties
                        ' The ELPL claimInfo is copied into a PIP claimInfo in the same way as in
                        ' the other Ok branches.
                        NorteVo.PropertyHandler.SetProperties(lPropertiesClaimInfo, lPropertiesclaimInfoResponse, lacknowledgeExitProcessResponse.claimInfoResponse.claimInfo, lclaimInfo)
                        lRapidClassResponse.ReturnData = lclaimInfo
                    Case ELPLWSWebReference.responseCode.Error
                        lRapidClassResponse.Message = lacknowledgeExitProcessResponse.claimInfoResponse.message
                        lRapidClassResponse.ResponseString = ErrorInfo(pCase, lacknowledgeExitProcess, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lacknowledgeExitProcessResponse.claimInfoResponse.message, lacknowledgeExitProcessResponse.claimInfoResponse.trace, pUser)
                    Case ELPLWSWebReference.responseCode.Failure
                        If lacknowledgeExitProcessResponse.claimInfoResponse.message = "Bad Token" Then
                            lacknowledgeExitProcess.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            ' A retry after "Bad Token" resends the same acknowledgement with only
                            ' the token replaced.
                            loop_condition = True
                        Else
                            lRapidClassResponse.Message = lacknowledgeExitProcessResponse.claimInfoResponse.message
                            lRapidClassResponse.ResponseString = ErrorInfo(pCase, lacknowledgeExitProcess, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod.Name, lacknowledgeExitProcessResponse.claimInfoResponse.message, lacknowledgeExitProcessResponse.claimInfoResponse.trace, pUser)
                        End If
                    Case Else
                End Select
            Else
                ' A reply without a code is raised as an exception, as in every other method here.
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lRapidClassResponse
    End Function

#End Region


End Class
