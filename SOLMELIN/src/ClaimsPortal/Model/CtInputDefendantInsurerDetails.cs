using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.ComponentModel.DataAnnotations;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;
namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// InsurerDetails
    /// </summary>
    [DataContract(Name = "ctInputDefendantInsurerDetails")]
    public class CtInputDefendantInsurerDetails : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputDefendantInsurerDetails" /> class.
        /// </summary>
        /// <param name="address">address.</param>
        /// <param name="emailAddress">emailAddress.</param>
        /// <param name="contactName">contactName.</param>
        /// <param name="contactMiddleName">contactMiddleName.</param>
        /// <param name="contactSurname">contactSurname.</param>
        /// <param name="telephoneNumber">telephoneNumber.</param>
        /// <param name="referenceNumber">referenceNumber.</param>
        public CtInputDefendantInsurerDetails(CtInputAddress address = default(CtInputAddress), string emailAddress = default(string), string contactName = default(string), string contactMiddleName = default(string), string contactSurname = default(string), string telephoneNumber = default(string), string referenceNumber = default(string))
        {
            // There is no parameterless constructor, so Json.NET builds this type through this
            // constructor, matching JSON property names to parameter names. Every argument is
            // optional, so any subset of fields is accepted and nothing throws.
            this.Address = address;
            this.EmailAddress = emailAddress;
            this.ContactName = contactName;
            this.ContactMiddleName = contactMiddleName;
            this.ContactSurname = contactSurname;
            this.TelephoneNumber = telephoneNumber;
            this.ReferenceNumber = referenceNumber;
        }

        /// <summary>
        /// Gets or Sets Address
        /// </summary>
        [DataMember(Name = "address", EmitDefaultValue = false)]
        public CtInputAddress Address { get; set; }

        /// <summary>
        /// Gets or Sets EmailAddress
        /// </summary>
        [DataMember(Name = "emailAddress", EmitDefaultValue = false)]
        public string EmailAddress { get; set; }

        /// <summary>
        /// Gets or Sets ContactName
        /// </summary>
        [DataMember(Name = "contactName", EmitDefaultValue = false)]
        public string ContactName { get; set; }

        /// <summary>
        /// Gets or Sets ContactMiddleName
        /// </summary>
        [DataMember(Name = "contactMiddleName", EmitDefaultValue = false)]
        public string ContactMiddleName { get; set; }

        /// <summary>
        /// Gets or Sets ContactSurname
        /// </summary>
        [DataMember(Name = "contactSurname", EmitDefaultValue = false)]
        public string ContactSurname { get; set; }

        /// <summary>
        /// Gets or Sets TelephoneNumber
        /// </summary>
        [DataMember(Name = "telephoneNumber", EmitDefaultValue = false)]
        public string TelephoneNumber { get; set; }

        /// <summary>
        /// Gets or Sets ReferenceNumber
        /// </summary>
        [DataMember(Name = "referenceNumber", EmitDefaultValue = false)]
        public string ReferenceNumber { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class CtInputDefendantInsurerDetails {\n");
            // A null field prints as an empty value after its label. Address prints as its own
            // nested block.
            sb.Append("  Address: ").Append(Address).Append("\n");
            sb.Append("  EmailAddress: ").Append(EmailAddress).Append("\n");
            sb.Append("  ContactName: ").Append(ContactName).Append("\n");
            sb.Append("  ContactMiddleName: ").Append(ContactMiddleName).Append("\n");
            sb.Append("  ContactSurname: ").Append(ContactSurname).Append("\n");
            sb.Append("  TelephoneNumber: ").Append(TelephoneNumber).Append("\n");
            sb.Append("  ReferenceNumber: ").Append(ReferenceNumber).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Every member has EmitDefaultValue false, so null members are omitted. An instance
            // with nothing set serializes as {}.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No rules apply here: email, telephone, names and reference are accepted at any
            // length or format. The nested Address is not validated by this method.
            yield break;
        }
    }
}
