/*
 * Holds the single Status string that the ping call returns.
 */
using Newtonsoft.Json;

namespace SOLMELIN.OIC.Responses
{
    public class StatusResponse
    {
        public string Status { get; set; }

    }
}
