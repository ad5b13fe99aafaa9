/*
 * Holds an organisation address as ten optional strings for JSON exchange with the claims service.
 * Each field is a DataMember with EmitDefaultValue off, so a null field is left out of the written
 * JSON. A field missing from incoming JSON stays null. Nothing here checks or normalises the
 * values.
 */
using System.Runtime.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Organisation address, as read from and written to OrganisationResponse.
    /// </summary>
    [DataContract(Name = "address")]
    public class Address
    {
        /// <summary>
        /// Every parameter defaults to null, so new Address() gives an empty address. Callers may
        /// set only the parts they have, either by named argument or through the setters.
        /// </summary>
        public Address(string country = default(string), string postCode = default(string), string district = default(string), string county = default(string), string city = default(string), string street1 = default(string), string street2 = default(string), string houseName = default(string), string houseNumber = default(string), string addressType = default(string))
        {
            this.Country = country;
            this.PostCode = postCode;
            this.District = district;
            this.County = county;
            this.City = city;
            this.Street1 = street1;
            this.Street2 = street2;
            this.HouseName = houseName;
            this.HouseNumber = houseNumber;
            this.AddressType = addressType;
        }

        /// <summary>
        /// The JSON names are the camel-case Name values given here. Renaming a C# property leaves
        /// the wire format alone, but changing a Name breaks the mapping.
        /// </summary>
        [DataMember(Name = "country", EmitDefaultValue = false)]
        public string Country { get; set; }

        [DataMember(Name = "postCode", EmitDefaultValue = false)]
        public string PostCode { get; set; }

        [DataMember(Name = "district", EmitDefaultValue = false)]
        public string District { get; set; }

        [DataMember(Name = "county", EmitDefaultValue = false)]
        public string County { get; set; }

        [DataMember(Name = "city", EmitDefaultValue = false)]
        public string City { get; set; }

        [DataMember(Name = "street1", EmitDefaultValue = false)]
        public string Street1 { get; set; }

        [DataMember(Name = "street2", EmitDefaultValue = false)]
        public string Street2 { get; set; }

        [DataMember(Name = "houseName", EmitDefaultValue = false)]
        public string HouseName { get; set; }

        [DataMember(Name = "houseNumber", EmitDefaultValue = false)]
        public string HouseNumber { get; set; }

        [DataMember(Name = "addressType", EmitDefaultValue = false)]
        public string AddressType { get; set; }
    }
}
