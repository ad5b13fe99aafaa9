using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Address type code list (C01).
    /// </summary>
    [JsonConverter(typeof(StringEnumConverter))]
    public enum C01AddressType
    {
        [EnumMember(Value = "A")] NotKnown = 1
    }

    /// <summary>
    /// Sex code list (C08).
    /// </summary>
    [JsonConverter(typeof(StringEnumConverter))]
    public enum C08Sex
    {
        [EnumMember(Value = "M")] Male = 1,
        [EnumMember(Value = "F")] Female = 2,
        [EnumMember(Value = "N")] NotKnownNotSpecified = 3
    }

    /// <summary>
    /// Defendant status code list (C09): person or business.
    /// </summary>
    [JsonConverter(typeof(StringEnumConverter))]
    public enum C09SubjectStatus
    {
        [EnumMember(Value = "P")] P = 1,
        [EnumMember(Value = "B")] B = 2
    }

    /// <summary>
    /// Insurer type code list (C13, release 3): insurer or MIB.
    /// </summary>
    [JsonConverter(typeof(StringEnumConverter))]
    public enum C13InsurerTypeR3
    {
        [EnumMember(Value = "I")] I = 1,
        [EnumMember(Value = "M")] M = 2
    }

    /// <summary>
    /// Statement of truth signatory code list (C16).
    /// </summary>
    [JsonConverter(typeof(StringEnumConverter))]
    public enum C16SignatoryType
    {
        [EnumMember(Value = "S")] Adviser = 1,
        [EnumMember(Value = "C")] LipsoClaimant = 2
    }

    /// <summary>
    /// Liability decision code list (C17).
    /// </summary>
    [JsonConverter(typeof(StringEnumConverter))]
    public enum C17LiabilityDecision
    {
        [EnumMember(Value = "A")] A = 1,
        [EnumMember(Value = "D")] D = 2
    }

    /// <summary>
    /// Interim payment decision code list (C19).
    /// </summary>
    [JsonConverter(typeof(StringEnumConverter))]
    public enum C19PaymentDecision
    {
        [EnumMember(Value = "A")] A = 1,
        [EnumMember(Value = "P")] P = 2,
        [EnumMember(Value = "R")] R = 3
    }

    /// <summary>
    /// Settlement pack decision code list (C20).
    /// </summary>
    [JsonConverter(typeof(StringEnumConverter))]
    public enum C20SettlementPackDecision
    {
        [EnumMember(Value = "A")] A = 1,
        [EnumMember(Value = "R")] R = 2
    }

    /// <summary>
    /// Referral source code list (C32); the values are the case's ReferralSource codes.
    /// </summary>
    [JsonConverter(typeof(StringEnumConverter))]
    public enum C32ReferralSource
    {
        [EnumMember(Value = "R")] R = 1,
        [EnumMember(Value = "W")] W = 2,
        [EnumMember(Value = "O")] O = 3
    }

    /// <summary>
    /// Referral source code list (C32) for employer and public liability; same values as C32ReferralSource.
    /// </summary>
    [JsonConverter(typeof(StringEnumConverter))]
    public enum C32ReferralSourceElpl
    {
        [EnumMember(Value = "R")] R = 1,
        [EnumMember(Value = "W")] W = 2,
        [EnumMember(Value = "O")] O = 3
    }
}
