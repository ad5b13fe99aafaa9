/*
 * These plain property bags make up the claim body. PersonalInformation nests an address, a
 * vehicle and an NI block. Defendant reuses AddressHomePostCode and VehicleInformation. Accident
 * nests location, bus and police blocks, and MedicalInformation wraps InjuryDetails, which holds a
 * list of Injury. No type has behaviour or a constructor, so every nested object and list stays
 * null until the caller assigns it.
 */
using System.Collections.Generic;

namespace SOLMELIN.OIC.Classes
{
    /// <summary>
    /// Parts of the OIC claim body (Requests.submitClaimRequest). Dates, times and several
    /// counts are strings as the portal takes them.
    /// </summary>
    public class PersonalInformation
    {
        public string title { get; set; }
        public string titleOther { get; set; }
        public string firstName { get; set; }
        public string middleName { get; set; }
        public string lastName { get; set; }
        public string dateOfBirth { get; set; }
        public string phoneNumber { get; set; }
        public string emailAddress { get; set; }
        public string yourReference { get; set; }
        public string otherSource { get; set; }
        public string referredSource { get; set; }
        public string askCuePI { get; set; }
        public string clientInvolvementInAccident { get; set; }
        /// <summary>
        /// Left null unless set; the same AddressHomePostCode shape is used for the defendant, the
        /// accident location and the police station.
        /// </summary>
        public AddressHomePostCode address { get; set; }
        public VehicleInformation vehicleInformation { get; set; }
        public Nino nino { get; set; }
    }

    public class Nino
    {
        /// <summary>
        /// As a non-nullable bool it always has a value; an unset flag reads as false, not as
        /// absent. The same holds for every bool in these classes.
        /// </summary>
        public bool hasNInumber { get; set; }
        public string nationalInsuranceNumber { get; set; }
        public string reasonWhyNoNINumber { get; set; }
        public string employmentStatus { get; set; }
        public string employmentDescription { get; set; }
    }

    public class VehicleInformation
    {
        public bool isRegKnown { get; set; }
        public string vrm { get; set; }
        public bool correctVehicle { get; set; }
        public string make { get; set; }
        public string model { get; set; }
        /// <summary>
        /// make/model and vehicleMake/vehicleModel are separate properties, and nothing here copies
        /// one pair into the other.
        /// </summary>
        public string vehicleMake { get; set; }
        public string vehicleModel { get; set; }
        public string colour { get; set; }
    }

    /// <summary>
    /// Shared by PersonalInformation.address, Defendant.address, Accident.locationAddress and
    /// PoliceDetails.policeStationAddress.
    /// </summary>
    public class AddressHomePostCode
    {
        public string addressLine1 { get; set; }
        public string addressLine2 { get; set; }
        public string addressLine3 { get; set; }
        public string city { get; set; }
        public string county { get; set; }
        public string country { get; set; }
        public string homePostcode { get; set; }
    }

    /// <summary>
    /// Same as AddressHomePostCode with "postcode" in place of "homePostcode" (witnesses).
    /// </summary>
    public class AddressPostCode
    {
        public string addressLine1 { get; set; }
        public string addressLine2 { get; set; }
        public string addressLine3 { get; set; }
        public string city { get; set; }
        public string county { get; set; }
        public string country { get; set; }
        public string postcode { get; set; }
    }

    public class LossesDetails
    {
        public bool vehicleRepairWanted { get; set; }
        public string noRepairReason { get; set; }
        public bool hireCarNeeded { get; set; }
        public string hireCompanyName { get; set; }
        public string noHireCarReason { get; set; }
        public bool claimOtherLosses { get; set; }
        /// <summary>
        /// Null until assigned; an empty list and a null list are different values here.
        /// </summary>
        public List<OtherLoss> otherLosses { get; set; }
    }

    public class OtherLoss { }

    public class OtherVehicle { }

    public class Defendant
    {
        public string firstName { get; set; }
        public string lastName { get; set; }
        /// <summary>
        /// age is text, like the other counts and dates in these classes, so no range or number
        /// check is applied.
        /// </summary>
        public string age { get; set; }
        public string gender { get; set; }
        public string defendantDescription { get; set; }
        public string detailsObtainedFrom { get; set; }
        public string involvementDetail { get; set; }
        public AddressHomePostCode address { get; set; }
        public VehicleInformation vehicle { get; set; }
    }

