using System.Net;

namespace NorteVo
{
    /// <summary>
    /// The web client of the program's REST token calls.
    /// </summary>
    public class VELRIDEXWebClient : WebClient
    {
    }
}
