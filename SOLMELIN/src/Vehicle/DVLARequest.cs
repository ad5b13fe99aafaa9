/*
 * Shapes for a vehicle lookup: a response in three parts, and a request holding one registration
 * number.
 */
namespace SOLMELIN.Vehicle
{
    public class UKVDResponse
    {  
        public BillingAccount BillingAccount { get; set; }
        public Request Request { get; set; }
        public Response Response { get; set; }
    }

    public class DVLARequest
    {
        public string registrationNumber { get; set; }
    }
}
