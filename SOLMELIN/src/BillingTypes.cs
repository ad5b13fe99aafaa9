/*
 * Billing data types: an LAA fee code with its VAT flag and two category codes, a standard VAT
 * rate, and an invoice line whose net, VAT and gross amounts are stored both as invoice values and
 * as base-currency values. Three classes have no members.
 */
using System;

namespace SOLMELIN
{
    /// <summary>
    /// An LAA fee code. A value type, so Billing.AddUpdate can take it as LAAFee? (no fee given).
    /// </summary>
    public struct LAAFee
    {
        /// <summary>
        /// As a struct, an LAAFee is copied on assignment; a default one has ID 0, VATable false
        /// and null category codes.
        /// </summary>
        public int ID { get; set; }
        public bool VATable { get; set; }
        public string Category1Code { get; set; }
        public string Category2Code { get; set; }
    }

    /// <summary>
    /// VAT rates in percent (Standard 20 means 20%).
    /// </summary>
    public class VATRates
    {
        public decimal Standard { get; set; }
    }

    public class LAAFeeCategory
    {
    }

    public class LAAFeeSet
    {
    }

    public class LaaClaimCodeLimit
    {
    }

    /// <summary>
    /// The Value fields and their BaseCurrency counterparts are plain stored amounts; nothing here
    /// derives net, VAT or gross from UnitPrice, Quantity or VATRate.
    /// </summary>
    public class InvoiceDetail
    {
        public int ID { get; set; }
        public int InvoiceSectionID { get; set; }
        public DateTime TransactionDate { get; set; }
        public string Description1 { get; set; }
        public string Description2 { get; set; }
        public decimal UnitPrice { get; set; }
        public decimal Quantity { get; set; }
        public decimal VATRate { get; set; }
        public decimal ValueNet { get; set; }
        public decimal ValueVAT { get; set; }
        public decimal ValueGross { get; set; }
        public decimal BaseCurrencyValueNet { get; set; }
        public decimal BaseCurrencyValueVAT { get; set; }
        public decimal BaseCurrencyValueGross { get; set; }
        public bool TaxIncludedInUnitPrice { get; set; }
        public DateTime LastUpdatedTime { get; set; }
        public string LastUpdatedUser { get; set; }
    }
}
