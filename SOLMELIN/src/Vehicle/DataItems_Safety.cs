/*
 * Models lookup status and safety data: a status code, message and advice list under
 * StatusInformation, a Vrm key, an empty ExtraInformation, and EuroNcap scores under Safety.
 */
using System.Collections.Generic;

namespace SOLMELIN.Vehicle
{
    public class ExtraInformation
    {

    }

    public class DataKeys
    {
        public string Vrm { get; set; }
    }

    public class Lookup
    {
        public string StatusCode { get; set; }
        public string StatusMessage { get; set; }
        /// <summary>
        /// Advice entries are untyped objects, so callers must cast each one.
        /// </summary>
        public List<object> AdviceTextList { get; set; }
    }

    public class StatusInformation
    {
        public Lookup Lookup { get; set; }
    }

    public class EuroNcap
    {
        public decimal Child { get; set; }
        public decimal Adult { get; set; }
        public decimal Pedestrian { get; set; }
    }

    public class Safety
    {
        public EuroNcap EuroNcap { get; set; }
    }
}
