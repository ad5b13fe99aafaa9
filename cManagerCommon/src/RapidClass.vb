' Wraps a claims portal web service for one case: locking, unlocking and force-unlocking a claim,
' submitting or resending a claim as XML, uploading a file or a note as an attachment, and listing
' attachments. Every public method follows the same path: point the shared proxy at gRapidURL_a2a
' with a two-minute timeout, fetch an access token, build a request from the case, then send it in
' a loop. The loop resends the same request with a fresh token whenever the portal answers Failure
' with the message "Bad Token". The reply code is copied into a RapidClassResponse; Error and
' other Failure replies also fill Message and, in most methods, a ResponseString built by
' ErrorInfo, while a reply without a code raises an exception. Successful file and note uploads
' are also recorded in billing and case document rows through gConn.
Imports System.IO
Imports cManagerCommon.PIPWSWebReference
Imports SOLMELIN


Partial Public Class RapidClass
    ''' <summary>
    ''' Portal proxy shared by every method of the instance. Its Url and Timeout are set at the
    ''' start of each method rather than in the constructor, so a change to gRapidURL_a2a between
    ''' calls is picked up.
    ''' </summary>
    Private a2a As PIPService
    Private a2a_ELPL As ELPLWSWebReference.ELPLService

    ''' <summary>
    ''' Creates both proxies once per instance; endpoint and timeout are configured by each calling
    ''' method, not here.
    ''' </summary>
    Sub New()
        a2a = New PIPService
        a2a_ELPL = New ELPLWSWebReference.ELPLService
    End Sub

    ''' <summary>
    ''' Asks the portal to lock the case's claim, identified by an application id and an activity
    ''' engine guid both cut from pCase.AlternativeID. An Ok reply returns with only ResponseCode
    ''' set. Error or a non-token Failure also sets Message and an ErrorInfo string, and any other
    ''' code returns with just the code.
    ''' </summary>
    Public Function LockClaim(ByVal pUser As User, ByVal pCase As [Case]) As RapidClassResponse
        ' A fresh response object per call; fields not set by the reply branch keep their
        ' defaults.
        Dim lReturn As New RapidClassResponse
        'Call "Authenticate User"
        a2a.Url = gRapidURL_a2a
        ' The value is in milliseconds, so each portal call may wait up to two minutes before the
        ' proxy gives up.
        a2a.Timeout = 120000

        Dim INS As New lockClaim
        ' False asks for the usual token; only the Bad Token branch below asks again with True.
        INS.accessToken = GetClaimsPortalToken(pUser, False)
        INS.claimData = New claimData
        ' AlternativeID carries the application id in its first 16 characters and the activity
        ' engine guid from index 18 on, with the two characters between skipped. For a
        ' 54-character value the guid part is the last 36 characters. A value shorter than 18
        ' characters makes Substring throw before any request is sent.
        INS.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        INS.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        ' Starts True so the body runs once. It is cleared at the top of each pass and set again
        ' only by the Bad Token branch, so every other outcome ends the loop after a single call.
        Dim lLoop As Boolean = True
        Do While lLoop = True
            lLoop = False
            Dim Res As lockClaimResponse = a2a.lockClaim(INS)
            ' A reply whose code was not serialised cannot be classified, so it falls to the Else
            ' branch and raises a general exception instead of returning.
            If Res.response.codeSpecified = True Then
                lReturn.ResponseCode = Res.response.code

                Select Case Res.response.code
                    ' Nothing to add: the code copied above is the whole success result.
                    Case responseCode.Ok

                    Case responseCode.Error
                        lReturn.Message = Res.response.message
                        ' Frame 0 of a new StackTrace is the running method, so ErrorInfo receives
                        ' its name (here LockClaim) along with the request object, the portal's
                        ' message and trace.
                        lReturn.ResponseString = ErrorInfo(pCase, INS, New StackTrace().GetFrame(0).GetMethod().Name, Res.response.message, Res.response.trace, pUser)

                    Case responseCode.Failure
                        ' An exact, case-sensitive match on the portal's message; any other
                        ' Failure text is handled like an Error.
                        If Res.response.message = "Bad Token" Then
                            'Reauthenticate and retry
                            INS.accessToken = GetClaimsPortalToken(pUser, True)
                            ' The same request object is resent carrying the new token, and
                            ' ResponseCode is overwritten by the next reply.
                            lLoop = True
                        Else
                            lReturn.Message = Res.response.message
                            lReturn.ResponseString = ErrorInfo(pCase, INS, New StackTrace().GetFrame(0).GetMethod().Name, Res.response.message, Res.response.trace, pUser)
                        End If
                        'Register Failed Response from PIP
                    Case Else
                        'Register Unknown Response from PIP
                End Select

            Else
                'Use Token
                Throw New Exception("Some Serious Error Occurred")
            End If
        Loop

        ' ResponseCode and Message reflect only the last reply, which is the one after any Bad
        ' Token retries.
        Return lReturn

    End Function


    ''' <summary>
    ''' Same flow as LockClaim, but the request carries only the application id, with no activity
    ''' engine guid.
    ''' </summary>
    Public Function UnLockClaim(ByVal pUser As User, ByVal pCase As [Case]) As RapidClassResponse

        Dim lReturn As New RapidClassResponse

        'Call "Authenticate User"
        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000
        Dim INS As New unlockClaim
        INS.accessToken = GetClaimsPortalToken(pUser, False)
        ' Only the first 16 characters are needed, so an AlternativeID of 16 or 17 characters is
        ' accepted here even though LockClaim would throw on it.
        INS.applicationId = pCase.AlternativeID.Substring(0, 16)

        Dim lLoop As Boolean = True
        Do While lLoop = True
            lLoop = False
            Dim Res As unlockClaimResponse = a2a.unlockClaim(INS)

            If Res.response.codeSpecified = True Then
                lReturn.ResponseCode = Res.response.code

                Select Case Res.response.code
                    Case responseCode.Ok

                    Case responseCode.Error
                        lReturn.Message = Res.response.message
                        lReturn.ResponseString = ErrorInfo(pCase, INS, New StackTrace().GetFrame(0).GetMethod().Name, Res.response.message, Res.response.trace, pUser)

                    Case responseCode.Failure
                        If Res.response.message = "Bad Token" Then
                            'Reauthenticate and retry
                            INS.accessToken = GetClaimsPortalToken(pUser, True)
                            lLoop = True
                        Else
                            lReturn.Message = Res.response.message
                            lReturn.ResponseString = ErrorInfo(pCase, INS, New StackTrace().GetFrame(0).GetMethod().Name, Res.response.message, Res.response.trace, pUser)
                        End If
                        'Register Failed Response from PIP
                    Case Else
                        'Register Unknown Response from PIP
                End Select

            Else
                'Use Token
                Throw New Exception("Some Serious Error Occurred")
            End If
        Loop

        ' On a Case Else reply only ResponseCode is filled in; Message and ResponseString are left
        ' unset.
        Return lReturn

    End Function

    ''' <summary>
    ''' Same request shape as UnLockClaim, sent to the force-unlock operation. Error and non-token
    ''' Failure replies set only Message; no ErrorInfo call is made, so ResponseString is left at
    ''' its default and the portal's trace is not passed on.
    ''' </summary>
    Public Function ForceUnLockClaim(ByVal pUser As User, ByVal pCase As [Case]) As RapidClassResponse

        Dim lReturn As New RapidClassResponse

        'Call "Authenticate User"
        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000
        Dim INS As New forceUnlockClaim
        INS.accessToken = GetClaimsPortalToken(pUser, False)
        INS.applicationId = pCase.AlternativeID.Substring(0, 16)

        Dim lLoop As Boolean = True
        Do While lLoop = True
            lLoop = False
            Dim Res As forceUnlockClaimResponse = a2a.forceUnlockClaim(INS)

            If Res.response.codeSpecified = True Then
                lReturn.ResponseCode = Res.response.code

                Select Case Res.response.code
                    Case responseCode.Ok

                    Case responseCode.Error
                        ' Only the message is kept; the trace in the reply is dropped.
                        lReturn.Message = Res.response.message

                    Case responseCode.Failure
                        If Res.response.message = "Bad Token" Then
                            'Reauthenticate and retry
                            INS.accessToken = GetClaimsPortalToken(pUser, True)
                            lLoop = True
                        Else
                            lReturn.Message = Res.response.message

                        End If
                        'Register Failed Response from PIP
                    Case Else
                        'Register Unknown Response from PIP
                End Select

            Else
                'Use Token
                Throw New Exception("Some Serious Error Occurred")
            End If
        Loop

        ' A caller telling outcomes apart must use ResponseCode, since Message is empty both on Ok
        ' and on an unlisted code.
        Return lReturn


    End Function


    ''' <summary>
    ''' Submits a new claim. All the case parts are handed to RapidXMLClass, which renders the claim
    ''' XML sent as claimXML. On Ok the three ByRef arguments receive the portal's application id,
    ''' phase id and upper-cased activity engine guid, and ReturnData holds the returned claimInfo.
    ''' On any other outcome the ByRef arguments keep whatever the caller passed in.
    ''' </summary>
    Public Function AddClaim(
                            ByVal pUser As User,
                            ByVal pCase As [Case],
                            ByVal pClient As Client,
                            ByVal pDefendant As ThirdParty,
                            ByVal pDefInsurance As Insurance,
                            ByVal pDVehicle As CaseVehicle,
                            ByVal pOtherPartiesDetails As List(Of ThirdParty),
                            ByVal pOtherPartiesInsurance As List(Of Insurance),
                            ByVal pOtherPartiesVehicle As List(Of CaseVehicle),
                            ByVal pClientInsurance As Insurance,
                            ByVal pCVehicle As CaseVehicle,
                            ByVal pAltVeh As AltVeh,
                            ByVal pAccident As Accident,
                            ByVal pPoliceDetails As PoliceDetails,
                            ByVal pCaseBus As CaseBus,
                            ByVal pCaseFunding As CaseFunding,
                            ByVal pFundingInsCo As Insurance,
                            ByVal pFundingMemberOrg As Insurance,
                            ByRef pnewApplicationId As String,
                            ByRef pnewClaimStatusID As String,
                            ByRef pnewActivityEngineGuid As String) As RapidClassResponse

        Dim lReturn As New RapidClassResponse

        'Call "Authenticate User"
        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000
        ' Unlike the lock requests, this one carries no ids from AlternativeID, because the portal
        ' assigns them in its reply.
        Dim Ins As New addClaim

        Ins.accessToken = GetClaimsPortalToken(pUser, False)

        'AddClaim, pass in XML of Actual Claim Data
        Dim rapXML As New RapidXMLClass
        ' CreateClaimXML takes no arguments, so these properties are its only inputs from this
        ' method; any argument passed as Nothing reaches it as Nothing.
        rapXML.pCase = pCase
        rapXML.pClient = pClient
        rapXML.pDefendant = pDefendant
        rapXML.pDefInsurance = pDefInsurance
        rapXML.pDVehicle = pDVehicle
        rapXML.pOtherPartiesDetails = pOtherPartiesDetails
        rapXML.pOtherPartiesInsurance = pOtherPartiesInsurance
        rapXML.pOtherPartiesVehicle = pOtherPartiesVehicle
        rapXML.pClientInsurance = pClientInsurance
        rapXML.pCVehicle = pCVehicle
        rapXML.pAltVeh = pAltVeh
        rapXML.pAccident = pAccident
        rapXML.pPoliceDetails = pPoliceDetails
        rapXML.pCaseBus = pCaseBus

        rapXML.pCaseFunding = pCaseFunding
        rapXML.pFundingInsCo = pFundingInsCo
        rapXML.pFundingMemberOrg = pFundingMemberOrg

        ' Built once before the loop, so a Bad Token retry resends the same XML with only the
        ' token changed.
        Ins.claimXML = rapXML.CreateClaimXML

        Dim lLoop As Boolean = True
        Do While lLoop = True
            lLoop = False
            Dim Res As addClaimResponse = a2a.addClaim(Ins)

            ' Claim replies carry their code in claimInfoResponse rather than in response, as the
            ' lock methods' replies do.
            If Res.claimInfoResponse.codeSpecified = True Then
                lReturn.ResponseCode = Res.claimInfoResponse.code

                ' There is no Case Else here; an unlisted code leaves only ResponseCode set and
                ' ends the loop.
                Select Case Res.claimInfoResponse.code
                    Case responseCode.Ok
                        ' Message is appended to, giving four lines: ClaimID, ActivityEngineGuid,
                        ' PhaseID and PhaseName, each followed by Environment.NewLine.
                        lReturn.Message &= "ClaimID: " & Res.claimInfoResponse.claimInfo.applicationId & Environment.NewLine
                        lReturn.Message &= "ActivityEngineGuid: " & Res.claimInfoResponse.claimInfo.activityEngineGuid & Environment.NewLine
                        lReturn.Message &= "PhaseID: " & Res.claimInfoResponse.claimInfo.phaseCacheId & Environment.NewLine
                        lReturn.Message &= "PhaseName: " & Res.claimInfoResponse.claimInfo.phaseCacheName & Environment.NewLine
                        pnewApplicationId = Res.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = Res.claimInfoResponse.claimInfo.phaseCacheId
                        ' Upper-cased, so a guid returned as "ab12..." is handed back as
                        ' "AB12..."; the Message line above still shows the portal's own casing.
                        pnewActivityEngineGuid = Res.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        lReturn.ReturnData = Res.claimInfoResponse.claimInfo
                        Try
                            ' Form download failures are swallowed, so the claim, already created
                            ' on the portal, is still reported as Ok with its ids returned.
                            DownloadClaimsForms(pUser, pCase, pnewApplicationId)
                        Catch ex As Exception

                        End Try

                    Case responseCode.Error
                        lReturn.Message = Res.claimInfoResponse.message
                        lReturn.ResponseString = ErrorInfo(pCase, Ins, New StackTrace().GetFrame(0).GetMethod().Name, Res.claimInfoResponse.message, Res.claimInfoResponse.trace, pUser)

                    Case responseCode.Failure
                        If Res.claimInfoResponse.message = "Bad Token" Then
                            'Reauthenticate and retry
                            Ins.accessToken = GetClaimsPortalToken(pUser, True)
                            lLoop = True
                        Else
                            lReturn.Message = Res.claimInfoResponse.message
                            lReturn.ResponseString = ErrorInfo(pCase, Ins, New StackTrace().GetFrame(0).GetMethod().Name, Res.claimInfoResponse.message, Res.claimInfoResponse.trace, pUser)
                        End If
                        'Register Failed Response from PIP
                End Select

            Else
                'Use Token
                Throw New Exception("Some Serious Error Occurred")
            End If
        Loop

        ' The ByRef ids are only meaningful when ResponseCode is Ok.
        Return lReturn

    End Function


    ''' <summary>
    ''' Resubmits a rejected claim. Like LockClaim, the request identifies the existing claim by the
    ''' application id and activity engine guid taken from AlternativeID; like AddClaim, it carries
    ''' freshly built claim XML. Ok handling fills the same ByRef values and Message lines as
    ''' AddClaim, then fetches and downloads the claim's documents.
    ''' </summary>
    Public Function ResendRejectedClaim(
                            ByVal pUser As User,
                            ByVal pCase As [Case],
                            ByVal pClient As Client,
                            ByVal pDefendant As ThirdParty,
                            ByVal pDefInsurance As Insurance,
                            ByVal pDVehicle As CaseVehicle,
                            ByVal pOtherPartiesDetails As List(Of ThirdParty),
                            ByVal pOtherPartiesInsurance As List(Of Insurance),
                            ByVal pOtherPartiesVehicle As List(Of CaseVehicle),
                            ByVal pClientInsurance As Insurance,
                            ByVal pCVehicle As CaseVehicle,
                            ByVal pAltVeh As AltVeh,
                            ByVal pAccident As Accident,
                            ByVal pPoliceDetails As PoliceDetails,
                            ByVal pCaseBus As CaseBus,
                            ByVal pCaseFunding As CaseFunding,
                            ByVal pFundingInsCo As Insurance,
                            ByVal pFundingMemberOrg As Insurance,
                            ByRef pnewApplicationId As String,
                            ByRef pnewClaimStatusID As String,
                            ByRef pnewActivityEngineGuid As String) As RapidClassResponse

        Dim lReturn As New RapidClassResponse

        'Call "Authenticate User"
        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000
        Dim INS As New resendRejectedClaim

        ' The existing claim is named from AlternativeID, so the same 18-character minimum as in
        ' LockClaim applies.
        INS.accessToken = GetClaimsPortalToken(pUser, False)
        INS.claimData = New claimData
        INS.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        INS.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        'resendRejectedClaim, pass in XML of Actual Claim Data
        Dim rapXML As New RapidXMLClass
        rapXML.pCase = pCase
        rapXML.pClient = pClient
        rapXML.pDefendant = pDefendant
        rapXML.pDefInsurance = pDefInsurance
        rapXML.pDVehicle = pDVehicle
        rapXML.pOtherPartiesDetails = pOtherPartiesDetails
        rapXML.pOtherPartiesInsurance = pOtherPartiesInsurance
        rapXML.pOtherPartiesVehicle = pOtherPartiesVehicle
        rapXML.pClientInsurance = pClientInsurance
        rapXML.pCVehicle = pCVehicle
        rapXML.pAltVeh = pAltVeh
        rapXML.pAccident = pAccident
        rapXML.pPoliceDetails = pPoliceDetails
        rapXML.pCaseBus = pCaseBus

        rapXML.pCaseFunding = pCaseFunding
        rapXML.pFundingInsCo = pFundingInsCo
        rapXML.pFundingMemberOrg = pFundingMemberOrg

        ' Created before the loop, so a token retry resends identical claim data.
        INS.claimXML = rapXML.CreateClaimXML

        Dim lLoop As Boolean = True

        Do While lLoop = True
            lLoop = False
            Dim Res As resendRejectedClaimResponse = a2a.resendRejectedClaim(INS)
            If Res.claimInfoResponse.codeSpecified = True Then
                lReturn.ResponseCode = Res.claimInfoResponse.code

                Select Case Res.claimInfoResponse.code
                    Case responseCode.Ok
                        lReturn.Message &= "ClaimID: " & Res.claimInfoResponse.claimInfo.applicationId & Environment.NewLine
                        lReturn.Message &= "ActivityEngineGuid: " & Res.claimInfoResponse.claimInfo.activityEngineGuid & Environment.NewLine
                        lReturn.Message &= "PhaseID: " & Res.claimInfoResponse.claimInfo.phaseCacheId & Environment.NewLine
                        lReturn.Message &= "PhaseName: " & Res.claimInfoResponse.claimInfo.phaseCacheName & Environment.NewLine
                        pnewApplicationId = Res.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = Res.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGuid = Res.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        lReturn.ReturnData = Res.claimInfoResponse.claimInfo
                        ' Everything after the portal accepted the resend is best effort. Any
                        ' exception while fetching or downloading documents is traced and the
                        ' Ok result is still returned.
                        Try
                            ' Called first inside the Try, so if it throws, the document list and
                            ' downloads are skipped as well.
                            pCase.GetCaseDocuments(gConn, Nothing, Nothing, Nothing, Nothing)

                            ' Lists documents for the id just returned by the portal, not for the
                            ' one cut from AlternativeID.
                            Dim lDocListResponse As RapidClassResponse = GetDocumentList(pUser, pCase, pnewApplicationId)
                            If lDocListResponse.ResponseCode = PIPWSWebReference.responseCode.Ok Then
                                ' ReturnData is converted to an attachment array. A Nothing array
                                ' means there are no documents, and nothing is downloaded.
                                Dim lAttachments As attachment() = lDocListResponse.ReturnData
                                If Not lAttachments Is Nothing Then
                                    For Each Doc As attachment In lAttachments
                                        ' Documents are downloaded one at a time. An exception on
                                        ' one document stops the rest, because the Catch surrounds
                                        ' the whole loop.
                                        DownloadDocument(pUser, pCase, Doc.dataAttachmentGuid, Doc.dataAttachmentFileName)
                                    Next
                                End If
                            End If

                        Catch ex As Exception
                            System.Diagnostics.Trace.TraceError("ResendRejectedClaim: case documents could not be fetched: " & ex.ToString())
                        End Try
                    Case responseCode.Error
                        lReturn.Message = Res.claimInfoResponse.message
                        lReturn.ResponseString = ErrorInfo(pCase, INS, New StackTrace().GetFrame(0).GetMethod().Name, Res.claimInfoResponse.message, Res.claimInfoResponse.trace, pUser)

                    Case responseCode.Failure
                        If Res.claimInfoResponse.message = "Bad Token" Then
                            'Reauthenticate and retry
                            INS.accessToken = GetClaimsPortalToken(pUser, True)
                            lLoop = True
                        Else
                            lReturn.Message = Res.claimInfoResponse.message
                            lReturn.ResponseString = ErrorInfo(pCase, INS, New StackTrace().GetFrame(0).GetMethod().Name, Res.claimInfoResponse.message, Res.claimInfoResponse.trace, pUser)
                        End If
                        'Register Failed Response from PIP

                End Select

            Else
                'Use Token
                Throw New Exception("Some Serious Error Occurred")
            End If
        Loop

        ' The document downloads do not affect ResponseCode, which stays as the portal's answer to
        ' the resend.
        Return lReturn

    End Function

    ''' <summary>
    ''' Uploads a local file to the claim as an attachment. The file is read fully into memory, and
    ''' a WebException with HTTP 404 is turned into a size message. On Ok, a zero-cost billing entry
    ''' and a CaseDocument marked Sent are recorded with the id the portal returned.
    ''' </summary>
    Public Function SendFile(ByVal pUser As User, ByVal pCase As [Case], ByVal pFileName As String, ByVal pShortFileName As String, ByVal pDescription As String) As RapidClassResponse
        'Add Documents to Claim of Status Documents Requestsd
        Dim lReturn As New RapidClassResponse
        Dim lMessage As String = "pCase.AlternativeID=" & pCase.AlternativeID & " pFileName:" & pFileName
        'Call "Authenticate User"
        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000
        Dim Ins As New addAttachment

        Ins.accessToken = GetClaimsPortalToken(pUser, False)

        'Read in File from FileName 
        Dim lData As Byte()
        Dim lFileSize As Integer
        ' FileShare.ReadWrite lets the file be read while another process still has it open for
        ' writing.
        Using lStream As New FileStream(pFileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            ' Convert.ToInt32 throws OverflowException for a file over Int32.MaxValue bytes, so
            ' such a file fails before any upload.
            lFileSize = Convert.ToInt32(lStream.Length)
            ' VB array bounds are inclusive, so the upper bound is the size minus one; a 0-byte
            ' file gives an empty array.
            lData = New Byte(lFileSize - 1) {}
            lStream.Read(lData, 0, lFileSize)
        End Using
        'Populate Attachment Object
        Ins.attachment = New attachment
        Ins.attachment.applicationId = pCase.AlternativeID.Substring(0, 16)
        ' pShortFileName serves as both file name and title, and pDescription becomes the
        ' attachment description and, on Ok, the CaseDocument description.
        Ins.attachment.dataAttachmentFileName = pShortFileName
        Ins.attachment.dataAttachmentFileZip = lData
        Ins.attachment.dataAttachmentTitle = pShortFileName
        Ins.attachment.dataAttachmentDesc = pDescription

        Dim lLoop As Boolean = True

        Do While lLoop = True
            lLoop = False
            Dim Res As addAttachmentResponse

            Try
                Res = a2a.addAttachment(Ins)
            Catch ex As System.Net.WebException
                Dim lres1 As System.Net.HttpWebResponse = ex.Response

                ' 1048576 bytes make one MB, so a 5242880-byte file is shown as 5.00 with the n2
                ' format.
                Dim lFileSizeMBytes As Decimal = CDec(lFileSize) / 1048576

                ' A 404 from the service is reported as a size rejection, with the case limit
                ' shown as 20971520 / 1048576, that is 20.00 MB. Any other WebException, including
                ' one with no HTTP response, is rethrown.
                If lres1 IsNot Nothing AndAlso lres1.StatusCode = Net.HttpStatusCode.NotFound Then
                    Throw New Exception("File " & pShortFileName & " is too large. (" & lFileSizeMBytes.ToString("n2") & "MB)  or total limit reached for case " & (20971520 / 1048576).ToString("n2") & "MB). Please reduce file size and try again")
                Else
                    Throw ex
                End If
            Catch ex As Exception
                ' Every non-web exception propagates to the caller unchanged in type.
                Throw ex
            End Try

            ' Attachment replies carry their code in stringResponse, whose value is the new
            ' attachment's id on success.
            If Res.stringResponse.codeSpecified = True Then
                lReturn.ResponseCode = Res.stringResponse.code


                Select Case Res.stringResponse.code
                    Case responseCode.Ok
                        lReturn.ReturnData = Res.stringResponse
                        ' A log entry with no units, quantity or cost, so it records the send
                        ' without charging anything; StartTime and EndTime are the same instant.
                        Dim lBillingItem As New Billing
                        lBillingItem.ID = 0
                        lBillingItem.StartTime = Now
                        lBillingItem.EndTime = lBillingItem.StartTime
                        lBillingItem.CaseID = pCase.ID
                        lBillingItem.FeeEarnerID = pUser.ID
                        lBillingItem.Narrative = "File Sent. File:" & pShortFileName & "(ID = " & Res.stringResponse.value & ")"
                        ' Remove strips the case directory and one separator. With Dir
                        ' "C:\Cases\123" (12 characters) and the file "C:\Cases\123\scan.pdf", 13
                        ' characters go, leaving "scan.pdf". A path shorter than Dir plus one
                        ' character makes Remove throw after the upload has already succeeded.
                        lBillingItem.FileName = pFileName.Remove(0, pCase.Dir.Length + 1)
                        'Removing Directory Piece
                        lBillingItem.NoOfUnits = 0
                        lBillingItem.Quantity = 0
                        lBillingItem.UnitCost = 0
                        lBillingItem.TypeofEntry = "C"
                        lBillingItem.BranchID = pCase.BranchID
                        lBillingItem.CaseStatusAtTime = pCase.Status
                        lBillingItem.FixedFeeEntry = pCase.FixedFeeCase
                        lBillingItem.NonChargeable = False
                        lBillingItem.UnitType = "U"
                        ' gMinutesPerUnit, gVATRates and gCreateLinkedFinancialTransaction are
                        ' shared settings passed straight through to Billing.AddUpdate.
                        lBillingItem.AddUpdate(gConn, pUser.ID, pCase.ClientID, 0, 0, gMinutesPerUnit, Nothing, Nothing, gVATRates, gCreateLinkedFinancialTransaction)
                        lBillingItem = Nothing

                        Dim lCaseDoc As New CaseDocument
                        lCaseDoc.CaseID = pCase.ID
                        lCaseDoc.Description = pDescription
                        ' The portal's returned value links this record to the uploaded
                        ' attachment.
                        lCaseDoc.DocumentID = Res.stringResponse.value
                        lCaseDoc.Filename = pFileName.Remove(0, pCase.Dir.Length + 1)
                        lCaseDoc.LastUpdatedTime = Now()
                        lCaseDoc.LastUpdatedUser = pUser.ID
                        lCaseDoc.Status = "Sent"
                        lCaseDoc.SubType = "Evidence"
                        lCaseDoc.Title = pShortFileName
                        lCaseDoc.Type = "Attachment"
                        lCaseDoc.Selected = False
                        ' Saved through AddUpdateByFilename; SendNote, whose records have an empty
                        ' Filename, uses AddUpdateByDocumentID instead.
                        lCaseDoc.AddUpdateByFilename(gConn)

                    Case responseCode.Error
                        lReturn.Message = Res.stringResponse.message
                        lReturn.ResponseString = ErrorInfo(pCase, Ins, New StackTrace().GetFrame(0).GetMethod().Name, Res.stringResponse.message, Res.stringResponse.trace, pUser)
                    Case responseCode.Failure
                        If Res.stringResponse.message = "Bad Token" Then
                            'Reauthenticate and retry
                            Ins.accessToken = GetClaimsPortalToken(pUser, True)
                            lLoop = True
                        Else
                            lReturn.Message = Res.stringResponse.message
                            lReturn.ResponseString = ErrorInfo(pCase, Ins, New StackTrace().GetFrame(0).GetMethod().Name, Res.stringResponse.message, Res.stringResponse.trace, pUser)
                        End If
                        'Register Failed Response from PIP
                End Select
            Else

                'Use Token
                Throw New Exception("Some Serious Error Occurred. ")

            End If
        Loop

        ' Reaching this line means no exception was thrown; the outcome is in ResponseCode.
        Return lReturn

    End Function

    ''' <summary>
    ''' Posts a text note as an attachment with no file data. The note text is the title, and the
    ''' description records who added it and when. On Ok it logs a zero-cost billing entry, appends
    ''' a timestamped line to the case notes and saves a CaseDocument of type Note.
    ''' </summary>
    Public Function SendNote(ByVal pUser As User, ByVal pCase As [Case], ByVal pNote As String) As RapidClassResponse
        'Add Documents to Claim of Status Documents Requestsd
        Dim lReturn As New RapidClassResponse

        'Call "Authenticate User"
        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000
        Dim Ins As New addAttachment

        Ins.accessToken = GetClaimsPortalToken(pUser, False)
        'Populate Attachment Object
        Ins.attachment = New attachment
        Ins.attachment.applicationId = pCase.AlternativeID.Substring(0, 16)
        Ins.attachment.dataAttachmentTitle = pNote
        ' Built once before the loop, so a Bad Token retry sends the same timestamp. It is reused
        ' below as the stored note's description.
        Ins.attachment.dataAttachmentDesc = "Note Added by " & pUser.Forename & " " & pUser.Surname & " " & Now.ToShortDateString & " " & Now.ToShortTimeString

        Dim lLoop As Boolean = True

        Do While lLoop = True
            lLoop = False
            Dim Res As addAttachmentResponse = a2a.addAttachment(Ins)

            If Res.stringResponse.codeSpecified = True Then
                lReturn.ResponseCode = Res.stringResponse.code

                Select Case Res.stringResponse.code

                    Case responseCode.Ok
                        lReturn.ReturnData = Res.stringResponse
                        'Add Log to Billing
                        Dim lBillingItem As New Billing
                        lBillingItem.ID = 0
                        lBillingItem.StartTime = Now
                        lBillingItem.EndTime = lBillingItem.StartTime
                        lBillingItem.CaseID = pCase.ID
                        lBillingItem.FeeEarnerID = pUser.ID
                        lBillingItem.Narrative = "Note Added to Claims Portal:" & pNote
                        lBillingItem.FileName = ""
                        lBillingItem.NoOfUnits = 0
                        lBillingItem.Quantity = 0
                        lBillingItem.UnitCost = 0
                        lBillingItem.BranchID = pCase.BranchID
                        lBillingItem.TypeofEntry = "C"
                        lBillingItem.CaseStatusAtTime = pCase.Status
                        lBillingItem.FixedFeeEntry = pCase.FixedFeeCase
                        lBillingItem.NonChargeable = False
                        lBillingItem.UnitType = "U"
                        ' Same zero-cost entry as in SendFile, but with an empty FileName and the
                        ' note text in the narrative.
                        lBillingItem.AddUpdate(gConn, pUser.ID, pCase.ClientID, 0, 0, gMinutesPerUnit, Nothing, Nothing, gVATRates, gCreateLinkedFinancialTransaction)
                        ' The appended line starts with the day, a three-letter month and a
                        ' two-digit year, then the 24-hour time, the user ID in brackets and the
                        ' note text, and ends with a newline.
                        pCase.AppendCaseNotes(gConn, (DateTime.Now.ToString("ddMMMyy") & DateTime.Now.ToString(" HH:mm")) & " (" & pUser.ID & ") " & "Note Added to Claims Portal :" & pNote & Environment.NewLine)
                        'Record Note as Being Sent to Claims Portal
                        Dim lnote As New CaseDocument
                        lnote.CaseID = pCase.ID
                        lnote.DocumentID = Res.stringResponse.value
                        lnote.Title = pNote
                        lnote.Description = Ins.attachment.dataAttachmentDesc
                        lnote.LastUpdatedUser = pUser.ID
                        ' Stored as Downloaded, while SendFile stores its attachments as Sent.
                        lnote.Status = "Downloaded"
                        lnote.Type = "Note"
                        lnote.SubType = ""
                        lnote.Filename = ""
                        lnote.Selected = False
                        ' Saved through the DocumentID returned by the portal, as the Filename is
                        ' empty.
                        lnote.AddUpdateByDocumentID(gConn)

                    Case responseCode.Error
                        lReturn.Message = Res.stringResponse.message
                        lReturn.ResponseString = ErrorInfo(pCase, Ins, New StackTrace().GetFrame(0).GetMethod().Name, Res.stringResponse.message, Res.stringResponse.trace, pUser)

                    Case responseCode.Failure
                        If Res.stringResponse.message = "Bad Token" Then
                            'Reauthenticate and retry
                            Ins.accessToken = GetClaimsPortalToken(pUser, True)
                            lLoop = True
                        Else
                            lReturn.Message = Res.stringResponse.message
                            lReturn.ResponseString = ErrorInfo(pCase, Ins, New StackTrace().GetFrame(0).GetMethod().Name, Res.stringResponse.message, Res.stringResponse.trace, pUser)
                        End If
                        'Register Failed Response from PIP

                End Select
            Else
                'Use Token
                Throw New Exception("Some Serious Error Occurred")
            End If
        Loop

        Return lReturn

    End Function


    ''' <summary>
    ''' Lists the attachments the portal holds for pApplicationID, which the caller supplies rather
    ''' than it being taken from AlternativeID. pCase is used only when building an ErrorInfo
    ''' string.
    ''' </summary>
    Public Function GetFileList(ByVal pUser As User, ByVal pCase As [Case], ByVal pApplicationID As String) As RapidClassResponse

        Dim lReturn As New RapidClassResponse

        'Call "Authenticate User"
        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000
        Dim Ins As New getAttachmentsList

        Ins.accessToken = GetClaimsPortalToken(pUser, False)
        Ins.applicationId = pApplicationID


        Dim lLoop As Boolean = True

        Do While lLoop = True
            lLoop = False
            Dim Res As getAttachmentsListResponse = a2a.getAttachmentsList(Ins)

            If Res.attachmentListResponse.codeSpecified = True Then
                lReturn.ResponseCode = Res.attachmentListResponse.code

                Select Case Res.attachmentListResponse.code

                    Case responseCode.Ok
                        ' ReturnData gets the attachment list as returned. When the portal sends
                        ' none, ResponseCode is still Ok and Message reads "No Files", so a caller
                        ' must check ReturnData for Nothing before using it.
                        lReturn.ReturnData = Res.attachmentListResponse.attachemntsList
                        If Res.attachmentListResponse.attachemntsList Is Nothing Then
                            lReturn.Message = "No Files"
                        End If
                    Case responseCode.Error
                        lReturn.Message = Res.attachmentListResponse.message
                        lReturn.ResponseString = ErrorInfo(pCase, Ins, New StackTrace().GetFrame(0).GetMethod().Name, Res.attachmentListResponse.message, Res.attachmentListResponse.trace, pUser)
                    Case responseCode.Failure
                        If Res.attachmentListResponse.message = "Bad Token" Then
                            'Reauthenticate and retry
                            Ins.accessToken = GetClaimsPortalToken(pUser, True)
                            lLoop = True
                        Else
                            lReturn.Message = Res.attachmentListResponse.message
                            lReturn.ResponseString = ErrorInfo(pCase, Ins, New StackTrace().GetFrame(0).GetMethod().Name, Res.attachmentListResponse.message, Res.attachmentListResponse.trace, pUser)
                        End If
                        'Register Failed Response from PIP

                End Select

            Else
                'Use Token
                Throw New Exception("Some Serious Error Occurred")
            End If
        Loop

        ' Returned after a single pass unless a Bad Token retry ran; ResponseCode reflects the
        ' last reply.
        Return lReturn

    End Function


End Class
