/*
 * Holds one judgment line of a claim pack: the claimed gross, VAT and net amounts beside the
 * judged ones, the outcome, comments, audit times and change flags. It has no behaviour.
 */
using System;
using System.Data.SqlClient;

namespace SOLMELIN
{
    public class ClaimPackJudgmentDetail
    {
        public int ID { get; set; }
        public int ClaimPackJudgmentID { get; set; }
        public int ClaimPackDetailsID { get; set; }
        public string Outcome { get; set; }
        public string Comments { get; set; }
        /// <summary>
        /// The gross, VAT and net values are independent settable properties. Nothing here derives
        /// one from the others or keeps them consistent.
        /// </summary>
        public decimal GrossValue { get; set; }
        public decimal VATValue { get; set; }
        public decimal NetValue { get; set; }
        public string ECResult { get; set; }
        public string RMResult { get; set; }
        public int ClaimType { get; set; }
        public int ClaimSubType { get; set; }
        public decimal ClaimedGrossValue { get; set; }
        public decimal ClaimedVATValue { get; set; }
        public decimal ClaimedNetValue { get; set; }
        public string LastUpdatedUser { get; set; }
        public DateTime LastUpdatedTime { get; set; }
        public DateTime AddedTime { get; set; }
        public string Source { get; set; }
        public bool Updated { get; set; }
        public bool Deleted { get; set; }
    }
}
