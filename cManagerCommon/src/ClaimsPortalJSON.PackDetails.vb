Imports SOLMELIN.ClaimsPortal.Model

Partial Public Class ClaimsPortalJSON
    Inherits Object

#Region "Region Set Claimant Losses CPP"
    ''' <summary>
    ''' Builds the claimant losses section of the court proceedings pack from the case's loss rows,
    ''' reading pCase for subtype, process version and incident date. Deleted rows are skipped, and
    ''' a Nothing list gives an empty section. Unlike the settlement pack mappings, this method does
    ''' not filter out loss type 12.
    ''' </summary>
    Private Function SetClaimantLossesCPP(ByVal pLossDetails As List(Of SOLMELIN.LossDetails)) As CourtProceedingPackRequestClaimantLosses
        '**************************************************************************************************
        'Mapping for Losses:

        'RMR Loss item number    Court Proceeding Pack Type	Description
        '1     PublicTransportFare
        '2     CarParking
        '3     Travel
        '4     LossOfEarningsIncluding_3rdPartyBillsClaimed
        '5     ClaimantExpertFeesIncluding3rdParty
        '6     ClaimantFurtherMedAppointmentsAdmistAbsence
        '7     RemovalOfDamagedPropertyWSClaimed
        '8     SpecialHelpToYou_AddWorkClaimed_ChildCarersClaimed
        '9     SuitableAccomDueToLivingincludingOutOfPocketExpensesClaimed
        '10    RehabCostsFromMedExpertOr3rdPartyBilling_OutOfPocketClaimed
        '11    CostOfHearingRepairReplacementClaimed
        '13    CosOfglassesClothingAndSpecialItemsClaimed
        '14    BespokeItemsForDisabilitiesClaimed
        '15    DiyClaimed
        '16    PainAndSufferingClaimed
        '0     LossOfServicesProvidedClaimed
        '17    GeneralDamages
        '18    Interest
        '19    CredHireResiduDiffClaimed
        '20    PensionLossClaimed
        '21    LossOfTaxCredClaimed
        '22    LossOfShareDividendsClaimed
        '23    FSCSClaimed
        '47    LegalFeesClaimed
        '46    LossOfTime

        Dim lLossClaimantsOffers As List(Of CourtProceedingPackRequestClaimantLossesLastClaimantOffer) = New List(Of CourtProceedingPackRequestClaimantLossesLastClaimantOffer)()

        ' With a Nothing input the loop is skipped, so the pack still gets a losses object,
        ' holding an empty list.
        If Not pLossDetails Is Nothing Then
            For Each lLossDetails In pLossDetails

                ' Deleted rows stay in the input list but are never sent.
                If Not lLossDetails.deleted Then
                    ' The item starts from constructor defaults. Any field not set below, such as
                    ' the tariff fields for non-tariff losses, keeps them.
                    Dim lLossItem As CourtProceedingPackRequestClaimantLossesLastClaimantOffer = New CourtProceedingPackRequestClaimantLossesLastClaimantOffer(0, 0, Nothing, 0, 0, 0, False, Nothing, Nothing, Nothing, Nothing, Nothing)

                    ' The portal loss type is one higher than the stored one: stored 0 gives "1"
                    ' and stored 16 gives "17".
                    Dim lCPPLossItemNumber As Integer = lLossDetails.LossType + 1

                    ' Enum.Parse accepts any numeric string, so a stored value with no matching
                    ' member still parses instead of throwing.
                    lLossItem.LossType = [Enum].Parse(GetType(CourtProceedingPackRequestClaimantLossesLastClaimantOffer.LossTypeEnum), lCPPLossItemNumber.ToString())

                    ' Evidence is flagged as attached whenever a filename is recorded, without
                    ' looking at the file.
                    If lLossDetails.EvidenceFilename Is Nothing OrElse lLossDetails.EvidenceFilename = "" Then
                        lLossItem.EvidenceAttached = False
                    Else
                        lLossItem.EvidenceAttached = True
                    End If

                    lLossItem.GrossValueClaimed = lLossDetails.GrossValue

                    ' Only subtype A cases send the contributory negligence percentage. Other
                    ' subtypes keep the constructor value.
                    If pCase.CaseSubType = "A" Then
                        lLossItem.PercContribNegDeductions = lLossDetails.PercContribNegDeductions
                    End If

                    ' The interest rate and the value after contribution are copied for every
                    ' subtype.
                    lLossItem.PercInterestRate = lLossDetails.PercInterestRate
                    lLossItem.ValueClaimedAfterContrib = lLossDetails.GrossValueAfterContrib
                    lLossItem.Comments = lLossDetails.Comments
                    ' Tariff fields are filled only when all four conditions hold: loss type 16,
                    ' subtype A, a process version above release 6, and an incident on or after
                    ' the gMay312021 setting.
                    If lLossDetails.LossType = 16 AndAlso pCase.CaseSubType = "A" AndAlso pCase.ProcessVersion > cManagerSettings.gRapidRelease_6_ProcessVersion AndAlso pCase.Incident >= cManagerSettings.gMay312021 Then
                        'Pain and Suffering Tariff Check - tariff type and duration is compulsory

                        If lLossDetails.TariffType <= 0 Or lLossDetails.InjuryDuration < 0 Then
                            ' TariffType must be at least 1 and InjuryDuration at least 0. A
                            ' failure throws before any tariff field is set, which stops the whole
                            ' pack build.
                            Throw New Exception("Court Pack Tariff Loss Details Missing")
                        End If

                        ' The tariff type is parsed as stored, with no offset: stored 2 gives "2".
                        lLossItem.TariffType = [Enum].Parse(GetType(CourtProceedingPackRequestClaimantLossesLastClaimantOffer.TariffTypeEnum), lLossDetails.TariffType.ToString())

                        ' The duration enum is one higher than the stored value: stored 0 gives
                        ' "1" and stored 3 gives "4".
                        Dim lnewInjuryDuration As Integer = lLossDetails.InjuryDuration + 1
                        lLossItem.SelectDurationOfTheInjury = [Enum].Parse(GetType(CourtProceedingPackRequestClaimantLossesLastClaimantOffer.SelectDurationOfTheInjuryEnum), lnewInjuryDuration.ToString())

                        If lLossDetails.ExcepCircUplift Then
                            lLossItem.ExcepCircumstancesUplift = True
                            ' The uplift percent is also offset by one here: stored 0 parses as
                            ' "1".
                            Dim lUpliftPerc As Integer = lLossDetails.ExcepCircUpliftPercent + 1
                            lLossItem.ExcepCircumstancesUpliftPerc = [Enum].Parse(GetType(CourtProceedingPackRequestClaimantLossesLastClaimantOffer.ExcepCircumstancesUpliftPercEnum), lUpliftPerc.ToString())
                        Else
                            lLossItem.ExcepCircumstancesUplift = False
                        End If
                        ' The uplift reason is copied even when no uplift is claimed.
                        lLossItem.ExcepCircumstancesUpliftNote = lLossDetails.ExcepCircUpliftReason
                    Else
                        ' Losses outside the tariff rule get Nothing for the uplift flag, not an
                        ' explicit False.
                        lLossItem.ExcepCircumstancesUplift = Nothing
                    End If

                    lLossClaimantsOffers.Add(lLossItem)
                End If
            Next
        End If

        Return New CourtProceedingPackRequestClaimantLosses(lLossClaimantsOffers)

    End Function
