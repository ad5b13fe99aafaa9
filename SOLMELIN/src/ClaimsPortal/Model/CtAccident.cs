/*
 * Declares two checkbox-style contracts for an accident: one for the weather and one for how the
 * collision happened. Each is a set of independent bool flags plus an "other" flag with a
 * free-text details string. No code here limits how many flags are true or ties the details string
 * to its flag.
 */
using System.Runtime.Serialization;

namespace SOLMELIN.ClaimsPortal.Model
{
    [DataContract(Name = "ctWeatherConditions")]
    public class CtWeatherConditions
    {
        /// <summary>
        /// EmitDefaultValue is true on every flag, so an unticked box is still written as false
        /// rather than left out.
        /// </summary>
        [DataMember(Name = "sun", EmitDefaultValue = true)]
        public bool Sun { get; set; }

        [DataMember(Name = "rain", EmitDefaultValue = true)]
        public bool Rain { get; set; }

        [DataMember(Name = "snow", EmitDefaultValue = true)]
        public bool Snow { get; set; }

        [DataMember(Name = "ice", EmitDefaultValue = true)]
        public bool Ice { get; set; }

        [DataMember(Name = "fog", EmitDefaultValue = true)]
        public bool Fog { get; set; }

        [DataMember(Name = "other", EmitDefaultValue = true)]
        public bool Other { get; set; }

        /// <summary>
        /// Unlike the flags, a null details string is left out of the output entirely.
        /// </summary>
        [DataMember(Name = "otherDetails", EmitDefaultValue = false)]
        public string OtherDetails { get; set; }
    }

    [DataContract(Name = "ctAccidentCircumstances")]
    public class CtAccidentCircumstances
    {
        [DataMember(Name = "vhclHitInRear", EmitDefaultValue = true)]
        public bool VhclHitInRear { get; set; }

        [DataMember(Name = "vhclHitWhilstParked", EmitDefaultValue = true)]
        public bool VhclHitWhilstParked { get; set; }

        [DataMember(Name = "vhclHitSideRoad", EmitDefaultValue = true)]
        public bool VhclHitSideRoad { get; set; }

        [DataMember(Name = "accidCarPark", EmitDefaultValue = true)]
        public bool AccidCarPark { get; set; }

        [DataMember(Name = "accidRoundabout", EmitDefaultValue = true)]
        public bool AccidRoundabout { get; set; }

        [DataMember(Name = "accidChangingLanes", EmitDefaultValue = true)]
        public bool AccidChangingLanes { get; set; }

        [DataMember(Name = "concertinaCollision", EmitDefaultValue = true)]
        public bool ConcertinaCollision { get; set; }

        /// <summary>
        /// Uses the same wire names as the weather contract's "other"/"otherDetails" pair, but the
        /// two classes share no base type, so each pair is set on its own.
        /// </summary>
        [DataMember(Name = "other", EmitDefaultValue = true)]
        public bool Other { get; set; }

        [DataMember(Name = "otherDetails", EmitDefaultValue = false)]
        public string OtherDetails { get; set; }
    }
}
