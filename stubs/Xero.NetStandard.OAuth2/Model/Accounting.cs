// Stand-in for the Xero SDK (see Config.cs): the accounting models, with the members that
// SOLMELIN and cManagerRapidUpdate read. JSON keys are Xero's (PascalCase).
using System;
using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Converters;

namespace Xero.NetStandard.OAuth2.Model.Accounting
{
    public class Invoices
    {
        [JsonProperty("Invoices")]
        public List<Invoice> _Invoices { get; set; }
    }

    public class Invoice
    {
        public Guid? InvoiceID { get; set; }
        public string InvoiceNumber { get; set; }
        public string Reference { get; set; }
        /// <summary>
        /// Type and Status are plain strings in this stub, and CurrencyCode is a string too; in the
        /// Xero SDK the Invoice model declares Type and Status as its own enums and CurrencyCode as
        /// the CurrencyCode enum, so values read here are never checked against a fixed set.
        /// </summary>
        public string Type { get; set; }
        public string Status { get; set; }
        public string CurrencyCode { get; set; }
        public Contact Contact { get; set; }
        public DateTime? Date { get; set; }
        public DateTime? DueDate { get; set; }
        public DateTime? FullyPaidOnDate { get; set; }
        public decimal? SubTotal { get; set; }
        public decimal? TotalTax { get; set; }
        public decimal? Total { get; set; }
        public decimal? AmountDue { get; set; }
        public decimal? AmountPaid { get; set; }
        public List<LineItem> LineItems { get; set; }
    }

    public class Contact
    {
        public Guid? ContactID { get; set; }
        public string Name { get; set; }
    }

    public class LineItem
    {
        public Guid? LineItemID { get; set; }
        public string Description { get; set; }
        public string AccountCode { get; set; }
        public decimal? Quantity { get; set; }
        public decimal? LineAmount { get; set; }
        public decimal? TaxAmount { get; set; }
        public List<LineItemTracking> Tracking { get; set; }
    }

    public class LineItemTracking
    {
        public string Name { get; set; }
        public string Option { get; set; }
    }

    public class Payments
    {
        [JsonProperty("Payments")]
        public List<Payment> _Payments { get; set; }
    }

    public class Payment
    {
        [JsonConverter(typeof(StringEnumConverter))]
        public enum StatusEnum { AUTHORISED, DELETED }

        public Guid? PaymentID { get; set; }
        public Invoice Invoice { get; set; }
        public DateTime? Date { get; set; }
        public decimal? Amount { get; set; }
        public bool? IsReconciled { get; set; }
        public StatusEnum Status { get; set; }
    }

    public class BatchPayments
    {
        [JsonProperty("BatchPayments")]
        public List<BatchPayment> _BatchPayments { get; set; }
    }

    public class BatchPayment
    {
        [JsonConverter(typeof(StringEnumConverter))]
        public enum StatusEnum { AUTHORISED, DELETED }

        public StatusEnum Status { get; set; }
        public List<Payment> Payments { get; set; }
    }

    public class BankTransactions
    {
        [JsonProperty("BankTransactions")]
        public List<BankTransaction> _BankTransactions { get; set; }
    }

    public class BankTransaction
    {
        [JsonConverter(typeof(StringEnumConverter))]
        public enum TypeEnum { RECEIVE, RECEIVEOVERPAYMENT, RECEIVEPREPAYMENT, SPEND, SPENDOVERPAYMENT, SPENDPREPAYMENT, RECEIVETRANSFER, SPENDTRANSFER }

        [JsonConverter(typeof(StringEnumConverter))]
        public enum StatusEnum { AUTHORISED, DELETED, VOIDED }

        public Guid? BankTransactionID { get; set; }
        public TypeEnum Type { get; set; }
        public StatusEnum Status { get; set; }
        public bool? IsReconciled { get; set; }
        public Contact Contact { get; set; }
        public DateTime? Date { get; set; }
        public List<LineItem> LineItems { get; set; }
    }

    /// <summary>
    /// Returned by the credit-note calls; no field of it is read.
    /// </summary>
    public class CreditNotes { }
}