#End Region

#Region "Region SetCtA2ACompanyDetails"
    ''' <summary>
    ''' Loads the case's fee earner, checks the company setting and the required name and phone
    ''' fields, and returns them as the representative contact block. It throws on the first missing
    ''' value, so the caller builds nothing further. CreateCPPFRequest and
    ''' SetClaimantRepresentativeISPF both call it.
    ''' </summary>
    Private Function SetCtA2ACompanyDetails() As CtA2ACompanyDetails

        ' Obtaining details of the Fee Earner attached to the case
        ' Filling in using the scheduled details from the accounts payment screen 
        ' Need to get the fee earner from the case, not the user

        Dim lFeeEarner As SOLMELIN.User = New SOLMELIN.User With {
           .ID = pCase.FeeEarnerID
        }
        Dim lCounter As Integer = 0
        ' GetDetails fills the fee earner's fields through the shared connection, using the ID set
        ' above. Every check below reads those fields, so this call must come first.
        lFeeEarner.GetDetails(cManagerSettings.gConn, False, False, cManagerSettings.gAppVersionNumber, lCounter)

        ' Obtaining the details of the company
        If cManagerSettings.gYourCompanyOrgID.Trim.Trim = "" Then
            ' A blank company org ID setting stops the build before any fee earner field is
            ' checked.
            Throw New Exception("Please setup up Company Address Details using the Tools Menu")
        End If

        If lFeeEarner.Forename Is Nothing OrElse lFeeEarner.Forename.Trim() = "" Then
            Throw New Exception("Fee Earner Forename is required")
        End If

        If lFeeEarner.Forename Is Nothing OrElse lFeeEarner.Forename.Trim() = "" Then
            Throw New Exception("Fee Earner Forename is required")
        End If

        ' Middle name and email are not checked and pass through as they are, possibly Nothing.
        If lFeeEarner.Surname Is Nothing OrElse lFeeEarner.Surname.Trim() = "" Then
            Throw New Exception("Fee Earner Surname is required")
        End If

        If lFeeEarner.WorkPhone Is Nothing OrElse lFeeEarner.WorkPhone.Trim() = "" Then
            Throw New Exception("Fee Earner Work Phone number is required")
        End If

        ' The case ID is sent in its string form alongside the fee earner fields.
        Return New CtA2ACompanyDetails(lFeeEarner.Forename, lFeeEarner.MiddleName, lFeeEarner.Surname, lFeeEarner.EmailAddress, pCase.ID.ToString, lFeeEarner.WorkPhone)
    End Function
