' Resends a rejected claim to the claims portal. The case's parties, insurers, vehicles, accident
' and funding records are loaded into a ClaimsPortalJSON builder. Its payload is wrapped with a
' Guid parsed from the case's AlternativeID and posted through API.Claims. When the response
' carries an ApplicationId, the new identifiers go back through the ByRef parameters and each
' printable document the portal lists is downloaded through DownloadDocument.
Imports System.Data.SqlClient
Imports Newtonsoft.Json
Imports RestSharp
Imports SOLMELIN
Imports SOLMELIN.ClaimsPortal

Partial Public Class ClaimsPortal

    
#Region "resendRejectedClaim"

    Public Function ResendRejectedClaim(pUser As User, pCase As [Case], pClient As Client, pDefendant As ThirdParty, pDefInsurance As Insurance, pDVehicle As CaseVehicle, pOtherPartiesDetails As List(Of ThirdParty), pOtherPartiesInsurance As List(Of Insurance), pOtherPartiesVehicle As List(Of CaseVehicle), pClientInsurance As Insurance, pCVehicle As CaseVehicle, pAltVeh As AltVeh, pAccident As Accident, pPoliceDetails As PoliceDetails, pCaseBus As CaseBus, pCaseFunding As CaseFunding, pFundingInsCo As Insurance, pFundingMemberOrg As Insurance, ByRef pnewApplicationId As String, ByRef pnewClaimStatusID As String, ByRef pnewActivityEngineGuid As String, pAPIType As String, pAPIVersion As String) As Model.SuccessfullResponse

        Dim oClaims As New API.Claims
        Dim jsonProcessor As New ClaimsPortalJSON

        jsonProcessor.pCase = pCase
        jsonProcessor.pClient = pClient
        jsonProcessor.pDefendant = pDefendant
        jsonProcessor.pDefInsurance = pDefInsurance
        jsonProcessor.pDVehicle = pDVehicle
        jsonProcessor.pOtherPartiesDetails = pOtherPartiesDetails
        jsonProcessor.pOtherPartiesInsurance = pOtherPartiesInsurance
        jsonProcessor.pOtherPartiesVehicle = pOtherPartiesVehicle
        jsonProcessor.pClientInsurance = pClientInsurance
        jsonProcessor.pCVehicle = pCVehicle
        jsonProcessor.pAltVeh = pAltVeh
        jsonProcessor.pAccident = pAccident
        jsonProcessor.pPoliceDetails = pPoliceDetails
        jsonProcessor.pCaseBus = pCaseBus
        jsonProcessor.pCaseFunding = pCaseFunding
        jsonProcessor.pFundingInsCo = pFundingInsCo
        jsonProcessor.pFundingMemberOrg = pFundingMemberOrg

        Dim oData = New Object, oFinalData = New Object
        Dim soResponse As New Model.SuccessfullResponse

        ' The add-claim payload builder is reused here; the object it returns depends on pAPIType,
        ' so the branch below casts it to the matching input type.
        oData = jsonProcessor.CreateAddClaimData(pAPIType)

        ' The comparison is with "rta" only; any other value takes the Elpl branch.
        If pAPIType = "rta" Then
            ' AlternativeID must be at least 18 characters long, and the text from index 18 onward
            ' must parse as a Guid, or this throws before anything is sent. Characters 16 and 17
            ' are skipped, and the first 16 are sent below as the claim identifier.
            oFinalData = New Model.ResendRejectedClaimClaimData(New Guid(pCase.AlternativeID.Substring(18)), CType(oData, Model.DocumentInput))
        Else
            oFinalData = New Model.ResendRejectedClaimClaimDataElpl(New Guid(pCase.AlternativeID.Substring(18)), CType(oData, Model.DocumentInputElpl))
        End If

        soResponse = oClaims.resendRejectedClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pCase.AlternativeID.Substring(0, 16), oFinalData)

        ' With a Nothing response or no ApplicationId, the ByRef outputs are left unchanged and
        ' the response is returned as received.
        If Not soResponse Is Nothing AndAlso Not soResponse.ApplicationId Is Nothing Then

            pnewApplicationId = soResponse.ApplicationId
            pnewClaimStatusID = soResponse.PhaseCacheId
            pnewActivityEngineGuid = soResponse.ActivityEngineGuid.ToString.ToUpper

            Try
                pCase.GetCaseDocuments(gConn, Nothing, Nothing, Nothing, Nothing)
                Dim oDocuments As New API.Documents
                Dim response = oDocuments.getPrintableDocumentList(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pCase.AlternativeID.Substring(0, 16))

                ' An empty or missing list downloads nothing.
                If Not response.PrintableDocumentsList Is Nothing AndAlso Not response.PrintableDocumentsList Is Nothing AndAlso response.PrintableDocumentsList.Count > 0 Then
                    For Each printableDocument In response.PrintableDocumentsList
                        ' One Try wraps the whole loop, so the first failed download stops the
                        ' remaining ones.
                        DownloadDocument(pUser, pCase, printableDocument.DataAttachmentGuid.ToString.ToUpper, printableDocument.DataAttachmentFileName, pAPIType, pAPIVersion)
                    Next
                End If
            Catch ex As Exception
                ' Document errors are only traced; the caller still receives the resend response
                ' and the new identifiers.
                System.Diagnostics.Trace.TraceError("ResendRejectedClaim: case documents could not be fetched: " & ex.ToString())
            End Try

        End If

        Return soResponse

    End Function

#End Region

End Class
