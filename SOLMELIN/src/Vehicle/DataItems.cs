/*
 * Groups the vehicle lookup sections, from technical and classification details to SMMT and ROI
 * data, into one object; any section not set stays null.
 */
namespace SOLMELIN.Vehicle
{
    public class DataItems
    {
        public TechnicalDetails technicalDetails { get; set; }
        public ClassificationDetails classificationDetails { get; set; }
        public VehicleStatus vehicleStatus { get; set; }
        public VehicleHistory vehicleHistory { get; set; }
        public VehicleRegistration vehicleRegistration { get; set; }
        public SmmtDetails smmtDetails { get; set; }
        public RoiVehicleDetails roiVehicleDetails { get; set; }
    }
}
