' Wraps a set of remote claim operations that are all built the same way. Each one points the a2a
' member at gRapidURL_a2a with a timeout of 120000, builds a request with a token from
' GetClaimsPortalToken, calls the matching a2a method, and copies the response code, data and
' messages into a RapidClassResponse. Calls tied to a case take the claim identifiers by slicing
' pCase.AlternativeID. A Failure whose message is exactly "Bad Token" gets a fresh token and
' another attempt; Error and other Failures are returned with ErrorInfo output, while a response
' with no code throws. AddCPPFRequest also fetches claim attachments through GetDocumentList and
' DownloadDocument, and SearchCompensatorsByInsurerIndex calls GetOrganisationDetails once per
' insurer it finds.
Imports SOLMELIN
Imports System.Net.Mail
Imports NorteVo
Imports System.Data.SqlClient
Imports RestSharp
Imports Newtonsoft.Json

Partial Public Class RapidClass

    ''' <summary>
    ''' Sends the case data, turned into XML by RapidXMLClass, as an addCPPFRequest on the claim
    ''' identified by pCase.AlternativeID. On Ok it fills the three ByRef outputs from the returned
    ''' claimInfo, writes a readable summary into Message, and then tries to fetch the claim's
    ''' documents. On Error or a non-token Failure the outputs keep the caller's values, and Message
    ''' and ResponseString carry the details.
    ''' </summary>
    Public Function AddCPPFRequest(pUser As User, pCase As SOLMELIN.Case, pClient As Client, pDefendant As ThirdParty, pDefInsurance As Insurance _
                                    , pDVehicle As CaseVehicle, pDNS As BasicOrgDetails, pClientInsurance As Insurance, pCVehicle As CaseVehicle _
                                    , pAltVeh As AltVeh, pAccident As Accident, pPoliceDetails As PoliceDetails, pCaseBus As CaseBus _
                                          , pCaseFunding As CaseFunding, pFundingInsCo As Insurance, pFundingMemberOrg As Insurance, pSettlementPack As SettlementPack _
                                          , pMedicalReports As List(Of CaseDocument) _
                                          , ByRef pnewApplicationId As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGuid As String) As RapidClassResponse

        Dim lReturn As New RapidClassResponse
        ' a2a is not declared in this method, so every method here sets its Url and Timeout again
        ' before calling instead of relying on earlier settings.
        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim lRequest As New PIPWSWebReference.addCPPFRequest
        ' The first attempt passes False as the second argument. The Bad Token branch below calls
        ' again with True and resends the request with that token.
        lRequest.accessToken = GetClaimsPortalToken(pUser, False)
        lRequest.claimData = New PIPWSWebReference.claimData
        ' AlternativeID holds two identifiers. The first 16 characters become applicationId and
        ' everything from index 18 on becomes activityEngineGuid, so the characters at indexes 16
        ' and 17 are skipped. For a 54-character AlternativeID, applicationId is characters 0 to
        ' 15 and the guid is the last 36. Substring throws ArgumentOutOfRangeException if
        ' AlternativeID has fewer than 18 characters.
        lRequest.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        lRequest.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        ' Every case object is assigned to RapidXMLClass before CreateCPPFRequestXML is read. Any
        ' new input must therefore be set before that read, or it will not appear in the XML.
        Dim lXML As New RapidXMLClass
        lXML.pCase = pCase
        lXML.pClient = pClient
        lXML.pDefendant = pDefendant
        lXML.pDefInsurance = pDefInsurance
        lXML.pDVehicle = pDVehicle
        lXML.pDNS = pDNS
        lXML.pClientInsurance = pClientInsurance
        lXML.pCVehicle = pCVehicle
        lXML.pAltVeh = pAltVeh
        lXML.pAccident = pAccident
        lXML.pPoliceDetails = pPoliceDetails
        lXML.pCaseBus = pCaseBus
        lXML.pCaseFunding = pCaseFunding
        lXML.pFundingInsCo = pFundingInsCo
        lXML.pFundingMemberOrg = pFundingMemberOrg
        lXML.pSettlementPack = pSettlementPack
        lXML.pMedicalReports = pMedicalReports
        lRequest.CPPFRequestXML = lXML.CreateCPPFRequestXML


        ' lRetry is cleared at the start of each pass and set again only by the Bad Token branch.
        ' So the request is resent only after a token refresh, and each Bad Token answer causes
        ' one more pass.
        Dim lRetry As Boolean = True
        While lRetry
            lRetry = False
            ' The same lRequest object is reused on each pass, so only its accessToken differs
            ' between attempts.
            Dim lSCBResult As PIPWSWebReference.addCPPFRequestResponse = a2a.addCPPFRequest(lRequest)
            ' When codeSpecified is false the response has no code. That case is thrown instead of
            ' returned, unlike the Error and Failure codes.
            If lSCBResult.claimInfoResponse.codeSpecified Then
                ' ResponseCode is recorded before branching. Callers therefore see the code even
                ' for values the Select Case does not handle, and those values leave Message and
                ' ReturnData untouched.
                lReturn.ResponseCode = lSCBResult.claimInfoResponse.code
                Select Case lSCBResult.claimInfoResponse.code
                    Case PIPWSWebReference.responseCode.Ok
                        ' Message is appended to with += here, so text already in lReturn.Message
                        ' stays ahead of this summary. The Error branches replace it instead.
                        lReturn.Message += "ClaimID: " & lSCBResult.claimInfoResponse.claimInfo.applicationId & Environment.NewLine
                        lReturn.Message += "ActivityEngineGuid: " & lSCBResult.claimInfoResponse.claimInfo.activityEngineGuid & Environment.NewLine
                        lReturn.Message += "PhaseID: " & lSCBResult.claimInfoResponse.claimInfo.phaseCacheId & Environment.NewLine
                        lReturn.Message += "PhaseName: " & lSCBResult.claimInfoResponse.claimInfo.phaseCacheName & Environment.NewLine
                        pnewApplicationId = lSCBResult.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = lSCBResult.claimInfoResponse.claimInfo.phaseCacheId
                        ' The guid is stored upper-cased. ToUpper would throw if no
                        ' activityEngineGuid came back, and by then applicationId and phaseCacheId
                        ' have already been written to the outputs.
                        pnewActivityEngineGuid = lSCBResult.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        ' ReturnData holds the raw claimInfo object, so callers cast it back to
                        ' read it.
                        lReturn.ReturnData = lSCBResult.claimInfoResponse.claimInfo
                        'Get Settlement pack if exists
                        Try

                            Dim lUploadFileName As String = "SettlementPack.pdf"
                            ' Local documents for the case are loaded once, before the remote list
                            ' is requested, and serve as the set of documents already held.
                            Dim lExisitingDocs As List(Of CaseDocument) = pCase.GetCaseDocuments(gConn, Nothing, Nothing, Nothing, Nothing)


                            ' GetDocumentList gets the application id just returned by the
                            ' service, not the one sliced from AlternativeID.
                            Dim lDocListResp As RapidClassResponse = GetDocumentList(pUser, pCase, pnewApplicationId)

                            If lDocListResp.ResponseCode = PIPWSWebReference.responseCode.Ok Then

                                ' This assignment relies on GetDocumentList putting an attachment
                                ' array into ReturnData when the code is Ok.
                                Dim lResp As PIPWSWebReference.attachment() = lDocListResp.ReturnData
                                If lResp IsNot Nothing Then
                                    For Each Doc As PIPWSWebReference.attachment In lResp
                                        Dim lExists As Boolean = False
                                        ' If the case has no local document list, every remote
                                        ' attachment counts as new and is downloaded.
                                        If lExisitingDocs IsNot Nothing Then
                                            For Each CDoc As CaseDocument In lExisitingDocs
                                                ' A remote attachment counts as held only if its
                                                ' dataAttachmentGuid equals a local DocumentID. File
                                                ' names play no part in this check.
                                                If Doc.dataAttachmentGuid = CDoc.DocumentID Then
                                                    lExists = True
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                        ' A file named SettlementPack.pdf is downloaded even when
                                        ' already held, so it is fetched again on every successful
                                        ' submission. Any other attachment is downloaded only when
                                        ' no local document has its guid. Example: remote A.pdf
                                        ' with guid 1 and SettlementPack.pdf with guid 2, against
                                        ' local guids 1 and 2, downloads only SettlementPack.pdf.
                                        If lExists = False Or Doc.dataAttachmentFileName = lUploadFileName Then
                                            DownloadDocument(pUser, pCase, Doc.dataAttachmentGuid, Doc.dataAttachmentFileName)
                                        End If
                                    Next
                                End If
                            End If

                        Catch ex As Exception
                            'Ignore
                        End Try

                    ' Error and non-token Failure both set Message and build ResponseString
                    ' through ErrorInfo. ErrorInfo gets the case, the request, this method's name
                    ' from the top stack frame, and the service's message and trace.
                    Case PIPWSWebReference.responseCode.Error
                        lReturn.Message = lSCBResult.claimInfoResponse.message
                        lReturn.ResponseString = ErrorInfo(pCase, lRequest, New StackTrace().GetFrame(0).GetMethod.Name, lSCBResult.claimInfoResponse.message, lSCBResult.claimInfoResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        ' Only the exact text "Bad Token" counts as recoverable. It fetches a
                        ' token with True and runs the loop again; ResponseCode is overwritten on
                        ' the next pass.
                        If lSCBResult.claimInfoResponse.message = "Bad Token" Then
                            lRequest.accessToken = GetClaimsPortalToken(pUser, True)
                            lRetry = True
                        Else
                            lReturn.Message = lSCBResult.claimInfoResponse.message
                            lReturn.ResponseString = ErrorInfo(pCase, lRequest, New StackTrace().GetFrame(0).GetMethod.Name, lSCBResult.claimInfoResponse.message, lSCBResult.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                ' A response without a code is never turned into a RapidClassResponse; the caller
                ' gets this exception instead.
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        End While
        Return lReturn
    End Function

    ''' <summary>
    ''' Sends acknowledgeCPPFResponse for the claim in pCase.AlternativeID. On Ok it writes the
    ''' returned application id, phaseCacheId and upper-cased guid to the ByRef outputs. Unlike
    ''' AddCPPFRequest it builds no Message summary and fetches no documents, and on any other
    ''' outcome the outputs keep the caller's values.
    ''' </summary>
    Public Function AcknowledgeCPPFResponse(pUser As User, pCase As SOLMELIN.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        Dim lReturn As New RapidClassResponse
        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim lRequest As New PIPWSWebReference.acknowledgeCPPFResponse
        lRequest.accessToken = GetClaimsPortalToken(pUser, False)
        lRequest.claimData = New PIPWSWebReference.claimData
        ' AlternativeID is split the same way as in the other case calls: the first 16 characters,
        ' then everything from index 18.
        lRequest.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        lRequest.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim lRetry As Boolean = True
        While lRetry
            lRetry = False
            Dim lSCBResult As PIPWSWebReference.acknowledgeCPPFResponseResponse = a2a.acknowledgeCPPFResponse(lRequest)
            If lSCBResult.claimInfoResponse.codeSpecified Then
                lReturn.ResponseCode = lSCBResult.claimInfoResponse.code
                Select Case lSCBResult.claimInfoResponse.code
                    Case PIPWSWebReference.responseCode.Ok
                        pnewApplicationID = lSCBResult.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = lSCBResult.claimInfoResponse.claimInfo.phaseCacheId
                        ' Upper-casing keeps this guid in the same form as the one AddCPPFRequest
                        ' and the exit calls return.
                        pnewActivityEngineGUID = lSCBResult.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        lReturn.ReturnData = lSCBResult.claimInfoResponse.claimInfo
                    Case PIPWSWebReference.responseCode.Error
                        lReturn.Message = lSCBResult.claimInfoResponse.message
                        lReturn.ResponseString = ErrorInfo(pCase, lRequest, New StackTrace().GetFrame(0).GetMethod.Name, lSCBResult.claimInfoResponse.message, lSCBResult.claimInfoResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        If lSCBResult.claimInfoResponse.message = "Bad Token" Then
                            lRequest.accessToken = GetClaimsPortalToken(pUser, True)
                            lRetry = True
                        Else
                            lReturn.Message = lSCBResult.claimInfoResponse.message
                            lReturn.ResponseString = ErrorInfo(pCase, lRequest, New StackTrace().GetFrame(0).GetMethod.Name, lSCBResult.claimInfoResponse.message, lSCBResult.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        End While
        Return lReturn
    End Function

    ''' <summary>
    ''' Fetches the hospitals list. The call is not tied to a case, so ErrorInfo receives Nothing
    ''' for the case and AlternativeID is never read. On Ok, ReturnData holds hospitalsList exactly
    ''' as the service returned it.
    ''' </summary>
    Public Function GetHospitals(pUser As User) As RapidClassResponse
        Dim lReturn As New RapidClassResponse
        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim lRequest As New PIPWSWebReference.getHospitalsList
        lRequest.accessToken = GetClaimsPortalToken(pUser, False)
        Dim lRetry As Boolean = True
        While lRetry
            lRetry = False
            Dim lSCBResult As PIPWSWebReference.getHospitalsListResponse = a2a.getHospitalsList(lRequest)
            ' The status arrives in hospitalsListResponse instead of claimInfoResponse, but code,
            ' message and trace are handled the same way as in the claim calls.
            If lSCBResult.hospitalsListResponse.codeSpecified Then
                lReturn.ResponseCode = lSCBResult.hospitalsListResponse.code
                Select Case lSCBResult.hospitalsListResponse.code
                    Case PIPWSWebReference.responseCode.Ok
                        lReturn.ReturnData = lSCBResult.hospitalsListResponse.hospitalsList
                    Case PIPWSWebReference.responseCode.Error
                        lReturn.Message = lSCBResult.hospitalsListResponse.message
                        lReturn.ResponseString = ErrorInfo(Nothing, lRequest, New StackTrace().GetFrame(0).GetMethod.Name, lSCBResult.hospitalsListResponse.message, lSCBResult.hospitalsListResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        If lSCBResult.hospitalsListResponse.message = "Bad Token" Then
                            lRequest.accessToken = GetClaimsPortalToken(pUser, True)
                            lRetry = True
                        Else
                            lReturn.Message = lSCBResult.hospitalsListResponse.message
                            lReturn.ResponseString = ErrorInfo(Nothing, lRequest, New StackTrace().GetFrame(0).GetMethod.Name, lSCBResult.hospitalsListResponse.message, lSCBResult.hospitalsListResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        End While
        Return lReturn
    End Function

    ''' <summary>
    ''' Searches by organisation name, then fills in each hit with a separate GetOrganisationDetails
    ''' call. A search with n results therefore makes n + 1 service calls, each with its own token
    ''' retry. Example: three insurerInfo entries lead to three getOrganisation calls and a
    ''' three-element organisation array.
    ''' </summary>
    Public Function SearchCompensatorsByInsurerIndex(pUser As User, pSearchString As String) As RapidClassResponse
        Dim lReturn As New RapidClassResponse
        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim lRequest As New PIPWSWebReference.searchCompensatorsByInsurerIndex
        lRequest.accessToken = GetClaimsPortalToken(pUser, False)
        ' compensatorType is set to Nothing, so the request carries only the organisation name as
        ' its search value.
        lRequest.compensatorType = Nothing
        lRequest.organisationName = pSearchString
        ' lOrgs is created outside the retry loop. A Bad Token pass never reaches the Ok branch,
        ' so lOrgs is still empty when it is filled.
        Dim lOrgs As New ArrayList
        Dim lRetry As Boolean = True
        While lRetry
            lRetry = False
            Dim lSCBResult As PIPWSWebReference.searchCompensatorsByInsurerIndexResponse = a2a.searchCompensatorsByInsurerIndex(lRequest)
            If lSCBResult.InsurerIndexList.codeSpecified Then
                lReturn.ResponseCode = lSCBResult.InsurerIndexList.code
                Select Case lSCBResult.InsurerIndexList.code
                    Case PIPWSWebReference.responseCode.Ok
                        ' When the Ok response has no insurerInfoList, ReturnData is Nothing
                        ' rather than an empty array.
                        If lSCBResult.InsurerIndexList.insurerInfoList Is Nothing Then
                            lReturn.ReturnData = Nothing
                        Else
                            For Each lO As PIPWSWebReference.insurerInfo In lSCBResult.InsurerIndexList.insurerInfoList
                                ' The insurer-index name replaces the organisation's own name. If
                                ' a lookup ends in Error or a non-token Failure, its ReturnData
                                ' was never set, but it is still added, so the array stays
                                ' one-to-one with insurerInfoList. A lookup that throws makes the
                                ' whole search throw.
                                lOrgs.Add(GetOrganisationDetails(pUser, lO.rapidInsurerPath, lO.rapidInsurerName).ReturnData)
                            Next
                            ' ToArray with the organisation type builds a typed array. It throws
                            ' InvalidCastException if any collected ReturnData is not an
                            ' organisation.
                            lReturn.ReturnData = lOrgs.ToArray(GetType(PIPWSWebReference.organisation))
                        End If
                    Case PIPWSWebReference.responseCode.Error
                        lReturn.Message = lSCBResult.InsurerIndexList.message
                        lReturn.ResponseString = ErrorInfo(Nothing, lRequest, New StackTrace().GetFrame(0).GetMethod.Name, lSCBResult.InsurerIndexList.message, lSCBResult.InsurerIndexList.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        If lSCBResult.InsurerIndexList.message = "Bad Token" Then
                            lRequest.accessToken = GetClaimsPortalToken(pUser, True)
                            lRetry = True
                        Else
                            lReturn.Message = lSCBResult.InsurerIndexList.message
                            lReturn.ResponseString = ErrorInfo(Nothing, lRequest, New StackTrace().GetFrame(0).GetMethod.Name, lSCBResult.InsurerIndexList.message, lSCBResult.InsurerIndexList.trace, pUser)
                        End If
                End Select
            Else
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        End While
        Return lReturn
    End Function

    ''' <summary>
    ''' Looks up one organisation by its path and returns it in ReturnData, renamed if pOverideName
    ''' is given. SearchCompensatorsByInsurerIndex calls this once for each search result.
    ''' </summary>
    Public Function GetOrganisationDetails(pUser As User, POrganisationpath As String, pOverideName As String) As RapidClassResponse
        Dim lReturn As New RapidClassResponse
        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim lRequest As New PIPWSWebReference.getOrganisation
        lRequest.accessToken = GetClaimsPortalToken(pUser, False)
        lRequest.organisationPath = POrganisationpath
        Dim lRetry As Boolean = True
        While lRetry
            lRetry = False
            Dim lSCBResult As PIPWSWebReference.getOrganisationResponse = a2a.getOrganisation(lRequest)
            If lSCBResult.organisationResponse.codeSpecified Then
                lReturn.ResponseCode = lSCBResult.organisationResponse.code
                Select Case lSCBResult.organisationResponse.code
                    Case PIPWSWebReference.responseCode.Ok
                        ' An Ok response without an organisation gives ReturnData Nothing and
                        ' skips the rename.
                        If lSCBResult.organisationResponse.organisation Is Nothing Then
                            lReturn.ReturnData = Nothing
                        Else
                            ' Any pOverideName that is not Nothing overwrites organisationName on
                            ' the returned object itself, so the caller never sees the name the
                            ' service sent.
                            If pOverideName IsNot Nothing Then
                                lSCBResult.organisationResponse.organisation.organisationName = pOverideName
                            End If

                            lReturn.ReturnData = lSCBResult.organisationResponse.organisation
                        End If
                    Case PIPWSWebReference.responseCode.Error
                        lReturn.Message = lSCBResult.organisationResponse.message
                        lReturn.ResponseString = ErrorInfo(Nothing, lRequest, New StackTrace().GetFrame(0).GetMethod.Name, lSCBResult.organisationResponse.message, lSCBResult.organisationResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        If lSCBResult.organisationResponse.message = "Bad Token" Then
                            lRequest.accessToken = GetClaimsPortalToken(pUser, True)
                            lRetry = True
                        Else
                            lReturn.Message = lSCBResult.organisationResponse.message
                            lReturn.ResponseString = ErrorInfo(Nothing, lRequest, New StackTrace().GetFrame(0).GetMethod.Name, lSCBResult.organisationResponse.message, lSCBResult.organisationResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        End While
        Return lReturn
    End Function

    ''' <summary>
    ''' Asks the service to exit the claim's process, passing the reason code and comment through
    ''' unchanged. On Ok the ByRef outputs get the new application id, phaseCacheId and upper-cased
    ''' guid; otherwise they keep the caller's values.
    ''' </summary>
    Public Function ExitProcess(pUser As User, pCase As SOLMELIN.Case, pExitReasonCode As String, pExitComment As String, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        Dim lReturn As New RapidClassResponse
        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim lRequest As New PIPWSWebReference.exitProcess
        lRequest.accessToken = GetClaimsPortalToken(pUser, False)
        lRequest.claimData = New PIPWSWebReference.claimData
        lRequest.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        lRequest.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        ' The reason code and comment are sent exactly as given; this method applies no checks or
        ' defaults to them.
        lRequest.exitReasonCode = pExitReasonCode
        lRequest.exitComment = pExitComment
        Dim lRetry As Boolean = True
        While lRetry
            lRetry = False
            Dim lSCBResult As PIPWSWebReference.exitProcessResponse = a2a.exitProcess(lRequest)
            If lSCBResult.claimInfoResponse.codeSpecified Then
                lReturn.ResponseCode = lSCBResult.claimInfoResponse.code
                Select Case lSCBResult.claimInfoResponse.code
                    Case PIPWSWebReference.responseCode.Ok
                        pnewApplicationID = lSCBResult.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = lSCBResult.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = lSCBResult.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        lReturn.ReturnData = lSCBResult.claimInfoResponse.claimInfo
                    Case PIPWSWebReference.responseCode.Error
                        lReturn.Message = lSCBResult.claimInfoResponse.message
                        lReturn.ResponseString = ErrorInfo(pCase, lRequest, New StackTrace().GetFrame(0).GetMethod.Name, lSCBResult.claimInfoResponse.message, lSCBResult.claimInfoResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        If lSCBResult.claimInfoResponse.message = "Bad Token" Then
                            lRequest.accessToken = GetClaimsPortalToken(pUser, True)
                            lRetry = True
                        Else
                            lReturn.Message = lSCBResult.claimInfoResponse.message
                            lReturn.ResponseString = ErrorInfo(pCase, lRequest, New StackTrace().GetFrame(0).GetMethod.Name, lSCBResult.claimInfoResponse.message, lSCBResult.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        End While
        Return lReturn
    End Function

    ''' <summary>
    ''' Acknowledges an exit for the claim in pCase.AlternativeID. Request building, retries and
    ''' output handling match AcknowledgeCPPFResponse; only the service method called is different.
    ''' </summary>
    Public Function AcknowledgeExitProcess(pUser As User, pCase As SOLMELIN.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        Dim lReturn As New RapidClassResponse
        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim lRequest As New PIPWSWebReference.acknowledgeExitProcess
        lRequest.accessToken = GetClaimsPortalToken(pUser, False)
        lRequest.claimData = New PIPWSWebReference.claimData
        lRequest.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        lRequest.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        Dim lRetry As Boolean = True
        While lRetry
            lRetry = False

            Dim lSCBResult As PIPWSWebReference.acknowledgeExitProcessResponse = a2a.acknowledgeExitProcess(lRequest)
            If lSCBResult.claimInfoResponse.codeSpecified Then
                lReturn.ResponseCode = lSCBResult.claimInfoResponse.code
                Select Case lSCBResult.claimInfoResponse.code
                    Case PIPWSWebReference.responseCode.Ok
                        pnewApplicationID = lSCBResult.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = lSCBResult.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = lSCBResult.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        lReturn.ReturnData = lSCBResult.claimInfoResponse.claimInfo
                    Case PIPWSWebReference.responseCode.Error
                        lReturn.Message = lSCBResult.claimInfoResponse.message
                        lReturn.ResponseString = ErrorInfo(pCase, lRequest, New StackTrace().GetFrame(0).GetMethod.Name, lSCBResult.claimInfoResponse.message, lSCBResult.claimInfoResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        If lSCBResult.claimInfoResponse.message = "Bad Token" Then
                            lRequest.accessToken = GetClaimsPortalToken(pUser, True)
                            lRetry = True
                        Else
                            lReturn.Message = lSCBResult.claimInfoResponse.message
                            lReturn.ResponseString = ErrorInfo(pCase, lRequest, New StackTrace().GetFrame(0).GetMethod.Name, lSCBResult.claimInfoResponse.message, lSCBResult.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        End While
        Return lReturn
    End Function

    ''' <summary>
    ''' Allocates the claim to pTargetUserID. Unlike the exit and acknowledge calls it has no ByRef
    ''' outputs, so on Ok callers read the updated claimInfo from ReturnData.
    ''' </summary>
    Public Function AllocateUser(pUser As User, pCase As SOLMELIN.Case, pTargetUserID As String) As RapidClassResponse
        Dim lReturn As New RapidClassResponse
        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim lRequest As New PIPWSWebReference.allocateUser
        lRequest.accessToken = GetClaimsPortalToken(pUser, False)
        lRequest.claimData = New PIPWSWebReference.claimData
        lRequest.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        lRequest.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        ' pTargetUserID is sent as given. Nothing here checks it against the users returned by
        ' GetMyUserList.
        lRequest.targetUserID = pTargetUserID
        Dim lRetry As Boolean = True
        While lRetry
            lRetry = False
            Dim lSCBResult As PIPWSWebReference.allocateUserResponse = a2a.allocateUser(lRequest)
            If lSCBResult.claimInfoResponse.codeSpecified Then
                lReturn.ResponseCode = lSCBResult.claimInfoResponse.code
                Select Case lSCBResult.claimInfoResponse.code
                    Case PIPWSWebReference.responseCode.Ok
                        lReturn.ReturnData = lSCBResult.claimInfoResponse.claimInfo
                    Case PIPWSWebReference.responseCode.Error
                        lReturn.Message = lSCBResult.claimInfoResponse.message
                        lReturn.ResponseString = ErrorInfo(pCase, lRequest, New StackTrace().GetFrame(0).GetMethod.Name, lSCBResult.claimInfoResponse.message, lSCBResult.claimInfoResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        If lSCBResult.claimInfoResponse.message = "Bad Token" Then
                            lRequest.accessToken = GetClaimsPortalToken(pUser, True)
                            lRetry = True
                        Else
                            lReturn.Message = lSCBResult.claimInfoResponse.message
                            lReturn.ResponseString = ErrorInfo(pCase, lRequest, New StackTrace().GetFrame(0).GetMethod.Name, lSCBResult.claimInfoResponse.message, lSCBResult.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        End While
        Return lReturn
    End Function

    ''' <summary>
    ''' Sends only the claim identifiers, with no target user, and on Ok puts the returned claimInfo
    ''' into ReturnData, the same way AllocateUser does.
    ''' </summary>
    Public Function DeAllocateUser(pUser As User, pCase As SOLMELIN.Case) As RapidClassResponse
        Dim lReturn As New RapidClassResponse
        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim lRequest As New PIPWSWebReference.deallocateUser
        lRequest.accessToken = GetClaimsPortalToken(pUser, False)
        lRequest.claimData = New PIPWSWebReference.claimData
        lRequest.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        lRequest.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        Dim lRetry As Boolean = True
        While lRetry
            lRetry = False
            Dim lSCBResult As PIPWSWebReference.deallocateUserResponse = a2a.deallocateUser(lRequest)
            If lSCBResult.claimInfoResponse.codeSpecified Then
                lReturn.ResponseCode = lSCBResult.claimInfoResponse.code
                Select Case lSCBResult.claimInfoResponse.code
                    Case PIPWSWebReference.responseCode.Ok
                        lReturn.ReturnData = lSCBResult.claimInfoResponse.claimInfo
                    Case PIPWSWebReference.responseCode.Error
                        lReturn.Message = lSCBResult.claimInfoResponse.message
                        lReturn.ResponseString = ErrorInfo(pCase, lRequest, New StackTrace().GetFrame(0).GetMethod.Name, lSCBResult.claimInfoResponse.message, lSCBResult.claimInfoResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        If lSCBResult.claimInfoResponse.message = "Bad Token" Then
                            lRequest.accessToken = GetClaimsPortalToken(pUser, True)
                            lRetry = True
                        Else
                            lReturn.Message = lSCBResult.claimInfoResponse.message
                            lReturn.ResponseString = ErrorInfo(pCase, lRequest, New StackTrace().GetFrame(0).GetMethod.Name, lSCBResult.claimInfoResponse.message, lSCBResult.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        End While
        Return lReturn
    End Function

    ''' <summary>
    ''' Returns userInfosList in ReturnData on Ok. Like GetHospitals it has no case, so ErrorInfo
    ''' receives Nothing for it.
    ''' </summary>
    Public Function GetMyUserList(pUser As User) As RapidClassResponse
        Dim lReturn As New RapidClassResponse
        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim lRequest As New PIPWSWebReference.getMyUsersList
        lRequest.accessToken = GetClaimsPortalToken(pUser, False)

        Dim lRetry As Boolean = True
        While lRetry
            lRetry = False
            Dim lSCBResult As PIPWSWebReference.getMyUsersListResponse = a2a.getMyUsersList(lRequest)
            ' The status here arrives in userInfosListResponse. A missing code still throws the
            ' same generic exception as the other calls in this file.
            If lSCBResult.userInfosListResponse.codeSpecified Then
                lReturn.ResponseCode = lSCBResult.userInfosListResponse.code
                Select Case lSCBResult.userInfosListResponse.code
                    Case PIPWSWebReference.responseCode.Ok
                        lReturn.ReturnData = lSCBResult.userInfosListResponse.userInfosList
                    Case PIPWSWebReference.responseCode.Error
                        lReturn.Message = lSCBResult.userInfosListResponse.message
                        lReturn.ResponseString = ErrorInfo(Nothing, lRequest, New StackTrace().GetFrame(0).GetMethod.Name, lSCBResult.userInfosListResponse.message, lSCBResult.userInfosListResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        If lSCBResult.userInfosListResponse.message = "Bad Token" Then
                            lRequest.accessToken = GetClaimsPortalToken(pUser, True)
                            lRetry = True
                        Else
                            lReturn.Message = lSCBResult.userInfosListResponse.message
                            lReturn.ResponseString = ErrorInfo(Nothing, lRequest, New StackTrace().GetFrame(0).GetMethod.Name, lSCBResult.userInfosListResponse.message, lSCBResult.userInfosListResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        End While
        Return lReturn
    End Function

End Class
