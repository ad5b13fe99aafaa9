' Exchanges files and notes for a claim with the ELPL claims-portal web service through the shared
' a2a_ELPL client. Each successful exchange is recorded locally as a zero-value billing entry and
' a case document row, and notes also get a line in the case notes. Every public method sets the
' client URL and a two-minute timeout, fetches an access token and sends one request. It then
' loops only while the service answers Failure with the message "Bad Token", refreshing the token
' each time. Service response codes are cast onto the PIP web-reference enum, and ELPL claim and
' attachment objects are copied into PIP types, so callers deal with one set of types.
Imports System.IO
Imports System.Drawing.Imaging
Imports RestSharp
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.Net.Mime.MediaTypeNames
Imports System.Diagnostics.Eventing
Imports System.Security.Cryptography.X509Certificates
Imports Newtonsoft.Json
Imports cManagerCommon.PIPWSWebReference
Imports System.Data.SqlClient
Imports SOLMELIN
Imports NorteVo.PropertyHandler

Partial Public Class RapidClass

    ''' <summary>
    ''' Resubmits a rejected claim by rebuilding the full claim XML from the case's parties,
    ''' vehicles, insurance and funding objects and sending it under the case's existing portal ids.
    ''' On success it returns the new ids through the ByRef parameters and then tries to download
    ''' the claim forms. The ByRef outputs are only assigned when the service answers Ok, so callers
    ''' should check ResponseCode before using them.
    ''' </summary>
    Public Function ResendRejectedClaim_ELPL(pUser As User, pCase As [Case], pClient As Client, pDefendant As ThirdParty,
                                             pDefInsurance As Insurance, pDVehicle As CaseVehicle, pOtherPartiesDetails As List(Of ThirdParty),
                                             pOtherPartiesInsurance As List(Of Insurance), pOtherPartiesVehicle As List(Of CaseVehicle),
                                             pClientInsurance As Insurance, pCVehicle As CaseVehicle, pAltVeh As AltVeh, pAccident As Accident, pPoliceDetails As PoliceDetails, pCaseBus As CaseBus,
                                             pCaseFunding As CaseFunding, pFundingInsCo As Insurance, pFundingMemberOrg As Insurance,
                                             ByRef pnewApplicationId As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGuid As String) As RapidClassResponse


        Dim lRapidClassResponse As New RapidClassResponse
        a2a_ELPL.Url = gRapidURL_elpl
        ' Timeout is in milliseconds, so 120000 gives the service two minutes per call.
        a2a_ELPL.Timeout = 120000
        Dim lresendRejectedClaim As New cManagerCommon.ELPLWSWebReference.resendRejectedClaim

        ' False asks for a token without forcing a refresh; True is passed only after the portal
        ' has rejected the current token.
        lresendRejectedClaim.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        lresendRejectedClaim.claimData = New ELPLWSWebReference.claimData
        ' AlternativeID packs both portal ids: characters 0 to 15 are the application id and
        ' everything from index 18 on is the activity engine GUID, so the two characters at 16 and
        ' 17 are skipped. An AlternativeID shorter than 18 characters makes Substring throw before
        ' any request is sent.
        lresendRejectedClaim.claimData.applicationId = pCase.AlternativeID.Substring(0, 16)
        lresendRejectedClaim.claimData.activityEngineGuid = pCase.AlternativeID.Substring(18)
        ' RapidXMLClass only holds the claim objects, and CreateClaimXML builds the XML from
        ' whatever has been assigned, so every property must be set before that call.
        Dim lRapidXMLClass As New RapidXMLClass
        lRapidXMLClass.pCase = pCase
        lRapidXMLClass.pClient = pClient
        lRapidXMLClass.pDefendant = pDefendant
        lRapidXMLClass.pDefInsurance = pDefInsurance
        lRapidXMLClass.pDVehicle = pDVehicle
        lRapidXMLClass.pOtherPartiesDetails = pOtherPartiesDetails
        lRapidXMLClass.pOtherPartiesInsurance = pOtherPartiesInsurance
        lRapidXMLClass.pOtherPartiesVehicle = pOtherPartiesVehicle
        lRapidXMLClass.pClientInsurance = pClientInsurance
        lRapidXMLClass.pCVehicle = pCVehicle
        lRapidXMLClass.pAltVeh = pAltVeh
        lRapidXMLClass.pAccident = pAccident
        lRapidXMLClass.pPoliceDetails = pPoliceDetails
        lRapidXMLClass.pCaseBus = pCaseBus
        lRapidXMLClass.pCaseFunding = pCaseFunding
        lRapidXMLClass.pFundingInsCo = pFundingInsCo
        lRapidXMLClass.pFundingMemberOrg = pFundingMemberOrg
        lresendRejectedClaim.claimXML = lRapidXMLClass.CreateClaimXML

        Dim lresendRejectedClaimResponse As cManagerCommon.ELPLWSWebReference.resendRejectedClaimResponse
        ' Starts True so the body runs at least once. Each pass clears it and only the Bad Token
        ' branch sets it again, so there is no limit on retries if the portal keeps rejecting
        ' fresh tokens.
        Dim lGetNewToken As Boolean = True
        While lGetNewToken
            lGetNewToken = False
            lresendRejectedClaimResponse = a2a_ELPL.resendRejectedClaim(lresendRejectedClaim)
            ' A response with no code is treated as unusable and raises an exception instead of
            ' returning a RapidClassResponse.
            If lresendRejectedClaimResponse.claimInfoResponse.codeSpecified Then
                ' The ELPL code is cast to the PIP enum by numeric value. This keeps callers on
                ' one enum but depends on both enums giving Ok, Error and Failure the same
                ' underlying values.
                lRapidClassResponse.ResponseCode = CType(lresendRejectedClaimResponse.claimInfoResponse.code, PIPWSWebReference.responseCode)
                Select Case lresendRejectedClaimResponse.claimInfoResponse.code
                Case ELPLWSWebReference.responseCode.Ok
                    ' Message is appended to rather than replaced, so the four id lines build up
                    ' one summary with a line break after each.
                    lRapidClassResponse.Message &= "ClaimID: " & lresendRejectedClaimResponse.claimInfoResponse.claimInfo.applicationId & Environment.NewLine
                    lRapidClassResponse.Message &= "ActivityEngineGuid: " & lresendRejectedClaimResponse.claimInfoResponse.claimInfo.activityEngineGuid & Environment.NewLine
                    lRapidClassResponse.Message &= "PhaseID: " & lresendRejectedClaimResponse.claimInfoResponse.claimInfo.phaseCacheId & Environment.NewLine
                    lRapidClassResponse.Message &= "PhaseName: " & lresendRejectedClaimResponse.claimInfoResponse.claimInfo.phaseCacheName & Environment.NewLine
                    pnewApplicationId = lresendRejectedClaimResponse.claimInfoResponse.claimInfo.applicationId
                    pnewClaimStatusID = lresendRejectedClaimResponse.claimInfoResponse.claimInfo.phaseCacheId
                    ' Only the GUID is upper-cased; the application id and phase id are passed
                    ' back exactly as the service sent them.
                    pnewActivityEngineGuid = lresendRejectedClaimResponse.claimInfoResponse.claimInfo.activityEngineGuid.ToUpper
                    Dim lPIPClaimInfo As New PIPWSWebReference.claimInfo
                    Dim lTargetProps As PropertyInfo() = Nothing
                    ' The property lists of both types go to SetProperties with the ELPL claimInfo
                    ' as source and a new PIP claimInfo as target, so ReturnData carries the PIP
                    ' type that callers expect.
                    Dim lSourceProps As PropertyInfo() = GetType(ELPLWSWebReference.claimInfo).GetProperties
                    lTargetProps = GetType(PIPWSWebReference.claimInfo).GetProperties

                    NorteVo.PropertyHandler.SetProperties(lSourceProps, lTargetProps, lresendRejectedClaimResponse.claimInfoResponse.claimInfo, lPIPClaimInfo)
                    lRapidClassResponse.ReturnData = lPIPClaimInfo


                    'Get ClaimForms
                    Try
                        ' Case documents are reloaded, then each attachment listed for the new
                        ' application id is downloaded. Any exception in this block is swallowed,
                        ' so a successful resend is still reported as Ok even if the forms cannot
                        ' be fetched.
                        pCase.GetCaseDocuments(gConn, Nothing, Nothing, Nothing, Nothing)
                        Dim lDocumentsResp As RapidClassResponse = GetDocumentList_ELPL(pUser, pCase, pnewApplicationId)
                        ' A non-Ok list response or a Nothing list simply skips the downloads.
                        If lDocumentsResp.ResponseCode = PIPWSWebReference.responseCode.Ok Then
                            Dim lDocuments As PIPWSWebReference.attachment() = CType(lDocumentsResp.ReturnData, PIPWSWebReference.attachment())
                            If lDocuments IsNot Nothing Then
                                For Each lDocument As attachment In lDocuments
                                    DownloadDocument_ELPL(pUser, pCase, lDocument.dataAttachmentGuid, lDocument.dataAttachmentFileName)
                                Next
                            End If
                        End If
                    Catch lex As Exception

                    End Try


                Case ELPLWSWebReference.responseCode.Error
                    lRapidClassResponse.Message = lresendRejectedClaimResponse.claimInfoResponse.message
                    ' ErrorInfo receives the request object, the service message and trace, and
                    ' the current method name taken from frame 0 of a new stack trace; its result
                    ' is kept in ResponseString.
                    lRapidClassResponse.ResponseString = ErrorInfo(pCase,
                                                                   lresendRejectedClaim,
                                                                   New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name,
                                                                   lresendRejectedClaimResponse.claimInfoResponse.message,
                                                                   lresendRejectedClaimResponse.claimInfoResponse.trace,
                                                                   pUser)
                Case ELPLWSWebReference.responseCode.Failure
                    ' Only the exact message "Bad Token" triggers a token refresh and another
                    ' pass; any other Failure is reported the same way as Error.
                    If lresendRejectedClaimResponse.claimInfoResponse.message = "Bad Token" Then
                        lresendRejectedClaim.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                        lGetNewToken = True
                    Else
                        lRapidClassResponse.Message = lresendRejectedClaimResponse.claimInfoResponse.message
                        lRapidClassResponse.ResponseString = ErrorInfo(pCase,
                                                                   lresendRejectedClaim,
                                                                   New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name,
                                                                   lresendRejectedClaimResponse.claimInfoResponse.message,
                                                                   lresendRejectedClaimResponse.claimInfoResponse.trace,
                                                                   pUser)
                    End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        ' On Error or a non-token Failure the method still returns normally, with ResponseCode set
        ' and Message holding the service text, so failure is only visible through those fields.
        Return lRapidClassResponse
    End Function


    ''' <summary>
    ''' Uploads a local file as an attachment on the case's portal application. On success it logs a
    ''' zero-value billing entry and saves a case document marked Sent with subtype Evidence.
    ''' pFileName is the full path read from disk, while pShortFileName is the name and title shown
    ''' on the portal and in the local records.
    ''' </summary>
    Public Function SendFile_ELPL(pUser As User, pCase As [Case], pFileName As String, pShortFileName As String, pDescription As String) As RapidClassResponse
        Dim lText As String = "pCase.AlternativeID=" + pCase.AlternativeID + " pFileName:" + pFileName

        Dim lRapidClassResponse As New RapidClassResponse
        a2a_ELPL.Url = gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim laddAttachment As New cManagerCommon.ELPLWSWebReference.addAttachment

        laddAttachment.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        Dim lFileLen As Integer
        Dim lBytBLOB() As Byte 'Stores the document as Bytes

        ' FileShare.ReadWrite lets the file be read even while another program has it open for
        ' writing.
        Using lFileStream = New System.IO.FileStream(pFileName, System.IO.FileMode.Open,
                                                     System.IO.FileAccess.Read, System.IO.FileShare.ReadWrite)


            ' The whole file is loaded into memory, and Convert.ToInt32 throws OverflowException
            ' for files larger than Int32.MaxValue bytes. For an empty file, ReDim with upper
            ' bound -1 gives a zero-length array.
            lFileLen = Convert.ToInt32(lFileStream.Length)
            ReDim lBytBLOB(lFileLen - 1)
            lFileStream.Read(lBytBLOB, 0, lFileLen)

        End Using


        laddAttachment.attachment = New ELPLWSWebReference.attachment
        ' Only the application id, the first 16 characters of AlternativeID, is needed to add an
        ' attachment.
        laddAttachment.attachment.applicationId = pCase.AlternativeID.Substring(0, 16)
        laddAttachment.attachment.dataAttachmentFileName = pShortFileName
        laddAttachment.attachment.dataAttachmentFileZip = lBytBLOB
        laddAttachment.attachment.dataAttachmentTitle = pShortFileName
        laddAttachment.attachment.dataAttachmentDesc = pDescription

        Dim laddAttachmentResponse As cManagerCommon.ELPLWSWebReference.addAttachmentResponse
        Dim lGetNewToken As Boolean = True
        While lGetNewToken
            lGetNewToken = False
            laddAttachmentResponse = a2a_ELPL.addAttachment(laddAttachment)


            If laddAttachmentResponse.stringResponse.codeSpecified Then
                lRapidClassResponse.ResponseCode = CType(laddAttachmentResponse.stringResponse.code, PIPWSWebReference.responseCode)
                Select Case laddAttachmentResponse.stringResponse.code
                Case ELPLWSWebReference.responseCode.Ok
                    ' ReturnData is the whole stringResponse. Its value is the id the portal gave
                    ' the new attachment, and it is reused below in the billing narrative and as
                    ' the document id.
                    lRapidClassResponse.ReturnData = laddAttachmentResponse.stringResponse

                    ' A billing row with ID 0 is created as new. Identical start and end times and
                    ' zero units, quantity and cost make it a record of the action rather than a
                    ' charge. For example, a.pdf returned with id 123 gives the narrative "File
                    ' Sent. File:a.pdf(ID = 123)".
                    Dim lBilling As New Billing
                    lBilling.ID = 0 'New
                    lBilling.StartTime = Date.Now
                    lBilling.EndTime = lBilling.StartTime
                    lBilling.CaseID = pCase.ID
                    lBilling.FeeEarnerID = pUser.ID

                    lBilling.Narrative = "File Sent. File:" + pShortFileName + "(ID = " + laddAttachmentResponse.stringResponse.value + ")"
                    lBilling.FileName = pShortFileName
                    lBilling.NoOfUnits = 0
                    lBilling.Quantity = 0
                    lBilling.UnitCost = 0
                    lBilling.TypeofEntry = "C"
                    lBilling.BranchID = pCase.BranchID
                    lBilling.CaseStatusAtTime = pCase.Status
                    lBilling.FixedFeeEntry = pCase.FixedFeeCase
                    lBilling.NonChargeable = False
                    lBilling.UnitType = "U"
                    lBilling.AddUpdate(gConn, pUser.ID, pCase.ClientID, 0, 0, gMinutesPerUnit, Nothing, Nothing, gVATRates, gCreateLinkedFinancialTransaction)
                    lBilling = Nothing

                    ' This document is saved with AddUpdateByFilename, whereas notes and
                    ' downloaded files in the methods below are saved with AddUpdateByDocumentID.
                    Dim lDocument = New SOLMELIN.CaseDocument()
                    lDocument.CaseID = pCase.ID
                    lDocument.Description = pDescription
                    lDocument.DocumentID = laddAttachmentResponse.stringResponse.value
                    lDocument.Filename = pShortFileName
                    lDocument.LastUpdatedTime = Now
                    lDocument.LastUpdatedUser = pUser.ID
                    lDocument.Status = "Sent"
                    lDocument.SubType = "Evidence"
                    lDocument.Title = pShortFileName
                    lDocument.Type = "Attachment"
                    lDocument.Selected = False
                    lDocument.AddUpdateByFilename(gConn)

                Case ELPLWSWebReference.responseCode.Error
                    lRapidClassResponse.Message = laddAttachmentResponse.stringResponse.message
                    lRapidClassResponse.ResponseString = ErrorInfo(pCase,
                                                                   laddAttachment,
                                                                   New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name,
                                                                   laddAttachmentResponse.stringResponse.message,
                                                                   laddAttachmentResponse.stringResponse.trace,
                                                                   pUser)
                Case ELPLWSWebReference.responseCode.Failure
                    If laddAttachmentResponse.stringResponse.message = "Bad Token" Then
                        ' The same request object is resent with only its token replaced, so the
                        ' file is not read from disk again on retry.
                        laddAttachment.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                        lGetNewToken = True
                    Else
                        lRapidClassResponse.Message = laddAttachmentResponse.stringResponse.message
                        lRapidClassResponse.ResponseString = ErrorInfo(pCase,
                                                                   laddAttachment,
                                                                   New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name,
                                                                   laddAttachmentResponse.stringResponse.message,
                                                                   laddAttachmentResponse.stringResponse.trace,
                                                                   pUser)
                    End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lRapidClassResponse
    End Function

    ''' <summary>
    ''' Posts a text note to the portal as an attachment with no file data. The note text becomes
    ''' the attachment title, and the description records the user's forename, surname and the
    ''' current short date and time. On success it logs a zero-value billing entry, appends a
    ''' timestamped line to the case notes and stores a Note-type case document.
    ''' </summary>
    Public Function SendNote_ELPL(pUser As User, pCase As [Case], pNote As String) As RapidClassResponse
        Dim lRapidClassResponse As New RapidClassResponse
        a2a_ELPL.Url = gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim laddAttachment As New cManagerCommon.ELPLWSWebReference.addAttachment

        laddAttachment.accessToken = GetClaimsPortalToken_ELPL(pUser, False)

        laddAttachment.attachment = New ELPLWSWebReference.attachment
        laddAttachment.attachment.applicationId = pCase.AlternativeID.Substring(0, 16)
        laddAttachment.attachment.dataAttachmentTitle = pNote
        ' The date and time use the current culture's short formats, so the description text
        ' varies with the machine's regional settings.
        laddAttachment.attachment.dataAttachmentDesc = "Note Added by " + pUser.Forename + " " + pUser.Surname + " " + Date.Now.ToShortDateString + " " + Date.Now.ToShortTimeString

        Dim laddAttachmentResponse As cManagerCommon.ELPLWSWebReference.addAttachmentResponse
        Dim lGetNewToken As Boolean = True
        While lGetNewToken
            lGetNewToken = False
            laddAttachmentResponse = a2a_ELPL.addAttachment(laddAttachment)


            If laddAttachmentResponse.stringResponse.codeSpecified Then
                lRapidClassResponse.ResponseCode = CType(laddAttachmentResponse.stringResponse.code, PIPWSWebReference.responseCode)
                Select Case laddAttachmentResponse.stringResponse.code
                Case ELPLWSWebReference.responseCode.Ok
                    lRapidClassResponse.ReturnData = laddAttachmentResponse.stringResponse


                    Dim lBilling As New Billing
                    lBilling.ID = 0 'New
                    lBilling.StartTime = Date.Now
                    lBilling.EndTime = lBilling.StartTime
                    lBilling.CaseID = pCase.ID
                    lBilling.FeeEarnerID = pUser.ID

                    lBilling.Narrative = "Note Added to Claims Portal:" + pNote
                    lBilling.FileName = ""
                    lBilling.NoOfUnits = 0
                    lBilling.Quantity = 0
                    lBilling.UnitCost = 0
                    lBilling.TypeofEntry = "C"
                    lBilling.BranchID = pCase.BranchID
                    lBilling.CaseStatusAtTime = pCase.Status
                    lBilling.FixedFeeEntry = pCase.FixedFeeCase
                    lBilling.NonChargeable = False
                    lBilling.UnitType = "U"
                    lBilling.AddUpdate(gConn, pUser.ID, pCase.ClientID, 0, 0, gMinutesPerUnit, Nothing, Nothing, gVATRates, gCreateLinkedFinancialTransaction)

                    ' The prefix joins the "ddMMMyy" and " HH:mm" formats: a two-digit day,
                    ' three-letter month, two-digit year and 24-hour time, followed by the user id
                    ' in brackets.
                    pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") + " (" + pUser.ID + ") " + "Note Added to Claims Portal :" + pNote + Environment.NewLine)

                    ' The note's portal id becomes the DocumentID, and the description sent to the
                    ' portal is stored unchanged. Notes fetched later through GetFile_ELPL are
                    ' also saved by DocumentID, so both paths use the same key.
                    Dim lDocument = New SOLMELIN.CaseDocument()
                    lDocument.CaseID = pCase.ID
                    lDocument.DocumentID = laddAttachmentResponse.stringResponse.value
                    lDocument.Title = pNote
                    lDocument.Description = laddAttachment.attachment.dataAttachmentDesc
                    lDocument.LastUpdatedUser = pUser.ID
                    ' A sent note is stored with status Downloaded, the same status GetFile_ELPL
                    ' gives to notes fetched from the portal.
                    lDocument.Status = "Downloaded"
                    lDocument.Type = "Note"
                    lDocument.SubType = ""
                    lDocument.Filename = ""
                    lDocument.Selected = False
                    lDocument.AddUpdateByDocumentID(gConn)

                Case ELPLWSWebReference.responseCode.Error
                    lRapidClassResponse.Message = laddAttachmentResponse.stringResponse.message
                    lRapidClassResponse.ResponseString = ErrorInfo(pCase,
                                                                   laddAttachment,
                                                                   New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name,
                                                                   laddAttachmentResponse.stringResponse.message,
                                                                   laddAttachmentResponse.stringResponse.trace,
                                                                   pUser)
                Case ELPLWSWebReference.responseCode.Failure
                    If laddAttachmentResponse.stringResponse.message = "Bad Token" Then
                        laddAttachment.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                        lGetNewToken = True
                    Else
                        lRapidClassResponse.Message = laddAttachmentResponse.stringResponse.message
                        lRapidClassResponse.ResponseString = ErrorInfo(pCase,
                                                                   laddAttachment,
                                                                   New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name,
                                                                   laddAttachmentResponse.stringResponse.message,
                                                                   laddAttachmentResponse.stringResponse.trace,
                                                                   pUser)
                    End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lRapidClassResponse
    End Function

    ''' <summary>
    ''' Lists the attachments the portal holds for an application id and returns them in ReturnData
    ''' as a PIPWSWebReference.attachment array, each element copied from its ELPL attachment by
    ''' SetProperties. The application id is a parameter here rather than read from pCase, which is
    ''' used only for error reporting.
    ''' </summary>
    Public Function GetFileList_ELPL(pUser As User, pCase As [Case], pApplicationID As String) As RapidClassResponse
        Dim lRapidClassResponse As New RapidClassResponse
        a2a_ELPL.Url = gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim lgetAttachmentsList As New ELPLWSWebReference.getAttachmentsList

        lgetAttachmentsList.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        lgetAttachmentsList.applicationId = pApplicationID

        Dim lgetAttachmentsListResponse As ELPLWSWebReference.getAttachmentsListResponse
        Dim lGetNewToken As Boolean = True
        While lGetNewToken
            lGetNewToken = False
            lgetAttachmentsListResponse = a2a_ELPL.getAttachmentsList(lgetAttachmentsList)
            If lgetAttachmentsListResponse.attachmentListResponse.codeSpecified Then
                lRapidClassResponse.ResponseCode = CType(lgetAttachmentsListResponse.attachmentListResponse.code, PIPWSWebReference.responseCode)
                Select Case lgetAttachmentsListResponse.attachmentListResponse.code
                Case ELPLWSWebReference.responseCode.Ok
                    ' Stays Nothing when the portal sends no list, so callers must check
                    ' ReturnData before iterating over it.
                    Dim lAttachmentsList As PIPWSWebReference.attachment() = Nothing
                    Dim lTargetProps As PropertyInfo() = Nothing
                    Dim lSourceProps As PropertyInfo() = GetType(ELPLWSWebReference.attachment).GetProperties
                    lTargetProps = GetType(PIPWSWebReference.attachment).GetProperties

                    If lgetAttachmentsListResponse.attachmentListResponse.attachemntsList IsNot Nothing Then
                        ' The array is sized to the list count, and Num starts at -1 so the first
                        ' increment fills index 0. For three attachments the indexes run 0, 1, 2.
                        ReDim lAttachmentsList(lgetAttachmentsListResponse.attachmentListResponse.attachemntsList.Count - 1)
                        Dim Num As Integer = -1
                        For Each lAttachment As ELPLWSWebReference.attachment In lgetAttachmentsListResponse.attachmentListResponse.attachemntsList
                            Num += 1
                            lAttachmentsList(Num) = New PIPWSWebReference.attachment
                            NorteVo.PropertyHandler.SetProperties(lSourceProps, lTargetProps, lAttachment, lAttachmentsList(Num))
                        Next
                    End If
                    lRapidClassResponse.ReturnData = lAttachmentsList
                    ' A missing list still counts as Ok, and only Message tells the caller there
                    ' were no files. An empty but non-Nothing list returns a zero-length array
                    ' with no message.
                    If lgetAttachmentsListResponse.attachmentListResponse.attachemntsList Is Nothing Then
                        lRapidClassResponse.Message = "No Files"
                    End If

                Case ELPLWSWebReference.responseCode.Error
                    lRapidClassResponse.Message = lgetAttachmentsListResponse.attachmentListResponse.message
                    lRapidClassResponse.ResponseString = ErrorInfo(pCase,
                                                                   lgetAttachmentsList,
                                                                   New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name,
                                                                   lgetAttachmentsListResponse.attachmentListResponse.message,
                                                                   lgetAttachmentsListResponse.attachmentListResponse.trace,
                                                                   pUser)
                Case ELPLWSWebReference.responseCode.Failure
                    If lgetAttachmentsListResponse.attachmentListResponse.message = "Bad Token" Then
                        lgetAttachmentsList.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                        lGetNewToken = True
                    Else
                        lRapidClassResponse.Message = lgetAttachmentsListResponse.attachmentListResponse.message
                        lRapidClassResponse.ResponseString = ErrorInfo(pCase,
                                                                   lgetAttachmentsList,
                                                                   New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name,
                                                                   lgetAttachmentsListResponse.attachmentListResponse.message,
                                                                   lgetAttachmentsListResponse.attachmentListResponse.trace,
                                                                   pUser)
                    End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lRapidClassResponse
    End Function

    ''' <summary>
    ''' Fetches one attachment by its portal GUID. An attachment with no file name is treated as a
    ''' note and recorded only in billing, case notes and case documents. Any other attachment is
    ''' written into the case directory under a generated unique name and recorded as an Attachment
    ''' document. ReturnData holds the generated file name in both cases.
    ''' </summary>
    Public Function GetFile_ELPL(pUser As User, pCase As [Case], pDocumentID As String, pSaveFileName As String) As RapidClassResponse
        Dim lRapidClassResponse As New RapidClassResponse
        ' The requested name is made valid for the file system first, and a blank name falls back
        ' to "Claims Portal Note".
        If Not String.IsNullOrWhiteSpace(pSaveFileName) Then pSaveFileName = NorteVo.FileUtils.MakeValidFileName(pSaveFileName, 0)
        Dim lFileName As String = ""

        If String.IsNullOrWhiteSpace(pSaveFileName) Then pSaveFileName = "Claims Portal Note"

        ' The name is "Case", the case id, today's short date with slashes turned into dashes, the
        ' short time with colons removed, then the requested name. Both formats come from the
        ' current culture, so any other separators they contain pass through unchanged.
        lFileName = "Case " + pCase.ID.ToString + " " + Date.Today.ToShortDateString.Replace("/", "-") +
            " " + Date.Now.ToShortTimeString.Replace(":", "") + " " + pSaveFileName

        Dim LFullFileMame As String = pCase.Dir + "\" + lFileName

        ' While the path exists, a counter in brackets is inserted before the requested name; for
        ' case 42, a second clash gives "Case 42 <date> <time>(2) name". Date and time are read
        ' again on each pass, so a minute change between checks also changes the name.
        Dim lCount As Integer
        While IO.File.Exists(LFullFileMame)
            lCount += 1
            lFileName = "Case " + pCase.ID.ToString + " " + Date.Today.ToShortDateString.Replace("/", "-") +
                " " + Date.Now.ToShortTimeString.Replace(":", "") + "(" + lCount.ToString + ") " + pSaveFileName
            LFullFileMame = pCase.Dir + "\" + lFileName
        End While

        ' The unique name is chosen before the service call, so for notes it is still computed and
        ' returned even though no file is written.
        a2a_ELPL.Url = gRapidURL_elpl
        a2a_ELPL.Timeout = 120000
        Dim lgetAttachment As New cManagerCommon.ELPLWSWebReference.getAttachment

        lgetAttachment.accessToken = GetClaimsPortalToken_ELPL(pUser, False)
        lgetAttachment.attachmentGuid = pDocumentID

        Dim lgetAttachmentResponse As ELPLWSWebReference.getAttachmentResponse
        Dim lGetNewToken As Boolean = True
        While lGetNewToken
            lGetNewToken = False
            lgetAttachmentResponse = a2a_ELPL.getAttachment(lgetAttachment)

            If lgetAttachmentResponse.attachmentResponse.codeSpecified Then
                lRapidClassResponse.ResponseCode = CType(lgetAttachmentResponse.attachmentResponse.code, PIPWSWebReference.responseCode)
                Select Case lgetAttachmentResponse.attachmentResponse.code
                Case ELPLWSWebReference.responseCode.Ok

                    ' An empty or whitespace file name marks the attachment as a note, and a
                    ' Nothing name is caught by the first test before Trim is reached.
                    If lgetAttachmentResponse.attachmentResponse.attachment.dataAttachmentFileName = Nothing OrElse lgetAttachmentResponse.attachmentResponse.attachment.dataAttachmentFileName.Trim = "" Then


                        'No FileName hance its a Note
                        Dim lBilling As New Billing
                        lBilling.ID = 0 'New
                        lBilling.StartTime = Date.Now
                        lBilling.EndTime = lBilling.StartTime
                        lBilling.CaseID = pCase.ID
                        lBilling.FeeEarnerID = pUser.ID

                        ' The narrative records the description, owner and attachment date exactly
                        ' as the portal sent them.
                        lBilling.Narrative = "Claims Portal Note Downloaded: " + lgetAttachmentResponse.attachmentResponse.attachment.dataAttachmentDesc + Environment.NewLine +
                        "Attachedment Owner: " + lgetAttachmentResponse.attachmentResponse.attachment.dataAttachmentOwner + " Attachment Date: " + lgetAttachmentResponse.attachmentResponse.attachment.dataAttachmentDate

                        lBilling.FileName = ""
                        lBilling.NoOfUnits = 0
                        lBilling.Quantity = 0
                        lBilling.UnitCost = 0
                        lBilling.TypeofEntry = "C"
                        lBilling.BranchID = pCase.BranchID
                        lBilling.CaseStatusAtTime = pCase.Status
                        lBilling.FixedFeeEntry = pCase.FixedFeeCase
                        lBilling.NonChargeable = False
                        lBilling.UnitType = "U"
                        lBilling.AddUpdate(gConn, pUser.ID, pCase.ClientID, 0, 0, gMinutesPerUnit, Nothing, Nothing, gVATRates, gCreateLinkedFinancialTransaction)
                        lBilling = Nothing

                        ' The case-note line uses the same "ddMMMyy HH:mm (user id)" prefix as
                        ' SendNote_ELPL, followed by the note title and description on separate
                        ' lines.
                        pCase.AppendCaseNotes(gConn, Date.Now.ToString("ddMMMyy") & Date.Now.ToString(" HH:mm") + " (" + pUser.ID + ") " +
                                              "Claims Portal Note Downloaded: " + lgetAttachmentResponse.attachmentResponse.attachment.dataAttachmentTitle + Environment.NewLine +
                                              lgetAttachmentResponse.attachmentResponse.attachment.dataAttachmentDesc + Environment.NewLine)

                        Dim lDocument = New SOLMELIN.CaseDocument()
                        lDocument.CaseID = pCase.ID
                        lDocument.DocumentID = lgetAttachmentResponse.attachmentResponse.attachment.dataAttachmentGuid
                        lDocument.Title = lgetAttachmentResponse.attachmentResponse.attachment.dataAttachmentTitle
                        lDocument.Description = lgetAttachmentResponse.attachmentResponse.attachment.dataAttachmentDesc
                        lDocument.LastUpdatedUser = pUser.ID
                        lDocument.Status = "Downloaded"
                        lDocument.Type = "Note"
                        lDocument.SubType = ""
                        lDocument.Filename = ""
                        lDocument.Selected = False
                        lDocument.AddUpdateByDocumentID(gConn)
                    Else
                        ' FileMode.Create would overwrite an existing file, but the loop above has
                        ' already picked a path that did not exist when it was checked. The whole
                        ' returned byte array is written in one call.
                        Dim lBytBLOB() As Byte = lgetAttachmentResponse.attachmentResponse.attachment.dataAttachmentFileZip
                        Using lFileStream As New System.IO.FileStream(LFullFileMame, IO.FileMode.Create)
                            lFileStream.Write(lBytBLOB, 0, lBytBLOB.Length)
                        End Using

                        Dim lBilling As New Billing
                        lBilling.ID = 0 'New
                        lBilling.StartTime = Date.Now
                        lBilling.EndTime = lBilling.StartTime
                        lBilling.CaseID = pCase.ID
                        lBilling.FeeEarnerID = pUser.ID

                        lBilling.Narrative = "File " + pSaveFileName + lgetAttachmentResponse.attachmentResponse.attachment.dataAttachmentTitle + " Downloaded " + Environment.NewLine +
                        "Attachedment Owner: " + lgetAttachmentResponse.attachmentResponse.attachment.dataAttachmentOwner + " Attachment Date: " + lgetAttachmentResponse.attachmentResponse.attachment.dataAttachmentDate

                        ' Removing the case directory's length plus one strips the directory and
                        ' its backslash, leaving only the generated file name. This depends on
                        ' LFullFileMame having been built from pCase.Dir as above.
                        lBilling.FileName = LFullFileMame.Remove(0, pCase.Dir.Length + 1)
                        lBilling.NoOfUnits = 0
                        lBilling.Quantity = 0
                        lBilling.UnitCost = 0
                        lBilling.TypeofEntry = "C"
                        lBilling.BranchID = pCase.BranchID
                        lBilling.CaseStatusAtTime = pCase.Status
                        lBilling.FixedFeeEntry = pCase.FixedFeeCase
                        lBilling.NonChargeable = False
                        lBilling.UnitType = "U"
                        lBilling.AddUpdate(gConn, pUser.ID, pCase.ClientID, 0, 0, gMinutesPerUnit, Nothing, Nothing, gVATRates, gCreateLinkedFinancialTransaction)
                        lBilling = Nothing

                        Dim lDocument = New SOLMELIN.CaseDocument()
                        lDocument.CaseID = pCase.ID
                        lDocument.DocumentID = lgetAttachmentResponse.attachmentResponse.attachment.dataAttachmentGuid
                        lDocument.Title = lgetAttachmentResponse.attachmentResponse.attachment.dataAttachmentTitle
                        lDocument.Description = lgetAttachmentResponse.attachmentResponse.attachment.dataAttachmentDesc
                        lDocument.LastUpdatedUser = pUser.ID
                        lDocument.Status = "Downloaded"
                        lDocument.Type = "Attachment"
                        lDocument.SubType = ""
                        lDocument.Filename = LFullFileMame.Remove(0, pCase.Dir.Length + 1)
                        lDocument.Selected = False
                        lDocument.AddUpdateByDocumentID(gConn)
                    End If
                    ' The bare file name, not the full path, is returned, and it is set for notes
                    ' as well as files.
                    lRapidClassResponse.ReturnData = lFileName

                Case ELPLWSWebReference.responseCode.Error
                    lRapidClassResponse.Message = lgetAttachmentResponse.attachmentResponse.message
                    lRapidClassResponse.ResponseString = ErrorInfo(pCase,
                                                                   lgetAttachment,
                                                                   New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name,
                                                                   lgetAttachmentResponse.attachmentResponse.message,
                                                                   lgetAttachmentResponse.attachmentResponse.trace,
                                                                   pUser)
                Case ELPLWSWebReference.responseCode.Failure
                    If lgetAttachmentResponse.attachmentResponse.message = "Bad Token" Then
                        lgetAttachment.accessToken = GetClaimsPortalToken_ELPL(pUser, True)
                        lGetNewToken = True
                    Else
                        lRapidClassResponse.Message = lgetAttachmentResponse.attachmentResponse.message
                        lRapidClassResponse.ResponseString = ErrorInfo(pCase,
                                                                   lgetAttachment,
                                                                   New System.Diagnostics.StackTrace().GetFrame(0).GetMethod().Name,
                                                                   lgetAttachmentResponse.attachmentResponse.message,
                                                                   lgetAttachmentResponse.attachmentResponse.trace,
                                                                   pUser)
                    End If
                End Select
            Else
                Throw New Exception("Some Serious Error Occurred")
            End If
        End While

        Return lRapidClassResponse
    End Function

    ''' <summary>
    ''' Downloads every document listed for an application id. It throws with the service message
    ''' and ResponseString when the list cannot be fetched, and returns quietly when the list is
    ''' Nothing. It does the same work as the download block in ResendRejectedClaim_ELPL, except
    ''' that it does not reload case documents and lets failures reach the caller.
    ''' </summary>
    Private Sub DownloadClaimsForms_ELPL(pUser As User, pCase As [Case], pApplicationID As String)
        Dim lDocumentsResp As RapidClassResponse = GetDocumentList_ELPL(pUser, pCase, pApplicationID)
        If lDocumentsResp.ResponseCode <> PIPWSWebReference.responseCode.Ok Then
            Throw New Exception(lDocumentsResp.Message + " : " + lDocumentsResp.ResponseString)
        End If
        Dim lDocuments As PIPWSWebReference.attachment() = CType(lDocumentsResp.ReturnData, PIPWSWebReference.attachment())
        If lDocuments Is Nothing Then Exit Sub

        For Each lDocument As attachment In lDocuments
            DownloadDocument_ELPL(pUser, pCase, lDocument.dataAttachmentGuid, lDocument.dataAttachmentFileName)
        Next
    End Sub
End Class
