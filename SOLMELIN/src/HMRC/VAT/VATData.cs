/*
 * Data shapes for the VAT JSON: liability, obligation and payment lists, plus a record of a code,
 * a message and header strings. Dates are kept as "yyyy-MM-dd" strings, and each has a DateTime
 * view that parses it with the invariant culture on read and writes the same format on set. An
 * empty or null string reads as new DateTime(), which is DateTime.MinValue, and setting
 * DateTime.MinValue stores null, so "no date" round-trips both ways. Text in any other format is
 * accepted by the string property, but reading its DateTime view then throws FormatException.
 */
using System;
using System.Collections.Generic;
using Newtonsoft.Json;
using System.Windows.Forms;
using System.Linq;
using NorteVo;
using System.Web.Script.Serialization;
using System.ComponentModel.DataAnnotations;
using System.Web.UI.WebControls;
using System.Collections.Concurrent;
using Newtonsoft.Json.Serialization;
using System.Globalization;

namespace SOLMELIN.HMRC.VAT
{
    public class fraudHeaderErrorWarning
    {
        public string code { get; set; }
        public string message { get; set; }
        public List<string> headers { get; set; }
    }

    /// <summary>
    /// When the JSON has no liabilities array, this list stays null rather than empty, so check it
    /// before iterating.
    /// </summary>
    public class liabilitiesResponse
    {
        public List<Liability> liabilities { get; set; }
    }

    public class TaxPeriod
    {
        public string from { get; set; }
        public string to { get; set; }

        /// <summary>
        /// Returns "" unless both ends are set. Otherwise each end is reparsed and shown as "dd MMM
        /// yy", joined by " - ". For example, a period from the 1st of April to the 30th of June of
        /// a year ending 23 reads "01 Apr 23 - 30 Jun 23".
        /// </summary>
        public override string ToString()
        {
            if (!(string.IsNullOrEmpty(from)) && (!string.IsNullOrEmpty(to)))
            {
                CultureInfo provider = CultureInfo.InvariantCulture;
                DateTime dtFrom = DateTime.ParseExact(from, "yyyy-MM-dd", provider);
                DateTime dtTo = DateTime.ParseExact(to, "yyyy-MM-dd", provider);
                // Parsing uses the invariant culture, but this output uses the current culture, so
                // month abbreviations follow the user's language settings.
                return dtFrom.ToString("dd MMM yy") + " - " + dtTo.ToString("dd MMM yy");
            }
            else return "";
        }
    }

    public class Liability
    {
        public TaxPeriod taxPeriod { get; set; }
        public string type { get; set; }
        public double originalAmount { get; set; }
        public double outstandingAmount { get; set; }
        public string due { get; set; }
        /// <summary>
        /// Parses due on every read, with nothing cached, so a change to due shows up at once.
        /// </summary>
        public DateTime dueDate
        {
            get
            {
                if (!(string.IsNullOrEmpty(due)))
                {
                    CultureInfo provider = CultureInfo.InvariantCulture;
                    return DateTime.ParseExact(due, "yyyy-MM-dd", provider);
                }
                else return new DateTime();
            }
            // Assigning DateTime.MinValue clears due to null. Any other value keeps only its date
            // part, and the time of day is dropped.
            set { due = value == DateTime.MinValue ? null : value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture); }
        }
    }

    public class obligationsResponse
    {
        public List<Obligation> obligations { get; set; }
    }

    /// <summary>
    /// Four dates follow the same string/DateTime pairing. receivedDate returns DateTime.MinValue
    /// while received is empty, so compare against MinValue to find obligations with no received
    /// date.
    /// </summary>
    public class Obligation
    {
        public string start { get; set; }
        public string end { get; set; }
        public string due { get; set; }
        public string status { get; set; }
        public string received { get; set; }
        public string periodKey { get; set; }
        public DateTime startDate
        {
            get
            {
                if (!(string.IsNullOrEmpty(start)))
                {
                    CultureInfo provider = CultureInfo.InvariantCulture;
                    return DateTime.ParseExact(start, "yyyy-MM-dd", provider);
                }
                else return new DateTime();
            }
            set { start = value == DateTime.MinValue ? null : value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture); }
        }
        public DateTime endDate
        {
            get
            {
                if (!(string.IsNullOrEmpty(end)))
                {
                    CultureInfo provider = CultureInfo.InvariantCulture;
                    return DateTime.ParseExact(end, "yyyy-MM-dd", provider);
                }
                else return new DateTime();
            }
            set { end = value == DateTime.MinValue ? null : value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture); }
        }
        public DateTime dueDate
        {
            get
            {
                if (!(string.IsNullOrEmpty(due)))
                {
                    CultureInfo provider = CultureInfo.InvariantCulture;
                    return DateTime.ParseExact(due, "yyyy-MM-dd", provider);
                }
                else return new DateTime();
            }
            set { due = value == DateTime.MinValue ? null : value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture); }
        }
        public DateTime receivedDate
        {
            get
            {
                if (!(string.IsNullOrEmpty(received)))
                {
                    CultureInfo provider = CultureInfo.InvariantCulture;
                    return DateTime.ParseExact(received, "yyyy-MM-dd", provider);
                }
                else return new DateTime();
            }
            set { received = value == DateTime.MinValue ? null : value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture); }
        }
    }

    public class paymentResponse
    {
        public List<Payment> payments { get; set; }
    }

    /// <summary>
    /// Same date rules as Obligation, applied to the single received field alongside the amount.
    /// </summary>
    public class Payment
    {
        public double amount { get; set; }
        public string received { get; set; }
        public DateTime receivedDate
        {
            get
            {
                if (!(string.IsNullOrEmpty(received)))
                {
                    CultureInfo provider = CultureInfo.InvariantCulture;
                    return DateTime.ParseExact(received, "yyyy-MM-dd", provider);
                }
                else return new DateTime();
            }
            set { received = value == DateTime.MinValue ? null : value.ToString("yyyy-MM-dd", CultureInfo.InvariantCulture); }
        }
    }
}
