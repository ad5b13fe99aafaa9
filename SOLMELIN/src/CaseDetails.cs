/*
 * Plain property classes for case records, with no behaviour beyond get and set. Related records
 * nest as object references; a defendant, for instance, holds ThirdParty, vehicle and insurance
 * objects, all null until assigned. Dates are non-nullable DateTime values, so an unset date reads
 * as DateTime.MinValue rather than null. Two nested enums hold the single values RVGFee = 1 and
 * Success = 0.
 */
using System;
using System.Collections.Generic;

namespace SOLMELIN
{
    /// <summary>
    /// Row types that Case reads and writes (defendants, hospitals, packs, linked cases, contacts,
    /// offences, witnesses, police details, claim packs, date ranges).
    /// </summary>
    public class DefendantInfo
    {
        public string DefendantID { get; set; }
        /// <summary>
        /// Uninsured is a char rather than a bool, so it holds one character and defaults to '\0'
        /// until set.
        /// </summary>
        public char Uninsured { get; set; }
        public string Description { get; set; }
        public int ApproxAge { get; set; }
        public string HowDetailsObtained { get; set; }
        public bool PrimaryDefendant { get; set; }
        public bool Responsibility { get; set; }
        public string WhyResponsible { get; set; }
        public bool DefendantDeleted { get; set; }
        /// <summary>
        /// Defendant and DNS are two separate ThirdParty references, each null until assigned.
        /// </summary>
        public ThirdParty Defendant { get; set; }
        public ThirdParty DNS { get; set; }
        public CaseVehicle DefendantVehicle { get; set; }
        public Insurance DefendantInsurance { get; set; }
    }

    public class CaseHospital
    {
        /// <summary>
        /// The case is keyed by an int here, while the client, hospital and contact are keyed by
        /// strings.
        /// </summary>
        public int CaseID { get; set; }
        public string ClientID { get; set; }
        public string HospitalID { get; set; }
        public string ContactID { get; set; }
        public string Ref { get; set; }
        public int DaysDetained { get; set; }
    }

    public class SettlementPackInfo
    {
        public int PackID { get; set; }
    }

    public class CaseInfoLine
    {
        public int ID { get; set; }
        public string Type { get; set; }
        public int CaseID { get; set; }
        public string Title { get; set; }
        public string Forename { get; set; }
        public string Middlename { get; set; }
        public string Surname { get; set; }
    }

    public class CaseContact
    {
        public string Type { get; set; }
        public string ID { get; set; }
        public string Name { get; set; }
        public string Recipient { get; set; }
        public string HomePhone { get; set; }
        public string WorkPhone { get; set; }
        public string WorkExt { get; set; }
        public string Mobile { get; set; }
        public string Fax { get; set; }
        public string Email { get; set; }
        /// <summary>
        /// TrueID, SourceTable, SecureID and DetailsIndex are stored apart from ID; nothing in this
        /// class links them.
        /// </summary>
        public string TrueID { get; set; }
        public string SourceTable { get; set; }
        public string Ref { get; set; }
        public string SecureID { get; set; }
        public int DetailsIndex { get; set; }
    }

    public class OffenceDetails
    {
        public int ID { get; set; }
        public int CaseID { get; set; }
        /// <summary>
        /// Both offence dates are non-nullable, so an offence with no end date set reads
        /// DateTime.MinValue in OffenceDateEnd.
        /// </summary>
        public DateTime OffenceDateStart { get; set; }
        public DateTime OffenceDateEnd { get; set; }
        public int OffenceCodeID { get; set; }
        /// <summary>
        /// OffenceCode and OffenceCodeID are two independent ints; nothing here keeps them in step.
        /// </summary>
        public int OffenceCode { get; set; }
        public string OffenceDescription { get; set; }
        public string Plea { get; set; }
        public string PleaComments { get; set; }
        public DateTime LastUpdatedTime { get; set; }
        public string LastUpdatedUser { get; set; }
    }

    public class WitnessDetails
    {
        public string ID { get; set; }
        public string WitnessKnown { get; set; }
        public string WitnessHowKnown { get; set; }
    }

    public class PoliceDetails
    {
        public string PoliceStationID { get; set; }
        public string PoliceRefNo { get; set; }
        public string WhoCalledPolice { get; set; }
        public string AttendingOfficerName { get; set; }
        public string AttendingOfficerNumber { get; set; }
    }

    public class ClaimPack
    {
        public int ID { get; set; }
        public string PackType { get; set; }
        public int CaseID { get; set; }
        /// <summary>
        /// ClaimIndex defaults to 0 when unset.
        /// </summary>
        public int ClaimIndex { get; set; }
    }

