/*
 * Describes a bus or coach in a claim: driver name, id and description, a vehicle description, a
 * passenger count, an evidence flag and comments, as a DataContract model that Json.NET serialises
 * under camelCase DataMember names. The constructor stores the optional arguments without checking
 * them. ToString and ToJson render the current values. The explicit IValidatableObject.Validate
 * lazily yields one ValidationResult for each over-long string and for a negative passenger count.
 */
using System;
using System.Linq;
using System.Text;
using System.Collections.Generic;
using System.Runtime.Serialization;
using Newtonsoft.Json;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{ 
    /// <summary>
    /// ctBusCoach
    /// </summary>
    [DataContract(Name = "ctBusCoach")]
    public class CtBusCoach : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtBusCoach" /> class.
        /// </summary>
        public CtBusCoach(bool bussOrCoach = default, string driverName = default, string driverId = default, string driverDescription = default, string vehicleDescription = default, int numberOfPassengers = default, bool evidence = default, string comments = default)
        {
            // Arguments default to false, null or 0 and are stored as given. A negative
            // numberOfPassengers is accepted here and only reported when Validate is enumerated.
            this.BussOrCoach = bussOrCoach;
            this.DriverName = driverName;
            this.DriverId = driverId;
            this.DriverDescription = driverDescription;
            this.VehicleDescription = vehicleDescription;
            // NumberOfPassengers has EmitDefaultValue = false, so a count of 0 is left out of
            // ToJson output. The two bool flags use EmitDefaultValue = true and are written even
            // when false.
            this.NumberOfPassengers = numberOfPassengers;
            this.Evidence = evidence;
            this.Comments = comments;
        }
        
        /// <summary>
        /// Gets or Sets BussOrCoach
        /// </summary>
        [DataMember(Name = "bussOrCoach", EmitDefaultValue = true)]
        public bool BussOrCoach { get; set; }

        /// <summary>
        /// Gets or Sets DriverName
        /// </summary>
        [DataMember(Name = "driverName", EmitDefaultValue = false)]
        public string DriverName { get; set; }

        /// <summary>
        /// Gets or Sets DriverId
        /// </summary>
        [DataMember(Name = "driverId", EmitDefaultValue = false)]
        public string DriverId { get; set; }

        /// <summary>
        /// Gets or Sets DriverDescription
        /// </summary>
        [DataMember(Name = "driverDescription", EmitDefaultValue = false)]
        public string DriverDescription { get; set; }

        /// <summary>
        /// Gets or Sets VehicleDescription
        /// </summary>
        [DataMember(Name = "vehicleDescription", EmitDefaultValue = false)]
        public string VehicleDescription { get; set; }

        /// <summary>
        /// Gets or Sets NumberOfPassengers
        /// </summary>
        [DataMember(Name = "numberOfPassengers", EmitDefaultValue = false)]
        public int NumberOfPassengers { get; set; }

        /// <summary>
        /// Gets or Sets Evidence
        /// </summary>
        [DataMember(Name = "evidence", EmitDefaultValue = true)]
        public bool Evidence { get; set; }

        /// <summary>
        /// Gets or Sets Comments
        /// </summary>
        [DataMember(Name = "comments", EmitDefaultValue = false)]
        public string Comments { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // Writes one line per property in declaration order. Null strings print as empty
            // values, and the bools print as True or False through bool.ToString.
            var sb = new StringBuilder();
            sb.Append("class CtBusCoach {\n");
            sb.Append("  BussOrCoach: ").Append(BussOrCoach).Append("\n");
            sb.Append("  DriverName: ").Append(DriverName).Append("\n");
            sb.Append("  DriverId: ").Append(DriverId).Append("\n");
            sb.Append("  DriverDescription: ").Append(DriverDescription).Append("\n");
            sb.Append("  VehicleDescription: ").Append(VehicleDescription).Append("\n");
            // The count prints as a plain integer, so 0 appears here even though ToJson omits it.
            sb.Append("  NumberOfPassengers: ").Append(NumberOfPassengers).Append("\n");
            sb.Append("  Evidence: ").Append(Evidence).Append("\n");
            sb.Append("  Comments: ").Append(Comments).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Keys follow the DataMember names, such as "bussOrCoach" and "numberOfPassengers",
            // and the output is indented.
            return JsonConvert.SerializeObject(this, Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // DriverName (string) maxLength
            if(this.DriverName != null && this.DriverName.Length > 50)
            {
                // Checks run only as the caller enumerates, and each is independent, so one
                // instance can yield several results. A null string skips its checks. For
                // DriverName, 50 characters pass and 51 yield this result.
                yield return new ValidationResult("Invalid value for DriverName, length must be less than 50.", new [] { "DriverName" });
            }

            // DriverName (string) minLength
            if(this.DriverName != null && this.DriverName.Length < 0)
            {
                yield return new ValidationResult("Invalid value for DriverName, length must be greater than 0.", new [] { "DriverName" });
            }

            // DriverId (string) maxLength
            if(this.DriverId != null && this.DriverId.Length > 20)
            {
                // DriverId allows up to 20 characters inclusive: 20 passes and 21 yields this
                // result.
                yield return new ValidationResult("Invalid value for DriverId, length must be less than 20.", new [] { "DriverId" });
            }

            // DriverId (string) minLength
            if(this.DriverId != null && this.DriverId.Length < 0)
            {
                yield return new ValidationResult("Invalid value for DriverId, length must be greater than 0.", new [] { "DriverId" });
            }

            // DriverDescription (string) maxLength
            if(this.DriverDescription != null && this.DriverDescription.Length > 500)
            {
                // DriverDescription, VehicleDescription and Comments share a 500-character
                // ceiling: 500 passes and 501 yields a result.
                yield return new ValidationResult("Invalid value for DriverDescription, length must be less than 500.", new [] { "DriverDescription" });
            }

            // DriverDescription (string) minLength
            if(this.DriverDescription != null && this.DriverDescription.Length < 0)
            {
                yield return new ValidationResult("Invalid value for DriverDescription, length must be greater than 0.", new [] { "DriverDescription" });
            }

            // VehicleDescription (string) maxLength
            if(this.VehicleDescription != null && this.VehicleDescription.Length > 500)
            {
                yield return new ValidationResult("Invalid value for VehicleDescription, length must be less than 500.", new [] { "VehicleDescription" });
            }

            // VehicleDescription (string) minLength
            if(this.VehicleDescription != null && this.VehicleDescription.Length < 0)
            {
                yield return new ValidationResult("Invalid value for VehicleDescription, length must be greater than 0.", new [] { "VehicleDescription" });
            }

            // NumberOfPassengers (int) minimum
            if(this.NumberOfPassengers < (int)0)
            {
                // An int can't be null, so this check always runs. Zero passengers passes, while
                // -1 yields this result.
                yield return new ValidationResult("Invalid value for NumberOfPassengers, must be a value greater than or equal to 0.", new [] { "NumberOfPassengers" });
            }

            // Comments (string) maxLength
            if(this.Comments != null && this.Comments.Length > 500)
            {
                // Comments has the same 500-character limit as the two descriptions, and an empty
                // string passes.
                yield return new ValidationResult("Invalid value for Comments, length must be less than 500.", new [] { "Comments" });
            }

            // Comments (string) minLength
            if(this.Comments != null && this.Comments.Length < 0)
            {
                yield return new ValidationResult("Invalid value for Comments, length must be greater than 0.", new [] { "Comments" });
            }

            // BussOrCoach and Evidence get no check, so either bool value passes.
            yield break;
        }
    }
}
