' Calls ELPL web-service operations that move a claim on to its next stage, and handles the
' service's error replies. The four public operation methods share one flow. Each points the
' shared a2a_ELPL client at the configured URL, builds a request from a token and the two ids held
' in the case's AlternativeID, and makes the call in a loop. On Ok, each passes the new ids back
' through ByRef parameters and returns the claim info copied into the PIP claimInfo type. On Error
' or Failure each hands off to ErrorInfo, which logs the serialized request through
' SaveClaimXMLToFile and then throws. A "Bad Token" failure gets a fresh token and repeats the
' call. ProcessAllNotifications picks the rta or elpl channel from the case sub-type and runs
' ProcessNotifications twice.
Imports System.Convert
Imports cManagerCommon.PIPWSWebReference
Imports cManagerCommon.VPWSWebReference
Imports cManagerCommon.ELPLWSWebReference
Imports SOLMELIN

Partial Public Class RapidClass

    ''' <summary>
    ''' Sends acknowledgeInterimPaymentDecisionTimeout for pCase and returns a RapidClassResponse
    ''' whose ResponseCode comes from the service. The three ByRef outputs are written only on an Ok
    ''' reply, so after an Error or Failure the caller's variables keep their old values. The other
    ''' three operation methods in this class follow the same steps.
    ''' </summary>
    Public Function AcknowledgeInterimPaymentDecisionTimeout_ELPL(pUser As SOLMELIN.User, pCase As SOLMELIN.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        Dim aResponse As RapidClassResponse = Nothing
        ' a2a_ELPL is shared by every method here, so the URL and timeout are set again before
        ' each call. The timeout is in milliseconds, so 120000 gives two minutes.
        a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim aRequest As New ELPLWSWebReference.acknowledgeInterimPaymentDecisionTimeout
        ' The first request uses the token obtained with False; only the Bad Token retry path
        ' passes True.
        aRequest.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        aRequest.claimData = New ELPLWSWebReference.claimData
        ' AlternativeID holds the 16-character application id, then two characters that are
        ' skipped, then the activity engine GUID from index 18 to the end. If AlternativeID is
        ' shorter than 16 characters, Substring throws. If it is exactly 18 characters long, the
        ' GUID comes out empty.
        aRequest.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        aRequest.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        ' The loop runs once unless the reply is a Failure reading "Bad Token". It repeats for as
        ' long as each reply is such a failure.
        Dim tryAgain As Boolean = True
        Do While tryAgain
            tryAgain = False
            Dim aResult As ELPLWSWebReference.acknowledgeInterimPaymentDecisionTimeoutResponse = a2a_ELPL.acknowledgeInterimPaymentDecisionTimeout(aRequest)
            ' A reply with no code is not treated as any of the three outcomes; it aborts the
            ' method with a generic exception.
            If aResult.claimInfoResponse.codeSpecified Then
                ' CType between two enums converts by the underlying number, so ELPL codes map
                ' onto PIP codes only where their numeric values match.
                aResponse.ResponseCode = CType(aResult.claimInfoResponse.code, PIPWSWebReference.responseCode)
                Select Case aResult.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        pnewApplicationID = aResult.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = aResult.claimInfoResponse.claimInfo.phaseCacheId
                        ' The GUID is upper-cased before it goes back to the caller, so stored
                        ' GUIDs have one case whatever the service returns.
                        pnewActivityEngineGUID = aResult.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        Dim aClaimInfo As New PIPWSWebReference.claimInfo
                        ' The ELPL and PIP claimInfo are separate proxy types. Both property lists
                        ' are read by reflection and passed with both objects to the shared
                        ' copier, so callers get the PIP type for either kind of claim.
                        Dim toProperties As System.Reflection.PropertyInfo() = Nothing
                        Dim fromProperties As System.Reflection.PropertyInfo() = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        toProperties = GetType(PIPWSWebReference.claimInfo).GetProperties
                        NorteVo.PropertyHandler.SetProperties(fromProperties, toProperties, aResult.claimInfoResponse.claimInfo, aClaimInfo)
                        aResponse.ReturnData = aClaimInfo
                    Case ELPLWSWebReference.responseCode.Error
                        aResponse.Message = aResult.claimInfoResponse.message
                        ' The name of the current method, taken from the stack frame, is passed so
                        ' ErrorInfo can pick its handling by operation name and label the saved
                        ' files. ErrorInfo throws in most cases, so this assignment and the return
                        ' are reached only when it returns normally.
                        aResponse.ResponseString = ErrorInfo(pCase, aRequest, (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name, aResult.claimInfoResponse.message, aResult.claimInfoResponse.trace, pUser)
                    Case ELPLWSWebReference.responseCode.Failure
                        ' Only this exact message text leads to a retry; any other Failure message
                        ' is reported like an Error.
                        If aResult.claimInfoResponse.message = "Bad Token" Then
                            ' The same request object is sent again with only its token replaced.
                            aRequest.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            tryAgain = True
                        Else
                            aResponse.Message = aResult.claimInfoResponse.message
                            aResponse.ResponseString = ErrorInfo(pCase, aRequest, (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name, aResult.claimInfoResponse.message, aResult.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        Loop
        Return aResponse
    End Function

    ''' <summary>
    ''' Sends acknowledgeStage2SPFNotAgreed for pCase. It uses the same token handling, id
    ''' extraction, retry loop and result mapping as AcknowledgeInterimPaymentDecisionTimeout_ELPL,
    ''' and fills the ByRef outputs only on Ok.
    ''' </summary>
    Public Function AcknowledgeStage2SPFNotAgreed_ELPL(pUser As SOLMELIN.User, pCase As SOLMELIN.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        Dim aResponse As RapidClassResponse = Nothing
        a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim aRequest As New ELPLWSWebReference.acknowledgeStage2SPFNotAgreed
        aRequest.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        aRequest.claimData = New ELPLWSWebReference.claimData
        ' The same AlternativeID layout applies: 16 characters of application id, two skipped,
        ' then the GUID from index 18.
        aRequest.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        aRequest.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        Dim tryAgain As Boolean = True
        Do While tryAgain
            tryAgain = False
            Dim aResult As ELPLWSWebReference.acknowledgeStage2SPFNotAgreedResponse = a2a_ELPL.acknowledgeStage2SPFNotAgreed(aRequest)
            If aResult.claimInfoResponse.codeSpecified Then
                aResponse.ResponseCode = CType(aResult.claimInfoResponse.code, PIPWSWebReference.responseCode)
                Select Case aResult.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        pnewApplicationID = aResult.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = aResult.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = aResult.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        Dim aClaimInfo As New PIPWSWebReference.claimInfo
                        Dim toProperties As System.Reflection.PropertyInfo() = Nothing
                        Dim fromProperties As System.Reflection.PropertyInfo() = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        toProperties = GetType(PIPWSWebReference.claimInfo).GetProperties
                        NorteVo.PropertyHandler.SetProperties(fromProperties, toProperties, aResult.claimInfoResponse.claimInfo, aClaimInfo)
                        aResponse.ReturnData = aClaimInfo
                    Case ELPLWSWebReference.responseCode.Error
                        aResponse.Message = aResult.claimInfoResponse.message
                        aResponse.ResponseString = ErrorInfo(pCase, aRequest, (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name, aResult.claimInfoResponse.message, aResult.claimInfoResponse.trace, pUser)
                    Case ELPLWSWebReference.responseCode.Failure
                        ' A Bad Token failure refreshes the token and loops; any other failure
                        ' goes to ErrorInfo, which normally throws.
                        If aResult.claimInfoResponse.message = "Bad Token" Then
                            aRequest.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            tryAgain = True
                        Else
                            aResponse.Message = aResult.claimInfoResponse.message
                            aResponse.ResponseString = ErrorInfo(pCase, aRequest, (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name, aResult.claimInfoResponse.message, aResult.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        Loop
        Return aResponse
    End Function

    ''' <summary>
    ''' Sends acknowledgeStage2SPFAgreed for pCase, following the same request, retry and mapping
    ''' flow as the other acknowledgement methods here. The ByRef outputs change only on an Ok
    ''' reply.
    ''' </summary>
    Public Function AcknowledgeStage2SPFAgreed_ELPL(pUser As SOLMELIN.User, pCase As SOLMELIN.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        Dim aResponse As RapidClassResponse = Nothing
        a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim aRequest As New ELPLWSWebReference.acknowledgeStage2SPFAgreed
        aRequest.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        aRequest.claimData = New ELPLWSWebReference.claimData
        aRequest.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        aRequest.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        Dim tryAgain As Boolean = True
        Do While tryAgain
            tryAgain = False
            Dim aResult As ELPLWSWebReference.acknowledgeStage2SPFAgreedResponse = a2a_ELPL.acknowledgeStage2SPFAgreed(aRequest)
            If aResult.claimInfoResponse.codeSpecified Then
                aResponse.ResponseCode = CType(aResult.claimInfoResponse.code, PIPWSWebReference.responseCode)
                Select Case aResult.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        pnewApplicationID = aResult.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = aResult.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = aResult.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        Dim aClaimInfo As New PIPWSWebReference.claimInfo
                        Dim toProperties As System.Reflection.PropertyInfo() = Nothing
                        Dim fromProperties As System.Reflection.PropertyInfo() = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        toProperties = GetType(PIPWSWebReference.claimInfo).GetProperties
                        ' The ELPL claim info is copied into a new PIP claimInfo, so callers
                        ' handle one result type for both channels.
                        NorteVo.PropertyHandler.SetProperties(fromProperties, toProperties, aResult.claimInfoResponse.claimInfo, aClaimInfo)
                        aResponse.ReturnData = aClaimInfo
                    Case ELPLWSWebReference.responseCode.Error
                        aResponse.Message = aResult.claimInfoResponse.message
                        aResponse.ResponseString = ErrorInfo(pCase, aRequest, (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name, aResult.claimInfoResponse.message, aResult.claimInfoResponse.trace, pUser)
                    Case ELPLWSWebReference.responseCode.Failure
                        If aResult.claimInfoResponse.message = "Bad Token" Then
                            aRequest.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            tryAgain = True
                        Else
                            aResponse.Message = aResult.claimInfoResponse.message
                            aResponse.ResponseString = ErrorInfo(pCase, aRequest, (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name, aResult.claimInfoResponse.message, aResult.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        Loop
        Return aResponse
    End Function

    ''' <summary>
    ''' Sends returnToStartOfStage21 for pCase using the same flow as the acknowledgement methods.
    ''' On Ok the claim's new application id, phase id and upper-cased GUID come back through the
    ''' ByRef parameters.
    ''' </summary>
    Public Function ReturnToStartOfStage21_ELPL(pUser As SOLMELIN.User, pCase As SOLMELIN.Case, ByRef pnewApplicationID As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGUID As String) As RapidClassResponse
        Dim aResponse As RapidClassResponse = Nothing
        a2a_ELPL.Url = cManagerSettings.gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim aRequest As New ELPLWSWebReference.returnToStartOfStage21
        aRequest.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        aRequest.claimData = New ELPLWSWebReference.claimData
        aRequest.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        aRequest.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        Dim tryAgain As Boolean = True
        Do While tryAgain
            tryAgain = False
            Dim aResult As ELPLWSWebReference.returnToStartOfStage21Response = a2a_ELPL.returnToStartOfStage21(aRequest)
            If aResult.claimInfoResponse.codeSpecified Then
                aResponse.ResponseCode = CType(aResult.claimInfoResponse.code, PIPWSWebReference.responseCode)
                Select Case aResult.claimInfoResponse.code
                    Case ELPLWSWebReference.responseCode.Ok
                        pnewApplicationID = aResult.claimInfoResponse.claimInfo.applicationId
                        pnewClaimStatusID = aResult.claimInfoResponse.claimInfo.phaseCacheId
                        pnewActivityEngineGUID = aResult.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                        Dim aClaimInfo As New PIPWSWebReference.claimInfo
                        Dim toProperties As System.Reflection.PropertyInfo() = Nothing
                        Dim fromProperties As System.Reflection.PropertyInfo() = GetType(ELPLWSWebReference.claimInfo).GetProperties
                        toProperties = GetType(PIPWSWebReference.claimInfo).GetProperties
                        NorteVo.PropertyHandler.SetProperties(fromProperties, toProperties, aResult.claimInfoResponse.claimInfo, aClaimInfo)
                        aResponse.ReturnData = aClaimInfo
                    Case ELPLWSWebReference.responseCode.Error
                        aResponse.Message = aResult.claimInfoResponse.message
                        aResponse.ResponseString = ErrorInfo(pCase, aRequest, (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name, aResult.claimInfoResponse.message, aResult.claimInfoResponse.trace, pUser)
                    Case ELPLWSWebReference.responseCode.Failure
                        ' The token refresh is made only for this exact Failure message; the loop
                        ' then repeats the call.
                        If aResult.claimInfoResponse.message = "Bad Token" Then
                            aRequest.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            tryAgain = True
                        Else
                            aResponse.Message = aResult.claimInfoResponse.message
                            aResponse.ResponseString = ErrorInfo(pCase, aRequest, (New System.Diagnostics.StackTrace).GetFrame(0).GetMethod.Name, aResult.claimInfoResponse.message, aResult.claimInfoResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        Loop
        Return aResponse
    End Function

    ''' <summary>
    ''' Turns a service error into a logged report and, in most cases, an exception. The request is
    ''' serialized to XML first. The path then depends on the message: a schema-validation failure,
    ''' an operation-not-applicable message, an XML-formatted trace, or anything else. Each path
    ''' saves the request XML next to the case before it reports.
    ''' </summary>
    Private Function ErrorInfo(pCase As SOLMELIN.Case, pRequest As Object, pRapidFunction As String, pMessage As String, pTrace As String, pUser As SOLMELIN.User) As String
        ' The serializer is built from the runtime type, so any of the request proxy classes can
        ' be passed in as Object.
        Dim pars As New System.Xml.Serialization.XmlSerializer(pRequest.GetType)
        Dim mstr As New System.IO.MemoryStream
        Dim tstr As System.IO.StreamReader
        pars.Serialize(mstr, pRequest)
        Dim a As System.Int64 = mstr.Position
        ' The stream is rewound after serializing; reading from the write position would give an
        ' empty string.
        mstr.Position = 0
        tstr = New System.IO.StreamReader(mstr)
        Dim aText As String

        aText = tstr.ReadToEnd

        Dim tText As String = ""
        Dim mText As String = ""

        ' For a schema failure, the XSD setting and the inner XML property are chosen by operation
        ' name. Sub-type "A" uses the PIP request type and schema, and any other sub-type uses the
        ' ELPL ones. Both the plain and the _ELPL operation name lead to the same choice.
        If pMessage = "InputDocumentNotValid" Then
            Dim lXMLUtils As New NorteVo.XMLUtils
            Dim xsdPath As String = cManagerSettings.gCMSPathSystem & "\"
            Dim claimXML As String = ""
            ' If the operation name matches none of these branches, claimXML stays empty and
            ' xsdPath is just the system folder with a trailing backslash.
            If pRapidFunction = "AddClaim" Or pRapidFunction = "ResendRejectedClaim" Or pRapidFunction = "AddClaim_ELPL" Or pRapidFunction = "ResendRejectedClaim_ELPL" Then
                If pCase.CaseSubType = "A" Then
                    xsdPath = xsdPath & cManagerSettings.gRapidAddClaimXSD
                    claimXML = CType(pRequest, PIPWSWebReference.addClaim).claimXML
                Else
                    xsdPath = xsdPath & cManagerSettings.gRapidAddClaimXSD_ELPL
                    claimXML = CType(pRequest, ELPLWSWebReference.addClaim).claimXML
                End If

            ElseIf pRapidFunction = "AddInterimSPFRequest" Or pRapidFunction = "AddInterimSPFRequest_ELPL" Then
                If pCase.CaseSubType = "A" Then
                    xsdPath = xsdPath & cManagerSettings.gRapidInterimSettlementPackRequestXSD
                    claimXML = CType(pRequest, PIPWSWebReference.addInterimSPFRequest).ISPFRequestXML
                Else
                    xsdPath = xsdPath & cManagerSettings.gRapidInterimSettlementPackRequestXSD_ELPL
                    claimXML = CType(pRequest, ELPLWSWebReference.addInterimSPFRequest).ISPFRequestXML
                End If

            ElseIf pRapidFunction = "AddStage2SPFRequest" Or pRapidFunction = "AddStage2SPFRequest_ELPL" Then
                If pCase.CaseSubType = "A" Then
                    xsdPath = xsdPath & cManagerSettings.gRapidStage2SettlementPackRequestXSD
                    claimXML = CType(pRequest, PIPWSWebReference.addStage2SPFRequest).S2SPFRequestXML
                Else
                    xsdPath = xsdPath & cManagerSettings.gRapidStage2SettlementPackRequestXSD_ELPL
                    claimXML = CType(pRequest, ELPLWSWebReference.addStage2SPFRequest).S2SPFRequestXML
                End If

            ElseIf pRapidFunction = "AddStage2SPFCounterOfferByCR" Or pRapidFunction = "AddStage2SPFCounterOfferByCR_ELPL" Then
                If pCase.CaseSubType = "A" Then
                    xsdPath = xsdPath & cManagerSettings.gRapidStage2SPFCounterOfferByCRXSD
                    claimXML = CType(pRequest, PIPWSWebReference.addStage2SPFCounterOfferByCR).S2SPFCounterOfferByCRXML
                Else
                    xsdPath = xsdPath & cManagerSettings.gRapidStage2SPFCounterOfferByCRXSD_ELPL
                    claimXML = CType(pRequest, ELPLWSWebReference.addStage2SPFCounterOfferByCR).S2SPFCounterOfferByCRXML
                End If
            ElseIf pRapidFunction = "AddS2SPFAdditionalDamagesRequest" Or pRapidFunction = "AddS2SPFAdditionalDamagesRequest_ELPL" Then
                ' Only sub-type "A" is handled here; for other sub-types claimXML stays empty.
                If pCase.CaseSubType = "A" Then
                    xsdPath = xsdPath & cManagerSettings.gRapidStage2SPFCounterOfferByCRXSD
                    claimXML = CType(pRequest, PIPWSWebReference.addS2SPFAdditionalDamagesRequest).additionalDamagesRequestXML
                End If

            ElseIf pRapidFunction = "AddCPPFRequest" Or pRapidFunction = "AddCPPFRequest_ELPL" Then
                If pCase.CaseSubType = "A" Then
                    xsdPath = xsdPath & cManagerSettings.gRapidCourtPackXSD
                    claimXML = CType(pRequest, PIPWSWebReference.addCPPFRequest).CPPFRequestXML
                Else
                    xsdPath = xsdPath & cManagerSettings.gRapidCourtPackXSD_ELPL
                    claimXML = CType(pRequest, ELPLWSWebReference.addCPPFRequest).CPPFRequestXML
                End If

            End If

            ' Two files are written: one with the whole serialized request and one with just the
            ' inner claim XML. Only the inner XML is validated against the schema. The validator's
            ' result text becomes the reported message, and the request file is attached to the
            ' report.
            Dim aXMLFile As String = SaveClaimXMLToFile(pCase.ID, pCase.Dir, aText, pRapidFunction)
            Dim cXMLFile As String = SaveClaimXMLToFile(pCase.ID, pCase.Dir, claimXML, pRapidFunction)
            Dim vResult As String = lXMLUtils.ValidateXML(cXMLFile, xsdPath)

            NorteVo.ErrorHandler.UnhandledExceptionHandler(
    New Exception("XML Not Valid " & System.Environment.NewLine & vResult),
    "Case ID " & pCase.ID.ToString,
    False, False, pUser.ID, cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, aXMLFile, cManagerSettings.gSystemSMTPServer, cManagerSettings.gSystemSMTPServerPort, cManagerSettings.gSystemSMTPServerUseSSL, cManagerSettings.gSystemEmailUserName, cManagerSettings.gSystemEmailPassword)

            ' This path always ends in an exception, so callers never get a return value from it.
            Throw New Exception("XML Not Valid " & System.Environment.NewLine & vResult)

        ElseIf pMessage = "The operation could not be applied in this point" Then
            Dim anError As Exception
            ' The counter-offer case is recognised by a fixed phrase in the trace. Any other trace
            ' with this message is reported as a status mismatch between the two systems.
            If pTrace.Contains("On operation 'setStage2SPFCounterOfferNeeded' the process is not freezed in any of the expected activities") Then
                anError = New Exception("Unable to Confirm Counteroffer Action." & System.Environment.NewLine &
                                                "A common reason is that the Claims Portal time limit has been exceeded." & System.Environment.NewLine &
                                                "If this is the case, Please extend the time Limit before trying again.")
            Else
                anError = New Exception("There is a mis-match of the claim status between cManager and the Claims Portal." & System.Environment.NewLine & System.Environment.NewLine &
                                                "You can either wait for the next Claims Portal syncronisation job to run and try again (after 2 hours)" & System.Environment.NewLine &
                                                "or Click the Portal Sync button and then try the Portal action again" & If(cManagerSettings.gDebug, System.Environment.NewLine & System.Environment.NewLine & System.Environment.NewLine &
                                                "The full details of the error returned from the Portal is :" & System.Environment.NewLine & pTrace, "").ToString)
            End If
            If Not aText Is Nothing Then
                Dim aXMLFile As String = SaveClaimXMLToFile(pCase.ID, pCase.Dir, aText, pRapidFunction)
                ' This report passes no mail-server settings, unlike the schema-validation and
                ' XML-trace reports.
                NorteVo.ErrorHandler.UnhandledExceptionHandler(
    anError,
    "Case ID " & pCase.ID.ToString,
    False, False, pUser.ID, cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, aXMLFile)
            End If
            Throw anError
        End If

        Dim xDoc As System.Xml.XmlDocument
        Dim xList As System.Xml.XmlNode
        ' A trace that starts with an XML declaration is read as an error document. Each
        ' ErrorData/ErrorList/Error element adds a block to mText.
        If pTrace.StartsWith("<?xml") Then
            'This is a special trace which is actually a child xml error file
            Try
                xDoc = New System.Xml.XmlDocument
                xDoc.LoadXml(pTrace)

                'Get Children
                For Each xList In xDoc.SelectNodes("ErrorData/ErrorList/Error")
                    Dim aMessage As String = ""
                    ' Each attribute is read in its own Try because a missing attribute gives
                    ' Nothing, and reading its Value then throws. This lets missing attributes be
                    ' skipped one by one. For example, FieldsetName="A", FieldName="B" and
                    ' Message="m" give "[A/B]:m" followed by a newline.
                    Try
                        aMessage = aMessage & "[" & xList.Attributes("FieldsetName").Value & "/" & xList.Attributes("FieldName").Value & "]:"
                    Catch ex As Exception
                    End Try
                    Try
                        aMessage = aMessage & xList.Attributes("Error Code").Value & System.Environment.NewLine
                    Catch ex As Exception
                    End Try
                    Try
                        aMessage = aMessage & xList.Attributes("ErrorMessageCode").Value & System.Environment.NewLine
                    Catch ex As Exception
                    End Try
                    Try
                        aMessage = aMessage & xList.Attributes("Message").Value & System.Environment.NewLine
                    Catch ex As Exception
                    End Try
                    ' When none of the named attributes were found, every attribute of the element
                    ' is written out as name=value, one per line.
                    If aMessage = "" Then
                        'New Format ?
                        For Each attrib As System.Xml.XmlAttribute In xList.Attributes
                            aMessage = aMessage & attrib.Name & "=" & attrib.Value & " " & System.Environment.NewLine
                        Next
                    End If
                    mText = mText & aMessage
                Next

                tText = tText & mText
                ' The joined messages are reported with the request file attached and with the
                ' mail settings. The exception is thrown afterwards, below.
                If Not aText Is Nothing Then
                    Dim ex As New Exception(mText)
                    Dim aXMLFile As String = SaveClaimXMLToFile(pCase.ID, pCase.Dir, aText, pRapidFunction)
                    NorteVo.ErrorHandler.UnhandledExceptionHandler(
    ex,
    pRapidFunction & " Case ID " & pCase.ID.ToString,
    False, False, pUser.ID, cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, aXMLFile, cManagerSettings.gSystemSMTPServer, cManagerSettings.gSystemSMTPServerPort, cManagerSettings.gSystemSMTPServerUseSSL, cManagerSettings.gSystemEmailUserName, cManagerSettings.gSystemEmailPassword)
                End If

            Catch ex As Exception
            End Try
        Else
            If Not aText Is Nothing Then
                ' The service message is used when present, otherwise the trace.
                Dim ex As New Exception(If(String.IsNullOrWhiteSpace(pMessage), pTrace, pMessage))
                Dim aXMLFile As String
                ' With no case, or a case ID of 0, the request file goes to the system folder
                ' under case number 0.
                If pCase Is Nothing OrElse pCase.ID = 0 Then
                    aXMLFile = SaveClaimXMLToFile(0, cManagerSettings.gCMSPathSystem, aText, pRapidFunction)
                Else
                    aXMLFile = SaveClaimXMLToFile(pCase.ID, pCase.Dir, aText, pRapidFunction)
                End If
                NorteVo.ErrorHandler.UnhandledExceptionHandler(
    ex,
    pRapidFunction & " Case ID " & If(pCase Is Nothing, 0, pCase.ID).ToString,
    False, False, pUser.ID, cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, aXMLFile)
            End If
            ' Setting mText here makes the check below throw it. It returns normally only when
            ' both the message and the trace are blank.
            mText = If(String.IsNullOrWhiteSpace(pMessage), pTrace, pMessage)
        End If

        ' VB string comparison treats Nothing as equal to "", so a Nothing mText also skips the
        ' throw.
        If mText <> "" Then
            Throw New Exception(mText)
        End If

        ' ErrorInfo returns only when mText is empty, and tText is built only from mText, so the
        ' value returned is empty.
        ErrorInfo = tText
    End Function

    ''' <summary>
    ''' Writes pClaimXML to a file in pCaseDir and returns the path. The name is "Case ", then the
    ''' ID, the type, the short date with slashes turned to dashes, a space and the short time
    ''' without colons. For case 42 and type "AddClaim" it begins "Case 42AddClaim", with no space
    ''' between the ID and the type.
    ''' </summary>
    Private Function SaveClaimXMLToFile(pCaseID As Integer, pCaseDir As String, pClaimXML As String, pXMLType As String) As String
        SaveClaimXMLToFile = ""
        Try
            Dim howMany As Integer
            SaveClaimXMLToFile = pCaseDir & "\" & "Case " & pCaseID.ToString & pXMLType & Today.ToShortDateString().Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "") & ".xml"
            ' While the name is taken, a counter is added before the extension, "(1)", "(2)" and
            ' so on, until the name is unused. The date and time are read again on each pass.
            Do While System.IO.File.Exists(SaveClaimXMLToFile)
                howMany += 1
                SaveClaimXMLToFile = pCaseDir & "\" & "Case " & pCaseID.ToString & pXMLType & Today.ToShortDateString().Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "") & "(" & howMany.ToString & ")" & ".xml"
            Loop
            ' Any failure is swallowed. If the write itself fails, the path already built is still
            ' returned even though no file was written.
            System.IO.File.WriteAllText(SaveClaimXMLToFile, pClaimXML)
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Sub-type "A" selects the "rta" channel; any other value selects "elpl". ProcessNotifications
    ''' is called twice with the same arguments, first with True and then with False in the tenth
    ''' position. The second result overwrites the first, so the returned case comes from the False
    ''' pass. The same ByRef status, phase and GUID variables are passed to both calls.
    ''' </summary>
    Public Function ProcessAllNotifications(pCaseSubType As String, ByRef ptxtStatus As String, pUser As SOLMELIN.User, pCase As SOLMELIN.Case, pApplicationID As String, ByRef pphaseCacheId As String, pphaseCacheName As String, ByRef pactivityEngineGuid As String, pSingleCase As Boolean, pIgnoreClaimsNotOncManager As Boolean) As SOLMELIN.Case
            If pCaseSubType = "A" Then
                ProcessAllNotifications = ProcessNotifications("rta", ptxtStatus, pUser, pCase, pApplicationID, pphaseCacheId, pphaseCacheName, pactivityEngineGuid, pSingleCase, True, pIgnoreClaimsNotOncManager)
                ProcessAllNotifications = ProcessNotifications("rta", ptxtStatus, pUser, pCase, pApplicationID, pphaseCacheId, pphaseCacheName, pactivityEngineGuid, pSingleCase, False, pIgnoreClaimsNotOncManager)
            Else
                ProcessAllNotifications = ProcessNotifications("elpl", ptxtStatus, pUser, pCase, pApplicationID, pphaseCacheId, pphaseCacheName, pactivityEngineGuid, pSingleCase, True, pIgnoreClaimsNotOncManager)
                ProcessAllNotifications = ProcessNotifications("elpl", ptxtStatus, pUser, pCase, pApplicationID, pphaseCacheId, pphaseCacheName, pactivityEngineGuid, pSingleCase, False, pIgnoreClaimsNotOncManager)
            End If
    End Function


End Class