    /// <summary>
    /// A dated range of a given type (SharedClass.SelectorType); Case.GetDateRange and
    /// RVGFee.GetRVGFee pick the range that holds a date, both ends inclusive.
    /// </summary>
    public class DateRange
    {
        public int ID { get; set; }
        /// <summary>
        /// Type holds a SharedClass.SelectorType value as a plain int, so 1 stands for RVGFee.
        /// </summary>
        public int Type { get; set; }
        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }
    }

    /// <summary>
    /// Dynamic entity chosen on a case (LAA police station, LAA court).
    /// </summary>
    public class DynamicEntityDetails
    {
    }

    public class PoliceStationSchemeFees
    {
    }

    public class SharedClass
    {
        public enum SelectorType
        {
            /// <summary>
            /// The explicit value keeps RVGFee at 1 whatever order members are added in, so stored
            /// DateRange.Type values keep their meaning.
            /// </summary>
            RVGFee = 1
        }
    }

    public static class Enumerations
    {
        public enum rResponseCode
        {
            /// <summary>
            /// Because Success is 0, a default or uninitialised rResponseCode reads as Success.
            /// </summary>
            Success = 0
        }
    }

    /// <summary>
    /// The Circumstance_, Road_ and Weather_ groups are independent bools, so more than one flag in
    /// a group can be true at once; each group's _Other string holds free text alongside the flags.
    /// </summary>
    public class Accident
    {
        public string AccidentDetails { get; set; }
        public string Location { get; set; }
        public string NearestTown { get; set; }
        public string TimeOfAccident { get; set; }
        /// <summary>
        /// AccidentReported and SeatBeltsWorn are strings, while InvolvedBus is a bool, so these
        /// answers are stored in different ways.
        /// </summary>
        public string AccidentReported { get; set; }
        public string ReportedDateAndWhom { get; set; }
        public string SeatBeltsWorn { get; set; }
        public bool InvolvedBus { get; set; }
        public string PeriodOfExposure { get; set; }
        /// <summary>
        /// WorkingLocation is an int code; WorkingLocationOtherDetails holds the matching free
        /// text.
        /// </summary>
        public int WorkingLocation { get; set; }
        public string WorkingLocationOtherDetails { get; set; }
        public bool Circumstance_SideRoad { get; set; }
        public bool Circumstance_Rear { get; set; }
        public bool Circumstance_Parked { get; set; }
        public bool Circumstance_CarPark { get; set; }
        public bool Circumstance_Roundabout { get; set; }
        public bool Circumstance_ChangingLanes { get; set; }
        public bool Circumstance_Concertina { get; set; }
        public string Circumstance_Other { get; set; }
        public bool Road_Dry { get; set; }
        public bool Road_Wet { get; set; }
        public bool Road_Snow { get; set; }
        public bool Road_Ice { get; set; }
        public bool Road_Mud { get; set; }
        public bool Road_Oil { get; set; }
        public string Road_Other { get; set; }
        public bool Weather_Rain { get; set; }
        public bool Weather_Snow { get; set; }
        public bool Weather_Sun { get; set; }
        public bool Weather_Ice { get; set; }
        public bool Weather_Fog { get; set; }
        public string Weather_Other { get; set; }
    }

    public class AltVeh
    {
        public string AltVehRequired { get; set; }
        public string AltVehProvided { get; set; }
        public string HireOngoing { get; set; }
        /// <summary>
        /// The yes/no-style answers in this class (AltVehRequired, AltVehProvided, HireOngoing,
        /// DefInsProvideAltVeh) are held as strings.
        /// </summary>
        public string DefInsProvideAltVeh { get; set; }
        public string ProviderID { get; set; }
        public string ProviderRef { get; set; }
        public string ContactName { get; set; }
        public string ContactPhone { get; set; }
        public string VehicleType { get; set; }
        public DateTime StartDate { get; set; }
        /// <summary>
        /// EndDate is non-nullable, so a hire with no end date reads DateTime.MinValue unless set.
        /// </summary>
        public DateTime EndDate { get; set; }
        public string VRN { get; set; }
        public string Make { get; set; }
        public string Model { get; set; }
        public string Colour { get; set; }
        /// <summary>
        /// EngineSize is an int and reads 0 when unset.
        /// </summary>
        public int EngineSize { get; set; }
    }

    public class CaseBus
    {
        public string VehicleDesc { get; set; }
        public string EvidenceAvailable { get; set; }
        public string EvidenceWhyNot { get; set; }
        public string DriverName { get; set; }
        public string DriverID { get; set; }
        public string DriverDesc { get; set; }
        /// <summary>
        /// NumPassengers defaults to 0 when unset.
        /// </summary>
        public int NumPassengers { get; set; }
    }

    public class CaseFunding
    {
        public string FundingUndertaken { get; set; }
        public string CFA { get; set; }
        /// <summary>
        /// CFADate is non-nullable, so with no agreement date set it reads DateTime.MinValue.
        /// </summary>
        public DateTime CFADate { get; set; }
        public string InsurancePolicyTaken { get; set; }
        public string PreimiumsStaged { get; set; }
        public string IncreasingPoint { get; set; }
        public string MembershipOrganisationAgreement { get; set; }
        public string OtherFunding { get; set; }
        public string OtherFundingDetails { get; set; }
        public string ConsideredFreeLegalExpIns { get; set; }
    }
}
