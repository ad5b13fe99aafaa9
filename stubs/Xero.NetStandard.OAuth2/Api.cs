// Stand-in for the Xero SDK (see Config.cs): the accounting API calls.
using System;
using System.Collections.Generic;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Threading.Tasks;
using Newtonsoft.Json;
using Xero.NetStandard.OAuth2.Client;
using Xero.NetStandard.OAuth2.Config;
using Xero.NetStandard.OAuth2.Model.Accounting;

namespace Xero.NetStandard.OAuth2.Api
{
    public class AccountingApi
    {
        public Task<Invoices> GetInvoiceAsync(string accessToken, string xeroTenantId, Guid invoiceID)
        {
            return GetAsync<Invoices>(accessToken, xeroTenantId, "Invoices/" + invoiceID, null, null, null);
        }

        /// <summary>
        /// Only statuses and summaryOnly are taken from the SDK's invoice query options. The SDK's
        /// other list filters, such as IDs, invoice numbers and page, are not offered in this stub.
        /// </summary>
        public Task<Invoices> GetInvoicesAsync(string accessToken, string xeroTenantId, DateTime? ifModifiedSince = null,
            string where = null, string order = null, List<string> statuses = null, bool? summaryOnly = null)
        {
            var query = new List<string>();
            if (statuses != null && statuses.Count > 0) query.Add("Statuses=" + Uri.EscapeDataString(string.Join(",", statuses)));
            if (summaryOnly.HasValue) query.Add("summaryOnly=" + (summaryOnly.Value ? "true" : "false"));
            return GetAsync<Invoices>(accessToken, xeroTenantId, "Invoices", ifModifiedSince, where, order, query);
        }

        public Task<Payments> GetPaymentAsync(string accessToken, string xeroTenantId, Guid paymentID)
        {
            return GetAsync<Payments>(accessToken, xeroTenantId, "Payments/" + paymentID, null, null, null);
        }

        public Task<Payments> GetPaymentsAsync(string accessToken, string xeroTenantId, DateTime? ifModifiedSince = null, string where = null, string order = null)
        {
            return GetAsync<Payments>(accessToken, xeroTenantId, "Payments", ifModifiedSince, where, order);
        }

        public Task<BatchPayments> GetBatchPaymentAsync(string accessToken, string xeroTenantId, Guid batchPaymentID)
        {
            return GetAsync<BatchPayments>(accessToken, xeroTenantId, "BatchPayments/" + batchPaymentID, null, null, null);
        }

        public Task<BatchPayments> GetBatchPaymentsAsync(string accessToken, string xeroTenantId, DateTime? ifModifiedSince = null, string where = null, string order = null)
        {
            return GetAsync<BatchPayments>(accessToken, xeroTenantId, "BatchPayments", ifModifiedSince, where, order);
        }

        public Task<BankTransactions> GetBankTransactionAsync(string accessToken, string xeroTenantId, Guid bankTransactionID)
        {
            return GetAsync<BankTransactions>(accessToken, xeroTenantId, "BankTransactions/" + bankTransactionID, null, null, null);
        }

        public Task<BankTransactions> GetBankTransactionsAsync(string accessToken, string xeroTenantId, DateTime? ifModifiedSince = null, string where = null, string order = null)
        {
            return GetAsync<BankTransactions>(accessToken, xeroTenantId, "BankTransactions", ifModifiedSince, where, order);
        }

        public Task<CreditNotes> GetCreditNoteAsync(string accessToken, string xeroTenantId, Guid creditNoteID)
        {
            return GetAsync<CreditNotes>(accessToken, xeroTenantId, "CreditNotes/" + creditNoteID, null, null, null);
        }

        public Task<CreditNotes> GetCreditNotesAsync(string accessToken, string xeroTenantId, DateTime? ifModifiedSince = null, string where = null, string order = null)
        {
            return GetAsync<CreditNotes>(accessToken, xeroTenantId, "CreditNotes", ifModifiedSince, where, order);
        }

        private static async Task<T> GetAsync<T>(string accessToken, string xeroTenantId, string path, DateTime? ifModifiedSince,
            string where, string order, List<string> query = null)
        {
            query = query ?? new List<string>();
            if (!string.IsNullOrEmpty(where)) query.Insert(0, "where=" + Uri.EscapeDataString(where));
            if (!string.IsNullOrEmpty(order)) query.Add("order=" + Uri.EscapeDataString(order));

            // The base address comes from XeroEndpoints.ApiBaseUrl, unlike the SDK, whose default
            // base path is Xero's own api.xro/2.0 address.
            string url = XeroEndpoints.ApiBaseUrl.TrimEnd('/') + "/" + path + (query.Count > 0 ? "?" + string.Join("&", query) : "");
            var request = new HttpRequestMessage(HttpMethod.Get, url);
            request.Headers.Authorization = new AuthenticationHeaderValue("Bearer", accessToken);
            // A null or empty tenant ID only leaves the header off here, while the SDK rejects a
            // missing xeroTenantId with an ApiException before sending.
            if (!string.IsNullOrEmpty(xeroTenantId)) request.Headers.Add("xero-tenant-id", xeroTenantId);
            request.Headers.Accept.Add(new MediaTypeWithQualityHeaderValue("application/json"));
            if (ifModifiedSince.HasValue) request.Headers.IfModifiedSince = new DateTimeOffset(ifModifiedSince.Value);

            using (var response = await XeroClient.Http.SendAsync(request).ConfigureAwait(false))
            {
                string body = await response.Content.ReadAsStringAsync().ConfigureAwait(false);
                if (!response.IsSuccessStatusCode)
                    throw new ApiException((int)response.StatusCode, "Error calling " + path + ": " + (int)response.StatusCode + " " + body);
                return JsonConvert.DeserializeObject<T>(body);
            }
        }
    }
}
