/*
 * Declares ctFixedCosts as a data contract with no members, so it serializes as an empty object.
 */
using System.Runtime.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    [DataContract(Name = "ctFixedCosts")]
    public class CtFixedCosts
    {
    }
}
