using System.Collections.Generic;

namespace SOLMELIN.Vehicle
{
    /// <summary>
    /// Outer sections of the UK Vehicle Data response (UKVDResponse), holding the leaf classes of
    /// the DataItems_*.cs files. Sections are bound by property name; an absent one stays null.
    /// </summary>
    public class BillingAccount
    {
        public ExtraInformation ExtraInformation { get; set; }
    }

    public class Request
    {
        public DataKeys DataKeys { get; set; }
    }

    /// <summary>
    /// StatusCode is "Success" when DataItems is filled.
    /// </summary>
    public class Response
    {
        public string StatusCode { get; set; }
        public string StatusMessage { get; set; }
        public StatusInformation StatusInformation { get; set; }
        public DataItems DataItems { get; set; }
    }

    public class VehicleRegistration
    {
        public string Vrm { get; set; }
        public string Make { get; set; }
        public string Model { get; set; }
        public string Colour { get; set; }
        public string DoorPlanLiteral { get; set; }
        public string EngineCapacity { get; set; }
        public string YearOfManufacture { get; set; }
        public string FuelType { get; set; }
        public string Transmission { get; set; }
        public string VinLast5 { get; set; }
    }

    public class TechnicalDetails
    {
        public Performance Performance { get; set; }
        public Consumption Consumption { get; set; }
        public Safety Safety { get; set; }
        public ElectricVehicleBattery ElectricVehicleBattery { get; set; }
    }

    public class VehicleHistory
    {
        public List<KeeperChangesList> KeeperChangesList { get; set; }
        public List<V5CCertificateList> V5CCertificateList { get; set; }
    }

    public class Smmt
    {
        public Mvris Mvris { get; set; }
    }

    public class MotVed
    {
        public VedRate VedRate { get; set; }
    }

    /// <summary>
    /// Passed through to VehicleDetails.UKVD_smmtDetails; no field of it is read.
    /// </summary>
    public class SmmtDetails { }
}
