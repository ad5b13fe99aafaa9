/*
 * Stores dated rates of one type and finds which one applies on a date. GetAllRatesForType reads
 * every rate of a type and sorts it newest-first, which is the order FindApplicableRate needs.
 * FindNextRateChangeDate scans the whole list and so works in any order. AddUpdate saves one rate
 * and takes back its database ID. Used together, the two find methods give the rate for a date and
 * the day it stops applying.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;

namespace SOLMELIN
{
    public class Rate
    {
        public int ID { get; set; }
        public string TypeOfRate { get; set; }
        public DateTime EffectiveFrom { get; set; }
        public decimal? Rate1 { get; set; }
        public decimal? Rate2 { get; set; }

        public Rate()
        {

        }

        /// <summary>
        /// Puts the percentage in Rate1 and leaves Rate2 null.
        /// </summary>
        public Rate(string typeOfRate, DateTime effectiveDate, decimal baseRatePercentage)
        {
            TypeOfRate = typeOfRate;
            EffectiveFrom = effectiveDate;
            Rate1 = baseRatePercentage;
        }

        public bool AddUpdate(string pConn, string pUserID)
        {
            var connection = new SqlConnection(pConn);
            var command = connection.CreateCommand();

            command.CommandType = System.Data.CommandType.StoredProcedure;
            command.CommandText = "uspUpdateRate";

            command.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = ID;
            // Char(5) is fixed length, so shorter type codes are space-padded in the database.
            command.Parameters.Add("@TypeOfRate", System.Data.SqlDbType.Char, 5).Value = TypeOfRate;
            command.Parameters.Add("@EffectiveFrom", System.Data.SqlDbType.DateTime).Value = EffectiveFrom;
            // A null Rate1 or Rate2 is sent as an explicit DBNull, so the column is stored as
            // NULL.
            if (Rate1 == null)
                command.Parameters.Add("@Rate1", System.Data.SqlDbType.Decimal).Value = DBNull.Value;
            else
                command.Parameters.Add("@Rate1", System.Data.SqlDbType.Decimal).Value = Rate1;

            if (Rate2 == null)
                command.Parameters.Add("@Rate2", System.Data.SqlDbType.Decimal).Value = DBNull.Value;
            else
                command.Parameters.Add("@Rate2", System.Data.SqlDbType.Decimal).Value = Rate2;

            command.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = pUserID;

            var outputId = command.Parameters.Add("@OutID", System.Data.SqlDbType.Int);
            outputId.Direction = System.Data.ParameterDirection.Output;

            try
            {
                connection.Open();
                command.ExecuteNonQuery();

                // The ID coming back from @OutID replaces the current one, so an insert gives the
                // object its key.
                ID = Convert.ToInt32(command.Parameters["@OutID"].Value);
            }
            catch (Exception ex)
            {
                throw;
            }
            finally
            {
                connection.Close();
                connection.Dispose();
                connection = null;
                command.Dispose();
                command = null;
            }

            return true;
        }

        /// <summary>
        /// The rows come back without TypeOfRate set, since only ID, EffectiveFrom, Rate1 and Rate2
        /// are read.
        /// </summary>
        public List<Rate> GetAllRatesForType(string pConn, string pType)
        {
            List<Rate> _rates = new List<Rate>();
            
            var connection = new SqlConnection(pConn);
            var command = connection.CreateCommand();
            command.Parameters.Add("@Type", System.Data.SqlDbType.Char, 5).Value = pType;
            command.CommandText = "uspGetRates";
            command.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                connection.Open();

                var sqlReader = command.ExecuteReader();
                
                while (sqlReader.Read())
                {
                    var _r = new Rate();

                    // ID is column 3 and the date is column 0, following the result set's column
                    // order.
                    if (!sqlReader.IsDBNull(3)) _r.ID = sqlReader.GetInt32(3);
                    if (!sqlReader.IsDBNull(0)) _r.EffectiveFrom = sqlReader.GetDateTime(0); 
                    if (!sqlReader.IsDBNull(1)) _r.Rate1 = sqlReader.GetDecimal(1);
                    if (!sqlReader.IsDBNull(2)) _r.Rate2 = sqlReader.GetDecimal(2);

                    _rates.Add(_r);
                }
                
                sqlReader.Close();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                connection.Close();
                connection.Dispose();
                connection = null;
                command.Dispose();
                command = null;
            }

            // The comparer compares y to x, which gives descending order. Dates 1 Jan, 1 Oct and 1
            // Jul end up as 1 Oct, 1 Jul, 1 Jan. The ordering among equal dates is not fixed.
            _rates.Sort((x, y) => y.EffectiveFrom.CompareTo(x.EffectiveFrom));

            return _rates;
        }

        // Finds the most recent rate effective on/before <paramref name="pDate"/>.
        // Requires <paramref name="bankInterestRates"/> to be sorted newest-first
        // (as returned by GetAllRatesForType). Returns 0 if no rate covers the date.
        public decimal FindApplicableRate(DateTime pDate, List<Rate> bankInterestRates)
        {
            // Walks newest-first and stops at the first rate starting on or before pDate. With 1
            // Oct, 1 Jul and 1 Jan, 15 Mar skips the first two and returns the 1 Jan Rate1. A date
            // before 1 Jan reaches the end and returns 0.
            foreach (Rate bankInterestRate in bankInterestRates)
            {
                if (pDate >= bankInterestRate.EffectiveFrom)
                    return bankInterestRate.Rate1.Value;
            }

            return 0.0m;
        }

        // Returns the EffectiveFrom date of the next rate change after <paramref name="pDate"/>,
        // or DateTime.MaxValue when pDate is on/after the newest rate. List must be sorted newest-first.
        public DateTime FindNextRateChangeDate(DateTime pDate, List<Rate> bankInterestRates)
        {
            // Keeps the earliest date later than pDate, which is the next change. With rates from
            // 1 Jan, 1 Jul and 1 Oct, 15 Mar returns 1 Jul.
            DateTime nextChange = DateTime.MaxValue;
            // Every entry is checked, so the result does not depend on the list order.
            foreach (Rate bankInterestRate in bankInterestRates)
            {
                if (pDate < bankInterestRate.EffectiveFrom && bankInterestRate.EffectiveFrom < nextChange)
                    nextChange = bankInterestRate.EffectiveFrom;
            }

            return nextChange;
        }
    }
}
