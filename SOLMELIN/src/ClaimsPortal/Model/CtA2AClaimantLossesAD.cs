/*
 * Defines the loss line for the additional damages request as a subclass with no members of its
 * own, so it serializes the base class fields under the contract name "ctA2AClaimantLossesAD".
 */
using System.Runtime.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// One loss line of the additional damages request; the same fields as CtA2AClaimantLosses.
    /// </summary>
    [DataContract(Name = "ctA2AClaimantLossesAD")]
    public class CtA2AClaimantLossesAD : CtA2AClaimantLosses
    {
        /// <summary>
        /// Passes all eleven arguments to the base constructor in the same order. Every parameter
        /// has a default, so a bare new call gives a null loss type, a false evidence flag and zero
        /// amounts.
        /// </summary>
        public CtA2AClaimantLossesAD(LossTypeEnum? lossType = default(LossTypeEnum?), bool evidenceAttached = default(bool), string comments = default(string), decimal grossValueClaimed = default(decimal), decimal percContribNegDeductions = default(decimal), decimal interest = default(decimal), TariffTypeEnum? tariffType = default(TariffTypeEnum?), SelectDurationOfTheInjuryEnum? selectDurationOfTheInjury = default(SelectDurationOfTheInjuryEnum?), bool? excepCircumstancesUplift = default(bool?), ExcepCircumstancesUpliftPercEnum? excepCircumstancesUpliftPerc = default(ExcepCircumstancesUpliftPercEnum?), string excepCircumstancesUpliftNote = default(string))
            : base(lossType, evidenceAttached, comments, grossValueClaimed, percContribNegDeductions, interest, tariffType, selectDurationOfTheInjury, excepCircumstancesUplift, excepCircumstancesUpliftPerc, excepCircumstancesUpliftNote)
        {
        }
    }
}
