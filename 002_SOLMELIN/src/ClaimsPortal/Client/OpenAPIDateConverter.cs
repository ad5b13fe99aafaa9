using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Client
{
    /// <summary>
    /// Reads and writes date-only values ("yyyy-MM-dd"), as named by the model files' using aliases.
    /// </summary>
    public class OpenAPIDateConverter : IsoDateTimeConverter
    {
        public OpenAPIDateConverter()
        {
            DateTimeFormat = "yyyy-MM-dd";
        }
    }
}
