Imports System.Collections.Generic
Imports System.ServiceModel
Imports System.Xml.XPath
Imports Newtonsoft.Json
Imports RestSharp
Imports NorteVo
Imports System.Data.SqlClient
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports SOLMELIN
Imports Microsoft.VisualBasic.FileIO
Imports MimeKit

Partial Public Class RapidClass


#Region "Claims Portal"



    ''' <summary>
    ''' Downloads one portal attachment for a case and records it. The local file name is built
    ''' before any request is made: "Case ", the case ID, today's short date with "/" turned into
    ''' "-", the short time with ":" removed, then the save name. For example, save name
    ''' "Report.pdf" at 14:30 gives "... 1430 Report.pdf". The call itself is retried only after a
    ''' "Bad Token" failure. On success the method either logs a text note or writes the attachment
    ''' bytes to disk. In both cases it adds a billing entry and a CaseDocument row.
    ''' </summary>
    Public Function GetFile(pUser As User, pCase As SOLMELIN.Case, pDocumentID As String, pSaveFileName As String) As RapidClassResponse
        Dim Response As New RapidClassResponse

        ' Only a non-blank name is passed through FileUtils.MakeValidFileName. A blank name falls
        ' to the default on the next step instead.
        If Not String.IsNullOrWhiteSpace(pSaveFileName) Then
            pSaveFileName = FileUtils.MakeValidFileName(pSaveFileName, 0)
        End If

        Dim FileName As String = ""
        Dim FullFilePath As String = ""

        If String.IsNullOrWhiteSpace(pSaveFileName) Then pSaveFileName = "Claims Portal Note"

        ' The date and time separators are stripped because "/" and ":" cannot appear in a Windows
        ' file name. The short date and time formats follow the current culture, so other
        ' separators are left in place.
        FileName = "Case " & pCase.ID.ToString & " " & Today.ToShortDateString.Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "") & " " & pSaveFileName
        FullFilePath = pCase.Dir & "\" & FileName
        Dim FileNo As Integer

        ' Probes for the first free name by inserting a counter in brackets in place of the space
        ' before the save name. For example, if "... 1430 Report.pdf" exists, the next probe is
        ' "... 1430(1) Report.pdf", then "(2)", and so on. The date and time are re-read on each
        ' pass, so a minute boundary crossed during the loop changes the stamp too.
        While System.IO.File.Exists(FullFilePath)
            FileNo = FileNo + 1
            FileName = "Case " & pCase.ID.ToString & " " & Today.ToShortDateString.Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "") & "(" & FileNo.ToString & ") " & pSaveFileName
            FullFilePath = pCase.Dir & "\" & FileName
        End While


        ' a2a's Url and Timeout are reassigned on every call. Each request therefore uses the
        ' current gRapidURL_a2a value and this timeout, whatever a2a held before.
        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim Params As New PIPWSWebReference.getAttachment

        ' False asks GetClaimsPortalToken for its normal token. The retry branch below passes True
        ' after the portal rejects the token.
        Params.accessToken = GetClaimsPortalToken(pUser, False)
        Params.attachmentGuid = pDocumentID

        Dim Retry As Boolean = True

        ' Retry is cleared at the top of each pass. Only the "Bad Token" failure sets it again, so
        ' every other outcome, including Ok and Error, leaves the loop after one request.
        Do While Retry = True
            Retry = False
            Dim Resp As PIPWSWebReference.getAttachmentResponse = a2a.getAttachment(Params)


            ' When the response carries no code, nothing has been written to Response and an
            ' exception is thrown instead. The caller gets no partial RapidClassResponse in that
            ' case.
            If Resp.attachmentResponse.codeSpecified Then
                Response.ResponseCode = Resp.attachmentResponse.code

                Select Case Resp.attachmentResponse.code
                    Case PIPWSWebReference.responseCode.Ok

                        ' An attachment with no file name is treated as a note. No file is written
                        ' for it, and only its title, description, owner and date are recorded.
                        If Resp.attachmentResponse.attachment.dataAttachmentFileName = Nothing OrElse Resp.attachmentResponse.attachment.dataAttachmentFileName.Trim = "" Then  'This is a note
                            ' This billing entry has equal start and end times and zero units,
                            ' quantity and unit cost. It records the download against the case,
                            ' branch and fee earner (the calling user) with the case's status and
                            ' fixed-fee flag at that moment.
                            Dim NoteBill As New Billing
                            With NoteBill
                                .ID = 0
                                .StartTime = Date.Now
                                .EndTime = .StartTime
                                .CaseID = pCase.ID
                                .FeeEarnerID = pUser.ID
                                .Narrative = "Claims Portal Note Downloaded: " & Resp.attachmentResponse.attachment.dataAttachmentDesc & Environment.NewLine & "Attachedment Owner: " & Resp.attachmentResponse.attachment.dataAttachmentOwner & " Attachment Date: " & Resp.attachmentResponse.attachment.dataAttachmentDate
                                .FileName = ""
                                .NoOfUnits = 0
                                .Quantity = 0.0
                                .UnitCost = 0.0
                                .TypeofEntry = "C"
                                .BranchID = pCase.BranchID
                                .CaseStatusAtTime = pCase.Status
                                .FixedFeeEntry = pCase.FixedFeeCase
                                .NonChargeable = False
                                .UnitType = "U"

                                ' AddUpdate also receives the shared connection and the global
                                ' minutes-per-unit, VAT rates and linked-transaction settings.
                                ' Billing rows written here therefore follow the same global
                                ' configuration as other billing entries.
                                .AddUpdate(gConn, pUser.ID, pCase.ClientID, , , gMinutesPerUnit, , , gVATRates, gCreateLinkedFinancialTransaction)
                            End With

                            ' The note line starts with the day, abbreviated month and two-digit
                            ' year, then the 24-hour time and the user ID in brackets. The note
                            ' title and description follow, each ending in a new line.
                            pCase.AppendCaseNotes(gConn, Now.ToString("ddMMMyy") & Now.ToString(" HH:mm") & " (" & pUser.ID & ") " & "Claims Portal Note Downloaded: " & Resp.attachmentResponse.attachment.dataAttachmentTitle & Environment.NewLine & Resp.attachmentResponse.attachment.dataAttachmentDesc & Environment.NewLine)

                            ' The portal's attachment GUID becomes the DocumentID that
                            ' AddUpdateByDocumentID works from. Type "Note" and an empty Filename
                            ' mark that no local file exists for this record.
                            Dim ClaimsDocument As New CaseDocument()
                            With ClaimsDocument
                                .CaseID = pCase.ID
                                .DocumentID = Resp.attachmentResponse.attachment.dataAttachmentGuid
                                .Title = Resp.attachmentResponse.attachment.dataAttachmentTitle
                                .Description = Resp.attachmentResponse.attachment.dataAttachmentDesc
                                .LastUpdatedUser = pUser.ID
                                .Status = "Downloaded"
                                .Type = "Note"
                                .SubType = ""
                                .Filename = ""
                                .Selected = False
                            End With
                            ClaimsDocument.AddUpdateByDocumentID(gConn)

                        Else

                            ' dataAttachmentFileZip is written to disk byte for byte, with no
                            ' unpacking. The stored file holds exactly what the portal returned.
                            Dim Data As Byte() = Resp.attachmentResponse.attachment.dataAttachmentFileZip

                            ' FileMode.Create creates the file or truncates an existing one. The
                            ' name was free when the probe loop ran, and the Using block closes
                            ' the stream even if Write throws.
                            Using Output As New FileStream(FullFilePath, FileMode.Create)
                                Output.Write(Data, 0, Data.Length)
                            End Using


                            Dim Bill As New Billing
                            With Bill
                                .ID = 0
                                .StartTime = Date.Now
                                .EndTime = .StartTime
                                .CaseID = pCase.ID
                                .FeeEarnerID = pUser.ID
                                ' The narrative puts the sanitised save name directly in front of
                                ' the portal title with no separator. It then adds the owner and
                                ' date on a second line.
                                .Narrative = "File " & pSaveFileName & Resp.attachmentResponse.attachment.dataAttachmentTitle & " Downloaded " & Environment.NewLine & "Attachedment Owner: " & Resp.attachmentResponse.attachment.dataAttachmentOwner & " Attachment Date: " & Resp.attachmentResponse.attachment.dataAttachmentDate
                                If FileName = Nothing Then
                                    ' Removing the directory length plus one strips the case
                                    ' directory and the following backslash, leaving just the file
                                    ' name. For example, a Dir of "D:\X" (length 4) removes the
                                    ' first 5 characters of "D:\X\Case ...".
                                    .FileName = FullFilePath.Remove(0, pCase.Dir.Length + 1)
                                Else
                                    .FileName = FileName
                                End If

                                .NoOfUnits = 0
                                .Quantity = 0.0
                                .UnitCost = 0.0
                                .TypeofEntry = "C"
                                .BranchID = pCase.BranchID
                                .CaseStatusAtTime = pCase.Status
                                .FixedFeeEntry = pCase.FixedFeeCase
                                .NonChargeable = False
                                .UnitType = "U"

                                .AddUpdate(gConn, pUser.ID, pCase.ClientID, , , gMinutesPerUnit, , , gVATRates, gCreateLinkedFinancialTransaction)
                            End With

                            ' Same record as the note branch, but typed "Attachment" and pointing
                            ' at the file just written. The record lets the case's document list
                            ' link back to the portal GUID.
                            Dim ClaimsDocument As New CaseDocument()
                            With ClaimsDocument
                                .CaseID = pCase.ID
                                .DocumentID = Resp.attachmentResponse.attachment.dataAttachmentGuid
                                .Title = Resp.attachmentResponse.attachment.dataAttachmentTitle
                                .Description = Resp.attachmentResponse.attachment.dataAttachmentDesc
                                .LastUpdatedUser = pUser.ID
                                .Status = "Downloaded"
                                .Type = "Attachment"
                                .SubType = ""
                                If FileName = Nothing Then
                                    .Filename = FullFilePath.Remove(0, pCase.Dir.Length + 1)
                                Else
                                    .Filename = FileName
                                End If
                                .Selected = False
                            End With
                            ClaimsDocument.AddUpdateByDocumentID(gConn)
                        End If

                        ' ReturnData receives the generated file name string in both the note and
                        ' the file branches.
                        Response.ReturnData = FileName
                    Case PIPWSWebReference.responseCode.Error
                        Response.Message = Resp.attachmentResponse.message
                        ' ErrorInfo is given the name of the current method, read from the top
                        ' stack frame. Each method's error text therefore names where it was
                        ' raised without a hard-coded string.
                        Response.ResponseString = ErrorInfo(pCase, Params, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Resp.attachmentResponse.message, Resp.attachmentResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        ' Only the exact message "Bad Token" triggers a token refresh. Any other
                        ' failure message is reported the same way as an Error response.
                        If Resp.attachmentResponse.message = "Bad Token" Then
                            ' True forces GetClaimsPortalToken to supply a fresh token. The new
                            ' token is stored in Params, so the retried request carries it.
                            Params.accessToken = GetClaimsPortalToken(pUser, True)
                            Retry = True
                        Else
                            Response.Message = Resp.attachmentResponse.message
                            Response.ResponseString = ErrorInfo(pCase, Params, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Resp.attachmentResponse.message, Resp.attachmentResponse.trace, pUser)
                        End If
                End Select


            Else
                Throw New Exception("Some Serious Error Occurred")
            End If

        Loop

        Return Response

    End Function


    ''' <summary>
    ''' Fetches the printable document list for an application and downloads each entry in turn.
    ''' Each entry's portal file name is used as the save name, so every file lands in the case
    ''' directory with the usual case and time prefix.
    ''' </summary>
    Private Sub DownloadClaimsForms(pUser As User, pCase As SOLMELIN.Case, pApplicationID As String)

        Dim Response As RapidClassResponse
        Response = GetDocumentList(pUser, pCase, pApplicationID)
        ' Any non-Ok code from the list call, whether Error or a non-token Failure, is turned into
        ' an exception. The exception text joins the portal message and the ErrorInfo detail.
        If Response.ResponseCode <> PIPWSWebReference.responseCode.Ok Then
            Throw New Exception(Response.Message & " : " & Response.ResponseString)
        End If

        ' An Ok response can still carry Nothing here when the portal returned no list. The
        ' Nothing check below turns that case into no downloads rather than an error.
        Dim DocumentList() As PIPWSWebReference.attachment = Response.ReturnData

        If DocumentList IsNot Nothing Then
            For Each Doc As PIPWSWebReference.attachment In DocumentList
                DownloadDocument(pUser, pCase, Doc.dataAttachmentGuid, Doc.dataAttachmentFileName)
            Next

        End If
    End Sub

    ''' <summary>
    ''' Asks the portal for the printable documents of one application ID, using the same token and
    ''' "Bad Token" retry pattern as the other calls. On Ok, ReturnData holds the attachment array
    ''' exactly as received.
    ''' </summary>
    Public Function GetDocumentList(pUser As User, pCase As SOLMELIN.Case, pApplicationID As String) As RapidClassResponse
        Dim Response As New RapidClassResponse

        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim Params As New PIPWSWebReference.getPrintableDocumentsList

        Params.accessToken = GetClaimsPortalToken(pUser, False)
        Params.applicationId = pApplicationID

        Dim Retry As Boolean = True

        Do While Retry = True
            Retry = False
            Dim Resp As PIPWSWebReference.getPrintableDocumentsListResponse = a2a.getPrintableDocumentsList(Params)


            If Resp.attachmentsListResponse.codeSpecified Then
                Response.ResponseCode = Resp.attachmentsListResponse.code

                Select Case Resp.attachmentsListResponse.code
                    Case PIPWSWebReference.responseCode.Ok
                        Response.ReturnData = Resp.attachmentsListResponse.attachemntsList
                        ' An empty result keeps ResponseCode Ok and ReturnData Nothing but sets
                        ' Message to "No Documents". Callers must test ReturnData rather than the
                        ' code to detect it.
                        If Resp.attachmentsListResponse.attachemntsList Is Nothing Then
                            Response.Message = "No Documents"
                        End If
                    Case PIPWSWebReference.responseCode.Error
                        Response.Message = Resp.attachmentsListResponse.message
                        Response.ResponseString = ErrorInfo(pCase, Params, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Resp.attachmentsListResponse.message, Resp.attachmentsListResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        If Resp.attachmentsListResponse.message = "Bad Token" Then
                            Params.accessToken = GetClaimsPortalToken(pUser, True)
                            Retry = True
                        Else
                            Response.Message = Resp.attachmentsListResponse.message
                            Response.ResponseString = ErrorInfo(pCase, Params, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Resp.attachmentsListResponse.message, Resp.attachmentsListResponse.trace, pUser)
                        End If

                End Select


            Else
                Throw New Exception("Some Serious Error Occurred")
            End If

        Loop

        Return Response

    End Function

    ''' <summary>
    ''' Downloads one printable document by ID into the case directory. It uses the same
    ''' collision-free naming and retry loop as GetFile, but with no note branch. On Ok the bytes
    ''' are always written and recorded as type "Document".
    ''' </summary>
    Public Function DownloadDocument(pUser As User, pCase As SOLMELIN.Case, pDocumentID As String, pSaveFileName As String) As RapidClassResponse
        Dim Response As New RapidClassResponse

        ' Unlike GetFile, the name is sanitised unconditionally and there is no default for a
        ' blank name. A blank save name yields a file name that ends in the time stamp and a
        ' trailing space.
        pSaveFileName = FileUtils.MakeValidFileName(pSaveFileName, 0)
        Dim FileName As String = "Case " & pCase.ID.ToString & " " & Today.ToShortDateString.Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "") & " " & pSaveFileName

        Dim FullFilePath As String = pCase.Dir & "\" & FileName

        Dim FileNo As Integer
        ' Same probe as in GetFile. Each clash adds "(n) " in place of the space before the save
        ' name until no file exists at that path.
        While System.IO.File.Exists(FullFilePath)
            FileNo = FileNo + 1
            FileName = "Case " & pCase.ID.ToString & " " & Today.ToShortDateString.Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "") & "(" & FileNo.ToString & ") " & pSaveFileName
            FullFilePath = pCase.Dir & "\" & FileName
        End While


        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim Params As New PIPWSWebReference.getPrintableDocument

        Params.accessToken = GetClaimsPortalToken(pUser, False)
        Params.printableDocumentId = pDocumentID

        Dim Retry As Boolean = True

        Do While Retry = True
            Retry = False
            Dim Resp As PIPWSWebReference.getPrintableDocumentResponse = a2a.getPrintableDocument(Params)


            If Resp.attachmentResponse.codeSpecified Then
                Response.ResponseCode = Resp.attachmentResponse.code

                Select Case Resp.attachmentResponse.code
                    Case PIPWSWebReference.responseCode.Ok

                        ' The whole payload is written as one block. If the portal sends an empty
                        ' array, an empty file is still created and the billing and document rows
                        ' are still added.
                        Dim Data As Byte() = Resp.attachmentResponse.attachment.dataAttachmentFileZip

                        Using Output As New FileStream(FullFilePath, FileMode.Create)
                            Output.Write(Data, 0, Data.Length)
                        End Using

                        Dim Bill As New Billing
                        With Bill
                            .ID = 0
                            .StartTime = Date.Now
                            .EndTime = .StartTime
                            .CaseID = pCase.ID
                            .FeeEarnerID = pUser.ID
                            ' This narrative holds only the sanitised save name, without the
                            ' portal title, owner or date used in GetFile.
                            .Narrative = "File " & pSaveFileName & " Downloaded "
                            ' Stripping the directory and separator leaves the same value as
                            ' FileName. The billing entry and the document row therefore refer to
                            ' the file by name only, relative to pCase.Dir.
                            .FileName = FullFilePath.Remove(0, pCase.Dir.Length + 1)
                            .NoOfUnits = 0
                            .Quantity = 0.0
                            .UnitCost = 0.0
                            .TypeofEntry = "C"
                            .BranchID = pCase.BranchID
                            .CaseStatusAtTime = pCase.Status
                            .FixedFeeEntry = pCase.FixedFeeCase
                            .NonChargeable = False
                            .UnitType = "U"

                            .AddUpdate(gConn, pUser.ID, pCase.ClientID, , , gMinutesPerUnit, , , gVATRates, gCreateLinkedFinancialTransaction)
                        End With

                        Dim ClaimsDocument As New CaseDocument()
                        With ClaimsDocument
                            .CaseID = pCase.ID
                            .DocumentID = Resp.attachmentResponse.attachment.dataAttachmentGuid
                            .Title = Resp.attachmentResponse.attachment.dataAttachmentTitle
                            .Description = Resp.attachmentResponse.attachment.dataAttachmentDesc
                            .LastUpdatedUser = pUser.ID
                            .Status = "Downloaded"
                            .Type = "Document"
                            .SubType = ""
                            .Filename = FullFilePath.Remove(0, pCase.Dir.Length + 1)
                            .Selected = False
                        End With
                        ' Recorded with type "Document", which lets these printable documents be
                        ' told apart from the "Attachment" and "Note" rows that GetFile creates.
                        ClaimsDocument.AddUpdateByDocumentID(gConn)
                        ' ReturnData receives the final, collision-free file name, including any
                        ' "(n)" counter, so the caller can locate the saved file.
                        Response.ReturnData = FileName
                    Case PIPWSWebReference.responseCode.Error
                        Response.Message = Resp.attachmentResponse.message
                        Response.ResponseString = ErrorInfo(pCase, Params, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Resp.attachmentResponse.message, Resp.attachmentResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        If Resp.attachmentResponse.message = "Bad Token" Then
                            Params.accessToken = GetClaimsPortalToken(pUser, True)
                            Retry = True
                        Else
                            Response.Message = Resp.attachmentResponse.message
                            Response.ResponseString = ErrorInfo(pCase, Params, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Resp.attachmentResponse.message, Resp.attachmentResponse.trace, pUser)
                        End If
                End Select


            Else
                Throw New Exception("Some Serious Error Occurred")
            End If

        Loop

        Return Response

    End Function


    ''' <summary>
    ''' Reads the portal status of one claim by application ID. No case is involved, so ErrorInfo
    ''' receives Nothing in place of a case on both error paths.
    ''' </summary>
    Public Function GetClaimsStatus(pUser As User, pApplicationID As String) As RapidClassResponse
        Dim Response As New RapidClassResponse

        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim Params As New PIPWSWebReference.getClaimsStatus

        Params.accessToken = GetClaimsPortalToken(pUser, False)
        Params.applicationId = pApplicationID

        Dim Retry As Boolean = True

        Do While Retry = True
            Retry = False
            Dim Resp As PIPWSWebReference.getClaimsStatusResponse = a2a.getClaimsStatus(Params)


            If Resp.claimInfo2Response.codeSpecified Then
                Response.ResponseCode = Resp.claimInfo2Response.code

                Select Case Resp.claimInfo2Response.code
                    Case PIPWSWebReference.responseCode.Ok
                        ' ReturnData holds the portal's claimInfo object unchanged. The GDPR
                        ' deletion flag is copied separately onto the response's GRPRClaimDeleted
                        ' member.
                        Response.ReturnData = Resp.claimInfo2Response.claimInfo
                        Response.GRPRClaimDeleted = Resp.claimInfo2Response.gdprClaimDeleted
                    Case PIPWSWebReference.responseCode.Error
                        Response.Message = Resp.claimInfo2Response.message
                        Response.ResponseString = ErrorInfo(Nothing, Params, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Resp.claimInfo2Response.message, Resp.claimInfo2Response.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        If Resp.claimInfo2Response.message = "Bad Token" Then
                            Params.accessToken = GetClaimsPortalToken(pUser, True)
                            Retry = True
                        Else
                            Response.Message = Resp.claimInfo2Response.message
                            Response.ResponseString = ErrorInfo(Nothing, Params, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Resp.claimInfo2Response.message, Resp.claimInfo2Response.trace, pUser)
                        End If
                End Select


            Else
                Throw New Exception("Some Serious Error Occurred")
            End If

        Loop

        Return Response

    End Function


    ''' <summary>
    ''' Searches the portal's claims. When no criteria are given, every text filter is empty and
    ''' results are sorted by application ID in ascending order. Otherwise the caller's criteria
    ''' object is sent exactly as given.
    ''' </summary>
    Public Function SearchClaims(pUser As User, pSearchCriteria As PIPWSWebReference.searchClaimCriteria) As RapidClassResponse
        Dim Response As New RapidClassResponse

        Dim SearchCriteria As New PIPWSWebReference.searchClaimCriteria

        ' The default criteria set each text field to an empty string rather than leaving it
        ' Nothing, along with an explicit sort field and order.
        If pSearchCriteria Is Nothing Then
            SearchCriteria.applicationId = ""
            SearchCriteria.branchPath = ""
            SearchCriteria.CMReferenceNumber = ""
            SearchCriteria.CRReferenceNumber = ""
            SearchCriteria.phaseCacheId = ""
            SearchCriteria.sortField = PIPWSWebReference.sortField.ApplicationId
            SearchCriteria.sortOrder = PIPWSWebReference.sortOrder.Asc
        Else
            SearchCriteria = pSearchCriteria
        End If

        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim Params As New PIPWSWebReference.searchClaims

        Params.accessToken = GetClaimsPortalToken(pUser, False)
        Params.searchClaimCriteria = SearchCriteria

        Dim Retry As Boolean = True

        Do While Retry = True
            Retry = False
            Dim Resp As PIPWSWebReference.searchClaimsResponse = a2a.searchClaims(Params)


            If Resp.claimInfosListResponse.codeSpecified Then
                Response.ResponseCode = Resp.claimInfosListResponse.code

                Select Case Resp.claimInfosListResponse.code
                    Case PIPWSWebReference.responseCode.Ok
                        Response.ReturnData = Resp.claimInfosListResponse.claimsList
                        ' As with the document list, an empty result keeps ResponseCode Ok with
                        ' ReturnData Nothing. Message is then set to "No Claims".
                        If Resp.claimInfosListResponse.claimsList Is Nothing Then
                            Response.Message = "No Claims"
                        End If
                    Case PIPWSWebReference.responseCode.Error
                        Response.Message = Resp.claimInfosListResponse.message
                        Response.ResponseString = ErrorInfo(Nothing, Params, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Resp.claimInfosListResponse.message, Resp.claimInfosListResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        If Resp.claimInfosListResponse.message = "Bad Token" Then
                            Params.accessToken = GetClaimsPortalToken(pUser, True)
                            Retry = True
                        Else
                            Response.Message = Resp.claimInfosListResponse.message
                            Response.ResponseString = ErrorInfo(Nothing, Params, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Resp.claimInfosListResponse.message, Resp.claimInfosListResponse.trace, pUser)
                        End If

                End Select


            Else
                Throw New Exception("Some Serious Error Occurred")
            End If

        Loop

        Return Response

    End Function

    ''' <summary>
    ''' Fetches the claims list for the user's token. Only the token is placed in the request, and
    ''' pCase is used solely for ErrorInfo when the call fails.
    ''' </summary>
    Public Function GetClaimsList(pUser As User, pCase As SOLMELIN.Case, pApplicationID As String) As RapidClassResponse
        Dim Response As New RapidClassResponse

        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim Params As New PIPWSWebReference.getClaimsList

        Params.accessToken = GetClaimsPortalToken(pUser, False)

        Dim Retry As Boolean = True

        Do While Retry = True
            Retry = False
            Dim Resp As PIPWSWebReference.getClaimsListResponse = a2a.getClaimsList(Params)


            If Resp.claimsListResponse.codeSpecified Then
                Response.ResponseCode = Resp.claimsListResponse.code

                Select Case Resp.claimsListResponse.code
                    Case PIPWSWebReference.responseCode.Ok
                        Response.ReturnData = Resp.claimsListResponse.claimsList
                        If Resp.claimsListResponse.claimsList Is Nothing Then
                            Response.Message = "No Claims"
                        End If
                    Case PIPWSWebReference.responseCode.Error
                        Response.Message = Resp.claimsListResponse.message
                        Response.ResponseString = ErrorInfo(pCase, Params, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Resp.claimsListResponse.message, Resp.claimsListResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        If Resp.claimsListResponse.message = "Bad Token" Then
                            Params.accessToken = GetClaimsPortalToken(pUser, True)
                            Retry = True
                        Else
                            Response.Message = Resp.claimsListResponse.message
                            Response.ResponseString = ErrorInfo(pCase, Params, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Resp.claimsListResponse.message, Resp.claimsListResponse.trace, pUser)
                        End If

                End Select


            Else
                Throw New Exception("Some Serious Error Occurred")
            End If

        Loop

        Return Response

    End Function


    ''' <summary>
    ''' Fetches one claim and returns it as a parsed XmlDocument. The portal sends the claim as a
    ''' string value, which is loaded before being handed back in ReturnData.
    ''' </summary>
    Public Function GetClaim(pUser As User, pApplicationID As String) As RapidClassResponse
        Dim Response As New RapidClassResponse

        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim Params As New PIPWSWebReference.getClaim

        Params.accessToken = GetClaimsPortalToken(pUser, False)
        Params.applicationId = pApplicationID

        Dim Retry As Boolean = True

        Do While Retry = True
            Retry = False
            Dim Resp As PIPWSWebReference.getClaimResponse = a2a.getClaim(Params)


            If Resp.stringResponse.codeSpecified Then
                Response.ResponseCode = Resp.stringResponse.code

                Select Case Resp.stringResponse.code
                    Case PIPWSWebReference.responseCode.Ok
                        Dim Doc As New XmlDocument
                        ' LoadXml throws an XmlException on malformed or empty text. That
                        ' exception leaves this method at once, so the caller gets no
                        ' RapidClassResponse for it.
                        Doc.LoadXml(Resp.stringResponse.value)
                        Response.ReturnData = Doc

                    Case PIPWSWebReference.responseCode.Error
                        Response.Message = Resp.stringResponse.message
                        Response.ResponseString = ErrorInfo(Nothing, Params, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Resp.stringResponse.message, Resp.stringResponse.trace, pUser)
                    Case PIPWSWebReference.responseCode.Failure
                        If Resp.stringResponse.message = "Bad Token" Then
                            Params.accessToken = GetClaimsPortalToken(pUser, True)
                            Retry = True
                        Else
                            Response.Message = Resp.stringResponse.message
                            Response.ResponseString = ErrorInfo(Nothing, Params, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Resp.stringResponse.message, Resp.stringResponse.trace, pUser)
                        End If

                End Select


            Else
                Throw New Exception("Some Serious Error Occurred")
            End If

        Loop

        Return Response

    End Function


    ''' <summary>
    ''' Fetches the notifications list in one of two modes. In bulk-transfer mode the token comes
    ''' from GetToken and the request is flagged as an A2A notification. Otherwise the usual claims
    ''' portal token is used, and a "Bad Token" failure can be retried.
    ''' </summary>
    Public Function GetNotifications(pUser As User, pBulkTransferNotifications As Boolean) As RapidClassResponse

        Dim Response As New RapidClassResponse

        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim Params As New PIPWSWebReference.getNotificationsList

        If pBulkTransferNotifications Then
            ' GetToken's ReturnData must be a tokenResponse. When it is Nothing the call stops at
            ' once with an exception naming the user ID, before any portal request is made.
            Dim TokenResp As PIPWSWebReference.tokenResponse = GetToken(pUser, True).ReturnData
            If TokenResp Is Nothing Then Throw New Exception("Unable to get a Portal token for user " & pUser.ID)
            Params.accessToken = TokenResp.accessToken
            ' The serialiser only sends an optional value type such as A2ANotification when its
            ' matching Specified flag is True. Setting the value alone would leave it out of the
            ' request.
            Params.A2ANotification = True
            Params.A2ANotificationSpecified = True
        Else
            Params.accessToken = GetClaimsPortalToken(pUser, False)
        End If

        Dim Retry As Boolean = True

        Do While Retry = True

            Retry = False

            Dim Resp As PIPWSWebReference.getNotificationsListResponse = a2a.getNotificationsList(Params)

            If Resp.notificationsListResponse.codeSpecified Then

                Response.ResponseCode = Resp.notificationsListResponse.code

                Select Case Resp.notificationsListResponse.code
                    Case PIPWSWebReference.responseCode.Ok

                        ' ReturnData is the notifications list as received. Unlike the document
                        ' and claim lists, no message is set when it comes back Nothing.
                        Response.ReturnData = Resp.notificationsListResponse.notificationsList

                    Case PIPWSWebReference.responseCode.Error

                        Response.Message = Resp.notificationsListResponse.message
                        Response.ResponseString = ErrorInfo(Nothing, Params, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Resp.notificationsListResponse.message, Resp.notificationsListResponse.trace, pUser)

                    Case PIPWSWebReference.responseCode.Failure

                        ' In bulk mode a "Bad Token" failure is not retried, because the refresh
                        ' path only yields a claims portal token. The failure is recorded like any
                        ' other.
                        If pBulkTransferNotifications = False AndAlso Resp.notificationsListResponse.message = "Bad Token" Then
                            Params.accessToken = GetClaimsPortalToken(pUser, True)
                            Retry = True
                        Else
                            Response.Message = Resp.notificationsListResponse.message
                            Response.ResponseString = ErrorInfo(Nothing, Params, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Resp.notificationsListResponse.message, Resp.notificationsListResponse.trace, pUser)
                        End If

                End Select

            Else

                Throw New Exception("Some Serious Error Occurred")

            End If

        Loop

        Return Response

    End Function


    ''' <summary>
    ''' Removes one notification by GUID. It uses the same token choice as GetNotifications: the
    ''' GetToken token plus the A2A flag in bulk-transfer mode, or the claims portal token with "Bad
    ''' Token" retry otherwise.
    ''' </summary>
    Public Function RemoveNotification(pUser As User, pNotificationGUID As String, pBulkTransferNotifications As Boolean) As RapidClassResponse

        Dim Response As New RapidClassResponse

        a2a.Url = gRapidURL_a2a
        a2a.Timeout = 120000

        Dim Params As New PIPWSWebReference.removeNotification

        If pBulkTransferNotifications Then
            Dim TokenResp As PIPWSWebReference.tokenResponse = GetToken(pUser, True).ReturnData
            ' As in GetNotifications, a missing bulk token stops the call with an exception before
            ' the removal request is built further or sent.
            If TokenResp Is Nothing Then Throw New Exception("Unable to get a Portal token for user " & pUser.ID)
            Params.accessToken = TokenResp.accessToken
            Params.A2ANotification = True
            Params.A2ANotificationSpecified = True
        Else
            Params.accessToken = GetClaimsPortalToken(pUser, False)
        End If

        ' The GUID is set after the token so that both modes send the same notification
        ' identifier.
        Params.notificationGuid = pNotificationGUID

        Dim Retry As Boolean = True

        Do While Retry = True

            Retry = False

            Dim Resp As PIPWSWebReference.removeNotificationResponse = a2a.removeNotification(Params)

            If Resp.response.codeSpecified Then

                Response.ResponseCode = Resp.response.code

                Select Case Resp.response.code
                    ' On Ok nothing further is set. Callers learn of success from ResponseCode
                    ' alone, and ReturnData and Message stay at their defaults.
                    Case PIPWSWebReference.responseCode.Ok

                    Case PIPWSWebReference.responseCode.Error

                        Response.Message = Resp.response.message
                        Response.ResponseString = ErrorInfo(Nothing, Params, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Resp.response.message, Resp.response.trace, pUser)

                    Case PIPWSWebReference.responseCode.Failure

                        ' A stale token is refreshed and retried only outside bulk mode. In bulk
                        ' mode the failure message and ErrorInfo detail are returned to the caller
                        ' unchanged.
                        If pBulkTransferNotifications = False AndAlso Resp.response.message = "Bad Token" Then
                            Params.accessToken = GetClaimsPortalToken(pUser, True)
                            Retry = True
                        Else
                            Response.Message = Resp.response.message
                            Response.ResponseString = ErrorInfo(Nothing, Params, New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name, Resp.response.message, Resp.response.trace, pUser)
                        End If

                End Select

            Else

                Throw New Exception("Some Serious Error Occurred")

            End If

        Loop

        Return Response

    End Function

#End Region


End Class
