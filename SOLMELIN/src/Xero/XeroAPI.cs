/*
 * Wraps the Xero accounting client to read invoices, payments, batch payments, bank transactions
 * and credit notes. Most reads take an access token plus an id or a time and go through two
 * generic helpers, which add the held tenant id and forward the call; the time forms send where
 * and order as null unless a where is given. Overloads with a tenantId send the caller's tenant
 * instead. The filter and get-by-id forms take the token from oAuthAPI's last fetched one, and
 * pass null when none has been fetched yet.
 */
using Newtonsoft.Json;
using SOLMELIN.Xero.Model;
using Xero.NetStandard.OAuth2.Api;
using Xero.NetStandard.OAuth2.Token;
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using Xero.NetStandard.OAuth2.Model.Accounting;

namespace SOLMELIN.Xero
{
    public class XeroAPI
    {
        private readonly AccountingApi _apiInstance;
        /// <summary>
        /// Sent as the tenant id by every call without a tenantId parameter; readonly, so fixed
        /// once the constructor has run.
        /// </summary>
        private readonly string _xeroTenantId;

        public XeroAPI()
        {
            // One AccountingApi instance serves every method of this object.
            _apiInstance = new AccountingApi();
            _xeroTenantId = "";
        }

         /// <summary>
         /// Runs apiCall with the token, the held tenant id and the id, the order the lambdas below
         /// hand on to the library's get-by-id methods. The bare throw rethrows unchanged, so API
         /// errors reach the caller with their original stack trace.
         /// </summary>
         private async Task<T> GetWithGuidAsync<T>(string token, Guid id, Func<string, string, Guid, Task<T>> apiCall)
         {
            try
            {
                return await apiCall(token, _xeroTenantId, id);
            }
            catch (Exception)
            {
                throw;
            }
         }

