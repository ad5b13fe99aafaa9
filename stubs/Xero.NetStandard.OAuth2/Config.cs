// Stand-in for the Xero SDK (Xero.NetStandard.OAuth2, not served by NuGet), written from its
// callers in SOLMELIN (Xero/XeroAPI.cs, oAuth/oAuthAPI.cs) and cManagerRapidUpdate. It calls the
// Xero accounting API and the Xero identity token endpoint over HTTP with JSON:
//   POST {XeroIdentityURL}                     form grant_type=client_credentials[&scope=..],
//                                              Basic client_id:client_secret -> {access_token, expires_in}
//   GET  {XeroApiBaseURL}/Invoices[/{id}]      Bearer token, xero-tenant-id, If-Modified-Since,
//        .../Payments, /BatchPayments,         query where, order, Statuses, summaryOnly
//        /BankTransactions, /CreditNotes       -> {"Invoices":[..]} etc.
// A reply other than 2xx throws ApiException with the HTTP status as ErrorCode.
// The two base URLs are the appSettings keys XeroApiBaseURL and XeroIdentityURL (or the static
// properties of XeroEndpoints); they default to Xero's published URLs.
using System.Configuration;

namespace Xero.NetStandard.OAuth2.Config
{
    public class XeroConfiguration
    {
        public string ClientId { get; set; }
        public string ClientSecret { get; set; }
        public string Scope { get; set; }
    }

    public static class XeroEndpoints
    {
        public static string ApiBaseUrl { get; set; } =
            ConfigurationManager.AppSettings["XeroApiBaseURL"] ?? "https://api.xero.com/api.xro/2.0";

        public static string IdentityTokenUrl { get; set; } =
            ConfigurationManager.AppSettings["XeroIdentityURL"] ?? "https://identity.xero.com/connect/token";
    }
}
