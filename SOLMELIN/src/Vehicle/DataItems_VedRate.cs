/*
 * Holds six- and twelve-month rate amounts for the first year, the standard rate, and years two to
 * six, the last nested under PremiumVehicle.
 */
namespace SOLMELIN.Vehicle
{
    public class FirstYear
    {
        public decimal SixMonth { get; set; }
        public decimal TwelveMonth { get; set; }
    }

    public class YearTwoToSix
    {
        public decimal TwelveMonth { get; set; }
        public decimal SixMonth { get; set; }
    }

    public class PremiumVehicle
    {
        public YearTwoToSix YearTwoToSix { get; set; }
    }

    public class Standard
    {
        public decimal SixMonth { get; set; }
        public decimal TwelveMonth { get; set; }
    }
}
