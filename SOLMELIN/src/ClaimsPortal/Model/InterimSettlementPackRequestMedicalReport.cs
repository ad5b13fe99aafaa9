using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// The stage value is required and always written, even when it is 0.
    /// </summary>
    [DataContract(Name = "interimSettlementPackRequest.medicalReport")]
    public class InterimSettlementPackRequestMedicalReport : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="InterimSettlementPackRequestMedicalReport" /> class.
        /// </summary>
        [JsonConstructorAttribute]
        protected InterimSettlementPackRequestMedicalReport() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="InterimSettlementPackRequestMedicalReport" /> class.
        /// </summary>
        /// <param name="medicalReportStage21">medicalReportStage21 (required) (default to 0.</param>
        public InterimSettlementPackRequestMedicalReport(MedicalReportStage21Enum medicalReportStage21 = 0)
        {
            // The default of 0 is a real member, NUMBER_0, so leaving out the argument still gives
            // a valid stage.
            this.MedicalReportStage21 = medicalReportStage21;
        }

        /// <summary>
        /// Defines MedicalReportStage21
        /// </summary>
        public enum MedicalReportStage21Enum
        {
            /// <summary>
            /// This enum has no StringEnumConverter, so JSON carries the stage as a bare integer
            /// from 0 to 4. Keep these numbers fixed, because they are the wire values.
            /// </summary>
            NUMBER_0 = 0,

            NUMBER_1 = 1,

            NUMBER_2 = 2,

            NUMBER_3 = 3,

            NUMBER_4 = 4
        }

        /// <summary>
        /// Gets or Sets MedicalReportStage21
        /// </summary>
        [DataMember(Name = "medicalReportStage21", IsRequired = true, EmitDefaultValue = true)]
        public MedicalReportStage21Enum MedicalReportStage21 { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("class InterimSettlementPackRequestMedicalReport {\n");
            // Prints the member name, such as NUMBER_2, not the integer sent on the wire.
            sb.Append("  MedicalReportStage21: ").Append(MedicalReportStage21).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // No range check is made: a cast integer outside 0 to 4 passes validation and
            // serializes as that number.
            yield break;
        }
    }
}
