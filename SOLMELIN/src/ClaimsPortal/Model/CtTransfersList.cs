using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model {
    /// <summary>
    /// ctTransfersList
    /// </summary>
    [DataContract(Name = "ctTransfersList")]
    public class CtTransfersList : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtTransfersList" /> class.
        /// </summary>
        /// <param name="transfer">transferID &lt; &#x2F; transferID &gt; is the value transferred from the response file and stored as the ID to part VIII module to generate the corresponding form  .</param>
        /// <param name="transferred">Flags that the data was transfered with this response.  .</param>
        public CtTransfersList(List<CtTransfersListTransfer> transfer = default(List<CtTransfersListTransfer>), bool transferred = default(bool))
        {
            // The list reference is stored, not copied, so later changes through the caller's list
            // show up here. A null list is left out of the JSON.
            this.Transfer = transfer;
            this.Transferred = transferred;
        }
        
        /// <summary>
        /// transferID &lt; / transferID &gt; is the value transferred from the response file and stored as the ID to part VIII module to generate the corresponding form 
        /// </summary>
        /// <value>transferID &lt; / transferID &gt; is the value transferred from the response file and stored as the ID to part VIII module to generate the corresponding form </value>
        [DataMember(Name="transfer", EmitDefaultValue=false)]
        public List<CtTransfersListTransfer> Transfer { get; set; }

        /// <summary>
        /// Flags that the data was transfered with this response. 
        /// </summary>
        /// <value>Flags that the data was transfered with this response. </value>
        [DataMember(Name="transferred", EmitDefaultValue=true)]
        public bool Transferred { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtTransfersList {\n");
            // A List's ToString gives its type name, not its items, so individual transfers do not
            // appear here. ToJson is needed to see them.
            sb.Append("  Transfer: ").Append(Transfer).Append("\n");
            sb.Append("  Transferred: ").Append(Transferred).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // transferred is always written, even when false. transfer is written only when the
            // list is not null, and an empty list is written as [].
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // The list's items are not validated from here.
            yield break;
        }
    }

}
