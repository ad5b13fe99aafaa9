Imports System.Net
Imports Newtonsoft.Json.Linq
Imports cManagerCommon
Imports SOLMELIN

''' <summary>
''' The REST claim lifecycle through ClaimsPortal and ClaimsPortalJSON over SOLMELIN.ClaimsPortal.API, against the
''' project's Claims Portal stand-in (gClaimsPortal_BaseURL, a bearer token from its token endpoint, loginAs = the
''' user's portal ID).
''' </summary>
<Collection("cManagerSettings")>
Public Class ClaimsPortalTests

    ''' <summary>
    ''' AddClaim fills lNewID, lNewPhase and lNewGuid, and every later call here passes them back,
    ''' so the steps must run in this order: create, read the time-out, attach, counter offer, then
    ''' repeat the counter offer to provoke the refusal.
    ''' </summary>
    <Fact>
    Public Sub AddClaim_AttachmentAndCounterOfferMoveTheClaimOn()
        ' A GUID-named folder under the temp directory keeps each run's case folders apart; it is
        ' removed at the end.
        Dim lFolders As String = IO.Path.Combine(IO.Path.GetTempPath(), "cmclib-" & Guid.NewGuid().ToString("N"))
        Dim lClaim = PortalXmlTests.NewClaimCase(lFolders)
        Dim lCase As [Case] = lClaim.Case
        ' The token and base URL go into shared cManagerSettings globals that ClaimsPortal reads,
        ' which is why the class sits in the cManagerSettings collection, so xUnit runs it one
        ' test at a time with the others there.
        Dim lToken As String = New oAuth.oAuthAPI().GetClaimsPortalToken(RapidClassTests.WS & "/claimsportal/oauth/token", "CMANAGER-CP-TEST", "cp-test-secret").access_token
        cManagerSettings.gClaimsPortal_BaseURL = RapidClassTests.WS
        cManagerSettings.gClaimsPortal_AuthToken = lToken
        ' AlternateID must match the login given to getClaimStatus and baseApiCaller below, or
        ' those reads would not see this claim.
        Dim lUser As New User With {.ID = lClaim.FeeEarner, .AlternateID = "CMPORTAL01"}
        Dim lPortal As New ClaimsPortal
        Dim lNewID As String = Nothing, lNewPhase As String = Nothing, lNewGuid As String = Nothing

        ' Only the parties this claim needs are real objects; the rest are empty or Nothing. The
        ' last two arguments, claim type "elpl" and API version "1", go the same way to every
        ' call.
        lPortal.AddClaim(lUser, lCase, lClaim.Client, lClaim.Defendant, lClaim.DefInsurance, New CaseVehicle, Nothing, Nothing, Nothing, New Insurance, New CaseVehicle,
                         New AltVeh, lClaim.Accident, New PoliceDetails, New CaseBus, New CaseFunding With {.FundingUndertaken = "N"}, New Insurance, New Insurance,
                         lNewID, lNewPhase, lNewGuid, "elpl", "1")
        Assert.Equal("ClaimSubmitted", lNewPhase)
        ' GetRapidTimeOut reads the claim back with getClaim: the time-out of its new phase.
        Assert.Equal(Today.AddDays(15), lPortal.GetRapidTimeOut("", lUser, lNewID, lCase, Nothing, "elpl", "1"))
        ' The case addresses the claim as "applicationID::activityGUID"; SendFile and the counter
        ' offer are made after this is set.
        lCase.AlternativeID = lNewID & "::" & lNewGuid
        Dim lFile As String = lCase.Dir & "\Witness statement.txt"
        IO.File.WriteAllText(lFile, "I saw the oil on the floor.")
        ' The returned attachment ID is used below to fetch the stored bytes.
        Dim lAttachment As String = lPortal.SendFile(lUser, lCase, lFile, "Witness statement.txt", "Witness", "elpl", "1")

        ' 1000 is offered over three losses: type 1 at 500 is kept, while type 12 at 200 and the
        ' deleted type 2 at 300 are dropped, so one loss and a gross amount of 500 are expected.
        Dim lPack As New SettlementPack With {.S2InterimPaymentAmount = 100D, .S2LossComments = "Counter offer"}
        lPack.S2Losses.Add(New LossDetails With {.LossType = "1", .GrossValue = 500D, .Comments = "Physiotherapy"})
        lPack.S2Losses.Add(New LossDetails With {.LossType = "12", .GrossValue = 200D})
        lPack.S2Losses.Add(New LossDetails With {.LossType = "2", .GrossValue = 300D, .deleted = True})
        lPortal.AddStage2SPFCounterOfferByCR(lUser, lCase, lClaim.Client, lClaim.Defendant, lClaim.DefInsurance, New CaseVehicle, New Insurance, New CaseVehicle, New AltVeh,
                                             lClaim.Accident, New PoliceDetails, New CaseBus, New CaseFunding, New Insurance, New Insurance, lPack, Nothing, lNewID, lNewPhase, lNewGuid, "elpl", "1")

        ' The status is read straight through the API client rather than through ClaimsPortal, so
        ' the phase checked is the portal's own.
        Dim lStatus = New SOLMELIN.ClaimsPortal.API.Claims().getClaimStatus(RapidClassTests.WS, "elpl", "1", lToken, "CMPORTAL01", lNewID)
        Assert.Equal("Stage2SettlementPackCounterOfferDecision", lStatus.PhaseCacheId)
        ' The portal's GUID is upper-cased to compare with the upper-case form lNewGuid holds.
        Assert.Equal(lNewGuid, lStatus.ActivityEngineGuid.ToString.ToUpper)
        Dim lHeld = New baseAPI.baseApiCaller(RapidClassTests.WS, lToken, Nothing, "CMPORTAL01")
        ' Json.NET turns the base64 field into a byte array, decoded as UTF-8 to compare with the
        ' written text.
        Assert.Equal("I saw the oil on the floor.", Text.Encoding.UTF8.GetString(lHeld.Get(Of JObject)("/api/elpl-static/v1/claims/attachments/" & lAttachment)("dataAttachmentFileZip").ToObject(Of Byte())))
        ' Loss type 12 (additional damages) and deleted losses are left out of the losses and the total.
        Dim lOffer As JToken = lHeld.Get(Of JObject)("/api/elpl-static/v1/claims/" & lNewID)("data")("stage2SettlementPackCounterOfferByCr")
        ' Assert.Single fails unless exactly one loss survived the filter.
        Dim lLoss As JToken = Assert.Single(lOffer("claimantLosses")("claimantLossesToDate"))
        Assert.Equal("1", CStr(lLoss("lossType")))
        Assert.Equal(500D, CDec(lLoss("grossValueClaimed")))
        Dim lAgreement As JToken = lOffer("agreementData")("finalAgreementDetails")("agreementDetails")
        Assert.Equal(500D, CDec(lAgreement("grossAmount")))
        Assert.Equal(100D, CDec(lAgreement("interimPaymentAmount")))
        Assert.Equal("Counter offer", CStr(lAgreement("comments")))

        ' The portal's refusal (the case's activityEngineGuid is now stale) reaches the caller as the API error.
        Dim lError = Assert.Throws(Of baseAPI.BaseAPICallerException)(
            Function() lPortal.AddStage2SPFCounterOfferByCR(lUser, lCase, lClaim.Client, lClaim.Defendant, lClaim.DefInsurance, New CaseVehicle, New Insurance, New CaseVehicle, New AltVeh,
                                                            lClaim.Accident, New PoliceDetails, New CaseBus, New CaseFunding, New Insurance, New Insurance, lPack, Nothing, lNewID, lNewPhase, lNewGuid, "elpl", "1"))
        ' The refusal keeps its HTTP status, 409, on the exception.
        Assert.Equal(HttpStatusCode.Conflict, lError.StatusCode)
        IO.Directory.Delete(lFolders, True)
    End Sub

    ''' <summary>
    ''' With no timeout in the claim, both the REST and the SOAP paths return the case's own
    ''' raPIDTimeLimit.
    ''' </summary>
    <Fact>
    Public Sub GetRapidTimeOut_KeepsTheStoredTimeLimitWhenTheClaimHasNoTimeout()
        Dim lCase As New [Case] With {.CaseSubType = "C", .raPIDTimeLimit = New Date(2027, 1, 29)}
        ' An empty ClaimData carries no phase and so no timeout.
        Dim lRestClaim As New SOLMELIN.ClaimsPortal.Model.GetClaimClaimData With {.Data = New SOLMELIN.ClaimsPortal.Model.ClaimData}
        Assert.Equal(New Date(2027, 1, 29), New ClaimsPortal().GetRapidTimeOut("", New User, "ELPL000000002001", lCase, lRestClaim, "elpl", "1"))
        Dim lSoapClaim As New Xml.XmlDocument
        ' An XML root with no children: the SOAP claim with nothing in it.
        lSoapClaim.LoadXml("<Data/>")
        Assert.Equal(New Date(2027, 1, 29), New RapidClass().GetRapidTimeOut("", New User, "ELPL000000002001", lCase, lSoapClaim))
    End Sub

End Class
