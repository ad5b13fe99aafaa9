/*
 * Holds one code-list entry: either a code with a description and an optional rate, minimum charge
 * and tags, or a named year with a start and end date. Each constructor fills only the fields for
 * its own form and leaves the rest at their defaults. Callers therefore need to know which
 * constructor built an instance before reading its fields.
 */
using System;

namespace SOLMELIN
{
    public class CodeList
    {
        public string Code { get; set; }
        public string Description { get; set; }
        public string YearName { get; set; }
        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }
        public decimal Rate { get; set; }
        public decimal MinimumCharge { get; set; }
        public string Tag1 { get; set; }
        public string Tag2 { get; set; }

        /// <summary>
        /// Both dates are set to DateTime.MinValue and Rate to -1. An entry made this way is
        /// therefore distinguishable from one given a zero rate.
        /// </summary>
        public CodeList(string pCode, string pDescription)
        {
            this.Code = pCode;
            this.Description = pDescription;
            this.StartDate = DateTime.MinValue;
            this.EndDate = DateTime.MinValue;
            this.Rate = -1;
        }

        public CodeList(string pCode, string pDescription, decimal pValue)
        {
            this.Code = pCode;
            this.Description = pDescription;
            this.StartDate = DateTime.MinValue;
            this.EndDate = DateTime.MinValue;
            this.Rate = pValue;
        }

        /// <summary>
        /// Only YearName and the two dates are set. Code, Description and both tags stay null, and
        /// Rate and MinimumCharge stay 0.
        /// </summary>
        public CodeList(string pYearName, DateTime pStartDate, DateTime pEndDate)
        {
            this.YearName = pYearName; 
            this.StartDate = pStartDate;
            this.EndDate = pEndDate;
        }

        /// <summary>
        /// pTag2 may be omitted, in which case Tag2 stays null.
        /// </summary>
        public CodeList(string pCode, string pDescription, decimal pRate, decimal pMinimumCharge, string pTag1, string pTag2 = null)
        {
            this.Code = pCode;
            this.Description = pDescription;
            this.Rate = pRate;
            this.MinimumCharge = pMinimumCharge;
            this.StartDate = DateTime.MinValue;
            this.EndDate = DateTime.MinValue;
            this.Tag1 = pTag1;
            this.Tag2 = pTag2;
        }
    }
}