        /// <summary>
        /// fromTime fills the library's modified-since argument, so results are records changed
        /// since then rather than dated since then; where and order go out null, leaving fromTime
        /// as the only bound.
        /// </summary>
        private async Task<T> GetWithDateAsync<T>(string token, DateTime fromTime, Func<string, string, DateTime, string, string, Task<T>> apiCall)
        {
            try
            {
                string where = null;
                return await apiCall(token, _xeroTenantId, fromTime, where, null);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Same as the overload above but forwards the caller's where clause as given; a null where
        /// makes the two identical.
        /// </summary>
        private async Task<T> GetWithDateAsync<T>(string token, DateTime fromTime, string where, Func<string, string, DateTime, string, string, Task<T>> apiCall)
        {
            try
            {
                return await apiCall(token, _xeroTenantId, fromTime, where, null);
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Returns the library's Invoices wrapper; the match for invoiceID sits in its list rather
        /// than alone.
        /// </summary>
        public async Task<Invoices> GetInvoiceAsync(string token, Guid invoiceID)
        {
            return await GetWithGuidAsync<Invoices>(
                token,
                invoiceID,
                (t, tenantId, id) => _apiInstance.GetInvoiceAsync(t, tenantId, id)
            );
        }

        public async Task<Invoices> GetInvoicesAsync(string token, DateTime fromTime)
        {
            return await GetWithDateAsync<Invoices>(
                token,
                fromTime,
                (t, tenantId, time, where, order) => _apiInstance.GetInvoicesAsync(t, tenantId, time, where, order)
            );
        }

        /// <summary>
        /// The tenant-id forms below send the caller's tenant id instead of the one held here.
        /// </summary>
        public async Task<Invoices> GetInvoiceAsync(string token, string tenantId, Guid invoiceID)
        {
            // No helper here; exceptions surface just as they do through the helpers, which only
            // rethrow.
            return await _apiInstance.GetInvoiceAsync(token, tenantId, invoiceID);
        }

        public async Task<Invoices> GetInvoicesAsync(string token, string tenantId, DateTime fromTime)
        {
            // fromTime is the modified-since argument, as in the token-only form; where and order
            // are null.
            return await _apiInstance.GetInvoicesAsync(token, tenantId, fromTime, null, null);
        }

        public async Task<Payments> GetPaymentsAsync(string token, string tenantId, DateTime fromTime)
        {
            return await _apiInstance.GetPaymentsAsync(token, tenantId, fromTime, null, null);
        }

        /// <summary>
        /// The filter and get-by-id forms take no token: they use the last Xero token that
        /// oAuthAPI.GetXeroTokenAsync fetched, so a caller that gets a new token after a 401 is
        /// heard on its next call. pSummaryOnly asks for invoices without line items. The where
        /// filter is limited to dates from pFromDate and, unless it is DateTime.MinValue, up to
        /// pToDate.
        /// </summary>
        public async Task<Invoices> Invoices_GetFiltered(bool pSummaryOnly, string pWhere, string pOrder, List<string> pStatuses, DateTime pFromDate, DateTime pToDate)
        {
            // The from-date bound is always added, so the start can't be left open: with pWhere
            // empty and pToDate at MinValue the filter is only Date >= DateTime(...), while pWhere
            // X and both dates give X && Date >= ... && Date <= .... A pFromDate of
            // DateTime.MinValue gives DateTime(1,01,01).
            string where = (string.IsNullOrEmpty(pWhere) ? "" : pWhere + " && ") + "Date >= " + XeroDate(pFromDate)
                + (pToDate == DateTime.MinValue ? "" : " && Date <= " + XeroDate(pToDate));
            // The modified-since argument is null, so only the where clause bounds dates; an empty
            // pOrder becomes null so no order is sent, and pStatuses is passed as given.
            return await _apiInstance.GetInvoicesAsync(oAuth.oAuthAPI.LastXeroToken?.access_token, _xeroTenantId, null, where,
                string.IsNullOrEmpty(pOrder) ? null : pOrder, statuses: pStatuses, summaryOnly: pSummaryOnly);
        }

        /// <summary>
        /// Bank transactions changed since pModifiedSince. The list call has no summary form and
        /// cannot filter on line-item account codes, so pSummaryOnly and pAccountCodes do not narrow
        /// it; the caller matches the codes on each line.
        /// </summary>
        public async Task<BankTransactions> BankTransactions_GetFiltered(bool pSummaryOnly, string pAccountCodes, DateTime pModifiedSince)
        {
            // Where and order are null, so pModifiedSince is the only bound on what comes back.
            return await _apiInstance.GetBankTransactionsAsync(oAuth.oAuthAPI.LastXeroToken?.access_token, _xeroTenantId, pModifiedSince, null, null);
        }

        public async Task<BankTransactions> BankTransaction_GetById(Guid bankTransactionID)
        {
            // Returns the library's BankTransactions wrapper; the single match for the id sits in
            // its list.
            return await _apiInstance.GetBankTransactionAsync(oAuth.oAuthAPI.LastXeroToken?.access_token, _xeroTenantId, bankTransactionID);
        }

        private static string XeroDate(DateTime d)
        {
            // Year is written unpadded, month and day as two digits, and the time of day is
            // dropped: month 3, day 5 becomes 03,05.
            return string.Format("DateTime({0},{1:00},{2:00})", d.Year, d.Month, d.Day);
        }

        /// <summary>
        /// Unlike Invoices_GetFiltered, adds no Date bounds: whereClause goes out exactly as given,
        /// alongside fromTime as the modified-since argument.
        /// </summary>
        public async Task<Invoices> GetInvoicesAsync(string token, DateTime fromTime, string whereClause)
        {
            return await GetWithDateAsync<Invoices>(
                token,
                fromTime,
                whereClause,
                (t, tenantId, time, where, order) => _apiInstance.GetInvoicesAsync(t, tenantId, time, where, order)
            );
        }


        /// <summary>
        /// Payments, batch payments, bank transactions and credit notes below follow the same id
        /// and time pair as the invoice methods above.
        /// </summary>
        public async Task<Payments> GetPaymentAsync(string token, Guid paymentID)
        {
            return await GetWithGuidAsync<Payments>(
                token,
                paymentID,
                (t, tenantId, id) => _apiInstance.GetPaymentAsync(t, tenantId, id)
            );
        }

        public async Task<Payments> GetPaymentsAsync(string token, DateTime fromTime)
        {
            return await GetWithDateAsync<Payments>(
                token,
                fromTime,
                (t, tenantId, time, where, order) => _apiInstance.GetPaymentsAsync(t, tenantId, time, where, order)
            );
        }


        /// <summary>
        /// paymentID here is a batch payment id, handed to the library's GetBatchPaymentAsync.
        /// </summary>
        public async Task<BatchPayments> GetBatchPaymentAsync(string token, Guid paymentID)
        {
            return await GetWithGuidAsync<BatchPayments>(
                token,
                paymentID,
                (t, tenantId, id) => _apiInstance.GetBatchPaymentAsync(t, tenantId, id)
            );
        }

        public async Task<BatchPayments> GetBatchPaymentsAsync(string token, DateTime fromTime)
        {
            return await GetWithDateAsync<BatchPayments>(
                token,
                fromTime,
                (t, tenantId, time, where, order) => _apiInstance.GetBatchPaymentsAsync(t, tenantId, time, where, order)
            );
        }


        public async Task<BankTransactions> GetBankTransactionAsync(string token, Guid bankTransactionID)
        {
            return await GetWithGuidAsync<BankTransactions>(
                token,
                bankTransactionID,
                (t, tenantId, id) => _apiInstance.GetBankTransactionAsync(t, tenantId, id)
);
        }

        public async Task<BankTransactions> GetBankTransactionsAsync(string token, DateTime fromTime)
        {
            return await GetWithDateAsync<BankTransactions>(
                token,
                fromTime,
                (t, tenantId, time, where, order) => _apiInstance.GetBankTransactionsAsync(t, tenantId, time, where, order)
            );
        }

        public async Task<CreditNotes> GetCreditNoteAsync(string token, Guid creditNoteID)
        {
            return await GetWithGuidAsync<CreditNotes>(
                token,
                creditNoteID,
                (t, tenantId, id) => _apiInstance.GetCreditNoteAsync(t, tenantId, id)
            );
        }

        /// <summary>
        /// Like the other time forms, sends the held tenant id with where and order null, so
        /// fromTime alone bounds the credit notes returned.
        /// </summary>
        public async Task<CreditNotes> GetCreditNotesAsync(string token, DateTime fromTime)
        {
            return await GetWithDateAsync<CreditNotes>(
                token,
                fromTime,
                (t, tenantId, time, where, order) => _apiInstance.GetCreditNotesAsync(t, tenantId, time, where, order)
            );
        }
    }
}
