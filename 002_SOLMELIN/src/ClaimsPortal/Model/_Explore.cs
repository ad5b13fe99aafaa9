using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    [DataContract(Name = "activityEngineGuid")]
    public class ActivityEngineGuid
    {
    }

    [DataContract(Name = "addAttachmentRequest")]
    public class AddAttachmentRequest
    {
    }

    [DataContract(Name = "addAttachmentResponse")]
    public class AddAttachmentResponse
    {
    }

    [DataContract(Name = "address")]
    public class Address
    {
    }

    [DataContract(Name = "allocateClaimToBranchRequest")]
    public class AllocateClaimToBranchRequest
    {
    }

    [DataContract(Name = "allocateUserRequest")]
    public class AllocateUserRequest
    {
    }

    [DataContract(Name = "attachmentListResponse")]
    public class AttachmentListResponse
    {
    }

    [DataContract(Name = "attachmentResponse")]
    public class AttachmentResponse
    {
    }

    [DataContract(Name = "branchesResponse")]
    public class BranchesResponse
    {
    }

    [JsonConverter(typeof(StringEnumConverter))]
    public enum C01AddressType
    {
        [EnumMember(Value = "X")]
        Placeholder = 1
    }

    [JsonConverter(typeof(StringEnumConverter))]
    public enum C08Sex
    {
        [EnumMember(Value = "X")]
        Placeholder = 1
    }

    [JsonConverter(typeof(StringEnumConverter))]
    public enum C09SubjectStatus
    {
        [EnumMember(Value = "X")]
        Placeholder = 1
    }

    [JsonConverter(typeof(StringEnumConverter))]
    public enum C13InsurerTypeR3
    {
        [EnumMember(Value = "X")]
        Placeholder = 1
    }

    [JsonConverter(typeof(StringEnumConverter))]
    public enum C16SignatoryType
    {
        [EnumMember(Value = "X")]
        Placeholder = 1
    }

    [JsonConverter(typeof(StringEnumConverter))]
    public enum C17LiabilityDecision
    {
        [EnumMember(Value = "X")]
        Placeholder = 1
    }

    [JsonConverter(typeof(StringEnumConverter))]
    public enum C19PaymentDecision
    {
        [EnumMember(Value = "X")]
        Placeholder = 1
    }

    [JsonConverter(typeof(StringEnumConverter))]
    public enum C20SettlementPackDecision
    {
        [EnumMember(Value = "X")]
        Placeholder = 1
    }

    [JsonConverter(typeof(StringEnumConverter))]
    public enum C32ReferralSource
    {
        [EnumMember(Value = "X")]
        Placeholder = 1
    }

    [JsonConverter(typeof(StringEnumConverter))]
    public enum C32ReferralSourceElpl
    {
        [EnumMember(Value = "X")]
        Placeholder = 1
    }

    [DataContract(Name = "claim")]
    public class Claim
    {
    }

    [DataContract(Name = "claimStatusResponse")]
    public class ClaimStatusResponse
    {
    }

    [DataContract(Name = "courtProceedingPackRequestClaimAndClaimantDetails")]
    public class CourtProceedingPackRequestClaimAndClaimantDetails
    {
    }

    [DataContract(Name = "courtProceedingPackRequestClaimantLosses")]
    public class CourtProceedingPackRequestClaimantLosses
    {
    }

    [DataContract(Name = "courtProceedingPackRequestCourtProceedingsPackPartA")]
    public class CourtProceedingPackRequestCourtProceedingsPackPartA
    {
    }

    [DataContract(Name = "courtProceedingPackRequestCourtProceedingsPackPartB")]
    public class CourtProceedingPackRequestCourtProceedingsPackPartB
    {
    }

    [DataContract(Name = "courtProceedingPackRequestDefendantLegalRepresentative")]
    public class CourtProceedingPackRequestDefendantLegalRepresentative
    {
    }

    [DataContract(Name = "courtProceedingPackRequestDisbursmentDisputed")]
    public class CourtProceedingPackRequestDisbursmentDisputed
    {
    }

    [DataContract(Name = "courtProceedingPackRequestStatementOfTruth")]
    public class CourtProceedingPackRequestStatementOfTruth
    {
    }

    [DataContract(Name = "courtProceedingsPackDefendantRepresentativeDefendantsInsurer")]
    public class CourtProceedingsPackDefendantRepresentativeDefendantsInsurer
    {
    }

    [DataContract(Name = "courtProceedingsPackDisbursmentDisputed")]
    public class CourtProceedingsPackDisbursmentDisputed
    {
    }

    [DataContract(Name = "courtProceedingsPackLossesToDate")]
    public class CourtProceedingsPackLossesToDate
    {
    }

    [DataContract(Name = "courtProceedingsPackLossesToDateDefendantRepliesLastDefendantResponse")]
    public class CourtProceedingsPackLossesToDateDefendantRepliesLastDefendantResponse
    {
    }

    [DataContract(Name = "courtProceedingsPackPhase2ClaimantDefendantDatesClaimantRepresentativeDates")]
    public class CourtProceedingsPackPhase2ClaimantDefendantDatesClaimantRepresentativeDates
    {
    }

    [DataContract(Name = "courtProceedingsPackPhase2ClaimantDefendantDatesDefendantRepresentativeDates")]
    public class CourtProceedingsPackPhase2ClaimantDefendantDatesDefendantRepresentativeDates
    {
    }

    [DataContract(Name = "ctA2AClaimantLossesInterim")]
    public class CtA2AClaimantLossesInterim
    {
    }

    [DataContract(Name = "ctA2AClaimantRequestForInterimPayment")]
    public class CtA2AClaimantRequestForInterimPayment
    {
    }

    [DataContract(Name = "ctA2ACompanyDetails")]
    public class CtA2ACompanyDetails
    {
    }

    [DataContract(Name = "ctA2AMedCoCase")]
    public class CtA2AMedCoCase
    {
    }

    [DataContract(Name = "ctAccidentCircumstances")]
    public class CtAccidentCircumstances
    {
    }

    [DataContract(Name = "ctFixedCosts")]
    public class CtFixedCosts
    {
    }

    [DataContract(Name = "ctHospital")]
    public class CtHospital
    {
    }

    [DataContract(Name = "ctHospitalAddress2")]
    public class CtHospitalAddress2
    {
    }

    [DataContract(Name = "ctInputClaimDetails")]
    public class CtInputClaimDetails
    {
    }

    [DataContract(Name = "ctInputClaimDetailsElpl")]
    public class CtInputClaimDetailsElpl
    {
    }

    [DataContract(Name = "ctInputClaimantRepresentativeCompanyDetails")]
    public class CtInputClaimantRepresentativeCompanyDetails
    {
    }

    [DataContract(Name = "ctInputClaimantRepresentativeCompanyDetailsElpl")]
    public class CtInputClaimantRepresentativeCompanyDetailsElpl
    {
    }

    [DataContract(Name = "ctInputDefendantCompanyDetails")]
    public class CtInputDefendantCompanyDetails
    {
    }

    [DataContract(Name = "ctInputDefendantDetailsElpl")]
    public class CtInputDefendantDetailsElpl
    {
    }

    [DataContract(Name = "ctVehicle")]
    public class CtVehicle
    {
    }

    [DataContract(Name = "ctWeatherConditions")]
    public class CtWeatherConditions
    {
    }

    [DataContract(Name = "cthospitalAddress")]
    public class CthospitalAddress
    {
    }

    [DataContract(Name = "getClaimClaimData")]
    public class GetClaimClaimData
    {
    }

    [DataContract(Name = "getPrintableDocumentResponse")]
    public class GetPrintableDocumentResponse
    {
    }

    [DataContract(Name = "insurerIndex")]
    public class InsurerIndex
    {
    }

    [DataContract(Name = "stage2AdditionalDamagesPackAgreementDataFinalAgreementDetails")]
    public class Stage2AdditionalDamagesPackAgreementDataFinalAgreementDetails
    {
    }

    [DataContract(Name = "stage2AdditionalDamagesPackClaimantRepresentative")]
    public class Stage2AdditionalDamagesPackClaimantRepresentative
    {
    }

    [DataContract(Name = "stage2AdditionalDamagesPackDefendantRepresentative")]
    public class Stage2AdditionalDamagesPackDefendantRepresentative
    {
    }

    [DataContract(Name = "stage2AdditionalDamagesPackLastExtendedTime")]
    public class Stage2AdditionalDamagesPackLastExtendedTime
    {
    }

    [DataContract(Name = "stage2AdditionalDamagesPackLossesToDate")]
    public class Stage2AdditionalDamagesPackLossesToDate
    {
    }

    [DataContract(Name = "stage2AdditionalDamagesPackMedicalReport")]
    public class Stage2AdditionalDamagesPackMedicalReport
    {
    }

    [DataContract(Name = "stage2AdditionalDamagesPackPhase2ClaimantDefendantDates")]
    public class Stage2AdditionalDamagesPackPhase2ClaimantDefendantDates
    {
    }

    [DataContract(Name = "stage2SettlementPackAdditionalDamagesRequestAgreementDataFinalAgreementDetails")]
    public class Stage2SettlementPackAdditionalDamagesRequestAgreementDataFinalAgreementDetails
    {
    }

    [DataContract(Name = "stage2SettlementPackAdditionalDamagesRequestClaimantLosses")]
    public class Stage2SettlementPackAdditionalDamagesRequestClaimantLosses
    {
    }

    [DataContract(Name = "stage2SettlementPackClaimantRepresentativeCompanyDetailsAddress")]
    public class Stage2SettlementPackClaimantRepresentativeCompanyDetailsAddress
    {
    }

    [DataContract(Name = "stage2SettlementPackCounterOfferByCrS2SpfCounterOfferByCr")]
    public class Stage2SettlementPackCounterOfferByCrS2SpfCounterOfferByCr
    {
    }

    [DataContract(Name = "stage2SettlementPackDefendantRepresentative")]
    public class Stage2SettlementPackDefendantRepresentative
    {
    }

    [DataContract(Name = "stage2SettlementPackLastExtendedTime")]
    public class Stage2SettlementPackLastExtendedTime
    {
    }

    [DataContract(Name = "stage2SettlementPackLossesToDate")]
    public class Stage2SettlementPackLossesToDate
    {
    }

    [DataContract(Name = "stage2SettlementPackMedicalReport")]
    public class Stage2SettlementPackMedicalReport
    {
    }

    [DataContract(Name = "stage2SettlementPackRequest")]
    public class Stage2SettlementPackRequest
    {
    }

    [DataContract(Name = "timeoutsPreCalculatedTimeoutsStage2AdditionalDamagesPack")]
    public class TimeoutsPreCalculatedTimeoutsStage2AdditionalDamagesPack
    {
    }

    [DataContract(Name = "timeoutsPreCalculatedTimeoutsStage2SettlementPack")]
    public class TimeoutsPreCalculatedTimeoutsStage2SettlementPack
    {
    }

    [DataContract(Name = "usersResponse")]
    public class UsersResponse
    {
    }

    [DataContract(Name = "ctA2AClaimantLosses")]
    public class CtA2AClaimantLosses
    {
    }

    [DataContract(Name = "ctA2AClaimantLossesAD")]
    public class CtA2AClaimantLossesAD
    {
    }

    [DataContract(Name = "stage2SettlementPackCounterOfferByCrClaimantLosses")]
    public class Stage2SettlementPackCounterOfferByCrClaimantLosses
    {
    }

    [DataContract(Name = "stage2SettlementPackRequestClaimantLosses")]
    public class Stage2SettlementPackRequestClaimantLosses
    {
    }

    [DataContract(Name = "stage2SettlementPackCounterOfferByCr")]
    public class Stage2SettlementPackCounterOfferByCr
    {
    }

    [DataContract(Name = "stage2SettlementPackRequestClaimantRepresentative")]
    public class Stage2SettlementPackRequestClaimantRepresentative
    {
    }
}
