' Pulls a claim from the claims portal API and copies the defendant's responses into the locally
' stored interim, settlement and court proceedings pack records. Each Process method calls
' getClaim once, using the global base URL and auth token, and reads the existing pack record from
' gConn. It then replaces that record's offer list and totals with portal values, appends a
' timestamped case note and saves with Update. The interim and settlement methods then hand the
' same claim data to GetRapidTimeOut, so the case time limit is refreshed without a second
' request. Only the CRU lookups and timeout parsing sit inside Try blocks; any other failure
' propagates to the caller.
Imports System.Drawing
Imports System.Globalization
Imports SOLMELIN
Imports NorteVo
Imports PasswordGenerator
Imports cManagerCommon.cManager

Partial Public Class ClaimsPortal


#Region "Get Data From Portal"
    ''' <summary>
    ''' Returns the case's stored raPIDTimeLimit whenever the timeout cannot be read or parsed; the
    ''' error is appended to ptxtStatus and never rethrown. The portal fetch below sits outside the Try,
    ''' so a failed getClaim still throws to the caller. Pass pClaimData when it has already been
    ''' fetched, to avoid a second portal request.
    ''' </summary>
    Public Function GetRapidTimeOut(ByRef ptxtStatus As String, pUser As SOLMELIN.User, pApplicationId As String, pCase As SOLMELIN.Case,
        Optional pClaimData As SOLMELIN.ClaimsPortal.Model.GetClaimClaimData = Nothing, Optional pAPIType As String = gClaimsPortal_ClaimAPIType, Optional pAPIVersion As String = gClaimsPortal_ClaimAPIVersion) As DateTime
        ' Both pack methods below pass the claim data they already fetched, so this request only
        ' happens for callers that omit pClaimData.
        If IsNothing(pClaimData) Then
            Dim lClaimApi = New SOLMELIN.ClaimsPortal.API.Claims
            pClaimData = lClaimApi.getClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationId)
        End If

        Dim newTimeOut As String = ""
        Dim newTimeOutType As String
        Dim TimeOutDate As DateTime

        Try
            ' A missing Timeouts or CurrentTimeout section throws a NullReferenceException, which
            ' the Catch turns into the stored-limit fallback.
            newTimeOut = pClaimData.Data.Timeouts.CurrentTimeout.SelectedTimeOut
            newTimeOutType = pClaimData.Data.Timeouts.CurrentTimeout.TimeOutType

            ' A date-only value is tried first with the invariant culture, giving midnight on that
            ' day. A value carrying a time or offset fails this exact match and drops to the
            ' general parse.
            If date.TryParseExact(newTimeOut, "yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture, System.Globalization.DateTimeStyles.None, TimeOutDate) = False Then

                ' A Nothing provider means the current culture is used, and RoundtripKind keeps
                ' any UTC or offset marker in the result's Kind. If this parse also fails, the
                ' FormatException goes to the Catch.
                TimeOutDate = DateTime.Parse(newTimeOut, Nothing, Globalization.DateTimeStyles.RoundtripKind)

            End If

            ptxtStatus &= "..........Claims Portal Time Limit Updated:  " & pCase.ID.ToString & "-" & pApplicationId & "Date: " & TimeOutDate.ToShortDateString & Environment.NewLine
        Catch ex As Exception
            ' The failure is only recorded in the status text with a timestamp and stack trace, so
            ' the caller carries on with the fallback value.
            ptxtStatus &= Environment.NewLine & Now.ToString & " An Error has occurred " & ex.Message & Environment.NewLine
            ptxtStatus &= ex.StackTrace & Environment.NewLine
            ' Falls back to the limit already on the case, so the value assigned back to
            ' pCase.raPIDTimeLimit is left unchanged when the portal timeout is unusable.
            TimeOutDate = pCase.raPIDTimeLimit
        End Try

        Return TimeOutDate

    End Function

    ''' <summary>
    ''' Refreshes one interim settlement pack from the portal. It returns True whenever it
    ''' completes; failures such as a missing pack list surface as exceptions rather than a False
    ''' result. pCase is changed in place: InterimPaymentDateReceived, raPIDTimeLimit and its notes.
    ''' </summary>
    Private Function ProcessInterimSettlementPack(ByRef ptxtStatus As String, pUser As SOLMELIN.User, ByRef pCase As [Case], pApplicationID As String, pNoteType As String, pAPIType As String, pAPIVersion As String) As Boolean

        If gDebug Then ptxtStatus = ptxtStatus & "Processing Interim SettlementPack CaseID " & pCase.ID.ToString & " ApplicationID: " & pApplicationID & Environment.NewLine

        Dim lClaimApi = New SOLMELIN.ClaimsPortal.API.Claims

        Dim lInterimPack As New SOLMELIN.InterimSettlementPack
        Dim lClaimData As SOLMELIN.ClaimsPortal.Model.GetClaimClaimData = Nothing
        lClaimData = lClaimApi.getClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID)

        ' First throws if the portal returns an empty interim pack list, and only the first pack
        ' in the list is processed. Its payment number becomes the key used with CaseID by Read.
        lInterimPack.PackID = lClaimData.Data.InterimSettlementPackList.InterimSettlementPack.First.InterimPaymentNumber
        lInterimPack.CaseID = pCase.ID
        ' Read runs after both key fields are set and before the fields below are overwritten, so
        ' values the portal does not supply keep their stored contents.
        lInterimPack.Read(gConn)

        ' The offer list is replaced rather than appended to, so any loss rows loaded by Read are
        ' discarded and rebuilt from the portal responses.
        lInterimPack.InterimOffer = New List(Of LossDetails)
        lInterimPack.ValueOfInterimPaymentAgreed = lClaimData.Data.InterimSettlementPackList.InterimSettlementPack.First.InterimPayment.DefendantResponsesToInterimPaymentRequest.ValueOfInterimPaymentAgreed
        lInterimPack.ResponseToInterimPaymentRequest = lClaimData.Data.InterimSettlementPackList.InterimSettlementPack.First.InterimPayment.DefendantResponsesToInterimPaymentRequest.AdditionalComments

        ' The response date is copied to the case first and then to the pack, so both hold the
        ' same value.
        pCase.InterimPaymentDateReceived = lClaimData.Data.InterimSettlementPackList.InterimSettlementPack.First.InterimPayment.DefendantResponsesToInterimPaymentRequest.DateOfResponse
        lInterimPack.DateOfResponse = pCase.InterimPaymentDateReceived

        lInterimPack.CRUDeductions = lClaimData.Data.InterimSettlementPackList.InterimSettlementPack.First.LossesToDate.Total.LossesTotal.CruDeductions

        'updateto return the correct CRU #
        If (pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > gRapidRelease_3_ProcessVersion) Or
            (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > gRapidRelease_3_ProcessVersion_ELPL) Then
            ' CRU details are only refreshed for process versions above the release 3 threshold,
            ' which differs between subtype "A" and other subtypes. Older cases keep whatever CRU
            ' values Read loaded.
            Dim tmpCRUReference As String = ""
            Try
                ' A missing DefendantRepresentative or CruReference lands in the empty Catch and
                ' leaves the reference as "".
                tmpCRUReference = lClaimData.Data.InterimSettlementPackList.InterimSettlementPack.First.DefendantRepresentative.CruReference.CruReferenceNumber

            Catch ex As Exception

            End Try

            Dim tmpCRUComment As String = ""
            Try
                ' The comment is only read when a CruReference object exists; otherwise it stays
                ' "".
                If Not lClaimData.Data.InterimSettlementPackList.InterimSettlementPack.First.DefendantRepresentative.CruReference Is Nothing Then
                    tmpCRUComment = lClaimData.Data.InterimSettlementPackList.InterimSettlementPack.First.DefendantRepresentative.CruReference.CruComment
                End If
            Catch ex As Exception

            End Try

            ' The application-level CRU number is used only when both values came back empty and
            ' the representative's CruReference object is present. With no CruReference at all,
            ' the reference stays "".
            If tmpCRUReference = "" And tmpCRUComment = "" Then
                Try
                    If Not lClaimData.Data.InterimSettlementPackList.InterimSettlementPack.First.DefendantRepresentative.CruReference Is Nothing Then
                        tmpCRUReference = lClaimData.Data.ApplicationData.ApplicationIds.CruReferenceNumber
                    End If
                Catch ex As Exception

                End Try
            End If
            ' Assigned even when empty, overwriting any CRU values loaded by Read for these
            ' process versions.
            lInterimPack.CRUReference = tmpCRUReference
            lInterimPack.CRUComments = tmpCRUComment
        End If


        lInterimPack.LossesOffered = lClaimData.Data.InterimSettlementPackList.InterimSettlementPack.First.LossesToDate.Total.LossesTotal.LossesOffered
        lInterimPack.NetValueOfOfferToDate = lClaimData.Data.InterimSettlementPackList.InterimSettlementPack.First.LossesToDate.Total.LossesTotal.NetValue
        lInterimPack.TotalHeadsOfNetDamages = lClaimData.Data.InterimSettlementPackList.InterimSettlementPack.First.LossesToDate.Total.LossesTotal.TotalHeads
        ' Running total of each response's value after contribution. For example, responses of
        ' 1000 and 250 give 1250, which is stored as LossesOfferedToDate after the loop.
        Dim LossesOfferdToDate As Decimal = 0
        For Each lDefResp As SOLMELIN.ClaimsPortal.Model.InterimSettlementPackLossesToDateDefendantRepliesDefendantResponse In lClaimData.Data.InterimSettlementPackList.InterimSettlementPack.First.LossesToDate.DefendantReplies.DefendantResponse
            Dim lNewLoss As New LossDetails
            lNewLoss.added = True
            ' "F" marks losses built from an interim pack. The settlement and court proceedings
            ' methods use "O" and "2" for their own rows.
            lNewLoss.Type = "F"
            lNewLoss.LossType = lDefResp.LossType.GetHashCode.ToString
            lNewLoss.EvidenceFilename = Nothing
            lNewLoss.Comments = lDefResp.Comments
            lNewLoss.GrossValue = lDefResp.GrossValueOffered
            lNewLoss.GrossValueAfterContrib = lDefResp.ValueOfferedAfterContrib
            lNewLoss.PercContribNegDeductions = lDefResp.PercContribNegDeductions
            lNewLoss.Agreed = lDefResp.IsGrossAmountAgreed
            lNewLoss.AmountInDispute = lDefResp.AmountInDispute
            LossesOfferdToDate = LossesOfferdToDate + lNewLoss.GrossValueAfterContrib
            lInterimPack.InterimOffer.Add(lNewLoss)
        Next lDefResp

        ' Builds a note such as "ddMMMyy HH:mm (System)  <note type>. Amount: <net value to two
        ' decimals>", with group separators from the current culture. The note is written before
        ' the pack is saved, so it remains even if Update later fails.
        pCase.AppendCaseNotes(gConn, DateTime.Now.ToString("ddMMMyy") + DateTime.Now.ToString(" HH:mm") + " (System)  " + pNoteType +
                              ". Amount: " + lInterimPack.NetValueOfOfferToDate.ToString("n2") + Environment.NewLine +
            "Comments : " + lInterimPack.ResponseToInterimPaymentRequest + Environment.NewLine)

        ' The total is set only after the loop has finished, then the pack is saved.
        lInterimPack.LossesOfferedToDate = LossesOfferdToDate
        lInterimPack.Update(gConn, pUser)
        ' Reuses lClaimData, so the time limit comes from the same portal snapshot without another
        ' getClaim call.
        pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, lClaimData, pAPIType, pAPIVersion)

        Return True
    End Function

    ''' <summary>
    ''' Covers the Stage 2 settlement pack and the Stage 2 additional damages pack, chosen by
    ''' pPackType. Any other value skips both branches but still applies the CRU fallback, writes
    ''' the note and saves the record, with an empty S2Offer list.
    ''' </summary>
    Private Function ProcessSettlementPack(ByRef ptxtStatus As String, pUser As SOLMELIN.User, ByRef pCase As [Case], pApplicationID As String, pNoteType As String, pPackType As String, pAPIType As String, pAPIVersion As String) As Boolean

        'This is for stage 1 offer packs (Rapid Release 2)  or Stage 2
        'Which are all the same unless lLosses has a stage 2 type of loss
        If gDebug Then ptxtStatus = ptxtStatus & "Processing SettlementPack CaseID " & pCase.ID.ToString & " ApplicationID: " & pApplicationID & Environment.NewLine
        Dim lClaimApi = New SOLMELIN.ClaimsPortal.API.Claims
        Dim lClaimData As SOLMELIN.ClaimsPortal.Model.GetClaimClaimData = lClaimApi.getClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID)
        Dim lSettlementPack As New SOLMELIN.SettlementPack

        lSettlementPack.CaseID = pCase.ID
        ' The record is looked up by CaseID alone, unlike the interim pack, which also needs a
        ' pack number.
        lSettlementPack.Read(gConn)

        lSettlementPack.S2Offer = New List(Of LossDetails)
        Dim tmpCRUReference As String = ""
        Dim tmpCRUComment As String = ""
        ' Starts empty so the loss loop does nothing when pPackType matches neither branch.
        Dim tmpDefResps As New List(Of SOLMELIN.ClaimsPortal.Model.CurrentDefendantResponse)

        If pPackType = "Stage2SettlementPack" Then
            lSettlementPack.CRUDeductions = lClaimData.Data.Stage2SettlementPack.LossesToDate.Total.CurrentTotal.CruDeductions
            lSettlementPack.DefendantFinalOffer = lClaimData.Data.Stage2SettlementPack.LossesToDate.Total.CurrentTotal.LossesOffered
            lSettlementPack.NetValueOfferToDate = lClaimData.Data.Stage2SettlementPack.LossesToDate.Total.CurrentTotal.NetValue
            lSettlementPack.InterimPaymentReceived = lClaimData.Data.Stage2SettlementPack.LossesToDate.Total.CurrentTotal.InterimPaymentReceived

            ' Any failure reading the representative's CRU data resets both values to "", which
            ' then triggers the application-level fallback below.
            Try
                If Not lClaimData.Data.Stage2SettlementPack.DefendantRepresentative.CruReference Is Nothing Then
                    tmpCRUReference = lClaimData.Data.Stage2SettlementPack.DefendantRepresentative.CruReference.CruReferenceNumber
                    tmpCRUComment = lClaimData.Data.Stage2SettlementPack.DefendantRepresentative.CruReference.CruComment

                End If
            Catch ex As Exception
                tmpCRUReference = ""
                tmpCRUComment = ""
            End Try

            ' The agreement fields are read without guards, so a pack lacking AgreementData or
            ' AgreementDetails throws out of this method.
            lSettlementPack.AgreementReached = lClaimData.Data.Stage2SettlementPack.AgreementData.FinalAgreementDetails.AgreementReached

            lSettlementPack.AgreedNetAmount = lClaimData.Data.Stage2SettlementPack.AgreementData.FinalAgreementDetails.AgreementDetails.AgreedAmount
            lSettlementPack.AgreedGrossAmount = lClaimData.Data.Stage2SettlementPack.AgreementData.FinalAgreementDetails.AgreementDetails.GrossAmount
            lSettlementPack.DateOfAgreement = lClaimData.Data.Stage2SettlementPack.AgreementData.FinalAgreementDetails.AgreementDetails.DateOfReply
            lSettlementPack.S2OfferComments = lClaimData.Data.Stage2SettlementPack.AgreementData.FinalAgreementDetails.AgreementDetails.Comments
            lSettlementPack.S2InterimPaymentAmount = lClaimData.Data.Stage2SettlementPack.AgreementData.FinalAgreementDetails.AgreementDetails.InterimPaymentAmount

            tmpDefResps = lClaimData.Data.Stage2SettlementPack.LossesToDate.DefendantReplies.CurrentDefendantResponse

        ElseIf pPackType = "Stage2AdditionalDamagesPack" Then
            ' This branch mirrors the Stage 2 branch but never reads the representative's
            ' CruReference. Its CRU reference therefore always comes from the application-level
            ' fallback.
            lSettlementPack.CRUDeductions = lClaimData.Data.Stage2AdditionalDamagesPack.LossesToDate.Total.CurrentTotal.CruDeductions
            lSettlementPack.DefendantFinalOffer = lClaimData.Data.Stage2AdditionalDamagesPack.LossesToDate.Total.CurrentTotal.LossesOffered
            lSettlementPack.NetValueOfferToDate = lClaimData.Data.Stage2AdditionalDamagesPack.LossesToDate.Total.CurrentTotal.NetValue
            lSettlementPack.InterimPaymentReceived = lClaimData.Data.Stage2AdditionalDamagesPack.LossesToDate.Total.CurrentTotal.InterimPaymentReceived


            lSettlementPack.AgreementReached = lClaimData.Data.Stage2AdditionalDamagesPack.AgreementData.FinalAgreementDetails.AgreementReached

            lSettlementPack.AgreedNetAmount = lClaimData.Data.Stage2AdditionalDamagesPack.AgreementData.FinalAgreementDetails.AgreementDetails.AgreedAmount
            lSettlementPack.AgreedGrossAmount = lClaimData.Data.Stage2AdditionalDamagesPack.AgreementData.FinalAgreementDetails.AgreementDetails.GrossAmount
            lSettlementPack.DateOfAgreement = lClaimData.Data.Stage2AdditionalDamagesPack.AgreementData.FinalAgreementDetails.AgreementDetails.DateOfReply
            lSettlementPack.S2OfferComments = lClaimData.Data.Stage2AdditionalDamagesPack.AgreementData.FinalAgreementDetails.AgreementDetails.Comments
            lSettlementPack.S2InterimPaymentAmount = lClaimData.Data.Stage2AdditionalDamagesPack.AgreementData.FinalAgreementDetails.AgreementDetails.InterimPaymentAmount

            tmpDefResps = lClaimData.Data.Stage2AdditionalDamagesPack.LossesToDate.DefendantReplies.CurrentDefendantResponse

        End If

        ' Unlike the interim method, this fallback does not require a CruReference object, and it
        ' runs for every process version.
        If tmpCRUReference = "" And tmpCRUComment = "" Then
            Try
                tmpCRUReference = lClaimData.Data.ApplicationData.ApplicationIds.CruReferenceNumber

            Catch ex As Exception

            End Try
        End If

        ' Both CRU fields are overwritten on every run, even when empty.
        lSettlementPack.CRUReference = tmpCRUReference
        lSettlementPack.CRUComments = tmpCRUComment

        ' The amount in this note is the agreed gross amount, whereas the interim note reports the
        ' net value offered to date.
        pCase.AppendCaseNotes(gConn, DateTime.Now.ToString("ddMMMyy") + DateTime.Now.ToString(" HH:mm") + " (System)  " + pNoteType +
                              ". Amount: " + lSettlementPack.AgreedGrossAmount.ToString("n2") + Environment.NewLine +
            "Comments : " + lSettlementPack.S2OfferComments + Environment.NewLine)

        ' Summed the same way as the interim pack; for example, 400 and 600 after contribution
        ' give 1000.
        Dim LossesOfferdToDate As Decimal = 0
        For Each lDefResp In tmpDefResps
            Dim lNewLoss As New LossDetails
            lNewLoss.added = True
            lNewLoss.Type = "O"
            lNewLoss.EvidenceFilename = Nothing
            lNewLoss.LossType = lDefResp.LossType.GetHashCode.ToString
            lNewLoss.Comments = lDefResp.Comments
            lNewLoss.GrossValue = lDefResp.GrossValueOffered
            lNewLoss.GrossValueAfterContrib = lDefResp.ValueOfferedAfterContrib
            lNewLoss.PercContribNegDeductions = lDefResp.PercContribNegDeductions
            lNewLoss.Agreed = lDefResp.IsGrossAmountAgreed
            lNewLoss.AmountInDispute = lDefResp.AmountInDispute
            ' Interest is copied only for settlement pack losses; the interim and court
            ' proceedings responses do not carry it here.
            lNewLoss.Interest = lDefResp.Interest
            LossesOfferdToDate = LossesOfferdToDate + lNewLoss.GrossValueAfterContrib
            lSettlementPack.S2Offer.Add(lNewLoss)
        Next lDefResp
        lSettlementPack.LossesOfferedToDate = LossesOfferdToDate
        lSettlementPack.Update(gConn, pUser)
        ' Same snapshot reuse as the interim method, so raPIDTimeLimit on pCase reflects this
        ' claim fetch.
        pCase.raPIDTimeLimit = GetRapidTimeOut(ptxtStatus, pUser, pApplicationID, pCase, lClaimData, pAPIType, pAPIVersion)

        Return True
    End Function


    ''' <summary>
    ''' Refreshes the court proceedings side of the case's settlement pack record, which is read by
    ''' CaseID. It rebuilds the CP offer list, copies part A and part B answers, records reasons on
    ''' matching disputed disbursements and saves. It does not call GetRapidTimeOut, so the case
    ''' time limit is left as it was.
    ''' </summary>
    Private Function ProcessCourtProceedingsPack(ByRef ptxtStatus As String, pUser As SOLMELIN.User, pCase As [Case], pApplicationID As String, pNoteType As String, pAPIType As String, pAPIVersion As String) As Boolean

        If gDebug Then ptxtStatus = ptxtStatus & "Processing CourtProceedingsPack CaseID " & pCase.ID.ToString & " ApplicationID: " & pApplicationID & Environment.NewLine

        Dim lClaimApi = New SOLMELIN.ClaimsPortal.API.Claims
        Dim lClaimData As SOLMELIN.ClaimsPortal.Model.GetClaimClaimData = lClaimApi.getClaim(gClaimsPortal_BaseURL, pAPIType, pAPIVersion, gClaimsPortal_AuthToken, pUser.AlternateID, pApplicationID)
        Dim lSettlementPack As New SOLMELIN.SettlementPack

        lSettlementPack.CaseID = pCase.ID
        lSettlementPack.Read(gConn)

        ' Replaces any CP offer rows loaded by Read with the portal's last defendant response per
        ' loss.
        lSettlementPack.CPOffer = New List(Of LossDetails)
        Dim LossesOfferdToDate As Decimal = 0
        For Each lDefResp As SOLMELIN.ClaimsPortal.Model.CourtProceedingsPackLossesToDateDefendantRepliesLastDefendantResponse In lClaimData.Data.CourtProceedingsPack.LossesToDate.DefendantReplies.LastDefendantResponse
            Dim lNewLoss As New LossDetails
            lNewLoss.added = True
            ' "2" marks court proceedings loss rows, separating them from the "O" and "F" rows
            ' built by the other methods.
            lNewLoss.Type = "2"
            lNewLoss.EvidenceFilename = Nothing
            lNewLoss.LossType = lDefResp.LossType.GetHashCode.ToString
            lNewLoss.Comments = lDefResp.Comments
            lNewLoss.GrossValue = lDefResp.GrossValueOffered
            lNewLoss.GrossValueAfterContrib = lDefResp.ValueOfferedAfterContrib
            lNewLoss.PercContribNegDeductions = lDefResp.PercContribNegDeductions
            lNewLoss.Agreed = lDefResp.IsGrossAmountAgreed
            lNewLoss.AmountInDispute = lDefResp.AmountInDispute
            LossesOfferdToDate = LossesOfferdToDate + lNewLoss.GrossValueAfterContrib
            lSettlementPack.CPOffer.Add(lNewLoss)
        Next lDefResp

        ' Part A holds the disbursement and CRU certificate answers, and part B holds the final
        ' offers and fixed costs. All are read without null checks, so a missing part throws.
        lSettlementPack.DisbursementsAgreedAndPaid = lClaimData.Data.CourtProceedingsPack.CourtProceedingsPackPartA.AllDisbursementAgreedAndPaid
        lSettlementPack.CRUBenefitsReceived = lClaimData.Data.CourtProceedingsPack.CourtProceedingsPackPartA.CruBenefitsReceived
        lSettlementPack.CRUBenefitsComments = lClaimData.Data.CourtProceedingsPack.CourtProceedingsPackPartA.CruBenefitsReceivedComments
        lSettlementPack.UpToDateCRUCertificate = lClaimData.Data.CourtProceedingsPack.CourtProceedingsPackPartA.UpToDateCruCertificateAttached
        lSettlementPack.CRUCertificateComments = lClaimData.Data.CourtProceedingsPack.CourtProceedingsPackPartA.UpToDateCruCertificateAttachedComments
        lSettlementPack.ClaimantFinalOffer = lClaimData.Data.CourtProceedingsPack.CourtProceedingsPackPartB.ClaimantFinalOffer
        lSettlementPack.DefendantFinalOffer = lClaimData.Data.CourtProceedingsPack.CourtProceedingsPackPartB.DefendantFinalOffer
        lSettlementPack.DefendantFinalOffer = lClaimData.Data.CourtProceedingsPack.CourtProceedingsPackPartB.DefendantFinalOffer
        ' The legal representative note is only added when the portal supplies those details. It
        ' is written before the general note below, so it appears first in the case notes.
        If Not lClaimData.Data.CourtProceedingsPack.CourtProceedingsPackPartB.DefendantLegalDetails Is Nothing Then
            pCase.AppendCaseNotes(gConn, DateTime.Now.ToString("ddMMMyy") + DateTime.Now.ToString(" HH:mm") + " (System)  " + "Defendant's Legal Representive Details: " + lClaimData.Data.CourtProceedingsPack.CourtProceedingsPackPartB.DefendantLegalDetails + Environment.NewLine)
        End If

        lSettlementPack.Stage1CostsPaid = lClaimData.Data.CourtProceedingsPack.CourtProceedingsPackPartB.FixedCosts.Stage1FixedCostsPaid
        lSettlementPack.Stage2CostsPaid = lClaimData.Data.CourtProceedingsPack.CourtProceedingsPackPartB.FixedCosts.Stage2FixedCostsPaid


        ' Unlike the other pack notes, this one carries no amount or comments, only the note type.
        pCase.AppendCaseNotes(gConn, DateTime.Now.ToString("ddMMMyy") + DateTime.Now.ToString(" HH:mm") + " (System)  " + pNoteType + Environment.NewLine)

        ' Each level is checked because the portal may omit the disputed section or its response
        ' list. Either way, the disbursements are left untouched.
        If Not lClaimData.Data.CourtProceedingsPack.DisbursmentDisputed Is Nothing Then

            If Not lClaimData.Data.CourtProceedingsPack.DisbursmentDisputed.DisbursementDisputedRequestResponse Is Nothing Then

                For Each lDispute In lClaimData.Data.CourtProceedingsPack.DisbursmentDisputed.DisbursementDisputedRequestResponse

                    Dim tmpDisbursmentId As Integer = lDispute.DisbursementId
                    Dim tmpdisbursementDisputed As String = lDispute.DisbursementDisputed
                    Dim tmpAmountClaimed As Decimal = lDispute.AmountClaimed
                    Dim tmpAmountPaid = lDispute.AmountPaid
                    Dim tmpReasonForNotPayingFullDisbursement = lDispute.ReasonForNotPayingFullDisbursement

                    Dim disbursementPassed = False

                    ' Starts at -1 so that after the first increment it equals the index of the
                    ' disbursement under test. When the loop exits on a match, it points at the
                    ' matched entry.
                    Dim i As Integer = -1
                    'if disbursement exists then update it
                    Dim tmpDisbursment As Disbursement = New Disbursement
                    For Each adisbursement As Disbursement In lSettlementPack.Disbursements
                        i += 1
                        ' Matches on trimmed description text and an exact claimed amount, and the
                        ' first match wins. For example, a dispute for "Report" at 300.00 matches
                        ' a stored "Report " at 300.00 but not one at 300.50.
                        If adisbursement.DisbursementDetails.Trim = tmpdisbursementDisputed.Trim And adisbursement.AmountClaimed = Convert.ToDecimal(tmpAmountClaimed) Then
                            ' Only the reason for not paying is copied onto the stored
                            ' disbursement. A dispute with no matching entry adds nothing.
                            adisbursement.ReasonNotPaid = tmpReasonForNotPayingFullDisbursement
                            tmpDisbursment = adisbursement
                            disbursementPassed = True
                            Exit For
                        End If
                    Next
                    If disbursementPassed Then
                        ' Writing the entry back by index keeps the change even if Disbursement is
                        ' a value type, where the loop variable would only be a copy.
                        lSettlementPack.Disbursements(i) = tmpDisbursment
                    End If
                Next
            End If
        End If

        ' Saves the rebuilt CP offers, the part A and B values and the updated disbursement
        ' reasons in one Update.
        lSettlementPack.Update(gConn, pUser)


        Return True
    End Function


#End Region


End Class
