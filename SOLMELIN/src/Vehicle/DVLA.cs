namespace SOLMELIN
{
    /// <summary>
    /// Answer of the DVLA vehicle enquiry (VehicleAPI.LookupVehicle_DVLA). motExpiryDate is
    /// "yyyy-MM-dd". Kept in namespace SOLMELIN: SOLMELIN.Vehicle.Dvla differs only in case.
    /// </summary>
    public class DVLA
    {
        public string registrationNumber { get; set; }
        public int? engineCapacity { get; set; }
        public string fuelType { get; set; }
        public string colour { get; set; }
        public string make { get; set; }
        public int? yearOfManufacture { get; set; }
        public string motExpiryDate { get; set; }
    }
}
