/*
 * Shapes a Xero invoice list response: an envelope with id, status, provider name and a UTC time,
 * holding an array of invoices. Each invoice carries its contact and its payments, while credit
 * notes, prepayments, overpayments, addresses, payment services and line items are object arrays
 * whose entries stay untyped. Amounts are float and dates are non-nullable DateTime.
 */
using System;

namespace SOLMELIN.Xero.Model
{
    public class InvoicesResponse
    {
        public string Id { get; set; }
        public string Status { get; set; }
        public string ProviderName { get; set; }
        public DateTime DateTimeUTC { get; set; }
        public Invoice[] Invoices { get; set; }
    }

    /// <summary>
    /// Type, Status and LineAmountTypes are free strings; no set of allowed values is enforced
    /// here.
    /// </summary>
    public class Invoice
    {
        public string Type { get; set; }
        public string InvoiceID { get; set; }
        public string InvoiceNumber { get; set; }
        public string Reference { get; set; }
        /// <summary>
        /// The only typed child list on an invoice; its entries use the Payment class below.
        /// </summary>
        public Payment[] Payments { get; set; }
        public object[] CreditNotes { get; set; }
        public object[] Prepayments { get; set; }
        public object[] Overpayments { get; set; }
        public float AmountDue { get; set; }
        public float AmountPaid { get; set; }
        public float AmountCredited { get; set; }
        public float CurrencyRate { get; set; }
        public bool IsDiscounted { get; set; }
        public bool HasAttachments { get; set; }
        public object[] InvoiceAddresses { get; set; }
        public bool HasErrors { get; set; }
        public object[] InvoicePaymentServices { get; set; }
        public Contact Contact { get; set; }
        public DateTime DateString { get; set; }
        public DateTime Date { get; set; }
        public DateTime DueDateString { get; set; }
        public DateTime DueDate { get; set; }
        public string Status { get; set; }
        public string LineAmountTypes { get; set; }
        public object[] LineItems { get; set; }
        public float SubTotal { get; set; }
        public float TotalTax { get; set; }
        public float Total { get; set; }
        public DateTime UpdatedDateUTC { get; set; }
        public string CurrencyCode { get; set; }
        /// <summary>
        /// Being non-nullable, this reads as DateTime.MinValue when the value is absent from the
        /// data.
        /// </summary>
        public DateTime FullyPaidOnDate { get; set; }
        public bool SentToContact { get; set; }
        public string BrandingThemeID { get; set; }
    }

    /// <summary>
    /// Only the id, name and validation flag are typed; addresses, phones, groups and persons stay
    /// object arrays.
    /// </summary>
    public class Contact
    {
        public string ContactID { get; set; }
        public string Name { get; set; }
        public object[] Addresses { get; set; }
        public object[] Phones { get; set; }
        public object[] ContactGroups { get; set; }
        public object[] ContactPersons { get; set; }
        public bool HasValidationErrors { get; set; }
    }

    /// <summary>
    /// One payment on an invoice, with its own currency rate and a batch payment id that may be
    /// null.
    /// </summary>
    public class Payment
    {
        public string PaymentID { get; set; }
        public DateTime Date { get; set; }
        public float Amount { get; set; }
        public string Reference { get; set; }
        public float CurrencyRate { get; set; }
        public bool HasAccount { get; set; }
        public bool HasValidationErrors { get; set; }
        public string BatchPaymentID { get; set; }
    }
}
