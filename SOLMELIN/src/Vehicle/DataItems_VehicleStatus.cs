/*
 * Groups VedRate's first-year, premium and standard rates, and wraps MotVed as the vehicle status.
 */
namespace SOLMELIN.Vehicle
{
    public class VedRate
    {
        public FirstYear FirstYear { get; set; }
        public PremiumVehicle PremiumVehicle { get; set; }
        public Standard Standard { get; set; }
    }

    public class VehicleStatus
    {
        public MotVed MotVed { get; set; }
    }
}