#End Region

#Region "Region SetClaimantRepresentativeISPF"


    ''' <summary>
    ''' Builds the interim pack representative from the MedCo case details and the fee earner
    ''' contact block. The MedCo check runs before SetCtA2ACompanyDetails is called, so a missing
    ''' MedCo ID is reported before any fee earner error.
    ''' </summary>
    Private Function SetClaimantRepresentativeISPF(pInterimMinAmountRequested As Boolean) As InterimSettlementPackRequestClaimantRepresentative

        Dim lCtA2AMedCoCase As CtA2AMedCoCase = New CtA2AMedCoCase(False, Nothing) ' initially default  
        ' Soft-tissue details are sent only when the case is both a soft-tissue injury and flagged
        ' as a MedCo case. Otherwise SoftTissue is False and the ID stays Nothing.
        If pCase.Injury_SoftTissue AndAlso pCase.MedCoCase Then

            ' Nothing, an empty string and the literal " ___/_" all count as a missing MedCo ID.
            If String.IsNullOrEmpty(pCase.MedCoCaseID) OrElse pCase.MedCoCaseID = " ___/_" Then
                Throw New Exception("MedCo CaseID is required. Please enter on the Injuries tab")
            End If

            lCtA2AMedCoCase.SoftTissue = True
            lCtA2AMedCoCase.MedCoCaseId = pCase.MedCoCaseID
        Else
            lCtA2AMedCoCase.SoftTissue = False
        End If

        Return New InterimSettlementPackRequestClaimantRepresentative(SetCtA2ACompanyDetails(), lCtA2AMedCoCase)

    End Function
#End Region

#Region "Region SetClamantRepresentativeS2PF"

    ''' <summary>
    ''' Builds the stage 2 representative with the same fee earner checks as SetCtA2ACompanyDetails,
    ''' written inline, plus a company name check. Errors surface in this order: company setting,
    ''' fee earner fields, company name, then MedCo ID.
    ''' </summary>
    Private Function SetClaimantRepresentativeS2PF() As Stage2SettlementPackRequestClaimantRepresentative

        ' Obtaining details od the Fee Earner attached to the case
        ' Filling in using the scheduled details from the accounts payment screen 
        ' Need to get the fee earner from the case, not the user

        Dim lFeeEarner As SOLMELIN.User = New SOLMELIN.User With {
           .ID = pCase.FeeEarnerID
        }
        Dim lCounter As Integer = 0
        ' As in SetCtA2ACompanyDetails, the fee earner fields must be loaded before the checks
        ' below read them.
        lFeeEarner.GetDetails(cManagerSettings.gConn, False, False, cManagerSettings.gAppVersionNumber, lCounter)

        ' Obtaining the details of the company
        If cManagerSettings.gYourCompanyOrgID.Trim.Trim = "" Then
            Throw New Exception("Please setup up Company Address Details using the Tools Menu")
        End If

        If lFeeEarner.Forename Is Nothing OrElse lFeeEarner.Forename.Trim() = "" Then
            Throw New Exception("Fee Earner Forename is required")

        End If

        If lFeeEarner.Forename Is Nothing OrElse lFeeEarner.Forename.Trim() = "" Then
            Throw New Exception("Fee Earner Forename is required")

        End If

        If lFeeEarner.Surname Is Nothing OrElse lFeeEarner.Surname.Trim() = "" Then
            Throw New Exception("Fee Earner Surname is required")

        End If

        If lFeeEarner.WorkPhone Is Nothing OrElse lFeeEarner.WorkPhone.Trim() = "" Then
            Throw New Exception("Fee Earner Work Phone number is required")

        End If

        Dim lCompany As SOLMELIN.Org = New SOLMELIN.Org With {
            .ID = cManagerSettings.gYourCompanyOrgID
        }

        ' Company details are read only for the name check. None of them go into the returned
        ' representative.
        Dim lCompanyDetails As SOLMELIN.BasicOrgDetails = lCompany.GetOrgDetails(cManagerSettings.gConn, False)

        ' Mandatory checks for Stage 2 settlement pack

        If lCompanyDetails.Name Is Nothing OrElse lCompanyDetails.Name.Trim() = "" Then
            Throw New Exception("Company Name is required")

        End If


        ' This follows the same MedCo rule as the interim pack: only a soft-tissue MedCo case
        ' sends an ID, and a blank ID or the " ___/_" literal throws.
        Dim lCtA2AMedCoCase As CtA2AMedCoCase = New CtA2AMedCoCase(False, Nothing) ' initially default  
        If pCase.Injury_SoftTissue AndAlso pCase.MedCoCase Then

            If String.IsNullOrEmpty(pCase.MedCoCaseID) OrElse pCase.MedCoCaseID = " ___/_" Then
                Throw New Exception("MedCo CaseID is required. Please enter on the Injuries tab")
            End If

            lCtA2AMedCoCase.SoftTissue = True
            lCtA2AMedCoCase.MedCoCaseId = pCase.MedCoCaseID
        Else
            lCtA2AMedCoCase.SoftTissue = False
        End If

        lCompanyDetails = Nothing

        ' The MedCo details are the first argument here, while the interim pack passes the contact
        ' block first.
        Return New Stage2SettlementPackRequestClaimantRepresentative(lCtA2AMedCoCase, lFeeEarner.Forename, lFeeEarner.MiddleName, lFeeEarner.Surname, lFeeEarner.EmailAddress, pCase.ID.ToString, lFeeEarner.WorkPhone)
    End Function

