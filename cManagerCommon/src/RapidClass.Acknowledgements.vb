' Sends claim requests to the a2a service proxy and turns each reply into a RapidClassResponse.
' Every public function here follows the same steps. It points the shared a2a proxy at the
' configured URL and builds a request that carries a claims-portal access token. Except for the
' version query, it also splits the case's AlternativeID into an application ID and an
' activity-engine GUID. It then calls the service and branches on the reply code. A Failure whose
' message is exactly "Bad Token" fetches a token with the True flag and sends the same request
' again; other Error or Failure replies are formatted by ErrorInfo. On Ok, the case-based
' functions return the new application ID, phase cache ID and upper-cased GUID through ByRef
' parameters.
Imports cManagerCommon.PIPWSWebReference
Imports System.Data.SqlClient
Imports SOLMELIN
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Web.HttpUtility
Imports System.Security.Cryptography
Imports Newtonsoft.Json

Partial Public Class RapidClass


    'A2A


    Public Function AcknowledgeLiabilityDecisionTimeout(pUser As User, pCase As [Case], ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        ' Acknowledges the liability decision timeout for pCase. The result holds the ResponseCode
        ' of the last reply read, plus claimInfo in ReturnData on Ok. Message and ResponseString
        ' are filled only on Error or on a Failure that is not "Bad Token". The three ByRef
        ' outputs are written only on Ok, so on any other outcome they keep whatever the caller
        ' passed in. Callers should check ResponseCode before using them.
        Dim lResult As New RapidClassResponse


        ' Url and Timeout are set on the shared a2a object at the start of every function, so each
        ' call uses the current cManagerSettings.gRapidURL_a2a value rather than whatever an
        ' earlier call left there.
        a2a.Url = cManagerSettings.gRapidURL_a2a
        ' 120000 is the per-request timeout, two minutes if read as milliseconds. It applies to
        ' each attempt, including the resend after a Bad Token reply.
        a2a.Timeout = 120000



        Dim wsinfo As New acknowledgeLiabilityDecisionTimeout
        ' The first token request passes False. Only the Bad Token branch below asks again with
        ' True, so a call that succeeds first time calls GetClaimsPortalToken once.
        wsinfo.accessToken = GetClaimsPortalToken(pUser, False)

        wsinfo.claimData = New claimData
        ' AlternativeID must be at least 18 characters long. Characters 0 to 15 become the
        ' application ID, characters 16 and 17 are skipped, and everything from index 18 onward is
        ' sent as the GUID. A value shorter than 16 makes Substring throw
        ' ArgumentOutOfRangeException before any service call is made. A value of exactly 18
        ' characters sends an empty activityEngineGuid.
        wsinfo.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)   'r:bl:cs:m:la:c:appno!r:bl:cs:m:la:c:activityengineguid
        wsinfo.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        ' lBadToken starts True so the loop body runs at least once. It is cleared at the top of
        ' each pass, so only the Bad Token branch can cause another pass.
        Dim lBadToken As Boolean = True
        While lBadToken
            lBadToken = False

            ' On a resend, the same wsinfo object goes out again with only its accessToken
            ' replaced; claimData is not rebuilt.
            Dim response As acknowledgeLiabilityDecisionTimeoutResponse = a2a.acknowledgeLiabilityDecisionTimeout(wsinfo)

            ' codeSpecified is False when the reply carried no code. The function then throws
            ' instead of returning, so lResult and the ByRef outputs are abandoned.
            If response.claimInfoResponse.codeSpecified Then
                ' ResponseCode is stored before branching, so after a token resend it reflects the
                ' second reply rather than the Bad Token failure.
                lResult.ResponseCode = response.claimInfoResponse.code
                Select Case response.claimInfoResponse.code
                    Case responseCode.Ok
                        ' These values come straight from the reply and replace what the caller
                        ' passed ByRef; the reply's applicationId is not compared with the one
                        ' sent.
                        pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        ' The GUID is upper-cased here, so its case may differ from the GUID sent
                        ' in claimData. If the reply has no activityEngineGuid, ToUpper throws
                        ' NullReferenceException.
                        pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        lResult.ReturnData = response.claimInfoResponse.claimInfo
                    Case responseCode.Error
                        lResult.Message = response.claimInfoResponse.message
                        ' The method name passed to ErrorInfo comes from frame 0 of a new
                        ' StackTrace, which is the running function. Here that is
                        ' AcknowledgeLiabilityDecisionTimeout.
                        lResult.ResponseString = ErrorInfo(pCase, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                    Case responseCode.Failure
                        ' Only the exact string "Bad Token" triggers a resend. Any other Failure
                        ' message, including one that differs only in case or spacing, is reported
                        ' the same way as an Error.
                        If response.claimInfoResponse.message = "Bad Token" Then
                            ' A fresh token is requested with True and written into the existing
                            ' request. Setting lBadToken keeps the loop going. Message and
                            ' ResponseString stay unset on this path.
                            wsinfo.accessToken = GetClaimsPortalToken(pUser, True)
                            lBadToken = True
                        Else
                            lResult.Message = response.claimInfoResponse.message
                            lResult.ResponseString = ErrorInfo(pCase, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                ' The generic message carries none of the reply's text, so a caller catching this
                ' exception cannot tell why the code was missing.
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        ' Reached after the first reply that is not a Bad Token failure. A code other than Ok,
        ' Error or Failure sets only ResponseCode.
        Return lResult
    End Function

    Public Function AcknowledgeStage2SPFDecisionTimeout(pUser As User, pCase As [Case], ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        ' Acknowledges the Stage 2 SPF decision timeout for pCase through
        ' acknowledgeStage2SPFDecisionTimeout. Apart from the request and reply types, every step
        ' matches AcknowledgeLiabilityDecisionTimeout, so a change to the shared steps has to be
        ' repeated in each copy.
        Dim lResult As New RapidClassResponse


        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000



        Dim wsinfo As New acknowledgeStage2SPFDecisionTimeout
        wsinfo.accessToken = GetClaimsPortalToken(pUser, False)

        wsinfo.claimData = New claimData
        wsinfo.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)   'r:bl:cs:m:la:c:appno!r:bl:cs:m:la:c:activityengineguid
        ' The GUID part has no length cap, so any text after index 17 in AlternativeID is sent as
        ' part of activityEngineGuid.
        wsinfo.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim lBadToken As Boolean = True
        While lBadToken
            lBadToken = False

            Dim response As acknowledgeStage2SPFDecisionTimeoutResponse = a2a.acknowledgeStage2SPFDecisionTimeout(wsinfo)

            If response.claimInfoResponse.codeSpecified Then
                lResult.ResponseCode = response.claimInfoResponse.code
                Select Case response.claimInfoResponse.code
                    Case responseCode.Ok
                        pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        lResult.ReturnData = response.claimInfoResponse.claimInfo
                    Case responseCode.Error
                        lResult.Message = response.claimInfoResponse.message
                        ' ErrorInfo gets the case, the request, the method name, the service
                        ' message, the trace and the user. Its result becomes ResponseString,
                        ' while Message keeps the raw service text.
                        lResult.ResponseString = ErrorInfo(pCase, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                    Case responseCode.Failure
                        If response.claimInfoResponse.message = "Bad Token" Then
                            wsinfo.accessToken = GetClaimsPortalToken(pUser, True)
                            lBadToken = True
                        Else
                            lResult.Message = response.claimInfoResponse.message
                            lResult.ResponseString = ErrorInfo(pCase, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                ' This Throw is inside the loop, so a resend whose reply lacks a code also ends
                ' the call with this exception.
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lResult
    End Function

    Public Function GetSystemProcessVersion(pUser As User) As RapidClassResponse
        ' Reads the system process version. It needs only a token, so there is no claimData, no
        ' AlternativeID split and no ByRef output.
        Dim lResult As New RapidClassResponse


        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000



        Dim wsinfo As New getSystemProcessVersion
        ' The token is the only field of this request, so the Bad Token resend below just swaps it
        ' and calls again.
        wsinfo.accessToken = GetClaimsPortalToken(pUser, False)

        Dim lBadToken As Boolean = True
        While lBadToken
            lBadToken = False

            Dim response As getSystemProcessVersionResponse = a2a.getSystemProcessVersion(wsinfo)

            If response.claimInfoResponse.codeSpecified Then
                lResult.ResponseCode = response.claimInfoResponse.code
                Select Case response.claimInfoResponse.code
                    Case responseCode.Ok
                        ' On Ok, ReturnData holds systemProcessVersion instead of claimInfo, so
                        ' its type differs from what the case-based functions store there.
                        lResult.ReturnData = response.claimInfoResponse.systemProcessVersion
                    Case responseCode.Error
                        lResult.Message = response.claimInfoResponse.message
                        ' Nothing is passed where the other functions pass pCase, because this
                        ' request has no case. ErrorInfo therefore gets no case context.
                        lResult.ResponseString = ErrorInfo(Nothing, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                    Case responseCode.Failure
                        If response.claimInfoResponse.message = "Bad Token" Then
                            wsinfo.accessToken = GetClaimsPortalToken(pUser, True)
                            lBadToken = True
                        Else
                            lResult.Message = response.claimInfoResponse.message
                            lResult.ResponseString = ErrorInfo(Nothing, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lResult
    End Function

    Public Function AcknowledgeLiabilityAdmittedWithNeg(pUser As User, pCase As [Case], ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        ' Acknowledges liability admitted with Neg for pCase via
        ' acknowledgeLiabilityAdmittedWithNeg. It sends only the token and the two AlternativeID
        ' parts, with no extra flag.
        Dim lResult As New RapidClassResponse


        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000



        Dim wsinfo As New acknowledgeLiabilityAdmittedWithNeg
        wsinfo.accessToken = GetClaimsPortalToken(pUser, False)

        wsinfo.claimData = New claimData
        ' Example: for a 54-character AlternativeID, applicationId gets characters 0 to 15 and
        ' activityEngineGuid gets the 36 characters from index 18 to the end.
        wsinfo.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)   'r:bl:cs:m:la:c:appno!r:bl:cs:m:la:c:activityengineguid
        wsinfo.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim lBadToken As Boolean = True
        While lBadToken
            lBadToken = False

            Dim response As acknowledgeLiabilityAdmittedWithNegResponse = a2a.acknowledgeLiabilityAdmittedWithNeg(wsinfo)

            If response.claimInfoResponse.codeSpecified Then
                lResult.ResponseCode = response.claimInfoResponse.code
                Select Case response.claimInfoResponse.code
                    Case responseCode.Ok
                        pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
                        ' phaseCacheId from the reply is what the caller receives as
                        ' pnewClaimStatusID.
                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        lResult.ReturnData = response.claimInfoResponse.claimInfo
                    Case responseCode.Error
                        lResult.Message = response.claimInfoResponse.message
                        lResult.ResponseString = ErrorInfo(pCase, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                    Case responseCode.Failure
                        If response.claimInfoResponse.message = "Bad Token" Then
                            wsinfo.accessToken = GetClaimsPortalToken(pUser, True)
                            lBadToken = True
                        Else
                            lResult.Message = response.claimInfoResponse.message
                            lResult.ResponseString = ErrorInfo(pCase, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                ' Thrown before any ByRef output is touched, since those are written only in the
                ' Ok branch.
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lResult
    End Function

    Public Function AcknowledgeLiabilityAdmittedForChild(pUser As User, pCase As [Case], ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        ' Sends acknowledgeLiabilityAdmittedForChild for pCase and returns the same claimInfo
        ' outputs as the other acknowledgement functions.
        Dim lResult As New RapidClassResponse


        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000



        Dim wsinfo As New acknowledgeLiabilityAdmittedForChild
        wsinfo.accessToken = GetClaimsPortalToken(pUser, False)

        wsinfo.claimData = New claimData
        wsinfo.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)   'r:bl:cs:m:la:c:appno!r:bl:cs:m:la:c:activityengineguid
        wsinfo.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim lBadToken As Boolean = True
        While lBadToken
            lBadToken = False

            ' Nothing here catches exceptions from the proxy call, so a timeout or transport error
            ' leaves the function at once without a RapidClassResponse.
            Dim response As acknowledgeLiabilityAdmittedForChildResponse = a2a.acknowledgeLiabilityAdmittedForChild(wsinfo)

            If response.claimInfoResponse.codeSpecified Then
                lResult.ResponseCode = response.claimInfoResponse.code
                Select Case response.claimInfoResponse.code
                    Case responseCode.Ok
                        pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        lResult.ReturnData = response.claimInfoResponse.claimInfo
                    Case responseCode.Error
                        lResult.Message = response.claimInfoResponse.message
                        ' Error replies never cause a resend, even if the message mentions the
                        ' token; only the Failure branch checks for "Bad Token".
                        lResult.ResponseString = ErrorInfo(pCase, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                    Case responseCode.Failure
                        If response.claimInfoResponse.message = "Bad Token" Then
                            wsinfo.accessToken = GetClaimsPortalToken(pUser, True)
                            lBadToken = True
                        Else
                            lResult.Message = response.claimInfoResponse.message
                            lResult.ResponseString = ErrorInfo(pCase, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lResult
    End Function

    Public Function AcknowledgeLiabilityAdmitted(pUser As User, pCase As [Case], ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        ' Sends acknowledgeLiabilityAdmitted for pCase. It differs from the WithNeg and ForChild
        ' variants only in the operation called and the reply type read.
        Dim lResult As New RapidClassResponse


        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000



        Dim wsinfo As New acknowledgeLiabilityAdmitted
        wsinfo.accessToken = GetClaimsPortalToken(pUser, False)

        wsinfo.claimData = New claimData
        wsinfo.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)   'r:bl:cs:m:la:c:appno!r:bl:cs:m:la:c:activityengineguid
        wsinfo.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim lBadToken As Boolean = True
        While lBadToken
            lBadToken = False

            Dim response As acknowledgeLiabilityAdmittedResponse = a2a.acknowledgeLiabilityAdmitted(wsinfo)

            If response.claimInfoResponse.codeSpecified Then
                lResult.ResponseCode = response.claimInfoResponse.code
                Select Case response.claimInfoResponse.code
                    Case responseCode.Ok
                        pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        ' ReturnData keeps the whole claimInfo object, so the caller can still
                        ' read fields beyond the three copied to the ByRef outputs.
                        lResult.ReturnData = response.claimInfoResponse.claimInfo
                    Case responseCode.Error
                        lResult.Message = response.claimInfoResponse.message
                        lResult.ResponseString = ErrorInfo(pCase, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                    Case responseCode.Failure
                        If response.claimInfoResponse.message = "Bad Token" Then
                            wsinfo.accessToken = GetClaimsPortalToken(pUser, True)
                            lBadToken = True
                        Else
                            lResult.Message = response.claimInfoResponse.message
                            lResult.ResponseString = ErrorInfo(pCase, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lResult
    End Function

    Public Function AcknowledgeRejectedInterimSettlementPack(pUser As User, pCase As [Case], ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        ' Sends acknowledgeRejectedInterimSettlementPack for pCase and passes back the claim's
        ' updated identifiers on Ok.
        Dim lResult As New RapidClassResponse


        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000



        Dim wsinfo As New acknowledgeRejectedInterimSettlementPack
        wsinfo.accessToken = GetClaimsPortalToken(pUser, False)

        wsinfo.claimData = New claimData
        wsinfo.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)   'r:bl:cs:m:la:c:appno!r:bl:cs:m:la:c:activityengineguid
        wsinfo.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim lBadToken As Boolean = True
        While lBadToken
            lBadToken = False

            Dim response As acknowledgeRejectedInterimSettlementPackResponse = a2a.acknowledgeRejectedInterimSettlementPack(wsinfo)

            If response.claimInfoResponse.codeSpecified Then
                lResult.ResponseCode = response.claimInfoResponse.code
                Select Case response.claimInfoResponse.code
                    Case responseCode.Ok
                        ' The reply's applicationId is returned as it is, so the caller gets
                        ' whatever the service reports even if it differs from the 16 characters
                        ' sent.
                        pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        lResult.ReturnData = response.claimInfoResponse.claimInfo
                    Case responseCode.Error
                        lResult.Message = response.claimInfoResponse.message
                        lResult.ResponseString = ErrorInfo(pCase, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                    Case responseCode.Failure
                        If response.claimInfoResponse.message = "Bad Token" Then
                            wsinfo.accessToken = GetClaimsPortalToken(pUser, True)
                            lBadToken = True
                        Else
                            lResult.Message = response.claimInfoResponse.message
                            lResult.ResponseString = ErrorInfo(pCase, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lResult
    End Function

    Public Function AcknowledgeInterimPaymentDecisionTimeout(pUser As User, pCase As [Case], ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        ' Sends acknowledgeInterimPaymentDecisionTimeout for pCase with the standard token,
        ' claimData, resend and error handling.
        Dim lResult As New RapidClassResponse


        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000



        Dim wsinfo As New acknowledgeInterimPaymentDecisionTimeout
        wsinfo.accessToken = GetClaimsPortalToken(pUser, False)

        wsinfo.claimData = New claimData
        wsinfo.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)   'r:bl:cs:m:la:c:appno!r:bl:cs:m:la:c:activityengineguid
        wsinfo.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim lBadToken As Boolean = True
        While lBadToken
            lBadToken = False

            Dim response As acknowledgeInterimPaymentDecisionTimeoutResponse = a2a.acknowledgeInterimPaymentDecisionTimeout(wsinfo)

            If response.claimInfoResponse.codeSpecified Then
                lResult.ResponseCode = response.claimInfoResponse.code
                Select Case response.claimInfoResponse.code
                    Case responseCode.Ok
                        pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        lResult.ReturnData = response.claimInfoResponse.claimInfo
                    Case responseCode.Error
                        lResult.Message = response.claimInfoResponse.message
                        lResult.ResponseString = ErrorInfo(pCase, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                    Case responseCode.Failure
                        If response.claimInfoResponse.message = "Bad Token" Then
                            wsinfo.accessToken = GetClaimsPortalToken(pUser, True)
                            lBadToken = True
                        Else
                            ' A Failure that is not a token failure is handled exactly like Error
                            ' here; the two stay distinguishable only through ResponseCode.
                            lResult.Message = response.claimInfoResponse.message
                            lResult.ResponseString = ErrorInfo(pCase, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lResult
    End Function

    Public Function AcknowledgeStage2SPFNotAgreed(pUser As User, pCase As [Case], ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        ' Sends acknowledgeStage2SPFNotAgreed for pCase. Like AcknowledgeStage2SPFAgreed, it
        ' carries no decision payload beyond the claim identifiers; the operation name alone tells
        ' the two apart.
        Dim lResult As New RapidClassResponse


        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000



        Dim wsinfo As New acknowledgeStage2SPFNotAgreed
        wsinfo.accessToken = GetClaimsPortalToken(pUser, False)

        wsinfo.claimData = New claimData
        wsinfo.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)   'r:bl:cs:m:la:c:appno!r:bl:cs:m:la:c:activityengineguid
        wsinfo.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim lBadToken As Boolean = True
        While lBadToken
            lBadToken = False

            Dim response As acknowledgeStage2SPFNotAgreedResponse = a2a.acknowledgeStage2SPFNotAgreed(wsinfo)

            If response.claimInfoResponse.codeSpecified Then
                lResult.ResponseCode = response.claimInfoResponse.code
                Select Case response.claimInfoResponse.code
                    Case responseCode.Ok
                        pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        lResult.ReturnData = response.claimInfoResponse.claimInfo
                    Case responseCode.Error
                        lResult.Message = response.claimInfoResponse.message
                        lResult.ResponseString = ErrorInfo(pCase, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                    Case responseCode.Failure
                        If response.claimInfoResponse.message = "Bad Token" Then
                            wsinfo.accessToken = GetClaimsPortalToken(pUser, True)
                            ' The resend repeats the whole acknowledgement with the new token, so
                            ' the service sees the same request twice, once rejected and once
                            ' processed.
                            lBadToken = True
                        Else
                            lResult.Message = response.claimInfoResponse.message
                            lResult.ResponseString = ErrorInfo(pCase, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lResult
    End Function

    Public Function AcknowledgeStage2SPFAgreed(pUser As User, pCase As [Case], ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        ' Sends acknowledgeStage2SPFAgreed for pCase. Its structure is identical to
        ' AcknowledgeStage2SPFNotAgreed except for the operation and reply type.
        Dim lResult As New RapidClassResponse


        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000



        Dim wsinfo As New acknowledgeStage2SPFAgreed
        wsinfo.accessToken = GetClaimsPortalToken(pUser, False)

        wsinfo.claimData = New claimData
        wsinfo.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)   'r:bl:cs:m:la:c:appno!r:bl:cs:m:la:c:activityengineguid
        wsinfo.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim lBadToken As Boolean = True
        While lBadToken
            lBadToken = False

            Dim response As acknowledgeStage2SPFAgreedResponse = a2a.acknowledgeStage2SPFAgreed(wsinfo)

            If response.claimInfoResponse.codeSpecified Then
                lResult.ResponseCode = response.claimInfoResponse.code
                Select Case response.claimInfoResponse.code
                    Case responseCode.Ok
                        pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        ' The GUID is upper-cased before the caller gets it, whatever case the
                        ' service used.
                        pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        lResult.ReturnData = response.claimInfoResponse.claimInfo
                    Case responseCode.Error
                        lResult.Message = response.claimInfoResponse.message
                        lResult.ResponseString = ErrorInfo(pCase, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                    Case responseCode.Failure
                        If response.claimInfoResponse.message = "Bad Token" Then
                            wsinfo.accessToken = GetClaimsPortalToken(pUser, True)
                            lBadToken = True
                        Else
                            lResult.Message = response.claimInfoResponse.message
                            lResult.ResponseString = ErrorInfo(pCase, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lResult
    End Function

    Public Function SetAdditionalDamagesExistence(pUser As User, pCase As [Case], ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String, pAdditionalDamagesExist As Boolean) As RapidClassResponse
        ' Records for pCase whether additional damages exist. Unlike the acknowledgement
        ' functions, it also sends pAdditionalDamagesExist, and it returns the same claimInfo
        ' outputs on Ok.
        Dim lResult As New RapidClassResponse


        a2a.Url = cManagerSettings.gRapidURL_a2a
        a2a.Timeout = 120000



        Dim wsinfo As New setAdditionalDamagesExistence
        wsinfo.accessToken = GetClaimsPortalToken(pUser, False)

        wsinfo.claimData = New claimData
        wsinfo.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)   'r:bl:cs:m:la:c:appno!r:bl:cs:m:la:c:activityengineguid
        wsinfo.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        wsinfo.additionalDamagesExist = pAdditionalDamagesExist
        ' The XML serializer omits a value-type field whose matching Specified flag is False.
        ' Setting it to True makes sure a False value is actually sent rather than left out of the
        ' request.
        wsinfo.additionalDamagesExistSpecified = True

        Dim lBadToken As Boolean = True
        While lBadToken
            lBadToken = False

            Dim response As setAdditionalDamagesExistenceResponse = a2a.setAdditionalDamagesExistence(wsinfo)

            If response.claimInfoResponse.codeSpecified Then
                lResult.ResponseCode = response.claimInfoResponse.code
                Select Case response.claimInfoResponse.code
                    Case responseCode.Ok
                        pnewApplicationID = response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = response.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        lResult.ReturnData = response.claimInfoResponse.claimInfo
                    Case responseCode.Error
                        lResult.Message = response.claimInfoResponse.message
                        lResult.ResponseString = ErrorInfo(pCase, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                    Case responseCode.Failure
                        If response.claimInfoResponse.message = "Bad Token" Then
                            ' After the token refresh, the additionalDamagesExist value set above
                            ' stays in wsinfo, so the resend carries the same flag.
                            wsinfo.accessToken = GetClaimsPortalToken(pUser, True)
                            lBadToken = True
                        Else
                            lResult.Message = response.claimInfoResponse.message
                            lResult.ResponseString = ErrorInfo(pCase, wsinfo, New StackTrace().GetFrame(0).GetMethod.Name, response.claimInfoResponse.message, response.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        ' As in the other functions, the ByRef outputs were changed only if the final reply was
        ' Ok.
        Return lResult
    End Function


End Class
