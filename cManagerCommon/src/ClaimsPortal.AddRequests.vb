' Sends claim data from a case to the Claims Portal through the SOLMELIN client, then pulls the
' portal's documents back into the case. The first six public functions differ in the portal model
' they build, the ClaimsPortalJSON builder they call and the PDF name they always re-download.
' Each one copies its inputs onto a new ClaimsPortalJSON, builds the request body from that object
' and posts it with the global base URL and auth token. On success it writes the new IDs to its
' ByRef outputs and then syncs printable documents, or claim forms in AddClaim's case. Download
' failures are swallowed, so the caller only ever sees the portal response, which may be Nothing.
Imports System.IO
Imports SOLMELIN
Imports cManagerCommon.ClaimsPortalJSON
Imports RestSharp.Authenticators.OAuth2
Imports cManagerCommon.ClaimsPortalJSON.CPPFRequest
Imports cManagerCommon.ClaimsPortalJSON.Stage2SPFRequest
Imports cManagerCommon.ClaimsPortalJSON.S2SPFAdditionalDamagesDetails
Imports cManagerCommon.ClaimsPortalJSON.Stage2SPFCounterOfferByCR

Partial Public Class ClaimsPortal

#Region "Add Claims"

    ''' <summary>
    ''' Posts a CPPF request for an existing portal claim and returns the portal response. It is the
    ''' only function here that also takes and passes on pDNS. The ByRef outputs are written only
    ''' when the response carries an ApplicationId; otherwise they keep whatever the caller passed
    ''' in.
    ''' </summary>
    Public Function AddCPPFRequest(pUser As User, pCase As [Case], pClient As Client, pDefendant As ThirdParty, pDefInsurance As Insurance,
                                   pDVehicle As CaseVehicle, pDNS As BasicOrgDetails, pClientInsurance As Insurance, pCVehicle As CaseVehicle,
                                   pAltVeh As AltVeh, pAccident As Accident, pPoliceDetails As PoliceDetails, pCaseBus As CaseBus, pCaseFunding As CaseFunding,
                                   pFundingInsCo As Insurance, pFundingMemberOrg As Insurance, pSettlementPack As SettlementPack, pMedicalReports As List(Of CaseDocument),
                                   ByRef pnewApplicationId As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGuid As String, pAPIType As String, pAPIVersion As String) As SOLMELIN.ClaimsPortal.Model.SuccessfullResponse

        ' cpClaims posts the request and cpDocumentclass lists the printable documents afterwards.
        ' claimportaljson is a fresh builder on each call, so no field set here leaks into another
        ' request.
        Dim cpClaims As New SOLMELIN.ClaimsPortal.API.Claims
        Dim cpDocumentclass As New SOLMELIN.ClaimsPortal.API.Documents
        Dim claimportaljson As New ClaimsPortalJSON

        claimportaljson.pCase = pCase
        claimportaljson.pClient = pClient
        claimportaljson.pDefendant = pDefendant
        claimportaljson.pDefInsurance = pDefInsurance
        claimportaljson.pDVehicle = pDVehicle
        claimportaljson.pDNS = pDNS
        claimportaljson.pClientInsurance = pClientInsurance
        claimportaljson.pCVehicle = pCVehicle
        claimportaljson.pAltVeh = pAltVeh
        claimportaljson.pAccident = pAccident
        claimportaljson.pPoliceDetails = pPoliceDetails
        claimportaljson.pCaseBus = pCaseBus
        claimportaljson.pCaseFunding = pCaseFunding
        claimportaljson.pFundingInsCo = pFundingInsCo
        claimportaljson.pFundingMemberOrg = pFundingMemberOrg
        claimportaljson.pSettlementPack = pSettlementPack
        claimportaljson.pMedicalReports = pMedicalReports

        ' AlternativeID holds two keys. Characters 0–15 are the claim key used in the URL calls,
        ' characters 16–17 are skipped, and everything from index 18 on is parsed as a GUID for
        ' the request body. For example, a 16-character key, two separator characters and a
        ' 36-character GUID string give a 54-character ID, and Substring(18) yields the last 36.
        ' An ID shorter than 18 characters makes Substring throw, and non-GUID text makes New Guid
        ' throw. Either happens before anything is sent and reaches the caller.
        Dim cppfrequestmodel As New SOLMELIN.ClaimsPortal.Model.AddCppfRequestCppfRequest(New Guid(pCase.AlternativeID.Substring(18)), claimportaljson.CreateCPPFRequest)

        ' The portal call is outside any Try, so network or API exceptions from addCPPFRequest
        ' propagate to the caller. The user is identified to the portal by pUser.AlternateID.
        Dim addCPPFRequestresponse As SOLMELIN.ClaimsPortal.Model.SuccessfullResponse = cpClaims.addCPPFRequest(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pCase.AlternativeID.Substring(0, 16), cppfrequestmodel)

        ' A response without an ApplicationId counts as failure. In that case nothing is
        ' downloaded, and the response is returned as-is for the caller to inspect.
        If addCPPFRequestresponse IsNot Nothing AndAlso addCPPFRequestresponse.ApplicationId IsNot Nothing Then
            pnewApplicationId = addCPPFRequestresponse.ApplicationId
            pnewClaimStatusID = addCPPFRequestresponse.PhaseCacheId
            ' ActivityEngineGuid is stored as upper-case text, matching the upper-case GUID form
            ' used for document IDs below.
            pnewActivityEngineGuid = addCPPFRequestresponse.ActivityEngineGuid.ToString.ToUpper

            ' Everything in this Try is best effort. Any exception ends the document sync
            ' silently, including one from a single download, and later items in the list are then
            ' not fetched in this call. The outputs set above are kept and the response is still
            ' returned.
            Try
                Dim pdfName As String = "SettlementPack.pdf"
                ' Case documents are read once, through the global connection gConn, before the
                ' loop. Documents downloaded during the loop are therefore not in this list.
                Dim casedocuments As List(Of SOLMELIN.CaseDocument) = pCase.GetCaseDocuments(gConn, Nothing, Nothing, Nothing, Nothing)
                ' The printable list is fetched with the same 16-character claim key that was used
                ' for the post above.
                Dim printableDocumnet As SOLMELIN.ClaimsPortal.Model.PrintableDocumentsListResponse = cpDocumentclass.getPrintableDocumentList(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pCase.AlternativeID.Substring(0, 16))

                If printableDocumnet IsNot Nothing AndAlso printableDocumnet.PrintableDocumentsList IsNot Nothing AndAlso printableDocumnet.PrintableDocumentsList.Count > 0 Then

                    For Each item As SOLMELIN.ClaimsPortal.Model.PrintableDocument In printableDocumnet.PrintableDocumentsList

                        ' blnExists is reset for every portal item. It records whether the case
                        ' already holds a document whose DocumentID equals this item's attachment
                        ' GUID.
                        Dim blnExists As Boolean = False

                        If casedocuments IsNot Nothing Then
                            For Each doc As SOLMELIN.CaseDocument In casedocuments
                                ' The attachment GUID is turned into upper-case text before
                                ' comparison, so a match needs DocumentID to hold the GUID in that
                                ' same form. The inner loop stops at the first match.
                                If item.DataAttachmentGuid.ToString.ToUpper = doc.DocumentID Then
                                    blnExists = True
                                    Exit For
                                End If
                            Next
                        End If

                        ' An item is downloaded when the case does not have it yet, or when its
                        ' file name equals pdfName even if it already exists. With the list
                        ' {SettlementPack.pdf already stored, Medical.pdf already stored,
                        ' Photo.pdf new}, SettlementPack.pdf and Photo.pdf are downloaded and
                        ' Medical.pdf is skipped. Or does not short-circuit, so both tests are
                        ' evaluated, but neither has side effects.
                        If Not blnExists Or item.DataAttachmentFileName = pdfName Then DownloadDocument(pUser, pCase, item.DataAttachmentGuid.ToString.ToUpper, item.DataAttachmentFileName, pAPIType, pAPIVersion)
                    Next
                End If

            Catch ex As Exception

            End Try

        End If

        Return addCPPFRequestresponse
    End Function

    ''' <summary>
    ''' Posts Stage 2 settlement-pack additional damages for the claim, following the same post,
    ''' output and document-sync sequence as AddCPPFRequest. It takes no pDNS, so that builder field
    ''' stays unset here.
    ''' </summary>
    Public Function AddS2SPFAdditionalDamagesRequest(pUser As User, pCase As [Case], pClient As Client, pDefendant As ThirdParty, pDefInsurance As Insurance,
                                   pDVehicle As CaseVehicle, pClientInsurance As Insurance, pCVehicle As CaseVehicle,
                                   pAltVeh As AltVeh, pAccident As Accident, pPoliceDetails As PoliceDetails, pCaseBus As CaseBus, pCaseFunding As CaseFunding,
                                   pFundingInsCo As Insurance, pFundingMemberOrg As Insurance, pSettlementPack As SettlementPack, pMedicalReports As List(Of CaseDocument),
                                   ByRef pnewApplicationId As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGuid As String, pAPIType As String, pAPIVersion As String) As SOLMELIN.ClaimsPortal.Model.SuccessfullResponse

        Dim cpClaims As New SOLMELIN.ClaimsPortal.API.Claims
        Dim cpDocumentclass As New SOLMELIN.ClaimsPortal.API.Documents
        Dim claimportaljson As New ClaimsPortalJSON

        claimportaljson.pCase = pCase
        claimportaljson.pClient = pClient
        claimportaljson.pDefendant = pDefendant
        claimportaljson.pDefInsurance = pDefInsurance
        claimportaljson.pDVehicle = pDVehicle
        claimportaljson.pClientInsurance = pClientInsurance
        claimportaljson.pCVehicle = pCVehicle
        claimportaljson.pAltVeh = pAltVeh
        claimportaljson.pAccident = pAccident
        claimportaljson.pPoliceDetails = pPoliceDetails
        claimportaljson.pCaseBus = pCaseBus
        claimportaljson.pCaseFunding = pCaseFunding
        claimportaljson.pFundingInsCo = pFundingInsCo
        claimportaljson.pFundingMemberOrg = pFundingMemberOrg
        claimportaljson.pSettlementPack = pSettlementPack
        claimportaljson.pMedicalReports = pMedicalReports

        ' The body comes from CreateAdditionalDamagesRequest, and the same AlternativeID slicing
        ' rules apply: at least 18 characters, with valid GUID text from index 18 on.
        Dim s2spfAdditionalDamagesRequest As New SOLMELIN.ClaimsPortal.Model.AddS2spfAdditionalDamagesRequest(New Guid(pCase.AlternativeID.Substring(18)), claimportaljson.CreateAdditionalDamagesRequest)

        ' Like the other posts, this call is unguarded, so its exceptions reach the caller before
        ' any ByRef output is touched.
        Dim addS2SPFAdditionalDamagesrequestresponse As SOLMELIN.ClaimsPortal.Model.SuccessfullResponse = cpClaims.addS2SPFAdditionalDamagesRequest(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pCase.AlternativeID.Substring(0, 16), s2spfAdditionalDamagesRequest)

        If addS2SPFAdditionalDamagesrequestresponse IsNot Nothing AndAlso addS2SPFAdditionalDamagesrequestresponse.ApplicationId IsNot Nothing Then
            pnewApplicationId = addS2SPFAdditionalDamagesrequestresponse.ApplicationId
            pnewClaimStatusID = addS2SPFAdditionalDamagesrequestresponse.PhaseCacheId
            pnewActivityEngineGuid = addS2SPFAdditionalDamagesrequestresponse.ActivityEngineGuid.ToString.ToUpper

            Try
                ' Here the file that is always refreshed from the portal is the additional damages
                ' PDF, not the settlement pack.
                Dim pdfName As String = "Stage 2 Additional Damages.pdf"
                Dim casedocuments As List(Of SOLMELIN.CaseDocument) = pCase.GetCaseDocuments(gConn, Nothing, Nothing, Nothing, Nothing)
                Dim printableDocumnet As SOLMELIN.ClaimsPortal.Model.PrintableDocumentsListResponse = cpDocumentclass.getPrintableDocumentList(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pCase.AlternativeID.Substring(0, 16))

                If printableDocumnet IsNot Nothing AndAlso printableDocumnet.PrintableDocumentsList IsNot Nothing AndAlso printableDocumnet.PrintableDocumentsList.Count > 0 Then

                    For Each item As SOLMELIN.ClaimsPortal.Model.PrintableDocument In printableDocumnet.PrintableDocumentsList

                        ' Each item starts as not present and is marked present only by an exact
                        ' ID match in the inner loop.
                        Dim blnExists As Boolean = False

                        If casedocuments IsNot Nothing Then
                            For Each doc As SOLMELIN.CaseDocument In casedocuments
                                If item.DataAttachmentGuid.ToString.ToUpper = doc.DocumentID Then
                                    blnExists = True
                                    Exit For
                                End If
                            Next
                        End If

                        ' Downloads missing items plus any item named exactly "Stage 2 Additional
                        ' Damages.pdf". The name comparison is on the whole file name, so a
                        ' differently spelled or suffixed name is treated like any other document.
                        If Not blnExists Or item.DataAttachmentFileName = pdfName Then DownloadDocument(pUser, pCase, item.DataAttachmentGuid.ToString.ToUpper, item.DataAttachmentFileName, pAPIType, pAPIVersion)
                    Next
                End If

            Catch ex As Exception

            End Try

        End If

        Return addS2SPFAdditionalDamagesrequestresponse
    End Function

    ''' <summary>
    ''' Posts a Stage 2 settlement-pack counter offer for the claim and syncs documents afterwards,
    ''' as in AddCPPFRequest. It does not take pDNS.
    ''' </summary>
    Public Function AddStage2SPFCounterOfferByCR(pUser As User, pCase As [Case], pClient As Client, pDefendant As ThirdParty, pDefInsurance As Insurance,
                                   pDVehicle As CaseVehicle, pClientInsurance As Insurance, pCVehicle As CaseVehicle,
                                   pAltVeh As AltVeh, pAccident As Accident, pPoliceDetails As PoliceDetails, pCaseBus As CaseBus, pCaseFunding As CaseFunding,
                                   pFundingInsCo As Insurance, pFundingMemberOrg As Insurance, pSettlementPack As SettlementPack, pMedicalReports As List(Of CaseDocument),
                                   ByRef pnewApplicationId As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGuid As String, pAPIType As String, pAPIVersion As String) As SOLMELIN.ClaimsPortal.Model.SuccessfullResponse

        Dim cpClaims As New SOLMELIN.ClaimsPortal.API.Claims
        Dim cpDocumentclass As New SOLMELIN.ClaimsPortal.API.Documents
        Dim claimportaljson As New ClaimsPortalJSON

        claimportaljson.pCase = pCase
        claimportaljson.pClient = pClient
        claimportaljson.pDefendant = pDefendant
        claimportaljson.pDefInsurance = pDefInsurance
        claimportaljson.pDVehicle = pDVehicle
        claimportaljson.pClientInsurance = pClientInsurance
        claimportaljson.pCVehicle = pCVehicle
        claimportaljson.pAltVeh = pAltVeh
        claimportaljson.pAccident = pAccident
        claimportaljson.pPoliceDetails = pPoliceDetails
        claimportaljson.pCaseBus = pCaseBus
        claimportaljson.pCaseFunding = pCaseFunding
        claimportaljson.pFundingInsCo = pFundingInsCo
        claimportaljson.pFundingMemberOrg = pFundingMemberOrg
        claimportaljson.pSettlementPack = pSettlementPack
        claimportaljson.pMedicalReports = pMedicalReports

        ' The request wraps the body from CreateS2SPFCounterOfferByCR together with the GUID taken
        ' from AlternativeID at index 18.
        Dim s2spfCounterOfferByCr As New SOLMELIN.ClaimsPortal.Model.Stage2SettlementPackCounterOfferByCrS2SpfCounterOfferByCr(New Guid(pCase.AlternativeID.Substring(18)), claimportaljson.CreateS2SPFCounterOfferByCR)

        Dim addStage2SPFCounterOfferByCRresponse As SOLMELIN.ClaimsPortal.Model.SuccessfullResponse = cpClaims.addStage2SPFCounterOfferByCR(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pCase.AlternativeID.Substring(0, 16), s2spfCounterOfferByCr)

        ' Failure is judged the same way as in the other posts: either no response or no
        ' ApplicationId.
        If addStage2SPFCounterOfferByCRresponse IsNot Nothing AndAlso addStage2SPFCounterOfferByCRresponse.ApplicationId IsNot Nothing Then
            pnewApplicationId = addStage2SPFCounterOfferByCRresponse.ApplicationId
            pnewClaimStatusID = addStage2SPFCounterOfferByCRresponse.PhaseCacheId
            pnewActivityEngineGuid = addStage2SPFCounterOfferByCRresponse.ActivityEngineGuid.ToString.ToUpper

            Try
                ' The counter offer flow refreshes SettlementPack.pdf, the same file as the CPPF
                ' and Stage 2 SPF requests.
                Dim pdfName As String = "SettlementPack.pdf"
                Dim casedocuments As List(Of SOLMELIN.CaseDocument) = pCase.GetCaseDocuments(gConn, Nothing, Nothing, Nothing, Nothing)
                Dim printableDocumnet As SOLMELIN.ClaimsPortal.Model.PrintableDocumentsListResponse = cpDocumentclass.getPrintableDocumentList(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pCase.AlternativeID.Substring(0, 16))

                If printableDocumnet IsNot Nothing AndAlso printableDocumnet.PrintableDocumentsList IsNot Nothing AndAlso printableDocumnet.PrintableDocumentsList.Count > 0 Then

                    For Each item As SOLMELIN.ClaimsPortal.Model.PrintableDocument In printableDocumnet.PrintableDocumentsList

                        Dim blnExists As Boolean = False

                        ' When GetCaseDocuments returns Nothing, blnExists stays False, so every
                        ' printable item is downloaded.
                        If casedocuments IsNot Nothing Then
                            For Each doc As SOLMELIN.CaseDocument In casedocuments
                                If item.DataAttachmentGuid.ToString.ToUpper = doc.DocumentID Then
                                    blnExists = True
                                    Exit For
                                End If
                            Next
                        End If

                        ' Downloads each item that is new to the case, plus SettlementPack.pdf
                        ' every time it is listed.
                        If Not blnExists Or item.DataAttachmentFileName = pdfName Then DownloadDocument(pUser, pCase, item.DataAttachmentGuid.ToString.ToUpper, item.DataAttachmentFileName, pAPIType, pAPIVersion)
                    Next
                End If

            Catch ex As Exception

            End Try

        End If

        Return addStage2SPFCounterOfferByCRresponse
    End Function


    ''' <summary>
    ''' Posts a Stage 2 settlement-pack request for the claim and syncs documents afterwards. It
    ''' differs from the counter offer flow only in the model, the builder and the call used, and in
    ''' its catch block, which records the error.
    ''' </summary>
    Public Function AddStage2SPFRequest(pUser As User, pCase As [Case], pClient As Client, pDefendant As ThirdParty, pDefInsurance As Insurance,
                                   pDVehicle As CaseVehicle, pClientInsurance As Insurance, pCVehicle As CaseVehicle,
                                   pAltVeh As AltVeh, pAccident As Accident, pPoliceDetails As PoliceDetails, pCaseBus As CaseBus, pCaseFunding As CaseFunding,
                                   pFundingInsCo As Insurance, pFundingMemberOrg As Insurance, pSettlementPack As SettlementPack, pMedicalReports As List(Of CaseDocument),
                                   ByRef pnewApplicationId As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGuid As String, pAPIType As String, pAPIVersion As String) As SOLMELIN.ClaimsPortal.Model.SuccessfullResponse

        Dim cpClaims As New SOLMELIN.ClaimsPortal.API.Claims
        Dim cpDocumentclass As New SOLMELIN.ClaimsPortal.API.Documents
        Dim claimportaljson As New ClaimsPortalJSON

        claimportaljson.pCase = pCase
        claimportaljson.pClient = pClient
        claimportaljson.pDefendant = pDefendant
        claimportaljson.pDefInsurance = pDefInsurance
        claimportaljson.pDVehicle = pDVehicle
        claimportaljson.pClientInsurance = pClientInsurance
        claimportaljson.pCVehicle = pCVehicle
        claimportaljson.pAltVeh = pAltVeh
        claimportaljson.pAccident = pAccident
        claimportaljson.pPoliceDetails = pPoliceDetails
        claimportaljson.pCaseBus = pCaseBus
        claimportaljson.pCaseFunding = pCaseFunding
        claimportaljson.pFundingInsCo = pFundingInsCo
        claimportaljson.pFundingMemberOrg = pFundingMemberOrg
        claimportaljson.pSettlementPack = pSettlementPack
        claimportaljson.pMedicalReports = pMedicalReports

        ' The body comes from CreateS2SPFRequest, which relies on the settlement pack and medical
        ' reports assigned just above.
        Dim s2spfRequestmodel As New SOLMELIN.ClaimsPortal.Model.AddStage2spfRequestS2SpfRequest(New Guid(pCase.AlternativeID.Substring(18)), claimportaljson.CreateS2SPFRequest)

        Dim addStage2SPFRequestresponse As SOLMELIN.ClaimsPortal.Model.SuccessfullResponse = cpClaims.addStage2SPFRequest(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pCase.AlternativeID.Substring(0, 16), s2spfRequestmodel)

        If addStage2SPFRequestresponse IsNot Nothing AndAlso addStage2SPFRequestresponse.ApplicationId IsNot Nothing Then
            pnewApplicationId = addStage2SPFRequestresponse.ApplicationId
            pnewClaimStatusID = addStage2SPFRequestresponse.PhaseCacheId
            pnewActivityEngineGuid = addStage2SPFRequestresponse.ActivityEngineGuid.ToString.ToUpper

            Try
                Dim pdfName As String = "SettlementPack.pdf"
                ' The case document list is read fresh on each call, so documents stored by an
                ' earlier call count as existing here.
                Dim casedocuments As List(Of SOLMELIN.CaseDocument) = pCase.GetCaseDocuments(gConn, Nothing, Nothing, Nothing, Nothing)
                Dim printableDocumnet As SOLMELIN.ClaimsPortal.Model.PrintableDocumentsListResponse = cpDocumentclass.getPrintableDocumentList(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pCase.AlternativeID.Substring(0, 16))

                If printableDocumnet IsNot Nothing AndAlso printableDocumnet.PrintableDocumentsList IsNot Nothing AndAlso printableDocumnet.PrintableDocumentsList.Count > 0 Then

                    For Each item As SOLMELIN.ClaimsPortal.Model.PrintableDocument In printableDocumnet.PrintableDocumentsList

                        ' Per-item existence flag; as in the other functions, only an exact
                        ' DocumentID match sets it.
                        Dim blnExists As Boolean = False

                        If casedocuments IsNot Nothing Then
                            For Each doc As SOLMELIN.CaseDocument In casedocuments
                                If item.DataAttachmentGuid.ToString.ToUpper = doc.DocumentID Then
                                    blnExists = True
                                    Exit For
                                End If
                            Next
                        End If

                        ' Same rule as the other functions: download what is missing, and always
                        ' download SettlementPack.pdf.
                        If Not blnExists Or item.DataAttachmentFileName = pdfName Then DownloadDocument(pUser, pCase, item.DataAttachmentGuid.ToString.ToUpper, item.DataAttachmentFileName, pAPIType, pAPIVersion)
                    Next
                End If

            Catch ex As Exception
                ' The trace records any exception from the whole Try block, including the portal
                ' list call and the downloads, not only the read of case documents. The function
                ' still returns the response normally.
                System.Diagnostics.Trace.TraceError("AddStage2SPFRequest: case documents could not be fetched: " & ex.ToString())
            End Try

        End If

        Return addStage2SPFRequestresponse
    End Function

    ''' <summary>
    ''' Writes pData to a new log file in the case folder, named from the case ID, pFunction and the
    ''' current date and time. Blank or empty data writes nothing. Any I/O error is swallowed, so
    ''' logging can never fail the caller.
    ''' </summary>
    Private Sub LogData(pCase As [Case], pFunction As String, pData As String)

        ' Null, empty and whitespace-only data are all skipped, so no empty log files are created.
        If String.IsNullOrWhiteSpace(pData) = False Then
            Dim pLogFile As String = ""
            Try
                Dim c As Integer
                ' Slashes in the short date become dashes and colons in the short time are
                ' removed, so the name stays valid for a file. For example, case 42, function
                ' "AddClaim" and time "14:05" give "Case 42 AddClaim <date> 1405.log". Both
                ' formats follow the current culture, and only "/" and ":" are replaced.
                pLogFile = pCase.Dir & "\Case " & pCase.ID.ToString & " " & pFunction & " " & Today.ToShortDateString.Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "") & ".log"
                ' On a name clash a counter is appended before ".log": first "(1)", then "(2)",
                ' and so on, until no file of that name exists. Today and Now are read again on
                ' each pass, so the date and time part can change if the minute rolls over.
                While File.Exists(pLogFile)
                    c = c + 1
                    pLogFile = pCase.Dir & "\Case " & pCase.ID.ToString & " " & pFunction & " " & Today.ToShortDateString.Replace("/", "-") & " " & Now.ToShortTimeString.Replace(":", "") & "(" & c.ToString & ").log"
                End While
                ' WriteAllText creates the file, or overwrites it if another writer created the
                ' same name after the check.
                File.WriteAllText(pLogFile, pData)
            Catch
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Same flow for the interim settlement pack. It takes an InterimSettlementPack instead of
    ''' a SettlementPack, builds the body with CreateISPFRequest, and fetches
    ''' "InterimSettlementPack.pdf" every time.
    ''' </summary>
    Public Function AddInterimSPFRequest(pUser As User, pCase As [Case], pClient As Client, pDefendant As ThirdParty, pDefInsurance As Insurance,
                                   pDVehicle As CaseVehicle, pClientInsurance As Insurance, pCVehicle As CaseVehicle,
                                   pAltVeh As AltVeh, pAccident As Accident, pPoliceDetails As PoliceDetails, pCaseBus As CaseBus, pCaseFunding As CaseFunding,
                                   pFundingInsCo As Insurance, pFundingMemberOrg As Insurance, pInterimSettlementPack As InterimSettlementPack, pMedicalReports As List(Of CaseDocument),
                                   ByRef pnewApplicationId As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGuid As String, pAPIType As String, pAPIVersion As String) As SOLMELIN.ClaimsPortal.Model.SuccessfullResponse

        Dim cpClaims As New SOLMELIN.ClaimsPortal.API.Claims
        Dim cpDocumentclass As New SOLMELIN.ClaimsPortal.API.Documents
        Dim claimportaljson As New ClaimsPortalJSON

        claimportaljson.pCase = pCase
        claimportaljson.pClient = pClient
        claimportaljson.pDefendant = pDefendant
        claimportaljson.pDefInsurance = pDefInsurance
        claimportaljson.pDVehicle = pDVehicle
        claimportaljson.pClientInsurance = pClientInsurance
        claimportaljson.pCVehicle = pCVehicle
        claimportaljson.pAltVeh = pAltVeh
        claimportaljson.pAccident = pAccident
        claimportaljson.pPoliceDetails = pPoliceDetails
        claimportaljson.pCaseBus = pCaseBus
        claimportaljson.pCaseFunding = pCaseFunding
        claimportaljson.pFundingInsCo = pFundingInsCo
        claimportaljson.pFundingMemberOrg = pFundingMemberOrg
        ' Of the functions here, only this one sets pInterimSettlementPack. pSettlementPack stays
        ' unset on this builder, so CreateISPFRequest must draw its pack data from the interim
        ' pack.
        claimportaljson.pInterimSettlementPack = pInterimSettlementPack
        claimportaljson.pMedicalReports = pMedicalReports

        ' Uses the same AlternativeID layout as the other posts: the 16-character claim key, then
        ' GUID text from index 18.
        Dim interimSPFRequestSPFRequestmodel As New SOLMELIN.ClaimsPortal.Model.AddInterimSPFRequestInterimSettlementPackRequest(New Guid(pCase.AlternativeID.Substring(18)), claimportaljson.CreateISPFRequest)

        ' The post is unguarded. An exception here leaves all three ByRef outputs untouched and
        ' reaches the caller.
        Dim addInterimSPFRequestSPFRequestresponse As SOLMELIN.ClaimsPortal.Model.SuccessfullResponse = cpClaims.addInterimSPFRequest(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pCase.AlternativeID.Substring(0, 16), interimSPFRequestSPFRequestmodel)

        If addInterimSPFRequestSPFRequestresponse IsNot Nothing AndAlso addInterimSPFRequestSPFRequestresponse.ApplicationId IsNot Nothing Then
            pnewApplicationId = addInterimSPFRequestSPFRequestresponse.ApplicationId
            pnewClaimStatusID = addInterimSPFRequestSPFRequestresponse.PhaseCacheId
            pnewActivityEngineGuid = addInterimSPFRequestSPFRequestresponse.ActivityEngineGuid.ToString.ToUpper

            ' As in the other functions, one failed download or list call silently ends the sync
            ' while the response is still returned.
            Try
                Dim pdfName As String = "InterimSettlementPack.pdf"
                Dim casedocuments As List(Of SOLMELIN.CaseDocument) = pCase.GetCaseDocuments(gConn, Nothing, Nothing, Nothing, Nothing)
                Dim printableDocumnet As SOLMELIN.ClaimsPortal.Model.PrintableDocumentsListResponse = cpDocumentclass.getPrintableDocumentList(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pCase.AlternativeID.Substring(0, 16))

                If printableDocumnet IsNot Nothing AndAlso printableDocumnet.PrintableDocumentsList IsNot Nothing AndAlso printableDocumnet.PrintableDocumentsList.Count > 0 Then

                    For Each item As SOLMELIN.ClaimsPortal.Model.PrintableDocument In printableDocumnet.PrintableDocumentsList

                        Dim blnExists As Boolean = False

                        If casedocuments IsNot Nothing Then
                            For Each doc As SOLMELIN.CaseDocument In casedocuments
                                If item.DataAttachmentGuid.ToString.ToUpper = doc.DocumentID Then
                                    blnExists = True
                                    Exit For
                                End If
                            Next
                        End If

                        ' The interim PDF is matched by its exact file name, and every other item
                        ' is fetched only when the case lacks its GUID.
                        If Not blnExists Or item.DataAttachmentFileName = pdfName Then DownloadDocument(pUser, pCase, item.DataAttachmentGuid.ToString.ToUpper, item.DataAttachmentFileName, pAPIType, pAPIVersion)
                    Next
                End If

            Catch ex As Exception

            End Try

        End If

        Return addInterimSPFRequestSPFRequestresponse
    End Function


    ''' <summary>
    ''' Creates a new claim on the portal, rather than adding a request to an existing one. It is
    ''' the only function here that takes the other parties' details, insurances and vehicles as
    ''' lists, and it takes no settlement pack or medical reports. On success it downloads the claim
    ''' forms for the new application instead of syncing printable documents.
    ''' </summary>
    Public Function AddClaim(pUser As User, pCase As [Case], pClient As Client, pDefendant As ThirdParty, pDefInsurance As Insurance,
                             pDVehicle As CaseVehicle, pOtherPartiesDetails As List(Of ThirdParty),
                             pOtherPartiesInsurance As List(Of Insurance), pOtherPartiesVehicle As List(Of CaseVehicle),
                             pClientInsurance As Insurance, pCVehicle As CaseVehicle, pAltVeh As AltVeh, pAccident As Accident,
                             pPoliceDetails As PoliceDetails, pCaseBus As CaseBus, pCaseFunding As CaseFunding,
                             pFundingInsCo As Insurance, pFundingMemberOrg As Insurance,
                             ByRef pnewApplicationId As String, ByRef pnewClaimStatusID As String,
                             ByRef pnewActivityEngineGuid As String, pAPIType As String, pAPIVersion As String) As SOLMELIN.ClaimsPortal.Model.SuccessfullResponse

        Dim cpClaims As New SOLMELIN.ClaimsPortal.API.Claims
        Dim claimportaljson As New ClaimsPortalJSON

        claimportaljson.pCase = pCase
        claimportaljson.pClient = pClient
        claimportaljson.pDefendant = pDefendant
        claimportaljson.pDefInsurance = pDefInsurance
        claimportaljson.pDVehicle = pDVehicle
        ' The three other-party lists are passed to the builder as given, with no check here that
        ' they line up in length or order.
        claimportaljson.pOtherPartiesDetails = pOtherPartiesDetails
        claimportaljson.pOtherPartiesInsurance = pOtherPartiesInsurance
        claimportaljson.pOtherPartiesVehicle = pOtherPartiesVehicle
        claimportaljson.pClientInsurance = pClientInsurance
        claimportaljson.pCVehicle = pCVehicle
        claimportaljson.pAltVeh = pAltVeh
        claimportaljson.pAccident = pAccident
        claimportaljson.pPoliceDetails = pPoliceDetails
        claimportaljson.pCaseBus = pCaseBus
        claimportaljson.pCaseFunding = pCaseFunding
        claimportaljson.pFundingInsCo = pFundingInsCo
        claimportaljson.pFundingMemberOrg = pFundingMemberOrg

        ' addClaimData is typed Object because its concrete model depends on pAPIType. Member
        ' access on it below is therefore late-bound and checked only at run time.
        Dim addClaimData As Object = New Object



        ' This empty response is always replaced by the result of addClaim, so it only matters if
        ' that call returns Nothing.
        Dim addClaimDatares As New SOLMELIN.ClaimsPortal.Model.SuccessfullResponse(Nothing, Nothing, Nothing, Nothing)

        ' Only the exact text "rta" selects AddClaimClaimData. Any other value, including a
        ' differently cased "RTA" or an empty string, gets the Elpl model.
        If pAPIType = "rta" Then
            addClaimData = New SOLMELIN.ClaimsPortal.Model.AddClaimClaimData(Nothing)
        Else
            addClaimData = New SOLMELIN.ClaimsPortal.Model.AddClaimClaimDataElpl(Nothing)
        End If

        ' DocumentInput is set through late binding. If the chosen model type had no such member,
        ' this would fail at run time, not at compile time. CreateAddClaimData also receives
        ' pAPIType so the builder can shape the data for the same claim type.
        addClaimData.DocumentInput = claimportaljson.CreateAddClaimData(pAPIType)

        ' Unlike the other posts, no key from AlternativeID is sent, because the claim does not
        ' exist on the portal yet. The new ApplicationId that comes back identifies it from then
        ' on.
        addClaimDatares = cpClaims.addClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, addClaimData)


        If addClaimDatares IsNot Nothing AndAlso addClaimDatares.ApplicationId IsNot Nothing Then
            pnewApplicationId = addClaimDatares.ApplicationId
            pnewClaimStatusID = addClaimDatares.PhaseCacheId
            pnewActivityEngineGuid = addClaimDatares.ActivityEngineGuid.ToString.ToUpper

            Try
                ' Claim forms are fetched with the application ID just returned. Any exception
                ' from this download is swallowed, so a created claim is never reported as failed
                ' because its forms could not be fetched.
                DownloadClaimsForms(pUser, pCase, pnewApplicationId, pAPIType, pAPIVersion)
            Catch ex As Exception
            End Try
        End If

        ' The response is returned whether or not the form download succeeded. The caller must
        ' check its ApplicationId, since a response without one leaves the ByRef outputs
        ' unchanged.
        Return addClaimDatares
    End Function


#End Region

End Class
