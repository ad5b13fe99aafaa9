/*
 * Declares hospital contracts: two contracts with no members, a four-line address with a
 * constructor, and the hospital list response whose entries carry a name, four address lines and a
 * postcode. Hospital and CtHospitalAddress2 share no base type, so the address lines are declared
 * in each.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    [DataContract(Name = "ctHospital")]
    public class CtHospital
    {
    }

    /// <summary>
    /// The contract name is written in lower case as "cthospitalAddress", unlike
    /// ctHospitalAddress2, and data contract names are matched case-sensitively.
    /// </summary>
    [DataContract(Name = "cthospitalAddress")]
    public class CthospitalAddress
    {
    }

    [DataContract(Name = "ctHospitalAddress2")]
    public class CtHospitalAddress2
    {
        /// <summary>
        /// Every line defaults to null, and a null line is left out of the output, so a two-line
        /// address writes only addressLine1 and addressLine2.
        /// </summary>
        public CtHospitalAddress2(string addressLine1 = default(string), string addressLine2 = default(string), string addressLine3 = default(string), string addressLine4 = default(string))
        {
            this.AddressLine1 = addressLine1;
            this.AddressLine2 = addressLine2;
            this.AddressLine3 = addressLine3;
            this.AddressLine4 = addressLine4;
        }

        [DataMember(Name = "addressLine1", EmitDefaultValue = false)]
        public string AddressLine1 { get; set; }

        [DataMember(Name = "addressLine2", EmitDefaultValue = false)]
        public string AddressLine2 { get; set; }

        [DataMember(Name = "addressLine3", EmitDefaultValue = false)]
        public string AddressLine3 { get; set; }

        [DataMember(Name = "addressLine4", EmitDefaultValue = false)]
        public string AddressLine4 { get; set; }
    }

    [DataContract(Name = "hospital")]
    public class Hospital
    {
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        [DataMember(Name = "addressLine1", EmitDefaultValue = false)]
        public string AddressLine1 { get; set; }

        [DataMember(Name = "addressLine2", EmitDefaultValue = false)]
        public string AddressLine2 { get; set; }

        [DataMember(Name = "addressLine3", EmitDefaultValue = false)]
        public string AddressLine3 { get; set; }

        [DataMember(Name = "addressLine4", EmitDefaultValue = false)]
        public string AddressLine4 { get; set; }

        [DataMember(Name = "postCode", EmitDefaultValue = false)]
        public string PostCode { get; set; }
    }

    [DataContract(Name = "hospitalsResponse")]
    public class HospitalsResponse
    {
        /// <summary>
        /// No constructor sets up the list, so a response without hospitals leaves it null instead
        /// of empty.
        /// </summary>
        [DataMember(Name = "hospitalsList", EmitDefaultValue = false)]
        public List<Hospital> HospitalsList { get; set; }
    }
}
