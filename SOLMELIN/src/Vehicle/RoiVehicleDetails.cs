/*
 * Holds vehicle details from the ROI section as plain strings, from make and model to chassis and
 * engine numbers, so any numeric or date use needs parsing by the caller.
 */
namespace SOLMELIN.Vehicle
{
    public class RoiVehicleDetails
    {
        public string Make { get; set; }
        /// <summary>
        /// A date kept as text: compare it only after parsing, as string order need not match date
        /// order.
        /// </summary>
        public string DateOfFirstRegistration { get; set; }
        public string Description { get; set; }
        public string Model { get; set; }
        public string FuelType { get; set; }
        public string AbiCode { get; set; }
        public string BodyType { get; set; }
        public string Colour { get; set; }
        public string Registration { get; set; }
        public string ChassisNumber { get; set; }
        public string MvrisModelVariantCode { get; set; }
        /// <summary>
        /// BuildYear, Power and EngineCapacity stay text too; no unit or format is fixed here.
        /// </summary>
        public string BuildYear { get; set; }
        public string Power { get; set; }
        public string EngineCapacity { get; set; }
        public string Transmission { get; set; }
        public string EngineNumber { get; set; }
    }
}
