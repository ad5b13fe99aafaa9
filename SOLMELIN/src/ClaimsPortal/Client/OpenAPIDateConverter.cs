using Newtonsoft.Json.Converters;

namespace SOLMELIN.ClaimsPortal.Client
{
    /// <summary>
    /// Named by the model files' using aliases; no model member applies it.
    /// </summary>
    public class OpenAPIDateConverter : IsoDateTimeConverter
    {
    }
}
