using RestSharp;
using SOLMELIN.ClaimsPortal.Client;
using System;
using System.Collections.Generic;
using System.ComponentModel.DataAnnotations;
using System.Dynamic;
using System.Linq;
using System.Runtime.Serialization;
using System.Text;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Defines CtInputBusCoach
    /// </summary>
    [DataContract(Name = "ctInputBusCoach")]
    public class CtInputBusCoach : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtInputBusCoach" /> class.
        /// </summary>
        /// <param name="bussOrCoach">Booleaon representing whether the accident involved a bus or coact (required).</param>
        /// <param name="driverName">Driver name.</param>
        /// <param name="driverId">Driver identifier.</param>
        /// <param name="driverDescription">Driver description.</param>
        /// <param name="vehicleDescription">Vehicle description.</param>
        /// <param name="numberOfPassengers">Number of passengers.</param>
        /// <param name="evidence">Evidence.</param>
        /// <param name="comments">comments.</param>
        [JsonConstructorAttribute]
        protected CtInputBusCoach() { }
        /// <summary>
        /// Only the bus-or-coach flag is required on the wire. Every other argument may be omitted,
        /// and passengers default to 0.
        /// </summary>
        public CtInputBusCoach(bool bussOrCoach = false, string driverName = null, string driverId = null, string driverDescription = null, string vehicleDescription = null, int numberOfPassengers = 0, bool evidence = false, string comments = null)
        {
            // BussOrCoach is IsRequired and emits its default, so false is sent explicitly.
            this.BussOrCoach = bussOrCoach;
            this.DriverName = driverName;
            this.DriverId = driverId;
            this.DriverDescription = driverDescription;
            this.VehicleDescription = vehicleDescription;
            // NumberOfPassengers uses EmitDefaultValue false, so a count of 0 is left out of the
            // JSON rather than sent as 0.
            this.NumberOfPassengers = numberOfPassengers;
            // Evidence emits its default, so false is still written.
            this.Evidence = evidence;
            this.Comments = comments;
        }
        
        /// <summary>
        /// Booleaon representing whether the accident involved a bus or coact
        /// </summary>
        /// <value>Booleaon representing whether the accident involved a bus or coact</value>
        [DataMember(Name = "bussOrCoach", IsRequired = true, EmitDefaultValue = true)]
        public bool BussOrCoach { get; set; }

        /// <summary>
        /// Driver name
        /// </summary>
        /// <value>Driver name</value>
        [DataMember(Name = "driverName", EmitDefaultValue = false)]
        public string DriverName { get; set; }

        /// <summary>
        /// Driver identifier
        /// </summary>
        /// <value>Driver identifier</value>
        [DataMember(Name = "driverId", EmitDefaultValue = false)]
        public string DriverId { get; set; }

        /// <summary>
        /// Driver description
        /// </summary>
        /// <value>Driver description</value>
        [DataMember(Name = "driverDescription", EmitDefaultValue = false)]
        public string DriverDescription { get; set; }

        /// <summary>
        /// Vehicle description
        /// </summary>
        /// <value>Vehicle description</value>
        [DataMember(Name = "vehicleDescription", EmitDefaultValue = false)]
        public string VehicleDescription { get; set; }

        /// <summary>
        /// Number of passengers
        /// </summary>
        /// <value>Number of passengers</value>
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
            // Integers and booleans print with their usual .NET text, for example "0" and "False".
            var sb = new StringBuilder();
            sb.Append("class CtInputBusCoach {\n");
            sb.Append("  BussOrCoach: ").Append(BussOrCoach).Append("\n");
            sb.Append("  DriverName: ").Append(DriverName).Append("\n");
            sb.Append("  DriverId: ").Append(DriverId).Append("\n");
            sb.Append("  DriverDescription: ").Append(DriverDescription).Append("\n");
            sb.Append("  VehicleDescription: ").Append(VehicleDescription).Append("\n");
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
            // Keys follow the DataMember names, including the spelling "bussOrCoach".
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // DriverName (string) maxLength
            if (DriverName != null && DriverName.Length > 50)
            {
                // Driver name allows up to 50 characters. The driver id below allows up to 20, and
                // the descriptions and comments allow up to 500.
                yield return new ValidationResult("Invalid value for DriverName, length must be less than 50.", new [] { "DriverName" });
            }

            // DriverName (string) minLength
            if (DriverName != null && DriverName.Length < 0)
            {
                yield return new ValidationResult("Invalid value for DriverName, length must be greater than 0.", new [] { "DriverName" });
            }

            // DriverId (string) maxLength
            if (DriverId != null && DriverId.Length > 20)
            {
                yield return new ValidationResult("Invalid value for DriverId, length must be less than 20.", new [] { "DriverId" });
            }

            // DriverId (string) minLength
            if (DriverId != null && DriverId.Length < 0)
            {
                yield return new ValidationResult("Invalid value for DriverId, length must be greater than 0.", new [] { "DriverId" });
            }

            // DriverDescription (string) maxLength
            if (DriverDescription != null && DriverDescription.Length > 500)
            {
                yield return new ValidationResult("Invalid value for DriverDescription, length must be less than 500.", new [] { "DriverDescription" });
            }

            // DriverDescription (string) minLength
            if (DriverDescription != null && DriverDescription.Length < 0)
            {
                yield return new ValidationResult("Invalid value for DriverDescription, length must be greater than 0.", new [] { "DriverDescription" });
            }

            // VehicleDescription (string) maxLength
            if (VehicleDescription != null && VehicleDescription.Length > 500)
            {
                yield return new ValidationResult("Invalid value for VehicleDescription, length must be less than 500.", new [] { "VehicleDescription" });
            }

            // VehicleDescription (string) minLength
            if (VehicleDescription != null && VehicleDescription.Length < 1)
            {
                // An empty vehicle description is rejected, while null skips both checks and
                // passes.
                yield return new ValidationResult("Invalid value for VehicleDescription, length must be greater than 1.", new [] { "VehicleDescription" });
            }

            // NumberOfPassengers (int?) minimum
            if (NumberOfPassengers < (int)0)
            {
                // Zero passengers is valid and any negative count is rejected.
                yield return new ValidationResult("Invalid value for NumberOfPassengers, must be a value greater than or equal to 0.", new [] { "NumberOfPassengers" });
            }
 
            // Comments (string) maxLength
            if (Comments != null && Comments.Length > 500)
            {
                yield return new ValidationResult("Invalid value for Comments, length must be less than 500.", new [] { "Comments" });
            }

            // Comments (string) minLength
            if (Comments != null && Comments.Length < 0)
            {
                yield return new ValidationResult("Invalid value for Comments, length must be greater than 0.", new [] { "Comments" });
            }

            // Results are produced lazily, so no check runs until the caller enumerates the
            // sequence.
            yield break;
        }
    }
}