#End Region

#Region "Region SetDisbursementDisputed"
    ''' <summary>
    ''' Turns each disbursement into a disputed entry holding the amount claimed, the amount paid,
    ''' the details and the ID. There is no deleted filter, so every entry in the list is sent. A
    ''' Nothing list gives an empty section.
    ''' </summary>
    Private Function SetDisbursementDisputed(ByVal pDisbursements As List(Of SOLMELIN.Disbursement)) As CourtProceedingPackRequestDisbursmentDisputed
        Dim lDisbursementDisputedList As List(Of CourtProceedingPackRequestDisbursmentDisputedDisbursementDisputedRequestResponse) = New List(Of CourtProceedingPackRequestDisbursmentDisputedDisbursementDisputedRequestResponse)()

        If Not pDisbursements Is Nothing Then
            For Each lDisburse In pDisbursements
                ' CInt converts the ID to an Integer. A value that cannot convert, such as one
                ' outside Integer range, throws and stops the pack build.
                lDisbursementDisputedList.Add(New CourtProceedingPackRequestDisbursmentDisputedDisbursementDisputedRequestResponse(lDisburse.AmountClaimed, lDisburse.AmountPaid, lDisburse.DisbursementDetails, CInt(lDisburse.DisbursementID)))
            Next
        End If

        Return New CourtProceedingPackRequestDisbursmentDisputed(lDisbursementDisputedList)
    End Function

#End Region

End Class
