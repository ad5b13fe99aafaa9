Imports System.Net
Imports Newtonsoft.Json.Linq
Imports cManagerCommon
Imports SOLMELIN

''' <summary>
''' The REST claim lifecycle through ClaimsPortal and ClaimsPortalJSON over SOLMELIN.ClaimsPortal.API,
''' against the portal's REST routes as the test answers them (gClaimsPortal_BaseURL, bearer
''' gClaimsPortal_AuthToken, loginAs = the user's portal ID).
''' </summary>
<Collection("cManagerSettings")>
Public Class ClaimsPortalTests

    <Fact>
    Public Sub AddStage2SPFCounterOfferByCR_PostsThePackAndTakesTheNewClaimKeys()
        Dim lGuid As Guid = Guid.NewGuid(), lNewGuid As Guid = Guid.NewGuid()
        Dim lBody As JObject = Nothing
        Dim lAnswer As LoopbackServer.Answer =
            Function(pRequest, pText)
                If pRequest.Headers("Authorization") <> "Bearer cp-token" OrElse pRequest.Headers("loginAs") <> "portal-FE1" Then Return (401, "application/json", "{""error"":[{""code"":""401""}]}")
                If pRequest.HttpMethod = "POST" AndAlso pRequest.Url.AbsolutePath = "/api/rta-cr/v3/claims/RTA0000000000042/stage2spf-counter-offer-by-cr" Then
                    lBody = JObject.Parse(pText)
                    If CStr(lBody("activityEngineGuid")) <> lGuid.ToString Then Return (409, "application/json", "{""error"":[{""code"":""409"",""message"":""stale activityEngineGuid""}]}")
                    Return (200, "application/json", "{""applicationId"":""RTA0000000000042"",""activityEngineGuid"":""" & lNewGuid.ToString & """,""phaseCacheId"":""S2SPFCounterOfferByCR"",""phaseCacheName"":""Counter offer sent""}")
                End If
                Return (404, "application/json", "{""error"":[{""code"":""404""}]}")
            End Function
        Dim lPack As New SettlementPack With {.S2InterimPaymentAmount = 100D, .S2LossComments = "Counter offer"}
        lPack.S2Losses.Add(New LossDetails With {.LossType = "1", .GrossValue = 500D, .Comments = "Physiotherapy"})
        lPack.S2Losses.Add(New LossDetails With {.LossType = "12", .GrossValue = 200D})
        lPack.S2Losses.Add(New LossDetails With {.LossType = "2", .GrossValue = 300D, .deleted = True})
        Dim lCase As New [Case] With {.CaseSubType = "A", .AlternativeID = "RTA0000000000042::" & lGuid.ToString}

        Using lServer As New LoopbackServer(lAnswer)
            cManagerSettings.gClaimsPortal_BaseURL = lServer.Url
            cManagerSettings.gClaimsPortal_AuthToken = "cp-token"
            cManagerSettings.gConn = RapidClassTests.Conn
            Dim lUser As New User With {.ID = "FE1", .AlternateID = "portal-FE1"}
            Dim lNewID As String = Nothing, lNewPhase As String = Nothing, lNewGuidText As String = Nothing

            Dim lResult = New ClaimsPortal().AddStage2SPFCounterOfferByCR(lUser, lCase, New Client, New ThirdParty, New Insurance, New CaseVehicle, New Insurance, New CaseVehicle,
                                                                         New AltVeh, New Accident, New PoliceDetails, New CaseBus, New CaseFunding, New Insurance, New Insurance,
                                                                         lPack, Nothing, lNewID, lNewPhase, lNewGuidText, "rta", "3")

            Assert.Equal("Counter offer sent", lResult.PhaseCacheName)
            Assert.Equal("RTA0000000000042", lNewID)
            Assert.Equal("S2SPFCounterOfferByCR", lNewPhase)
            Assert.Equal(lNewGuid.ToString.ToUpper, lNewGuidText)
            ' Loss type 12 (additional damages) and deleted losses are left out of the losses and the total.
            Dim lOffer As JToken = lBody("stage2SettlementPackCounterOfferByCr")
            Dim lLoss As JToken = Assert.Single(lOffer("claimantLosses")("claimantLossesToDate"))
            Assert.Equal("1", CStr(lLoss("lossType")))
            Assert.Equal(500D, CDec(lLoss("grossValueClaimed")))
            Dim lAgreement As JToken = lOffer("agreementData")("finalAgreementDetails")("agreementDetails")
            Assert.Equal(500D, CDec(lAgreement("grossAmount")))
            Assert.Equal(100D, CDec(lAgreement("interimPaymentAmount")))
            Assert.Equal("Counter offer", CStr(lAgreement("comments")))

            ' The portal's refusal (a stale activityEngineGuid) reaches the caller as the API error.
            lCase.AlternativeID = "RTA0000000000042::" & Guid.NewGuid().ToString
            Dim lError = Assert.Throws(Of baseAPI.BaseAPICallerException)(
                Function() New ClaimsPortal().AddStage2SPFCounterOfferByCR(lUser, lCase, New Client, New ThirdParty, New Insurance, New CaseVehicle, New Insurance, New CaseVehicle,
                                                                            New AltVeh, New Accident, New PoliceDetails, New CaseBus, New CaseFunding, New Insurance, New Insurance,
                                                                            lPack, Nothing, lNewID, lNewPhase, lNewGuidText, "rta", "3"))
            Assert.Equal(HttpStatusCode.Conflict, lError.StatusCode)
        End Using
    End Sub

End Class
