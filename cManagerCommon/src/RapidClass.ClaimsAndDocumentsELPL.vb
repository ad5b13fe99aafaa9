' Wraps the ELPL web service calls for listing and downloading printable documents, reading claim
' status, searching and listing claims, fetching one claim as XML, and listing or removing
' notifications, each returning a RapidClassResponse. Every method points the shared a2a_ELPL
' client at gRapidURL_elpl with a two-minute timeout and builds a request that carries an access
' token from GetClaimsPortalToken_ELPL, or from GetToken_ELPL in the notification bulk mode. Each
' then runs the same loop: call the service, store the response code, and branch on Ok, Error or
' Failure. A Failure whose message is "Bad Token" gets a fresh token and resends the call, while
' other Error and Failure replies fill Message and a ResponseString built by ErrorInfo. Records
' typed by the ELPL web reference are copied by reflection into the matching PIP web reference
' types before being placed in ReturnData.
Imports SOLMELIN
Imports System.ServiceModel
Imports System.Web.Services
Imports System.Xml
Imports System.IO
Imports System.Reflection
Imports NorteVo
Imports System.Net.Security
Imports Newtonsoft


Partial Public Class RapidClass

#Region "elpl"

    ''' <summary>
    ''' Fetches the printable documents for an application id. On Ok, ReturnData is an array of PIP
    ''' attachments built from the ELPL attachments, or Nothing with Message "No Documents" when the
    ''' reply has no list. pCase is used only when reporting errors.
    ''' </summary>
    Public Function GetDocumentList_ELPL(ByVal pUser As User, ByVal pCase As [Case], ByVal pApplicationID As String) As RapidClassResponse
        Dim lReturnValue As New RapidClassResponse
        ' a2a_ELPL is not local and every method here uses it, so each method sets its own URL and
        ' timeout rather than relying on an earlier call. 120000 ms is a two-minute limit.
        a2a_ELPL.Url = gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim lgetPrintableDocumentsList As New cManagerCommon.ELPLWSWebReference.getPrintableDocumentsList
        ' False is passed on the first attempt. True is passed only after the service replies "Bad
        ' Token", to get a replacement token.
        lgetPrintableDocumentsList.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        lgetPrintableDocumentsList.applicationId = pApplicationID
        ' lRetry starts True so the body runs at least once. Each pass clears it and only the Bad
        ' Token branch sets it again, so the request is resent once per Bad Token reply and any
        ' other outcome ends the loop.
        Dim lRetry As Boolean = True
        While lRetry
            lRetry = False
            Dim lgetPrintableDocumentsListResponse = a2a_ELPL.getPrintableDocumentsList(lgetPrintableDocumentsList)
            ' codeSpecified is false when the reply carried no code. No branch handles that case,
            ' so it raises an exception instead of returning an empty response.
            If lgetPrintableDocumentsListResponse.attachmentsListResponse.codeSpecified Then
                ' ResponseCode is stored before branching, so the caller sees Ok, Error or Failure
                ' even when ReturnData stays Nothing.
                lReturnValue.ResponseCode = lgetPrintableDocumentsListResponse.attachmentsListResponse.code
                Select Case lgetPrintableDocumentsListResponse.attachmentsListResponse.code
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Ok
                        Dim lFileRecords() As cManagerCommon.PIPWSWebReference.attachment = Nothing
                        Dim lCaseRapidClassTypeSourceProperties(),
                        lCaseRapidClassTypeDestinationProperties() As System.Reflection.PropertyInfo
                        ' The two property lists are read once per reply, outside the per-item
                        ' loop, and reused for every record.
                        lCaseRapidClassTypeSourceProperties = GetType(cManagerCommon.ELPLWSWebReference.attachment).GetProperties
                        lCaseRapidClassTypeDestinationProperties = GetType(cManagerCommon.PIPWSWebReference.attachment).GetProperties

                        If lgetPrintableDocumentsListResponse.attachmentsListResponse.attachemntsList IsNot Nothing Then
                            ' Sizing with Count - 1 gives one slot per attachment; for example, 3
                            ' attachments give indices 0 to 2. An empty list gives ReDim to -1, a
                            ' zero-length array, so ReturnData is then an empty array and no "No
                            ' Documents" message is set.
                            ReDim lFileRecords(lgetPrintableDocumentsListResponse.attachmentsListResponse.attachemntsList.Count - 1)
                            ' j starts at -1 and is incremented before use, so the first record
                            ' lands at index 0 and j follows the For Each position.
                            Dim j As Integer = -1
                            For Each lCaseRapidClass In lgetPrintableDocumentsListResponse.attachmentsListResponse.attachemntsList
                                j += 1
                                lFileRecords(j) = New cManagerCommon.PIPWSWebReference.attachment
                                ' A fresh PIP attachment is created for each item and handed to
                                ' PropertyHandler.SetProperties with the ELPL item and both
                                ' property lists, which fill it.
                                PropertyHandler.SetProperties(lCaseRapidClassTypeSourceProperties, lCaseRapidClassTypeDestinationProperties, lCaseRapidClass, lFileRecords(j))
                            Next lCaseRapidClass
                        End If
                        lReturnValue.ReturnData = lFileRecords
                        ' Only a missing list sets this message. ReturnData is Nothing in that
                        ' case because lFileRecords was never resized.
                        If lgetPrintableDocumentsListResponse.attachmentsListResponse.attachemntsList Is Nothing Then lReturnValue.Message = "No Documents"
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Error
                        lReturnValue.Message = lgetPrintableDocumentsListResponse.attachmentsListResponse.message
                        ' Frame 0 of a new stack trace is the running method, so ErrorInfo
                        ' receives this method's name together with the request object, the
                        ' service message and its trace.
                        lReturnValue.ResponseString = ErrorInfo(pCase, lgetPrintableDocumentsList, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, lgetPrintableDocumentsListResponse.attachmentsListResponse.message, lgetPrintableDocumentsListResponse.attachmentsListResponse.trace, pUser)
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Failure
                        ' Only the exact text "Bad Token" triggers a retry. Any other Failure is
                        ' reported the same way as an Error.
                        If lgetPrintableDocumentsListResponse.attachmentsListResponse.message = "Bad Token" Then
                            ' The new token is written into the same request object, so the next
                            ' pass resends the same application id. The loop keeps repeating for
                            ' as long as each reply is a Bad Token failure.
                            lgetPrintableDocumentsList.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            lRetry = True
                        Else
                            lReturnValue.Message = lgetPrintableDocumentsListResponse.attachmentsListResponse.message
                            lReturnValue.ResponseString = ErrorInfo(pCase, lgetPrintableDocumentsList, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, lgetPrintableDocumentsListResponse.attachmentsListResponse.message, lgetPrintableDocumentsListResponse.attachmentsListResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While
        Return lReturnValue
    End Function
    ''' <summary>
    ''' Downloads one printable document into the case folder under a new timestamped name. It then
    ''' saves a zero-cost billing entry and a case document row. ReturnData is the new file name
    ''' without the folder.
    ''' </summary>
    Public Function DownloadDocument_ELPL(ByVal pUser As User, ByVal pCase As [Case],
                                      ByVal pDocumentID As String, ByVal pSaveFileName As String) As RapidClassResponse
        Dim lReturnValue As New RapidClassResponse
        ' The name is cleaned before it is used. The saved file, the billing narrative and both
        ' stored file names therefore all use the cleaned name.
        pSaveFileName = FileUtils.MakeValidFileName(pSaveFileName, 0)
        ' The name has the form "Case <ID> <short date with / as -> <short time without :>
        ' <name>". For example, case 42 at 14:30 with report.pdf gives "Case 42 <date> 1430
        ' report.pdf".
        Dim lNewFileName As String = "Case " & pCase.ID.ToString & " " & Today.ToShortDateString.Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "") & " " & pSaveFileName
        ' Dir is joined with a single backslash. The later Remove calls strip exactly Dir.Length +
        ' 1 characters and depend on this same join.
        Dim lLocalfilename As String = pCase.Dir & "\" & lNewFileName
        Dim lvIndex As Integer
        ' While the name is taken, a counter in parentheses is placed right after the time, trying
        ' (1), (2) and so on. For example, this gives "Case 42 <date> 1430(1) report.pdf". The
        ' date and time are read again on each pass.
        While File.Exists(lLocalfilename)
            lvIndex += 1
            lNewFileName = "Case " & pCase.ID.ToString & " " & Today.ToShortDateString.Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "") & "(" & lvIndex.ToString & ") " & pSaveFileName
            lLocalfilename = pCase.Dir & "\" & lNewFileName
        End While
        a2a_ELPL.Url = gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        ' The local path is settled before the service is called, so a retry after Bad Token
        ' writes to the same path.
        Dim lgetPrintableDocument As New cManagerCommon.ELPLWSWebReference.getPrintableDocument
        lgetPrintableDocument.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        lgetPrintableDocument.printableDocumentId = pDocumentID
        Dim lRetry As Boolean = True
        While lRetry
            lRetry = False
            Dim lgetPrintableDocumentResponse = a2a_ELPL.getPrintableDocument(lgetPrintableDocument)
            If lgetPrintableDocumentResponse.attachmentResponse.codeSpecified Then
                lReturnValue.ResponseCode = lgetPrintableDocumentResponse.attachmentResponse.code
                Select Case lgetPrintableDocumentResponse.attachmentResponse.code
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Ok
                        ' The dataAttachmentFileZip bytes are written exactly as received, with no
                        ' unpacking.
                        Dim lFilebytes() As Byte = lgetPrintableDocumentResponse.attachmentResponse.attachment.dataAttachmentFileZip

                        ' FileMode.Create would overwrite a file, but the loop above picked a name
                        ' that did not exist. The Using block closes the stream before the billing
                        ' and document records are saved.
                        Using lDownloadedFileStream As New FileStream(lLocalfilename, FileMode.Create)
                            lDownloadedFileStream.Write(lFilebytes, 0, lFilebytes.Length)
                        End Using

                        ' The billing entry records the download as a zero-unit, zero-cost item of
                        ' entry type "C" and unit type "U". It carries the case's branch, current
                        ' status and fixed-fee flag, and its start and end times are equal.
                        Dim lBilling As New Billing
                        lBilling.ID = 0
                        lBilling.StartTime = Now
                        lBilling.EndTime = lBilling.StartTime
                        lBilling.CaseID = pCase.ID
                        lBilling.FeeEarnerID = pUser.ID
                        lBilling.Narrative = "File " & pSaveFileName & " Downloaded "
                        ' Removing Dir.Length + 1 characters strips the folder and its backslash.
                        ' For example, with Dir "D:\Cases\42" (11 characters), 12 characters are
                        ' removed from "D:\Cases\42\Case 42 x.pdf", leaving "Case 42 x.pdf".
                        lBilling.FileName = lLocalfilename.Remove(0, pCase.Dir.Length + 1)
                        lBilling.NoOfUnits = 0
                        lBilling.Quantity = 0
                        lBilling.UnitCost = 0
                        lBilling.TypeofEntry = "C"
                        lBilling.BranchID = pCase.BranchID
                        lBilling.CaseStatusAtTime = pCase.Status
                        lBilling.FixedFeeEntry = pCase.FixedFeeCase
                        lBilling.NonChargeable = False
                        lBilling.UnitType = "U"
                        ' AddUpdate is given the global connection, the user, the case's client,
                        ' the minutes-per-unit and VAT settings, and the linked-transaction flag.
                        lBilling.AddUpdate(gConn, pUser.ID, pCase.ClientID, 0, 0, gMinutesPerUnit, Nothing, Nothing, gVATRates, gCreateLinkedFinancialTransaction)
                        ' The case document takes the service's attachment GUID, title and
                        ' description and is saved through AddUpdateByDocumentID. Its status is
                        ' "Downloaded", its type is "Document" and its subtype is empty.
                        With New CaseDocument
                            .CaseID = pCase.ID
                            .DocumentID = lgetPrintableDocumentResponse.attachmentResponse.attachment.dataAttachmentGuid
                            .Title = lgetPrintableDocumentResponse.attachmentResponse.attachment.dataAttachmentTitle
                            .Description = lgetPrintableDocumentResponse.attachmentResponse.attachment.dataAttachmentDesc
                            .LastUpdatedUser = pUser.ID
                            .Status = "Downloaded"
                            .Type = "Document"
                            .SubType = ""
                            ' This is the same folder-relative name that the billing entry stores,
                            ' so both records refer to the same file.
                            .Filename = lLocalfilename.Remove(0, pCase.Dir.Length + 1)
                            .Selected = False
                            Dim lid As Integer = .AddUpdateByDocumentID(gConn)
                        End With
                        ' The caller gets the bare name. The full path is pCase.Dir, a backslash,
                        ' and this value.
                        lReturnValue.ReturnData = lNewFileName
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Error
                        lReturnValue.Message = lgetPrintableDocumentResponse.attachmentResponse.message
                        lReturnValue.ResponseString = ErrorInfo(pCase, lgetPrintableDocument, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, lgetPrintableDocumentResponse.attachmentResponse.message, lgetPrintableDocumentResponse.attachmentResponse.trace, pUser)
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Failure
                        ' This uses the same Bad Token rule as the other methods: only that exact
                        ' message refreshes the token and resends. The file is written only on an
                        ' Ok reply.
                        If lgetPrintableDocumentResponse.attachmentResponse.message = "Bad Token" Then
                            lgetPrintableDocument.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            lRetry = True
                        Else
                            lReturnValue.Message = lgetPrintableDocumentResponse.attachmentResponse.message
                            lReturnValue.ResponseString = ErrorInfo(pCase, lgetPrintableDocument, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, lgetPrintableDocumentResponse.attachmentResponse.message, lgetPrintableDocumentResponse.attachmentResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While
        Return lReturnValue
    End Function


    ''' <summary>
    ''' Reads one claim's status by application id. On Ok, ReturnData is a single PIP claimInfo
    ''' filled from the ELPL claimInfo. No case is passed in, so ErrorInfo receives Nothing for it.
    ''' </summary>
    Public Function GetClaimsStatus_ELPL(ByVal pUser As User, ByVal pApplicationID As String) As RapidClassResponse
        Dim lReturnValue As New RapidClassResponse
        a2a_ELPL.Url = gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim lgetClaimsStatus As New cManagerCommon.ELPLWSWebReference.getClaimsStatus
        lgetClaimsStatus.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        lgetClaimsStatus.applicationId = pApplicationID
        Dim lRetry As Boolean = True
        While lRetry
            lRetry = False
            Dim lgetClaimsStatusResponse = a2a_ELPL.getClaimsStatus(lgetClaimsStatus)
            If lgetClaimsStatusResponse.claimInfo2Response.codeSpecified Then
                lReturnValue.ResponseCode = lgetClaimsStatusResponse.claimInfo2Response.code
                Select Case lgetClaimsStatusResponse.claimInfo2Response.code
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Ok
                        Dim lClaimInfoResult As New cManagerCommon.PIPWSWebReference.claimInfo
                        Dim lClaimInfoTypeSourceProperties(), lClaimInfoTypeDestinationProperties() As System.Reflection.PropertyInfo
                        lClaimInfoTypeSourceProperties = GetType(cManagerCommon.ELPLWSWebReference.claimInfo).GetProperties
                        lClaimInfoTypeDestinationProperties = GetType(cManagerCommon.PIPWSWebReference.claimInfo).GetProperties
                        ' A single reply object is mapped here, so there is no array or empty-list
                        ' handling as in the list methods.
                        PropertyHandler.SetProperties(lClaimInfoTypeSourceProperties, lClaimInfoTypeDestinationProperties, lgetClaimsStatusResponse.claimInfo2Response.claimInfo, lClaimInfoResult)
                        lReturnValue.ReturnData = lClaimInfoResult
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Error
                        lReturnValue.Message = lgetClaimsStatusResponse.claimInfo2Response.message
                        lReturnValue.ResponseString = ErrorInfo(Nothing, lgetClaimsStatus, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, lgetClaimsStatusResponse.claimInfo2Response.message, lgetClaimsStatusResponse.claimInfo2Response.trace, pUser)
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Failure
                        If lgetClaimsStatusResponse.claimInfo2Response.message = "Bad Token" Then
                            ' A refreshed token replaces the old one in the same request, so the
                            ' resend keeps the application id.
                            lgetClaimsStatus.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            lRetry = True
                        Else
                            lReturnValue.Message = lgetClaimsStatusResponse.claimInfo2Response.message
                            lReturnValue.ResponseString = ErrorInfo(Nothing, lgetClaimsStatus, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, lgetClaimsStatusResponse.claimInfo2Response.message, lgetClaimsStatusResponse.claimInfo2Response.trace, pUser)
                        End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While
        Return lReturnValue
    End Function
    ''' <summary>
    ''' Searches claims with the given criteria. On Ok, ReturnData is an array of PIP claims, or
    ''' Nothing with "No Claims" when the reply has no list.
    ''' </summary>
    Public Function SearchClaims_ELPL(ByVal pUser As User, ByVal pSearchCriteria As cManagerCommon.ELPLWSWebReference.searchClaimCriteria) As RapidClassResponse
        Dim lReturnValue As New RapidClassResponse
        Dim lsearchClaimCriteria As New cManagerCommon.ELPLWSWebReference.searchClaimCriteria
        ' A Nothing criteria is replaced by a default one with empty id, branch path, reference
        ' and cache fields, sorted by ApplicationId in ascending order.
        If pSearchCriteria Is Nothing Then
            lsearchClaimCriteria.applicationId = ""
            lsearchClaimCriteria.branchPath = ""
            lsearchClaimCriteria.CMReferenceNumber = ""
            lsearchClaimCriteria.CRReferenceNumber = ""
            lsearchClaimCriteria.phaseCacheId = ""
            lsearchClaimCriteria.sortField = cManagerCommon.ELPLWSWebReference.sortField.ApplicationId
            lsearchClaimCriteria.sortOrder = cManagerCommon.ELPLWSWebReference.sortOrder.Asc
        Else
            ' Otherwise the caller's criteria object is sent as given, with no defaults filled in.
            lsearchClaimCriteria = pSearchCriteria
        End If

        a2a_ELPL.Url = gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim lsearchClaims As New cManagerCommon.ELPLWSWebReference.searchClaims
        lsearchClaims.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        lsearchClaims.searchClaimCriteria = lsearchClaimCriteria
        Dim lRetry As Boolean = True
        While lRetry
            lRetry = False
            Dim lsearchClaimsResponse = a2a_ELPL.searchClaims(lsearchClaims)
            If lsearchClaimsResponse.claimInfosListResponse.codeSpecified Then
                ' The ELPL code is cast to the PIP responseCode type before it is stored. The
                ' Select below still compares against the ELPL values.
                lReturnValue.ResponseCode = CType(lsearchClaimsResponse.claimInfosListResponse.code, cManagerCommon.PIPWSWebReference.responseCode)
                Select Case lsearchClaimsResponse.claimInfosListResponse.code
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Ok
                        Dim lFileRecords() As cManagerCommon.PIPWSWebReference.claim = Nothing
                        Dim lCaseRapidClassTypeSourceProperties(),
                        lCaseRapidClassTypeDestinationProperties() As System.Reflection.PropertyInfo
                        lCaseRapidClassTypeSourceProperties = GetType(cManagerCommon.ELPLWSWebReference.claim).GetProperties
                        lCaseRapidClassTypeDestinationProperties = GetType(cManagerCommon.PIPWSWebReference.claim).GetProperties

                        If lsearchClaimsResponse.claimInfosListResponse.claimsList IsNot Nothing Then
                            ' As in the document list, an empty claimsList gives a zero-length
                            ' array with no message. A missing list leaves ReturnData as Nothing
                            ' with "No Claims".
                            ReDim lFileRecords(lsearchClaimsResponse.claimInfosListResponse.claimsList.Count - 1)
                            Dim j As Integer = -1
                            For Each lCaseRapidClass In lsearchClaimsResponse.claimInfosListResponse.claimsList
                                j += 1
                                lFileRecords(j) = New cManagerCommon.PIPWSWebReference.claim
                                PropertyHandler.SetProperties(lCaseRapidClassTypeSourceProperties, lCaseRapidClassTypeDestinationProperties, lCaseRapidClass, lFileRecords(j))
                            Next lCaseRapidClass
                        End If
                        lReturnValue.ReturnData = lFileRecords
                        If lsearchClaimsResponse.claimInfosListResponse.claimsList Is Nothing Then lReturnValue.Message = "No Claims"
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Error
                        lReturnValue.Message = lsearchClaimsResponse.claimInfosListResponse.message
                        ' No case is available here, so the error record carries Nothing for it
                        ' along with the search request.
                        lReturnValue.ResponseString = ErrorInfo(Nothing, lsearchClaims, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, lsearchClaimsResponse.claimInfosListResponse.message, lsearchClaimsResponse.claimInfosListResponse.trace, pUser)
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Failure
                        If lsearchClaimsResponse.claimInfosListResponse.message = "Bad Token" Then
                            lsearchClaims.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            lRetry = True
                        Else
                            lReturnValue.Message = lsearchClaimsResponse.claimInfosListResponse.message
                            lReturnValue.ResponseString = ErrorInfo(Nothing, lsearchClaims, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, lsearchClaimsResponse.claimInfosListResponse.message, lsearchClaimsResponse.claimInfosListResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lReturnValue
    End Function

    ''' <summary>
    ''' Fetches the claims list with a request that carries only the access token. On Ok, ReturnData
    ''' is an array of PIP claims, and pCase is passed to ErrorInfo on errors.
    ''' </summary>
    Public Function GetClaimsList_ELPL(ByVal pUser As User, ByVal pCase As [Case], ByVal pApplicationID As String) As RapidClassResponse
        Dim lReturnValue As New RapidClassResponse
        a2a_ELPL.Url = gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim lgetClaimsList As New cManagerCommon.ELPLWSWebReference.getClaimsList
        lgetClaimsList.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        Dim lRetry As Boolean = True
        While lRetry
            lRetry = False
            Dim lgetClaimsListResponse = a2a_ELPL.getClaimsList(lgetClaimsList)
            If lgetClaimsListResponse.claimsListResponse.codeSpecified Then
                lReturnValue.ResponseCode = CType(lgetClaimsListResponse.claimsListResponse.code, cManagerCommon.PIPWSWebReference.responseCode)
                Select Case lgetClaimsListResponse.claimsListResponse.code
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Ok
                        Dim lFileRecords() As cManagerCommon.PIPWSWebReference.claim = Nothing
                        Dim lCaseRapidClassTypeSourceProperties(),
                        lCaseRapidClassTypeDestinationProperties() As System.Reflection.PropertyInfo
                        lCaseRapidClassTypeSourceProperties = GetType(cManagerCommon.ELPLWSWebReference.claim).GetProperties
                        lCaseRapidClassTypeDestinationProperties = GetType(cManagerCommon.PIPWSWebReference.claim).GetProperties

                        If lgetClaimsListResponse.claimsListResponse.claimsList IsNot Nothing Then
                            ' An empty list gives a zero-length array. The "No Claims" message
                            ' below is set only when the list itself is missing.
                            ReDim lFileRecords(lgetClaimsListResponse.claimsListResponse.claimsList.Count - 1)
                            Dim j As Integer = -1
                            For Each lCaseRapidClass In lgetClaimsListResponse.claimsListResponse.claimsList
                                j += 1
                                lFileRecords(j) = New cManagerCommon.PIPWSWebReference.claim
                                PropertyHandler.SetProperties(lCaseRapidClassTypeSourceProperties, lCaseRapidClassTypeDestinationProperties, lCaseRapidClass, lFileRecords(j))
                            Next lCaseRapidClass
                        End If
                        lReturnValue.ReturnData = lFileRecords
                        If lgetClaimsListResponse.claimsListResponse.claimsList Is Nothing Then lReturnValue.Message = "No Claims"
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Error
                        lReturnValue.Message = lgetClaimsListResponse.claimsListResponse.message
                        lReturnValue.ResponseString = ErrorInfo(pCase, lgetClaimsList, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, lgetClaimsListResponse.claimsListResponse.message, lgetClaimsListResponse.claimsListResponse.trace, pUser)
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Failure
                        If lgetClaimsListResponse.claimsListResponse.message = "Bad Token" Then
                            lgetClaimsList.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            lRetry = True
                        Else
                            lReturnValue.Message = lgetClaimsListResponse.claimsListResponse.message
                            lReturnValue.ResponseString = ErrorInfo(pCase, lgetClaimsList, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, lgetClaimsListResponse.claimsListResponse.message, lgetClaimsListResponse.claimsListResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lReturnValue
    End Function

    ''' <summary>
    ''' Fetches one claim whose stringResponse.value holds XML. On Ok, ReturnData is an XmlDocument
    ''' loaded from that value.
    ''' </summary>
    Public Function GetClaim_ELPL(ByVal pUser As User, ByVal pApplicationID As String) As RapidClassResponse
        Dim lReturnValue As New RapidClassResponse
        a2a_ELPL.Url = gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim lgetClaim As New cManagerCommon.ELPLWSWebReference.getClaim
        lgetClaim.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        lgetClaim.applicationId = pApplicationID
        Dim lRetry As Boolean = True
        While lRetry
            lRetry = False
            Dim lgetClaimResponse = a2a_ELPL.getClaim(lgetClaim)
            If lgetClaimResponse.stringResponse.codeSpecified Then
                lReturnValue.ResponseCode = CType(lgetClaimResponse.stringResponse.code, cManagerCommon.PIPWSWebReference.responseCode)
                Select Case lgetClaimResponse.stringResponse.code
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Ok
                        Dim lStringResponseDoc As New XmlDocument
                        ' LoadXml throws an XmlException when the value is not well-formed XML,
                        ' and that exception propagates out of this method.
                        lStringResponseDoc.LoadXml(lgetClaimResponse.stringResponse.value)
                        lReturnValue.ReturnData = lStringResponseDoc
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Error
                        lReturnValue.Message = lgetClaimResponse.stringResponse.message
                        lReturnValue.ResponseString = ErrorInfo(Nothing, lgetClaim, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, lgetClaimResponse.stringResponse.message, lgetClaimResponse.stringResponse.trace, pUser)
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Failure
                        If lgetClaimResponse.stringResponse.message = "Bad Token" Then
                            lgetClaim.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            lRetry = True
                        Else
                            lReturnValue.Message = lgetClaimResponse.stringResponse.message
                            lReturnValue.ResponseString = ErrorInfo(Nothing, lgetClaim, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, lgetClaimResponse.stringResponse.message, lgetClaimResponse.stringResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lReturnValue
    End Function

    ''' <summary>
    ''' Lists notifications. In bulk mode, the token comes from GetToken_ELPL and the request is
    ''' flagged as A2ANotification; otherwise the usual token is used. On Ok, ReturnData is an array
    ''' of PIP notifications.
    ''' </summary>
    Public Function GetNotifications_ELPL(ByVal pUser As User, ByVal pBulkTransferNotifications As Boolean) As RapidClassResponse
        Dim lReturnValue As New RapidClassResponse
        a2a_ELPL.Url = gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim lgetNotificationsList As New cManagerCommon.ELPLWSWebReference.getNotificationsList
        If pBulkTransferNotifications Then
            ' ReturnData from GetToken_ELPL is taken as a tokenResponse. A Nothing result throws
            ' before any service call is made.
            Dim lToken As ELPLWSWebReference.tokenResponse = GetToken_ELPL(pUser, True).ReturnData
            If lToken Is Nothing Then Throw New Exception("Unable to get a Claims Portal token for user " + pUser.ID)
            lgetNotificationsList.accessToken = lToken.accessToken
            ' Under XmlSerializer, the companion Specified flag decides whether an optional value
            ' is sent, so it is set to True together with A2ANotification.
            lgetNotificationsList.A2ANotification = True
            lgetNotificationsList.A2ANotificationSpecified = True
        Else
            lgetNotificationsList.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        End If
        Dim lRetry As Boolean = True
        While lRetry
            lRetry = False
            Dim lgetNotificationsListResponse = a2a_ELPL.getNotificationsList(lgetNotificationsList)
            If lgetNotificationsListResponse.notificationsListResponse.codeSpecified Then
                lReturnValue.ResponseCode = CType(lgetNotificationsListResponse.notificationsListResponse.code, cManagerCommon.PIPWSWebReference.responseCode)
                Select Case lgetNotificationsListResponse.notificationsListResponse.code
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Ok
                        Dim lNoticficationRecords() As cManagerCommon.PIPWSWebReference.notification = Nothing
                        Dim lCaseRapidClassTypeSourceProperties(),
                        lCaseRapidClassTypeDestinationProperties() As System.Reflection.PropertyInfo
                        lCaseRapidClassTypeSourceProperties = GetType(cManagerCommon.ELPLWSWebReference.notification).GetProperties
                        lCaseRapidClassTypeDestinationProperties = GetType(cManagerCommon.PIPWSWebReference.notification).GetProperties

                        ' Unlike the document and claim lists, a missing list sets no message
                        ' here. ReturnData is simply Nothing.
                        If lgetNotificationsListResponse.notificationsListResponse.notificationsList IsNot Nothing Then
                            ReDim lNoticficationRecords(lgetNotificationsListResponse.notificationsListResponse.notificationsList.Count - 1)
                            Dim j As Integer = -1
                            For Each lCaseRapidClass In lgetNotificationsListResponse.notificationsListResponse.notificationsList
                                j += 1
                                lNoticficationRecords(j) = New cManagerCommon.PIPWSWebReference.notification
                                PropertyHandler.SetProperties(lCaseRapidClassTypeSourceProperties, lCaseRapidClassTypeDestinationProperties, lCaseRapidClass, lNoticficationRecords(j))
                            Next lCaseRapidClass
                        End If
                        lReturnValue.ReturnData = lNoticficationRecords
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Error
                        lReturnValue.Message = lgetNotificationsListResponse.notificationsListResponse.message
                        lReturnValue.ResponseString = ErrorInfo(Nothing, lgetNotificationsList, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, lgetNotificationsListResponse.notificationsListResponse.message, lgetNotificationsListResponse.notificationsListResponse.trace, pUser)
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Failure
                        ' In bulk mode a Bad Token failure is reported instead of retried. A retry
                        ' would replace the GetToken_ELPL token with one from
                        ' GetClaimsPortalToken_ELPL.
                        If pBulkTransferNotifications = False AndAlso
                        lgetNotificationsListResponse.notificationsListResponse.message = "Bad Token" Then
                            lgetNotificationsList.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            lRetry = True
                        Else
                            lReturnValue.Message = lgetNotificationsListResponse.notificationsListResponse.message
                            lReturnValue.ResponseString = ErrorInfo(Nothing, lgetNotificationsList, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, lgetNotificationsListResponse.notificationsListResponse.message, lgetNotificationsListResponse.notificationsListResponse.trace, pUser)
                        End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lReturnValue
    End Function

    ''' <summary>
    ''' Removes one notification by its GUID. The bulk-mode token and A2ANotification handling are
    ''' the same as in GetNotifications_ELPL.
    ''' </summary>
    Public Function RemoveNotification_ELPL(ByVal pUser As User, ByVal pNotificationGUID As String, ByVal pBulkTransferNotifications As Boolean) As RapidClassResponse
        Dim lReturnValue As New RapidClassResponse
        a2a_ELPL.Url = gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim lremoveNotification As New cManagerCommon.ELPLWSWebReference.removeNotification
        If pBulkTransferNotifications Then
            Dim lToken As ELPLWSWebReference.tokenResponse = GetToken_ELPL(pUser, True).ReturnData
            ' A missing bulk token ends the method with an exception before any service call.
            If lToken Is Nothing Then Throw New Exception("Unable to get a Claims Portal token for user " + pUser.ID)
            lremoveNotification.accessToken = lToken.accessToken
            lremoveNotification.A2ANotification = True
            lremoveNotification.A2ANotificationSpecified = True
        Else
            lremoveNotification.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        End If

        ' The GUID is set after the token is chosen and before the loop, so every retry resends
        ' the same GUID.
        lremoveNotification.notificationGuid = pNotificationGUID
        Dim lRetry As Boolean = True
        While lRetry
            lRetry = False
            Dim lremoveNotificationResponse = a2a_ELPL.removeNotification(lremoveNotification)
            If lremoveNotificationResponse.response.codeSpecified Then
                lReturnValue.ResponseCode = CType(lremoveNotificationResponse.response.code, cManagerCommon.PIPWSWebReference.responseCode)
                Select Case lremoveNotificationResponse.response.code
                    ' Ok leaves ReturnData and Message empty. Success shows only in ResponseCode.
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Ok
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Error
                        lReturnValue.Message = lremoveNotificationResponse.response.message
                        lReturnValue.ResponseString = ErrorInfo(Nothing, lremoveNotification, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, lremoveNotificationResponse.response.message, lremoveNotificationResponse.response.trace, pUser)
                    Case cManagerCommon.ELPLWSWebReference.responseCode.Failure
                        ' As with listing, only the non-bulk mode refreshes the token on "Bad
                        ' Token". A bulk failure falls through to error reporting.
                        If pBulkTransferNotifications = False AndAlso
                        lremoveNotificationResponse.response.message = "Bad Token" Then
                            lremoveNotification.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                            lRetry = True
                        Else
                            lReturnValue.Message = lremoveNotificationResponse.response.message
                            lReturnValue.ResponseString = ErrorInfo(Nothing, lremoveNotification, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, lremoveNotificationResponse.response.message, lremoveNotificationResponse.response.trace, pUser)
                        End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lReturnValue
    End Function

#End Region
End Class
