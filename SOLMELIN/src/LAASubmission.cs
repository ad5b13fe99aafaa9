/*
 * Holds one LAA submission's header values and its outcome lines as plain string properties.
 * Nothing here checks, converts or serialises them, so any format rules must be applied by the
 * code that fills or writes the object.
 */
using System.Collections.Generic;

namespace SOLMELIN
{
    /// <summary>
    /// One LAA crime (SPOCC) bulk-load submission: office account, schedule and its outcomes.
    /// </summary>
    public class LAASubmission
    {
        public string Account { get; set; }
        public string SubmissionPeriod { get; set; }
        public string AreaOfLaw { get; set; }
        public string ScheduleNumber { get; set; }
        /// <summary>
        /// The list starts out empty rather than null, so callers can Add outcomes right after
        /// construction. The setter can still replace it with another list, or with null.
        /// </summary>
        public List<LAAOutcome> LAAOutcomes { get; set; } = new List<LAAOutcome>();

        /// <summary>
        /// One outcome line; each value is written as text.
        /// </summary>
        public class LAAOutcome
        {
            /// <summary>
            /// Amounts such as PROFIT_COST and dates such as WORK_CONCLUDED_DATE are plain strings
            /// too. Their number or date format is whatever the caller puts in, because no property
            /// parses or checks a value.
            /// </summary>
            public string MATTER_TYPE { get; set; }
            public string CLIENT_SURNAME { get; set; }
            public string CLIENT_FORENAME { get; set; }
            public string GENDER { get; set; }
            public string ETHNICITY { get; set; }
            public string DISABILITY { get; set; }
            public string UFN { get; set; }
            public string OUTCOME_CODE { get; set; }
            public string CRIME_MATTER_TYPE { get; set; }
            public string PROFIT_COST { get; set; }
            public string VAT_INDICATOR { get; set; }
            public string DISBURSEMENTS_AMOUNT { get; set; }
            public string DISBURSEMENTS_VAT { get; set; }
            public string TRAVEL_COSTS { get; set; }
            public string TRAVEL_WAITING_COSTS { get; set; }
            public string WORK_CONCLUDED_DATE { get; set; }
            public string NO_OF_SUSPECTS { get; set; }
            public string NO_OF_POLICE_STATIONS { get; set; }
            public string POLICE_STATION { get; set; }
            public string DUTY_SOLICITOR { get; set; }
            public string YOUTH_COURT { get; set; }
            public string SCHEME_ID { get; set; }
            public string DSCC_NUMBER { get; set; }
            public string MAAT_ID { get; set; }
            public string PA_NUMBER { get; set; }
            public string REP_ORDER_DATE { get; set; }
            public string STANDARD_FEE_CAT { get; set; }
        }
    }
}
