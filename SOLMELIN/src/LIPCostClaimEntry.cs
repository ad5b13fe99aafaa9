/*
 * Plain value types: ClaimValuesTransaction is one fee line on a claim, CaseShortInfo is a short
 * summary of a case, and CaseStatus is one status definition. None of them has behaviour or
 * validation.
 */
using System;

namespace SOLMELIN
{
    /// <summary>
    /// Represents a single transaction on a claim. This struct is enumerated into a list on the claim
    /// </summary>
    public struct ClaimValuesTransaction
    {
        public int ID { get; set; }
        public string FeeID { get; set; }
        public string Description { get; set; }
        public int Section { get; set; }
        public decimal Rate { get; set; }
        public decimal Fee { get; set; }
        public decimal Quantity { get; set; }
        /// <summary>
        /// Total is stored, not computed; nothing here derives it from Rate, Fee or Quantity.
        /// </summary>
        public decimal Total { get; set; }
    }

    public struct CaseShortInfo
    {
        public int ID { get; set; }
        public string AlternativeID { get; set; }
        public string Status { get; set; }
        public string CaseType { get; set; }
        public string CaseSubType { get; set; }
        public int BranchID { get; set; }
    }

    public struct CaseStatus
    {
        public string Type { get; set; }
        public string Code { get; set; }
        public string Description { get; set; }
        public string Stage { get; set; }
        /// <summary>
        /// Sequence is a string, so sorting by it compares text, for example "10" sorts before "9".
        /// </summary>
        public string Sequence { get; set; }
        public string CaseType { get; set; }
    }
}
