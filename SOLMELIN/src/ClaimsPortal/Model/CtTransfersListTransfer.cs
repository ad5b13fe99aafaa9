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
    /// ctTransfersList.transfer
    /// </summary>
    [DataContract(Name = "ctTransfersList.transfer")]
    public class CtTransfersListTransfer : IValidatableObject
    {
        /// <summary>
        /// transferID &lt; / transferID &gt; is the value transferred from the response file and stored as the ID to part VIII module to generate the corresponding form  .  (default to 0).
        /// </summary>
        /// <value>transferID &lt; / transferID &gt; is the value transferred from the response file and stored as the ID to part VIII module to generate the corresponding form  .  (default to 0)</value>
        [DataMember(Name="transferID", EmitDefaultValue=false)]
        public int TransferID { get; set; }

        /// <summary>
        /// title of the transfer list  it should be:  fraudAllegationc is form 12  witness_statementc1 is form13
        /// </summary>
        /// <value>title of the transfer list  it should be:  fraudAllegationc is form 12  witness_statementc1 is form13</value>
        [DataMember(Name="transferDesc", EmitDefaultValue=false)]
        public string TransferDesc { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="CtTransfersListTransfer" /> class.
        /// </summary>
        /// <param name="transferID">transferID &lt; / transferID &gt; is the value transferred from the response file and stored as the ID to part VIII module to generate the corresponding form  .  (default to 0).</param>
        /// <param name="transferDesc">title of the transfer list  it should be:  fraudAllegationc is form 12  witness_statementc1 is form13.</param>
        public CtTransfersListTransfer(int transferID = default(int), string transferDesc = default(string))
        {
            // TransferID has EmitDefaultValue=false, so an ID of 0, which is also the default, is
            // left out of the JSON instead of being sent as 0.
            this.TransferID = transferID;
            this.TransferDesc = transferDesc;
        }
        
        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            var sb = new StringBuilder();
            sb.Append("class CtTransfersListTransfer {\n");
            // TransferID always prints, including 0. A null TransferDesc prints blank.
            sb.Append("  TransferID: ").Append(TransferID).Append("\n");
            sb.Append("  TransferDesc: ").Append(TransferDesc).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }
  
        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // An ID of 0 and a null description are both omitted, so a default transfer serialises
            // as {}.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No rules apply, so any ID and description validate.
            yield break;
        }
    }
}