    public class Accident
    {
        /// <summary>
        /// Date and time are separate strings with no format enforced here; the caller must give
        /// them in the form the portal accepts.
        /// </summary>
        public string accidentDate { get; set; }
        public string accidentTime { get; set; }
        public string accidentType { get; set; }
        public string accidentDescription { get; set; }
        public string locationDescription { get; set; }
        public AddressHomePostCode locationAddress { get; set; }
        public BusDetails busDetails { get; set; }
        public bool hasPoliceAttended { get; set; }
        public PoliceDetails policeDetails { get; set; }
        public bool isDashcamEvidence { get; set; }
        public bool isOwnerOfVehicle { get; set; }
        public bool isPassengerResponsibleForAccident { get; set; }
        /// <summary>
        /// numberOfPassengers is a string, so "2" and "two" are both accepted at this level.
        /// </summary>
        public string numberOfPassengers { get; set; }
        public bool travelEvidenceAvailable { get; set; }
        public bool wasReported { get; set; }
        /// <summary>
        /// Unlike the other yes/no fields of Accident, wasWearingSeatbelt is a string, not a bool,
        /// so it can carry values beyond true and false.
        /// </summary>
        public string wasWearingSeatbelt { get; set; }
        public bool wereWitnesses { get; set; }
        public bool otherVehiclesInvolved { get; set; }
    }

    public class BusDetails
    {
        public string busCompanyName { get; set; }
        public string busDriverID { get; set; }
        public string busDriverName { get; set; }
        public string route { get; set; }
    }

    /// <summary>
    /// The OIC police block; not the case-level SOLMELIN.PoliceDetails.
    /// </summary>
    public class PoliceDetails
    {
        public string policeReferenceNumber { get; set; }
        public AddressHomePostCode policeStationAddress { get; set; }
        /// <summary>
        /// The type name is lowercase, matching the class declared below.
        /// </summary>
        public reportingOfficer reportingOfficer { get; set; }
    }

    public class reportingOfficer
    {
        public string fullName { get; set; }
    }

    public class MedicalInformation
    {
        /// <summary>
        /// The path to the injury list is medicalInformation.injury.injury: this property holds
        /// InjuryDetails, whose own injury property is the List of Injury.
        /// </summary>
        public InjuryDetails injury { get; set; }
    }

    public class InjuryDetails
    {
        public List<Injury> injury { get; set; }
        public bool exceptionallySevere { get; set; }
        public string whyExceptionallySevere { get; set; }
        public bool circumstancesExceptional { get; set; }
        public string explainCircumstancesExceptional { get; set; }
        public bool medicalAttentionSought { get; set; }
        public bool isGpAttended { get; set; }
        public bool wasHospitalAttended { get; set; }
        public string hospitalName { get; set; }
        /// <summary>
        /// Free text rather than a number, as hospitalStayNightRange.
        /// </summary>
        public string hospitalStayNightRange { get; set; }
        public bool hadOtherClinicalAttendance { get; set; }
        public string seenByOther { get; set; }
        public bool furtherTreatmentRecommended { get; set; }
        public bool timeOffTaken { get; set; }
        /// <summary>
        /// A count of days held as a string.
        /// </summary>
        public string timeOffDaysTotal { get; set; }
        public bool stillOffWork { get; set; }
    }

    public class Injury
    {
        public string injuryType { get; set; }
        public string injurySustained { get; set; }
    }

    public class SignatoryDetails
    {
        public string firstName { get; set; }
        public string middleName { get; set; }
        public string lastName { get; set; }
        public string jobTitle { get; set; }
    }

    public class Witness
    {
        public string fullName { get; set; }
        /// <summary>
        /// Uses AddressPostCode, so a witness address carries "postcode" where the other addresses
        /// carry "homePostcode".
        /// </summary>
        public AddressPostCode address { get; set; }
        public string phoneNumber { get; set; }
        public string emailAddress { get; set; }
        public bool wasWitnessKnownPriorToAccident { get; set; }
        public string howClientKnowsWitness { get; set; }
    }
}
