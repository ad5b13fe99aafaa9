' Builds the claims portal request objects for the court proceedings pack, the Stage 2 settlement
' pack, additional damages, the claimant's counter offer and the interim settlement pack. It reads
' class state such as pClient, pCase, pSettlementPack, pInterimSettlementPack, pDefendant, pDNS
' and pMedicalReports, so these must be loaded before any Create method is called. Each public
' Create method checks its required inputs, throwing an Exception with a readable message, and
' then builds the nested model objects bottom-up. Loss rows go through shared helpers, which drop
' deleted rows and keep loss type 12 only when asked. The helpers map stored numbers onto model
' enums, some with a +1 offset.
Imports SOLMELIN.ClaimsPortal.Model

Partial Public Class ClaimsPortalJSON

    ''' <summary>
    ''' Builds the court proceedings pack. Client occupation is checked before any object is built,
    ''' so a missing profession fails fast.
    ''' </summary>
    Public Function CreateCPPFRequest() As SOLMELIN.ClaimsPortal.Model.CourtProceedingPackRequest

        If String.IsNullOrEmpty(pClient.Profession) Then
            Throw New Exception("Client Occupation is required")
        End If

        Dim cct1 As New CourtProceedingPackRequestClaimAndClaimantDetails(
                               New CourtProceedingPackRequestClaimAndClaimantDetailsClaimantRepresentative(SetCtA2ACompanyDetails()),
                               New CourtProceedingPackRequestClaimAndClaimantDetailsClaimantDetails(pClient.Profession))


        Dim cl As New CourtProceedingPackRequestClaimantLosses(Nothing)
        cl = SetClaimantLossesCPP(pSettlementPack.CPLosses)

        ' Part A carries the agreed-and-paid disbursements straight from the pack. The disputed
        ' disbursements are built separately and passed as their own argument to the final
        ' request.
        Dim cppa As New CourtProceedingPackRequestCourtProceedingsPackPartA(pSettlementPack.DisbursementsAgreedAndPaid)
        Dim cppd = SetDisbursementDisputed(pSettlementPack.Disbursements)

        ' Part B pairs the Stage 1 and Stage 2 fixed costs already paid with both parties' final
        ' offers.
        Dim cppb As New CourtProceedingPackRequestCourtProceedingsPackPartB(
                                                New CourtProceedingPackRequestCourtProceedingsPackPartBFixedCosts(
                                                        pSettlementPack.Stage1CostsPaid, pSettlementPack.Stage2CostsPaid),
                                                        pSettlementPack.ClaimantFinalOffer, pSettlementPack.DefendantFinalOffer)

        ' cdlr is assigned only inside the process-version branch below. For older process
        ' versions it stays Nothing and is passed as Nothing to the request constructor.
        Dim cdlr As CourtProceedingPackRequestDefendantLegalRepresentative

        ' Subtype "A" is compared with gRapidRelease_1_ProcessVersion and every other subtype with
        ' gRapidRelease_1_ProcessVersion_ELPL. The two halves exclude each other by subtype, so at
        ' most one threshold applies. The section is built only when the process version is
        ' strictly above that threshold.
        If (pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > cManagerSettings.gRapidRelease_1_ProcessVersion) Or
            (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > cManagerSettings.gRapidRelease_1_ProcessVersion_ELPL) Then

            Dim lSolicitorDetailsAvailable As Boolean = False
            Dim liDNS As String = ""

            ' With no DNSID the section is still sent, but with the flag False and an empty
            ' details string.
            If String.IsNullOrEmpty(pDefendant.DNSID) Then
                lSolicitorDetailsAvailable = False
            Else

                lSolicitorDetailsAvailable = True

                ' Once a DNSID exists, the solicitor name becomes mandatory. Other address parts
                ' may be empty and then produce blank lines.
                If String.IsNullOrEmpty(pDNS.Name) Then
                    Throw New Exception("Defendant's Nominated Solicitor Name is required")
                End If


                ' Each address part is put on its own line, except HouseID and Street1, which
                ' share a line joined by a space. A newline also follows the phone number, so the
                ' text always ends with a line break.
                liDNS = pDNS.Name & Environment.NewLine & pDNS.HouseID & " " & pDNS.Street1 & Environment.NewLine & pDNS.Street2 & Environment.NewLine & pDNS.District & Environment.NewLine & pDNS.Town & Environment.NewLine & pDNS.County & Environment.NewLine & pDNS.Postcode & Environment.NewLine & pDNS.Phone & Environment.NewLine

            End If

            cdlr = New CourtProceedingPackRequestDefendantLegalRepresentative(lSolicitorDetailsAvailable, liDNS)
        End If

        ' The statement of truth is always marked as made, with the LipsoClaimant signatory type.
        Dim xsot As New CourtProceedingPackRequestStatementOfTruth(True, C16SignatoryType.LipsoClaimant)

        Return New CourtProceedingPackRequest(cct1, cl, cppa, cppd, cppb, cdlr, xsot)

    End Function

    ''' <summary>
    ''' Builds the additional damages request. It passes True, so loss type 12 rows are both listed
    ''' and counted in the total.
    ''' </summary>
    Public Function CreateAdditionalDamagesRequest() As Stage2SettlementPackAdditionalDamagesRequest

        Dim s2adcl = SetStage2SettlementPackAdditionalDamagesRequestClaimantLosses(pSettlementPack.S2Losses, True)
        ' The total covers every non-deleted row of every loss type. For example, rows of 100
        ' (type 3), 50 (type 12) and 30 (deleted) give 150. A Nothing list gives 0.
        Dim totalLoss As Decimal = 0.00D
        If Not pSettlementPack.S2Losses Is Nothing Then
            For Each pLossDetail In pSettlementPack.S2Losses
                If Not pLossDetail.deleted Then
                    totalLoss += pLossDetail.GrossValue
                End If
            Next
        End If

        ' The total, the Stage 2 interim payment amount and the loss comments form the final
        ' agreement details.
        Dim adad = New Stage2SettlementPackAdditionalDamagesRequestAgreementData(
                                New Stage2SettlementPackAdditionalDamagesRequestAgreementDataFinalAgreementDetails(
                                        New CtA2AAgreementDetails(totalLoss,
                                                                  pSettlementPack.S2InterimPaymentAmount,
                                                                  pSettlementPack.S2LossComments)))

        Return New Stage2SettlementPackAdditionalDamagesRequest(
                        s2adcl, adad)

    End Function
    ''' <summary>
    ''' Builds the claimant's counter offer. Type 12 rows are left out of both the listed losses
    ''' (False is passed) and the total, so the two stay consistent.
    ''' </summary>
    Public Function CreateS2SPFCounterOfferByCR() As Stage2SettlementPackCounterOfferByCr

        Dim s2scProposedsettlement = SetStage2SettlementPackCounterOfferByCrClaimantLosses(pSettlementPack.S2Losses, False)
        Dim totalLoss As Decimal = 0.00D
        If Not pSettlementPack.S2Losses Is Nothing Then
            For Each pLossDetail In pSettlementPack.S2Losses
                If Not pLossDetail.deleted Then
                    ' With the same rows as the additional damages example (100 type 3, 50 type
                    ' 12, 30 deleted), the total here is 100.
                    If pLossDetail.LossType <> 12 Then
                        totalLoss += pLossDetail.GrossValue
                    End If
                End If
            Next
        End If

        Dim agreementData = New Stage2SettlementPackCounterOfferByCrAgreementData(
                                New Stage2SettlementPackCounterOfferByCrAgreementDataFinalAgreementDetails(
                                        New CtA2AAgreementDetails(totalLoss,
                                                                  pSettlementPack.S2InterimPaymentAmount,
                                                                  pSettlementPack.S2LossComments)))

        Return New Stage2SettlementPackCounterOfferByCr(
                        s2scProposedsettlement, agreementData)
    End Function
    ''' <summary>
    ''' Builds the Stage 2 settlement pack. The medical report count is limited to 0 to 4, and each
    ''' report is offered to the model as an enum value one higher than the count.
    ''' </summary>
    Public Function CreateS2SPFRequest() As Stage2SettlementPackRequest

        Dim claimantRepresentative As Stage2SettlementPackRequestClaimantRepresentative = SetClaimantRepresentativeS2PF()

        Dim MedicalReportCount As Integer = 0

        If Not pMedicalReports Is Nothing Then
            MedicalReportCount = pMedicalReports.Count
        End If

        ' Count cannot be negative, so in practice this rejects five or more reports before any
        ' enum parse.
        If MedicalReportCount < 0 Or MedicalReportCount > 4 Then
            Throw New Exception("Number Of Medical Reports must be between 0 and 4")
        End If

        ' Enum.Parse reads the numeric string as an underlying value. Two reports therefore become
        ' "3", and zero reports become "1".
        Dim MReportStage2 = MedicalReportCount + 1

        Dim s2mr = New Stage2SettlementPackRequestMedicalReport(
            CType([Enum].Parse(GetType(Stage2SettlementPackRequestMedicalReport.MedicalReportStage2Enum), MReportStage2.ToString), Stage2SettlementPackRequestMedicalReport.MedicalReportStage2Enum)
            )

        ' False is passed, so type 12 loss rows are not listed in the Stage 2 pack.
        Dim s2cl As Stage2SettlementPackRequestClaimantLosses = SetS2ClaimantLossesToDate(pSettlementPack.S2Losses, False)

        Dim s2st As New Stage2SettlementPackRequestStatementOfTruth(True,
                                                               Stage2SettlementPackRequestStatementOfTruth.SignatoryTypeEnum.LipsoClaimant
                                                               )

        ' The agreement data here carries only the Stage 2 loss comments.
        Dim S2mrad As New Stage2SettlementPackRequestAgreementData(pSettlementPack.S2LossComments)

        Return New Stage2SettlementPackRequest(claimantRepresentative, s2mr, s2cl, s2st, S2mrad)

    End Function

    ''' <summary>
    ''' Builds the interim settlement pack. The claimant representative section receives True only
    ''' when the requested interim value is exactly 1000.
    ''' </summary>
    Public Function CreateISPFRequest() As InterimSettlementPackRequest

        Dim claimantRepresentative As InterimSettlementPackRequestClaimantRepresentative = SetClaimantRepresentativeISPF(pInterimSettlementPack.ValueOfInterimRequest = 1000)

        Dim MedicalReportCount As Integer = 0

        If Not pMedicalReports Is Nothing Then
            MedicalReportCount = pMedicalReports.Count
        End If

        ' Like the Stage 2 limit, but in this pack the enum is parsed from the count itself with
        ' no +1, so two reports become "2" here rather than "3".
        If MedicalReportCount < 0 Or MedicalReportCount > 4 Then
            Throw New Exception("Number Of Medical Reports must be between 0 and 4")
        End If

        Dim s2mr = New InterimSettlementPackRequestMedicalReport(CType([Enum].Parse(GetType(InterimSettlementPackRequestMedicalReport.MedicalReportStage21Enum), MedicalReportCount.ToString), InterimSettlementPackRequestMedicalReport.MedicalReportStage21Enum))

        ' The requested interim amount is taken from the pack only up to release 1, as in the XML
        ' request; later process versions send 0. The reasons are always taken from the pack.
        Dim lValueOfInterimRequest As Decimal = 0D
        If (pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion <= cManagerSettings.gRapidRelease_1_ProcessVersion) Or
            (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion <= cManagerSettings.gRapidRelease_1_ProcessVersion_ELPL) Then
            lValueOfInterimRequest = pInterimSettlementPack.ValueOfInterimRequest
        End If
        Dim s2ip = New InterimSettlementPackRequestInterimPayment(New CtA2AClaimantRequestForInterimPayment(lValueOfInterimRequest, pInterimSettlementPack.ReasonsForInterimPaymentRequest))

        Dim s2cl As InterimSettlementPackRequestClaimantLosses = SetInterimClaimantLossesToDate(pInterimSettlementPack.InterimLosses, False)

        ' Unlike the other packs, the interim statement of truth uses signatory type C.
        Dim s2st As New InterimSettlementPackRequestStatementOfTruth(True, InterimSettlementPackRequestStatementOfTruth.SignatoryTypeEnum.C)

        Return New InterimSettlementPackRequest(claimantRepresentative, s2mr, s2ip, s2cl, s2st)

    End Function
    ''' <summary>
    ''' Turns loss rows into model loss items for the Stage 2 and counter offer requests. It returns
    ''' an empty list, never Nothing, when the input is Nothing or every row is filtered out.
    ''' </summary>
    Private Function SetCtA2AClaimantLosses(ByVal pLossDetails As List(Of SOLMELIN.LossDetails), pIncludeAdditionalDamages As Boolean) As List(Of CtA2AClaimantLosses)

        Dim lCtA2AClaimantLosses As New List(Of CtA2AClaimantLosses)

        If pLossDetails IsNot Nothing Then
            For Each pLossDetail As SOLMELIN.LossDetails In pLossDetails
                ' Or and And here evaluate both sides, but the test simply keeps non-deleted rows
                ' whose type is not 12, plus type 12 rows when pIncludeAdditionalDamages is True.
                If Not pLossDetail.deleted AndAlso (pLossDetail.LossType <> 12 Or (pLossDetail.LossType = 12 And pIncludeAdditionalDamages)) Then

                    ' Each row starts from a fresh instance with constructor defaults, so fields
                    ' skipped below keep those defaults.
                    Dim lCtA2AClaimantLoss As New CtA2AClaimantLosses(0, False, Nothing, 0D, 0D, 0D, Nothing, Nothing, False, Nothing, Nothing)

                    ' Stored loss types are one lower than the model enum values. A stored 4 is
                    ' parsed as "5", and a stored value with no matching enum value is not
                    ' rejected by Enum.Parse.
                    Dim lLossType As Integer = pLossDetail.LossType + 1
                    lCtA2AClaimantLoss.LossType = CType([Enum].Parse(GetType(CtA2AClaimantLosses.LossTypeEnum), lLossType.ToString), CtA2AClaimantLosses.LossTypeEnum)

                    ' Evidence is reported as attached only when the row has a non-empty filename.
                    ' The file itself is not checked.
                    If pLossDetail.EvidenceFilename Is Nothing OrElse pLossDetail.EvidenceFilename = "" Then
                        lCtA2AClaimantLoss.EvidenceAttached = False
                    Else
                        lCtA2AClaimantLoss.EvidenceAttached = True
                    End If

                    lCtA2AClaimantLoss.GrossValueClaimed = pLossDetail.GrossValue

                    ' Contributory negligence deductions and interest are copied only for subtype
                    ' "A". For other subtypes they keep the constructor defaults.
                    If pCase.CaseSubType = "A" Then
                        lCtA2AClaimantLoss.PercContribNegDeductions = pLossDetail.PercContribNegDeductions
                    End If

                    lCtA2AClaimantLoss.Comments = pLossDetail.Comments

                    If (pCase.CaseSubType = "A") Then
                        lCtA2AClaimantLoss.Interest = pLossDetail.Interest
                    End If

                    ' The tariff fields apply only to loss type 16 on subtype "A" cases above the
                    ' release 6 process version with an incident date on or after gMay312021. All
                    ' four conditions must hold.
                    If pLossDetail.LossType = 16 AndAlso pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > cManagerSettings.gRapidRelease_6_ProcessVersion AndAlso pCase.Incident >= cManagerSettings.gMay312021 Then
                        Dim lMedicalReportCount As Integer = 0

                        If Not pMedicalReports Is Nothing Then
                            lMedicalReportCount = pMedicalReports.Count
                        End If

                        ' A tariff loss cannot be sent without at least one medical report, even
                        ' though the pack builders allow zero.
                        If lMedicalReportCount = 0 Then
                            Throw New Exception("At Least one medical report is required")
                        End If

                        ' TariffType must be positive and InjuryDuration zero or more. Either
                        ' failure throws before any enum parsing.
                        If pLossDetail.TariffType <= 0 Or pLossDetail.InjuryDuration < 0 Then
                            Throw New Exception("Settlement Pack Tariff Loss Details Missing")
                        End If

                        ' TariffType maps to the enum directly, while the duration is shifted by
                        ' one, like the loss type: a stored duration of 0 becomes "1".
                        lCtA2AClaimantLoss.TariffType = CType([Enum].Parse(GetType(CtA2AClaimantLosses.TariffTypeEnum), pLossDetail.TariffType.ToString), CtA2AClaimantLosses.TariffTypeEnum)
                        Dim lSelectDurationOfTheInjury = pLossDetail.InjuryDuration + 1
                        lCtA2AClaimantLoss.SelectDurationOfTheInjury = CType([Enum].Parse(GetType(CtA2AClaimantLosses.SelectDurationOfTheInjuryEnum), lSelectDurationOfTheInjury.ToString), CtA2AClaimantLosses.SelectDurationOfTheInjuryEnum)
                        If pLossDetail.ExcepCircUplift Then
                            lCtA2AClaimantLoss.ExcepCircumstancesUplift = True
                            ' The uplift percentage enum is parsed from ExcepCircUpliftPercent
                            ' only when the uplift flag is set. Otherwise the percentage keeps its
                            ' default.
                            lCtA2AClaimantLoss.ExcepCircumstancesUpliftPerc = CType([Enum].Parse(GetType(CtA2AClaimantLosses.ExcepCircumstancesUpliftPercEnum), pLossDetail.ExcepCircUpliftPercent.ToString), CtA2AClaimantLosses.ExcepCircumstancesUpliftPercEnum)
                        Else
                            lCtA2AClaimantLoss.ExcepCircumstancesUplift = False
                        End If
                        ' The uplift reason is copied whether or not an uplift is claimed.
                        lCtA2AClaimantLoss.ExcepCircumstancesUpliftNote = pLossDetail.ExcepCircUpliftReason
                    Else
                        ' Outside the tariff case, the uplift flag is cleared to Nothing rather
                        ' than False.
                        lCtA2AClaimantLoss.ExcepCircumstancesUplift = Nothing
                    End If

                    lCtA2AClaimantLosses.Add(lCtA2AClaimantLoss)

                End If

            Next
        End If

        Return lCtA2AClaimantLosses

    End Function

    ''' <summary>
    ''' Same mapping as SetCtA2AClaimantLosses, producing the additional damages loss type. The one
    ''' difference is that interest is copied for every case subtype, not only "A".
    ''' </summary>
    Private Function SetCtA2AClaimantLossesAD(ByVal pLossDetails As List(Of SOLMELIN.LossDetails), pIncludeAdditionalDamages As Boolean) As List(Of CtA2AClaimantLossesAD)

        Dim lCtA2AClaimantLossesAD As New List(Of CtA2AClaimantLossesAD)

        If pLossDetails IsNot Nothing Then
            For Each pLossDetail As SOLMELIN.LossDetails In pLossDetails
                If Not pLossDetail.deleted AndAlso (pLossDetail.LossType <> 12 Or (pLossDetail.LossType = 12 And pIncludeAdditionalDamages)) Then

                    ' The constructor's ninth argument is Nothing here, where the non-AD version
                    ' passes False.
                    Dim lCtA2AClaimantLossAD As New CtA2AClaimantLossesAD(0, False, Nothing, 0D, 0D, 0D, Nothing, Nothing, Nothing, Nothing, Nothing)

                    Dim lLossType As Integer = pLossDetail.LossType + 1
                    lCtA2AClaimantLossAD.LossType = CType([Enum].Parse(GetType(CtA2AClaimantLossesAD.LossTypeEnum), lLossType.ToString), CtA2AClaimantLossesAD.LossTypeEnum)

                    If pLossDetail.EvidenceFilename Is Nothing OrElse pLossDetail.EvidenceFilename = "" Then
                        lCtA2AClaimantLossAD.EvidenceAttached = False
                    Else
                        lCtA2AClaimantLossAD.EvidenceAttached = True
                    End If

                    lCtA2AClaimantLossAD.GrossValueClaimed = pLossDetail.GrossValue

                    If pCase.CaseSubType = "A" Then
                        lCtA2AClaimantLossAD.PercContribNegDeductions = pLossDetail.PercContribNegDeductions
                    End If

                    lCtA2AClaimantLossAD.Comments = pLossDetail.Comments
                    lCtA2AClaimantLossAD.Interest = pLossDetail.Interest

                    ' The tariff rules, the medical report requirement and the enum offsets match
                    ' the non-AD helper, so changes to one usually need the same change in the
                    ' other.
                    If pLossDetail.LossType = 16 AndAlso pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > cManagerSettings.gRapidRelease_6_ProcessVersion AndAlso pCase.Incident >= cManagerSettings.gMay312021 Then
                        Dim lMedicalReportCount As Integer = 0

                        If Not pMedicalReports Is Nothing Then
                            lMedicalReportCount = pMedicalReports.Count
                        End If

                        If lMedicalReportCount = 0 Then
                            Throw New Exception("At Least one medical report is required")
                        End If

                        If pLossDetail.TariffType <= 0 Or pLossDetail.InjuryDuration < 0 Then
                            Throw New Exception("Settlement Pack Tariff Loss Details Missing")
                        End If

                        lCtA2AClaimantLossAD.TariffType = CType([Enum].Parse(GetType(CtA2AClaimantLossesAD.TariffTypeEnum), pLossDetail.TariffType.ToString), CtA2AClaimantLossesAD.TariffTypeEnum)
                        Dim lSelectDurationOfTheInjury = pLossDetail.InjuryDuration + 1
                        lCtA2AClaimantLossAD.SelectDurationOfTheInjury = CType([Enum].Parse(GetType(CtA2AClaimantLossesAD.SelectDurationOfTheInjuryEnum), lSelectDurationOfTheInjury.ToString), CtA2AClaimantLossesAD.SelectDurationOfTheInjuryEnum)
                        If pLossDetail.ExcepCircUplift Then
                            lCtA2AClaimantLossAD.ExcepCircumstancesUplift = True
                            lCtA2AClaimantLossAD.ExcepCircumstancesUpliftPerc = CType([Enum].Parse(GetType(CtA2AClaimantLossesAD.ExcepCircumstancesUpliftPercEnum), pLossDetail.ExcepCircUpliftPercent.ToString), CtA2AClaimantLossesAD.ExcepCircumstancesUpliftPercEnum)
                        Else
                            lCtA2AClaimantLossAD.ExcepCircumstancesUplift = False
                        End If
                        lCtA2AClaimantLossAD.ExcepCircumstancesUpliftNote = pLossDetail.ExcepCircUpliftReason
                    Else
                        lCtA2AClaimantLossAD.ExcepCircumstancesUplift = Nothing
                    End If

                    lCtA2AClaimantLossesAD.Add(lCtA2AClaimantLossAD)

                End If

            Next
        End If

        Return lCtA2AClaimantLossesAD

    End Function
    ''' <summary>
    ''' Wraps the shared loss list for the counter offer. Filtering of type 12 rows depends on the
    ''' flag the caller passes.
    ''' </summary>
    Private Function SetStage2SettlementPackCounterOfferByCrClaimantLosses(ByVal pLossDetails As List(Of SOLMELIN.LossDetails), pIncludeAdditionalDamages As Boolean) As Stage2SettlementPackCounterOfferByCrClaimantLosses

        Return New Stage2SettlementPackCounterOfferByCrClaimantLosses(SetCtA2AClaimantLosses(pLossDetails, pIncludeAdditionalDamages))


    End Function

    ''' <summary>
    ''' Wraps the AD loss list for the additional damages request.
    ''' </summary>
    Private Function SetStage2SettlementPackAdditionalDamagesRequestClaimantLosses(ByVal pLossDetails As List(Of SOLMELIN.LossDetails), pIncludeAdditionalDamages As Boolean) As Stage2SettlementPackAdditionalDamagesRequestClaimantLosses

        Return New Stage2SettlementPackAdditionalDamagesRequestClaimantLosses(SetCtA2AClaimantLossesAD(pLossDetails, pIncludeAdditionalDamages))


    End Function
    ''' <summary>
    ''' Wraps the shared loss list for the Stage 2 settlement pack request.
    ''' </summary>
    Private Function SetS2ClaimantLossesToDate(ByVal pLossDetails As List(Of SOLMELIN.LossDetails), pIncludeAdditionalDamages As Boolean) As Stage2SettlementPackRequestClaimantLosses

        Return New Stage2SettlementPackRequestClaimantLosses(SetCtA2AClaimantLosses(pLossDetails, pIncludeAdditionalDamages))


    End Function

    ''' <summary>
    ''' Builds the interim loss list with its own reduced item type, which has no interest or tariff
    ''' fields. It applies the same deleted and type 12 filter and the same +1 loss type offset as
    ''' the Stage 2 helpers.
    ''' </summary>
    Private Function SetInterimClaimantLossesToDate(ByVal pLossDetails As List(Of SOLMELIN.LossDetails), pIncludeAdditionalDamages As Boolean) As InterimSettlementPackRequestClaimantLosses

        Dim lCtA2AInterimClaimantLosses As New List(Of CtA2AClaimantLossesInterim)

        If pLossDetails IsNot Nothing Then
            For Each pLossDetail As SOLMELIN.LossDetails In pLossDetails
                If Not pLossDetail.deleted AndAlso (pLossDetail.LossType <> 12 Or (pLossDetail.LossType = 12 And pIncludeAdditionalDamages)) Then

                    ' The last constructor argument gives ItemBeingPursued a starting value of
                    ' False. That value remains for process versions at or below the release 1
                    ' thresholds.
                    Dim lCtA2AClaimantLoss As New CtA2AClaimantLossesInterim(0, False, Nothing, 0D, 0D, False)

                    Dim lLossType As Integer = pLossDetail.LossType + 1
                    lCtA2AClaimantLoss.LossType = CType([Enum].Parse(GetType(CtA2AClaimantLossesInterim.LossTypeEnum), lLossType.ToString), CtA2AClaimantLossesInterim.LossTypeEnum)
                    If pLossDetail.EvidenceFilename Is Nothing OrElse pLossDetail.EvidenceFilename = "" Then
                        lCtA2AClaimantLoss.EvidenceAttached = False
                    Else
                        lCtA2AClaimantLoss.EvidenceAttached = True
                    End If

                    lCtA2AClaimantLoss.GrossValueClaimed = pLossDetail.GrossValue

                    If pCase.CaseSubType = "A" Then
                        lCtA2AClaimantLoss.PercContribNegDeductions = pLossDetail.PercContribNegDeductions
                    End If

                    lCtA2AClaimantLoss.Comments = pLossDetail.Comments

                    ' The same subtype-dependent release 1 thresholds as in the court proceedings
                    ' pack decide whether ItemBeingPursued is derived.
                    If (pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > cManagerSettings.gRapidRelease_1_ProcessVersion) Or
                        (pCase.CaseSubType <> "A" AndAlso pCase.ProcessVersion > cManagerSettings.gRapidRelease_1_ProcessVersion_ELPL) Then
                        ' A row counts as pursued only with a positive gross value. For example, 0
                        ' or a negative amount gives False, and 25.50 gives True.
                        If pLossDetail.GrossValue <= 0 Then
                            lCtA2AClaimantLoss.ItemBeingPursued = False
                        Else
                            lCtA2AClaimantLoss.ItemBeingPursued = True
                        End If
                    End If
                    lCtA2AInterimClaimantLosses.Add(lCtA2AClaimantLoss)
                End If
            Next
        End If

        ' An empty list is still wrapped and returned when nothing passes the filter.
        Return New InterimSettlementPackRequestClaimantLosses(lCtA2AInterimClaimantLosses)

    End Function


End Class
