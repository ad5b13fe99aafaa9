/*
 * Holds technical figures from a vehicle lookup: battery details as text, and performance and fuel
 * consumption as decimals. Performance nests torque, power, top speed and acceleration, each
 * giving one measure in two units side by side; Consumption nests three cycles sharing the same
 * Lkm and Mpg pair.
 */
namespace SOLMELIN.Vehicle
{
    public class ElectricVehicleBattery
    {
        /// <summary>
        /// Battery fields are strings, so capacity and charge time keep whatever units the source
        /// writes.
        /// </summary>
        public string Capacity { get; set; }
        public string ChargePort { get; set; }
        public string ChargeTime { get; set; }
        public string Type { get; set; }
    }

    public class Torque
    {
        /// <summary>
        /// Both units are stored as supplied; nothing here converts between them.
        /// </summary>
        public decimal FtLb { get; set; }
        public decimal Nm { get; set; }
        public decimal Rpm { get; set; }
    }

    public class Power
    {
        public decimal Bhp { get; set; }
        public decimal Rpm { get; set; }
        public decimal Kw { get; set; }
    }

    public class MaxSpeed
    {
        public decimal Kph { get; set; }
        public decimal Mph { get; set; }
    }

    public class Acceleration
    {
        public decimal Mph { get; set; }
        public decimal Kph { get; set; }
    }

    public class Performance
    {
        public Torque Torque { get; set; }
        /// <summary>
        /// Decimals default to zero, so a figure absent from the data reads the same as a real
        /// zero.
        /// </summary>
        public decimal NoiseLevel { get; set; }
        public decimal DataVersionNumber { get; set; }
        public Power Power { get; set; }
        public MaxSpeed MaxSpeed { get; set; }
        public decimal Co2 { get; set; }
        public decimal Particles { get; set; }
        public Acceleration Acceleration { get; set; }
    }



    public class ExtraUrban
    {
        public decimal Lkm { get; set; }
        public decimal Mpg { get; set; }
    }

    public class UrbanCold
    {
        public decimal Lkm { get; set; }
        public decimal Mpg { get; set; }
    }

    public class Combined
    {
        public decimal Lkm { get; set; }
        public decimal Mpg { get; set; }
    }

    public class Consumption
    {
        public ExtraUrban ExtraUrban { get; set; }
        public UrbanCold UrbanCold { get; set; }
        public Combined Combined { get; set; }
    }
}
