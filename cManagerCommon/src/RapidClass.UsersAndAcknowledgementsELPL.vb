Imports SOLMELIN


Partial Public Class RapidClass

    ''' <summary>
    ''' Assigns the claim on the portal to the user given by pTargetUserID. On Ok it returns the
    ''' portal's claim data in the shared claimInfo format. On Error or on a Failure other than "Bad
    ''' Token" it returns the message and error details rather than throwing.
    ''' </summary>
    Public Function AllocateUser_ELPL(ByVal pUser As SOLMELIN.User, ByVal pCase As SOLMELIN.Case, ByVal pTargetUserID As String) As RapidClassResponse
        ' rtn starts empty and is filled only from the reply. On Ok it gets ResponseCode and
        ' ReturnData. On Error or a non-token Failure it gets ResponseCode, Message and
        ' ResponseString. Any member not written keeps its default.
        Dim rtn As New RapidClassResponse
        ' a2a_ELPL is one field used by every method in this file, and each of them sets Url and
        ' Timeout on it before its own call. A changed gRapidURL_elpl is therefore picked up on
        ' the next call to any of them.
        a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
        ' Timeout is in milliseconds, so 120000 lets each portal call run for up to two minutes.
        a2a_ELPL.Timeout = 120000
        ' Parameters is built once, before the loop, and is the same object later handed to
        ' ErrorInfo. Error details therefore reflect the request as last sent, including any token
        ' obtained by a retry.
        Dim Parameters As New ELPLWSWebReference.allocateUser()
        ' False uses the token already held. A new one is requested only after the portal rejects
        ' this one.
        Parameters.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        ' claimData is given a new instance before its two fields are written, so the assignments
        ' below never go through a Nothing reference.
        Parameters.claimData = New ELPLWSWebReference.claimData()
        ' AlternativeID holds two portal keys. The first 16 characters are the application ID,
        ' everything from index 18 on is the activity engine GUID, and the two characters between
        ' are skipped. A 54-character AlternativeID gives a 16-character ID and a 36-character
        ' GUID. Fewer than 18 characters throws ArgumentOutOfRangeException, and exactly 18 leaves
        ' the GUID empty.
        Parameters.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        Parameters.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        ' pTargetUserID is copied as given, with no check here, so an empty or unknown user is
        ' left for the portal to answer in its reply.
        Parameters.targetUserID = pTargetUserID
        ' Starts True so the first call always runs. It is cleared at the top of each pass, so
        ' only a "Bad Token" failure repeats the call.
        Dim blnRetry As Boolean = True

        ' Worked case: if the portal refuses the token twice and then accepts it, the request is
        ' sent three times and two new tokens are requested.
        Do While blnRetry

            blnRetry = False
            ' A retry resends this same Parameters object, with only the access token replaced.
            Dim Response As ELPLWSWebReference.allocateUserResponse = a2a_ELPL.allocateUser(Parameters)
            ' codeSpecified is false when the reply carried no code element. With no code the
            ' outcome cannot be read, so this is raised as an exception rather than returned as a
            ' response.
            If Response.claimInfoResponse.codeSpecified Then

                ' The cast goes by underlying numeric value, so both responseCode enums must keep
                ' the same members at the same values or callers see the wrong code. It is set
                ' before the Select, so after a retry it holds the code of the last reply.
                rtn.ResponseCode = CType(Response.claimInfoResponse.code, cManagerCommon.PIPWSWebReference.responseCode)
                ' Only Ok, Error and Failure have branches. Any other code takes none, so rtn is
                ' returned with just the cast ResponseCode and no message, details or data.
                Select Case Response.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        ' rtnData is the object callers receive. It is created empty, and only
                        ' what SetProperties writes into it is filled in.
                        Dim rtnData As New PIPWSWebReference.claimInfo
                        ' Both arrays are read from the types, not the instances, so they list the
                        ' public properties each type declares whatever the reply actually
                        ' contained.
                        Dim toSourceProperties As System.Reflection.PropertyInfo() = Nothing
                        Dim toTargetProperties As System.Reflection.PropertyInfo() = Nothing
                        ' Copies the ELPL claim into the PIPWSWebReference claimInfo type, so
                        ' callers receive the same type that the PIPWSWebReference calls return.
                        toSourceProperties = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        toTargetProperties = GetType(PIPWSWebReference.claimInfo).GetProperties
                        ' SetProperties is given both property lists, the ELPL claimInfo from the
                        ' reply and the empty rtnData. How properties are paired is decided inside
                        ' it, so a property added to only one of the two claimInfo types needs
                        ' checking there.
                        NorteVo.PropertyHandler.SetProperties(toSourceProperties, toTargetProperties, Response.claimInfoResponse.claimInfo, rtnData)
                        ' ReturnData is set only in this branch, so a caller should test
                        ' ResponseCode for Ok before reading the claim from it.
                        rtn.ReturnData = rtnData

                    ' Error and a non-token Failure are handled alike: the portal message is
                    ' returned, ErrorInfo builds the detail string, and ReturnData is left unset.
                    Case ELPLWSWebReference.responseCode.Error
                        ' Message holds the portal text unchanged. The same text is also passed to
                        ' ErrorInfo together with the reply's trace.
                        rtn.Message = Response.claimInfoResponse.message
                        ' Frame 0 of a new StackTrace is this method, so ErrorInfo records the
                        ' operation name without a hard-coded string.
                        rtn.ResponseString = ErrorInfo(pCase, Parameters, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Response.claimInfoResponse.message, Response.claimInfoResponse.trace, pUser)
                    Case ELPLWSWebReference.responseCode.Failure
                        ' Only this exact message triggers a refresh. Any other Failure text goes
                        ' back to the caller as an error. The loop ends only when a reply is not a
                        ' "Bad Token" failure or an exception is thrown.
                        If Response.claimInfoResponse.message = "Bad Token" Then
                            ' True asks for a new token instead of the one just refused by the
                            ' portal.
                            Parameters.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            ' This is the only place that sends control back to the top of the
                            ' loop. Message and ResponseString are not set for the refused
                            ' attempt.
                            blnRetry = True
                        Else
                            ' This branch repeats the Error branch line for line. A change to how
                            ' errors are reported has to be made in both places here and in every
                            ' method below.
                            rtn.Message = Response.claimInfoResponse.message
                            rtn.ResponseString = ErrorInfo(pCase, Parameters, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Response.claimInfoResponse.message, Response.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                ' The exception leaves without returning rtn, so any ResponseCode recorded on an
                ' earlier Bad Token pass is dropped. Every method in this file throws this same
                ' text, so the message alone does not say which call it came from.
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        Loop
        ' Error and Failure replies arrive here as a normal return, so callers learn of them from
        ' ResponseCode and Message, not from an exception.
        Return rtn
    End Function

    ''' <summary>
    ''' Releases the handler from the claim. Request shape, token retry and error handling match
    ''' AllocateUser_ELPL, without a target user.
    ''' </summary>
    Public Function DeAllocateUser_ELPL(ByVal pUser As SOLMELIN.User, ByVal pCase As SOLMELIN.Case) As RapidClassResponse
        ' Follows the same steps as AllocateUser_ELPL. On Ok, ReturnData holds the claimInfo
        ' carried by the deallocate reply.
        Dim rtn As New RapidClassResponse
        ' Me.a2a_ELPL is the same field the other methods use without the Me prefix. The URL and
        ' two-minute timeout are set again here for this call.
        Me.a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        ' deallocateUser carries only the token and claim data, so unlike the allocate request no
        ' target user is set.
        Dim Parameters As New ELPLWSWebReference.deallocateUser()
        Parameters.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        Parameters.claimData = New ELPLWSWebReference.claimData()
        ' Same AlternativeID split as in AllocateUser_ELPL. For a 54-character value, characters 0
        ' to 15 and 18 to 53 are sent. A value shorter than 18 throws after the token is fetched
        ' but before the portal is called.
        Parameters.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        Parameters.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim blnRetry As Boolean = True

        Do While blnRetry

            blnRetry = False
            ' A retry resends this deallocateUser object. Only accessToken changes between passes,
            ' and the claim data set above stays as built.
            Dim Response As ELPLWSWebReference.deallocateUserResponse = Me.a2a_ELPL.deallocateUser(Parameters)
            If Response.claimInfoResponse.codeSpecified Then

                rtn.ResponseCode = CType(Response.claimInfoResponse.code, cManagerCommon.PIPWSWebReference.responseCode)
                ' As in AllocateUser_ELPL, a code other than these three returns rtn with only
                ' ResponseCode set.
                Select Case Response.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        Dim rtnData As New PIPWSWebReference.claimInfo
                        Dim toSourceProperties As System.Reflection.PropertyInfo() = Nothing
                        Dim toTargetProperties As System.Reflection.PropertyInfo() = Nothing
                        toSourceProperties = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        toTargetProperties = GetType(PIPWSWebReference.claimInfo).GetProperties
                        ' The deallocate reply is mapped into the same PIPWSWebReference claimInfo
                        ' type as the allocate reply, so callers can handle both results with one
                        ' code path.
                        NorteVo.PropertyHandler.SetProperties(toSourceProperties, toTargetProperties, Response.claimInfoResponse.claimInfo, rtnData)
                        rtn.ReturnData = rtnData

                    Case ELPLWSWebReference.responseCode.Error
                        rtn.Message = Response.claimInfoResponse.message
                        ' The frame lookup yields DeAllocateUser_ELPL here. ErrorInfo is told this
                        ' method's name alongside the deallocateUser request and the case.
                        rtn.ResponseString = ErrorInfo(pCase, Parameters, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Response.claimInfoResponse.message, Response.claimInfoResponse.trace, pUser)
                    Case ELPLWSWebReference.responseCode.Failure
                        If Response.claimInfoResponse.message = "Bad Token" Then
                            ' The refreshed token replaces the refused one on the same request
                            ' object before the loop sends it again.
                            Parameters.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            blnRetry = True
                        Else
                            rtn.Message = Response.claimInfoResponse.message
                            rtn.ResponseString = ErrorInfo(pCase, Parameters, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Response.claimInfoResponse.message, Response.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                ' Raised when the deallocate reply has no code, and nothing is returned to the
                ' caller in that case.
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        Loop
        ' Returned for Ok, Error, non-token Failure and any other specified code, and the caller
        ' tells them apart by ResponseCode.
        Return rtn
    End Function

    ''' <summary>
    ''' Acknowledges a liability decision timeout. On Ok the portal returns new identifiers for the
    ''' claim, which are passed back through the ByRef arguments. On Error or Failure those
    ''' arguments keep the values the caller passed in.
    ''' </summary>
    Public Function AcknowledgeLiabilityDecisionTimeout_ELPL(ByVal pUser As SOLMELIN.User, ByVal pCase As SOLMELIN.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        ' rtn and the ByRef arguments describe the same reply. On Ok its ReturnData is the mapped
        ' claimInfo, while the three identifiers are also copied out separately.
        Dim rtn As New RapidClassResponse
        a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        ' Only the request type differs from the allocate and deallocate calls, and the token and
        ' claim data are filled in the same way.
        Dim Parameters As New ELPLWSWebReference.acknowledgeLiabilityDecisionTimeout()
        Parameters.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        Parameters.claimData = New ELPLWSWebReference.claimData()
        Parameters.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        ' The GUID sent is the one stored in AlternativeID. pnewActivityEngineGUID is taken from
        ' the reply, not from this value.
        Parameters.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim blnRetry As Boolean = True

        Do While blnRetry

            blnRetry = False
            ' Each pass calls the acknowledgement with the same request, so after a Bad Token
            ' refusal the acknowledgement is sent a second time with the new token.
            Dim Response As ELPLWSWebReference.acknowledgeLiabilityDecisionTimeoutResponse = a2a_ELPL.acknowledgeLiabilityDecisionTimeout(Parameters)
            If Response.claimInfoResponse.codeSpecified Then

                rtn.ResponseCode = CType(Response.claimInfoResponse.code, cManagerCommon.PIPWSWebReference.responseCode)
                Select Case Response.claimInfoResponse.code
                    ' The three identifiers are read straight from the reply's claimInfo before
                    ' any mapping. An Ok reply with no claimInfo throws NullReferenceException at
                    ' the first of them.
                    Case ELPLWSWebReference.responseCode.Ok
                        ' The reply's phaseCacheId is what the caller receives as the new claim
                        ' status ID.
                        pnewApplicationID = Response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = Response.claimInfoResponse.claimInfo.phaseCacheId
                        ' The GUID is upper-cased before it is handed back. A reply without a GUID
                        ' throws NullReferenceException here, after the first two ByRef values
                        ' have already been changed.
                        pnewActivityEngineGUID = Response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper()

                        ' The ByRef values are already written at this point. If the mapping below
                        ' throws, the caller's variables hold the reply's identifiers even though
                        ' no response is returned.
                        Dim rtnData As New PIPWSWebReference.claimInfo
                        Dim toSourceProperties As System.Reflection.PropertyInfo() = Nothing
                        Dim toTargetProperties As System.Reflection.PropertyInfo() = Nothing
                        toSourceProperties = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        toTargetProperties = GetType(PIPWSWebReference.claimInfo).GetProperties
                        NorteVo.PropertyHandler.SetProperties(toSourceProperties, toTargetProperties, Response.claimInfoResponse.claimInfo, rtnData)
                        rtn.ReturnData = rtnData

                    Case ELPLWSWebReference.responseCode.Error
                        rtn.Message = Response.claimInfoResponse.message
                        ' ErrorInfo receives the acknowledgeLiabilityDecisionTimeout request and
                        ' this method's name, and the ByRef arguments are not touched on this
                        ' path.
                        rtn.ResponseString = ErrorInfo(pCase, Parameters, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Response.claimInfoResponse.message, Response.claimInfoResponse.trace, pUser)
                    Case ELPLWSWebReference.responseCode.Failure
                        If Response.claimInfoResponse.message = "Bad Token" Then
                            Parameters.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            blnRetry = True
                        Else
                            rtn.Message = Response.claimInfoResponse.message
                            rtn.ResponseString = ErrorInfo(pCase, Parameters, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Response.claimInfoResponse.message, Response.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                ' If this is thrown, the ByRef arguments keep the caller's values, because they
                ' are only written in the Ok branch.
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        Loop
        Return rtn
    End Function


    ''' <summary>
    ''' Acknowledges a Stage2SPF decision timeout. The ByRef identifiers, token retry and error
    ''' handling behave as in AcknowledgeLiabilityDecisionTimeout_ELPL.
    ''' </summary>
    Public Function AcknowledgeStage2SPFDecisionTimeout_ELPL(ByVal pUser As SOLMELIN.User, ByVal pCase As SOLMELIN.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        ' Built the same way as AcknowledgeLiabilityDecisionTimeout_ELPL. Only the request and
        ' reply types and the portal operation change.
        Dim rtn As New RapidClassResponse
        a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        ' acknowledgeStage2SPFDecisionTimeout is the only part of the request that differs.
        ' accessToken and claimData are set as in the liability timeout acknowledgement.
        Dim Parameters As New ELPLWSWebReference.acknowledgeStage2SPFDecisionTimeout()
        Parameters.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        Parameters.claimData = New ELPLWSWebReference.claimData()
        Parameters.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        ' The activity engine GUID sent here is taken from AlternativeID as stored, without the
        ' upper-casing applied to the one that comes back.
        Parameters.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim blnRetry As Boolean = True

        Do While blnRetry

            blnRetry = False
            ' The operation is called on the same a2a_ELPL field, using the Url and Timeout set
            ' just above.
            Dim Response As ELPLWSWebReference.acknowledgeStage2SPFDecisionTimeoutResponse = a2a_ELPL.acknowledgeStage2SPFDecisionTimeout(Parameters)
            If Response.claimInfoResponse.codeSpecified Then

                rtn.ResponseCode = CType(Response.claimInfoResponse.code, cManagerCommon.PIPWSWebReference.responseCode)
                Select Case Response.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        pnewApplicationID = Response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = Response.claimInfoResponse.claimInfo.phaseCacheId
                        ' Only the GUID is upper-cased, and applicationId and phaseCacheId are
                        ' handed back with whatever casing the portal sent. A reply GUID with
                        ' lower-case hex letters comes back with them in upper case, with digits
                        ' and hyphens unchanged.
                        pnewActivityEngineGUID = Response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper()

                        Dim rtnData As New PIPWSWebReference.claimInfo
                        Dim toSourceProperties As System.Reflection.PropertyInfo() = Nothing
                        Dim toTargetProperties As System.Reflection.PropertyInfo() = Nothing
                        toSourceProperties = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        toTargetProperties = GetType(PIPWSWebReference.claimInfo).GetProperties
                        ' Mapped into PIPWSWebReference claimInfo as in every claim call here, so
                        ' this result can be read the same way as an allocate or liability reply.
                        NorteVo.PropertyHandler.SetProperties(toSourceProperties, toTargetProperties, Response.claimInfoResponse.claimInfo, rtnData)
                        rtn.ReturnData = rtnData

                    Case ELPLWSWebReference.responseCode.Error
                        rtn.Message = Response.claimInfoResponse.message
                        ' Error details are labelled with
                        ' AcknowledgeStage2SPFDecisionTimeout_ELPL, the name taken from the
                        ' current stack frame.
                        rtn.ResponseString = ErrorInfo(pCase, Parameters, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Response.claimInfoResponse.message, Response.claimInfoResponse.trace, pUser)
                    Case ELPLWSWebReference.responseCode.Failure
                        If Response.claimInfoResponse.message = "Bad Token" Then
                            Parameters.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            blnRetry = True
                        Else
                            rtn.Message = Response.claimInfoResponse.message
                            rtn.ResponseString = ErrorInfo(pCase, Parameters, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Response.claimInfoResponse.message, Response.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                ' Thrown for a reply without a code, even on a pass that followed a token refresh.
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        Loop
        Return rtn
    End Function


    ''' <summary>
    ''' Reads the portal's process version. It is not tied to a case, so no claim data is sent and
    ''' only the access token goes in the request.
    ''' </summary>
    Public Function GetSystemProcessVersion_ELPL(ByVal pUser As SOLMELIN.User) As RapidClassResponse
        ' On Ok, ReturnData holds a PIPWSWebReference systemProcessVersion rather than a
        ' claimInfo, so callers of this method must read it as that type.
        Dim rtn As New RapidClassResponse
        a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        ' With only a token to set, this method has no AlternativeID split, so none of the
        ' short-ID exceptions the claim calls can raise apply here.
        Dim Parameters As New ELPLWSWebReference.getSystemProcessVersion()
        Parameters.accessToken = GetClaimsPortalToken_ELPL(pUser, False)

        Dim blnRetry As Boolean = True

        Do While blnRetry

            blnRetry = False
            ' The version request is resent unchanged except for accessToken when the portal
            ' answers Bad Token.
            Dim Response As ELPLWSWebReference.getSystemProcessVersionResponse = a2a_ELPL.getSystemProcessVersion(Parameters)
            If Response.claimInfoResponse.codeSpecified Then

                ' The code is cast to the PIPWSWebReference enum the same way as in the claim
                ' calls, even though this reply carries version data.
                rtn.ResponseCode = CType(Response.claimInfoResponse.code, cManagerCommon.PIPWSWebReference.responseCode)
                Select Case Response.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        ' The reply is mapped into the PIPWSWebReference systemProcessVersion type
                        ' rather than claimInfo.
                        Dim rtnData As New PIPWSWebReference.systemProcessVersion
                        Dim toSourceProperties As System.Reflection.PropertyInfo() = Nothing
                        Dim toTargetProperties As System.Reflection.PropertyInfo() = Nothing
                        ' Source properties come from the ELPL systemProcessVersion type, to match
                        ' the source object taken from claimInfoResponse.systemProcessVersion.
                        ' Copying the claimInfo lines from the other methods here would map the
                        ' wrong type.
                        toSourceProperties = GetType(ELPLWSWebReference.systemProcessVersion).GetProperties
                        toTargetProperties = GetType(PIPWSWebReference.systemProcessVersion).GetProperties
                        ' SetProperties fills rtnData from the reply's systemProcessVersion
                        ' member, which the other methods in this file do not read.
                        NorteVo.PropertyHandler.SetProperties(toSourceProperties, toTargetProperties, Response.claimInfoResponse.systemProcessVersion, rtnData)
                        rtn.ReturnData = rtnData

                    Case ELPLWSWebReference.responseCode.Error
                        rtn.Message = Response.claimInfoResponse.message
                        ' Nothing is passed for the case because this call has none.
                        rtn.ResponseString = ErrorInfo(Nothing, Parameters, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Response.claimInfoResponse.message, Response.claimInfoResponse.trace, pUser)
                    Case ELPLWSWebReference.responseCode.Failure
                        If Response.claimInfoResponse.message = "Bad Token" Then
                            ' The token refresh uses only pUser, so a Bad Token reply is retried
                            ' here just as in the calls that carry a case.
                            Parameters.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            blnRetry = True
                        Else
                            rtn.Message = Response.claimInfoResponse.message
                            ' Nothing again stands in for the case, so this non-token Failure
                            ' passes ErrorInfo only the request, method name, message, trace and
                            ' user.
                            rtn.ResponseString = ErrorInfo(Nothing, Parameters, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Response.claimInfoResponse.message, Response.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                ' No case is involved, so this exception depends only on the version reply lacking
                ' a code.
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        Loop
        Return rtn
    End Function

    ''' <summary>
    ''' Acknowledges the AdmittedWithNeg liability decision. The ByRef identifiers are set only on
    ''' Ok, as in AcknowledgeLiabilityDecisionTimeout_ELPL.
    ''' </summary>
    Public Function AcknowledgeLiabilityAdmittedWithNeg_ELPL(ByVal pUser As SOLMELIN.User, ByVal pCase As SOLMELIN.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        ' Same flow as AcknowledgeLiabilityDecisionTimeout_ELPL, calling
        ' acknowledgeLiabilityAdmittedWithNeg instead.
        Dim rtn As New RapidClassResponse
        a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim Parameters As New ELPLWSWebReference.acknowledgeLiabilityAdmittedWithNeg()
        Parameters.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        Parameters.claimData = New ELPLWSWebReference.claimData()
        ' A case whose AlternativeID is shorter than 18 characters throws here, after the token
        ' has been fetched but before the portal is called.
        Parameters.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        Parameters.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim blnRetry As Boolean = True

        Do While blnRetry

            blnRetry = False
            Dim Response As ELPLWSWebReference.acknowledgeLiabilityAdmittedWithNegResponse = a2a_ELPL.acknowledgeLiabilityAdmittedWithNeg(Parameters)
            If Response.claimInfoResponse.codeSpecified Then

                rtn.ResponseCode = CType(Response.claimInfoResponse.code, cManagerCommon.PIPWSWebReference.responseCode)
                Select Case Response.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        ' On Ok the caller's three identifiers are replaced in order: application
                        ' ID, then phaseCacheId as the status ID, then the upper-cased GUID.
                        pnewApplicationID = Response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = Response.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = Response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper()

                        Dim rtnData As New PIPWSWebReference.claimInfo
                        Dim toSourceProperties As System.Reflection.PropertyInfo() = Nothing
                        Dim toTargetProperties As System.Reflection.PropertyInfo() = Nothing
                        toSourceProperties = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        toTargetProperties = GetType(PIPWSWebReference.claimInfo).GetProperties
                        ' Mapping happens after the identifiers are copied out, so ReturnData and
                        ' the ByRef strings come from the same claimInfo.
                        NorteVo.PropertyHandler.SetProperties(toSourceProperties, toTargetProperties, Response.claimInfoResponse.claimInfo, rtnData)
                        rtn.ReturnData = rtnData

                    Case ELPLWSWebReference.responseCode.Error
                        rtn.Message = Response.claimInfoResponse.message
                        rtn.ResponseString = ErrorInfo(pCase, Parameters, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Response.claimInfoResponse.message, Response.claimInfoResponse.trace, pUser)
                    Case ELPLWSWebReference.responseCode.Failure
                        If Response.claimInfoResponse.message = "Bad Token" Then
                            Parameters.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            ' A refreshed token is fetched for pUser and the acknowledgement is
                            ' resent. The ByRef arguments are still untouched at this point.
                            blnRetry = True
                        Else
                            rtn.Message = Response.claimInfoResponse.message
                            rtn.ResponseString = ErrorInfo(pCase, Parameters, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Response.claimInfoResponse.message, Response.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        Loop
        ' On Ok the returned rtn and the three ByRef strings come from the same reply. On any
        ' other code, only rtn describes the result.
        Return rtn
    End Function

    ''' <summary>
    ''' Acknowledges the AdmittedForChild liability decision. The ByRef identifiers are set only on
    ''' Ok, as in AcknowledgeLiabilityDecisionTimeout_ELPL.
    ''' </summary>
    Public Function AcknowledgeLiabilityAdmittedForChild_ELPL(ByVal pUser As SOLMELIN.User, ByVal pCase As SOLMELIN.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        ' Identical in flow to AcknowledgeLiabilityAdmittedWithNeg_ELPL apart from the portal
        ' operation and its request and reply types.
        Dim rtn As New RapidClassResponse
        a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim Parameters As New ELPLWSWebReference.acknowledgeLiabilityAdmittedForChild()
        Parameters.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        Parameters.claimData = New ELPLWSWebReference.claimData()
        Parameters.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        ' For a 54-character AlternativeID, the GUID sent is its last 36 characters, starting at
        ' index 18.
        Parameters.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim blnRetry As Boolean = True

        Do While blnRetry

            blnRetry = False
            ' The portal operation here is acknowledgeLiabilityAdmittedForChild. Its reply is read
            ' through the same claimInfoResponse members as the other acknowledgements.
            Dim Response As ELPLWSWebReference.acknowledgeLiabilityAdmittedForChildResponse = a2a_ELPL.acknowledgeLiabilityAdmittedForChild(Parameters)
            If Response.claimInfoResponse.codeSpecified Then

                rtn.ResponseCode = CType(Response.claimInfoResponse.code, cManagerCommon.PIPWSWebReference.responseCode)
                Select Case Response.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        ' phaseCacheId is the value returned as pnewClaimStatusID, as in the other
                        ' acknowledgements in this file.
                        pnewApplicationID = Response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = Response.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = Response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper()

                        Dim rtnData As New PIPWSWebReference.claimInfo
                        Dim toSourceProperties As System.Reflection.PropertyInfo() = Nothing
                        Dim toTargetProperties As System.Reflection.PropertyInfo() = Nothing
                        toSourceProperties = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        toTargetProperties = GetType(PIPWSWebReference.claimInfo).GetProperties
                        NorteVo.PropertyHandler.SetProperties(toSourceProperties, toTargetProperties, Response.claimInfoResponse.claimInfo, rtnData)
                        rtn.ReturnData = rtnData

                    Case ELPLWSWebReference.responseCode.Error
                        rtn.Message = Response.claimInfoResponse.message
                        rtn.ResponseString = ErrorInfo(pCase, Parameters, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Response.claimInfoResponse.message, Response.claimInfoResponse.trace, pUser)
                    Case ELPLWSWebReference.responseCode.Failure
                        If Response.claimInfoResponse.message = "Bad Token" Then
                            Parameters.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            blnRetry = True
                        Else
                            rtn.Message = Response.claimInfoResponse.message
                            rtn.ResponseString = ErrorInfo(pCase, Parameters, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Response.claimInfoResponse.message, Response.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                ' Thrown when the reply has no code, and the ByRef arguments keep their input
                ' values.
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        Loop
        Return rtn
    End Function


    ''' <summary>
    ''' Acknowledges an admitted liability decision. The ByRef identifiers are set only on Ok, as in
    ''' AcknowledgeLiabilityDecisionTimeout_ELPL.
    ''' </summary>
    Public Function AcknowledgeLiabilityAdmitted_ELPL(ByVal pUser As SOLMELIN.User, ByVal pCase As SOLMELIN.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        ' Follows AcknowledgeLiabilityDecisionTimeout_ELPL step for step, calling
        ' acknowledgeLiabilityAdmitted.
        Dim rtn As New RapidClassResponse
        a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim Parameters As New ELPLWSWebReference.acknowledgeLiabilityAdmitted()
        Parameters.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        Parameters.claimData = New ELPLWSWebReference.claimData()
        Parameters.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        Parameters.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim blnRetry As Boolean = True

        Do While blnRetry

            blnRetry = False
            ' The reply type is acknowledgeLiabilityAdmittedResponse, but its claimInfoResponse is
            ' read exactly as in the other acknowledgements.
            Dim Response As ELPLWSWebReference.acknowledgeLiabilityAdmittedResponse = a2a_ELPL.acknowledgeLiabilityAdmitted(Parameters)
            If Response.claimInfoResponse.codeSpecified Then

                rtn.ResponseCode = CType(Response.claimInfoResponse.code, cManagerCommon.PIPWSWebReference.responseCode)
                Select Case Response.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        pnewApplicationID = Response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = Response.claimInfoResponse.claimInfo.phaseCacheId
                        ' A reply GUID written in lower-case hex is handed back in upper case, so
                        ' callers comparing it with stored values get the upper-case form.
                        pnewActivityEngineGUID = Response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper()

                        Dim rtnData As New PIPWSWebReference.claimInfo
                        Dim toSourceProperties As System.Reflection.PropertyInfo() = Nothing
                        Dim toTargetProperties As System.Reflection.PropertyInfo() = Nothing
                        toSourceProperties = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        toTargetProperties = GetType(PIPWSWebReference.claimInfo).GetProperties
                        NorteVo.PropertyHandler.SetProperties(toSourceProperties, toTargetProperties, Response.claimInfoResponse.claimInfo, rtnData)
                        rtn.ReturnData = rtnData

                    Case ELPLWSWebReference.responseCode.Error
                        rtn.Message = Response.claimInfoResponse.message
                        ' ErrorInfo receives pCase here, unlike the version call, which passes
                        ' Nothing.
                        rtn.ResponseString = ErrorInfo(pCase, Parameters, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Response.claimInfoResponse.message, Response.claimInfoResponse.trace, pUser)
                    Case ELPLWSWebReference.responseCode.Failure
                        If Response.claimInfoResponse.message = "Bad Token" Then
                            ' The new token and the retry flag must be set together. A new token
                            ' without the flag would never be sent, and the flag without a new
                            ' token would resend the refused one.
                            Parameters.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            blnRetry = True
                        Else
                            rtn.Message = Response.claimInfoResponse.message
                            rtn.ResponseString = ErrorInfo(pCase, Parameters, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Response.claimInfoResponse.message, Response.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        Loop
        Return rtn
    End Function

    ''' <summary>
    ''' Acknowledges a rejected interim settlement pack. The ByRef identifiers are set only on Ok,
    ''' as in AcknowledgeLiabilityDecisionTimeout_ELPL.
    ''' </summary>
    Public Function AcknowledgeRejectedInterimSettlementPack_ELPL(ByVal pUser As SOLMELIN.User, ByVal pCase As SOLMELIN.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        ' Built exactly like the other acknowledgements, calling
        ' acknowledgeRejectedInterimSettlementPack.
        Dim rtn As New RapidClassResponse
        a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim Parameters As New ELPLWSWebReference.acknowledgeRejectedInterimSettlementPack()
        Parameters.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        Parameters.claimData = New ELPLWSWebReference.claimData()
        Parameters.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        Parameters.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)

        Dim blnRetry As Boolean = True

        Do While blnRetry

            blnRetry = False
            ' Called on the a2a_ELPL field configured above. A reply that takes longer than the
            ' two-minute timeout surfaces as an exception from the proxy call, not as a coded
            ' reply.
            Dim Response As ELPLWSWebReference.acknowledgeRejectedInterimSettlementPackResponse = a2a_ELPL.acknowledgeRejectedInterimSettlementPack(Parameters)
            If Response.claimInfoResponse.codeSpecified Then

                rtn.ResponseCode = CType(Response.claimInfoResponse.code, cManagerCommon.PIPWSWebReference.responseCode)
                Select Case Response.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        ' These values come only from the reply. Nothing in this method writes
                        ' them back to pCase, so pCase.AlternativeID still holds the identifiers
                        ' that were sent.
                        pnewApplicationID = Response.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = Response.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = Response.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper()

                        Dim rtnData As New PIPWSWebReference.claimInfo
                        Dim toSourceProperties As System.Reflection.PropertyInfo() = Nothing
                        Dim toTargetProperties As System.Reflection.PropertyInfo() = Nothing
                        toSourceProperties = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        toTargetProperties = GetType(PIPWSWebReference.claimInfo).GetProperties
                        NorteVo.PropertyHandler.SetProperties(toSourceProperties, toTargetProperties, Response.claimInfoResponse.claimInfo, rtnData)
                        rtn.ReturnData = rtnData

                    Case ELPLWSWebReference.responseCode.Error
                        rtn.Message = Response.claimInfoResponse.message
                        rtn.ResponseString = ErrorInfo(pCase, Parameters, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Response.claimInfoResponse.message, Response.claimInfoResponse.trace, pUser)
                    Case ELPLWSWebReference.responseCode.Failure
                        If Response.claimInfoResponse.message = "Bad Token" Then
                            ' Each refusal costs one extra token request and one extra portal call
                            ' before the loop repeats.
                            Parameters.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            blnRetry = True
                        Else
                            rtn.Message = Response.claimInfoResponse.message
                            rtn.ResponseString = ErrorInfo(pCase, Parameters, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Response.claimInfoResponse.message, Response.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                ' As in every method here, a missing code ends the call with an exception instead
                ' of a returned rtn.
                Throw New System.Exception("Some Serious Error Occurred")
            End If
        Loop
        ' Error and non-token Failure results are returned, not thrown, so the caller must check
        ' ResponseCode before using ReturnData or the ByRef identifiers.
        Return rtn
    End Function


End Class
