/*
 * Claim-related request and response bodies for the claims service. ActivityEngineGuid and the
 * counter-offer wrapper carry a claim's activity engine guid, and Claim holds a claim's metadata
 * as read back. The remaining types bind contract names but have no members of their own.
 * Value-typed members with EmitDefaultValue off are dropped when they hold their type's default.
 */
using System;
using System.Runtime.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Request body that carries only the claim's activity engine guid.
    /// </summary>
    [DataContract(Name = "activityEngineGuid")]
    public class ActivityEngineGuid
    {
        /// <summary>
        /// With no argument the guid is the default Guid, which EmitDefaultValue off leaves out, so
        /// the body serializes as an empty object.
        /// </summary>
        public ActivityEngineGuid(Guid value = default(Guid))
        {
            this.Value = value;
        }

        /// <summary>
        /// The member reuses the contract's name, so a body holding guid g reads
        /// {"activityEngineGuid": g}.
        /// </summary>
        [DataMember(Name = "activityEngineGuid", EmitDefaultValue = false)]
        public Guid Value { get; set; }
    }

    [DataContract(Name = "allocateClaimToBranchRequest")]
    public class AllocateClaimToBranchRequest
    {
    }

    [DataContract(Name = "allocateUserRequest")]
    public class AllocateUserRequest
    {
    }

    [DataContract(Name = "claimStatusResponse")]
    public class ClaimStatusResponse : SuccessfullResponse
    {
    }

    [DataContract(Name = "claim")]
    public class Claim
    {
        [DataMember(Name = "applicationId", EmitDefaultValue = false)]
        public string ApplicationId { get; set; }

        [DataMember(Name = "activityEngineGuid", EmitDefaultValue = false)]
        public Guid ActivityEngineGuid { get; set; }

        [DataMember(Name = "phaseCacheId", EmitDefaultValue = false)]
        public string PhaseCacheId { get; set; }

        [DataMember(Name = "phaseCacheName", EmitDefaultValue = false)]
        public string PhaseCacheName { get; set; }

        /// <summary>
        /// Zero versions, a false GdprClaimDeleted, zero counts and a MinValue CreationTime are all
        /// omitted on write. An absent member reads back as that same default, so absent and zero
        /// cannot be told apart.
        /// </summary>
        [DataMember(Name = "versionMajor", EmitDefaultValue = false)]
        public decimal VersionMajor { get; set; }

        [DataMember(Name = "versionMinor", EmitDefaultValue = false)]
        public decimal VersionMinor { get; set; }

        [DataMember(Name = "creationTime", EmitDefaultValue = false)]
        public DateTime CreationTime { get; set; }

        [DataMember(Name = "gdprClaimDeleted", EmitDefaultValue = false)]
        public bool GdprClaimDeleted { get; set; }

        [DataMember(Name = "attachmentsCount", EmitDefaultValue = false)]
        public int AttachmentsCount { get; set; }

        [DataMember(Name = "printableDocumentsCount", EmitDefaultValue = false)]
        public int PrintableDocumentsCount { get; set; }
    }

    [DataContract(Name = "insurerIndex")]
    public class InsurerIndex
    {
    }

    [DataContract(Name = "branchesResponse")]
    public class BranchesResponse
    {
    }

    [DataContract(Name = "usersResponse")]
    public class UsersResponse
    {
    }

    [DataContract(Name = "stage2SettlementPackCounterOfferByCr_s2SpfCounterOfferByCr")]
    public class Stage2SettlementPackCounterOfferByCrS2SpfCounterOfferByCr
    {
        /// <summary>
        /// Both parameters are optional. A counter offer left null is omitted from the JSON, and so
        /// is a default guid.
        /// </summary>
        public Stage2SettlementPackCounterOfferByCrS2SpfCounterOfferByCr(Guid activityEngineGuid = default(Guid), Stage2SettlementPackCounterOfferByCr stage2SettlementPackCounterOfferByCr = default(Stage2SettlementPackCounterOfferByCr))
        {
            this.ActivityEngineGuid = activityEngineGuid;
            this.Stage2SettlementPackCounterOfferByCr = stage2SettlementPackCounterOfferByCr;
        }

        [DataMember(Name = "activityEngineGuid", EmitDefaultValue = false)]
        public Guid ActivityEngineGuid { get; set; }

        [DataMember(Name = "stage2SettlementPackCounterOfferByCr", EmitDefaultValue = false)]
        public Stage2SettlementPackCounterOfferByCr Stage2SettlementPackCounterOfferByCr { get; set; }
    }
}
