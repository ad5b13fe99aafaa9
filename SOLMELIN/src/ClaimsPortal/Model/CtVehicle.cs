/*
 * Describes a vehicle by registration, make, model, engine size and colour. The constructor
 * defaults give null strings and a zero engine size.
 */
using System.Runtime.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    [DataContract(Name = "ctVehicle")]
    public class CtVehicle
    {
        public CtVehicle(string vrn = default(string), string make = default(string), string model = default(string), int engineSize = default(int), string color = default(string))
        {
            this.Vrn = vrn;
            this.Make = make;
            this.Model = model;
            this.EngineSize = engineSize;
            this.Color = color;
        }

        [DataMember(Name = "vrn", EmitDefaultValue = false)]
        public string Vrn { get; set; }

        [DataMember(Name = "make", EmitDefaultValue = false)]
        public string Make { get; set; }

        [DataMember(Name = "model", EmitDefaultValue = false)]
        public string Model { get; set; }

        /// <summary>
        /// This is a plain int with EmitDefaultValue false, so an engine size of 0 is left out of
        /// the output, and a zero size looks the same as an unset one to the receiver.
        /// </summary>
        [DataMember(Name = "engineSize", EmitDefaultValue = false)]
        public int EngineSize { get; set; }

        [DataMember(Name = "color", EmitDefaultValue = false)]
        public string Color { get; set; }
    }
}
