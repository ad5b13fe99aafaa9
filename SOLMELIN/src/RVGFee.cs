/*
 * Finds an RVG fee for an amount from banded fee rows and caches the rows in a list the caller
 * owns. GetRVGFee first picks the date range whose RVGFee entry spans pDate. It loads rows for
 * that fee type, range and rate only when the cache holds none. It then returns the fee of the
 * first cached band whose Limit covers the amount, or falls back to the last band's fee. The
 * returned tuple carries the same list, with rows added, so the caller can keep the cache for the
 * next call.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.SqlClient;

namespace SOLMELIN
{
    public class RVGFee
    {
        public int ID { get; set; }
        public int DateRange { get; set; }
        public decimal Limit { get; set; }
        public decimal Rate { get; set; }
        public decimal Fee { get; set; }
        public string FeeType { get; set; }

        // Fees are cached in memory (keyed on fee type, rate and date range) so the
        // database is only queried when the cache holds no matching entries.
        public (List<RVGFee> updatedCache, decimal fee) GetRVGFee(List<DateRange> pDateRanges, List<RVGFee> pRVGFeeCachedList, string pConn, string pFeeType, decimal pAmount, decimal pRate, DateTime pDate)
        {
            // Stays 0 when no cached row matches the fee type, range and rate.
            decimal _fee = 0;

            if (pRVGFeeCachedList == null)
                pRVGFeeCachedList = new List<RVGFee>();

            // Both ends are inclusive, so a pDate equal to StartDate or EndDate selects that
            // range, and the first qualifying entry in list order wins.
            int _dateRange = pDateRanges.FirstOrDefault(p => p.Type == (int)SharedClass.SelectorType.RVGFee && p.StartDate <= pDate  && p.EndDate >= pDate).ID;

            // The cache key is the three values fee type, date range and rate together. A hit on
            // any two of them still queries.
            if (pRVGFeeCachedList.Count(r => r.FeeType == pFeeType && r.DateRange == _dateRange && r.Rate == pRate) == 0)
            {
                var connection = new SqlConnection(pConn);
                var command = connection.CreateCommand();

                command.CommandText = "uspGetRVGFeesForRate";
                command.CommandType = System.Data.CommandType.StoredProcedure;

                // FeeType is Char(6), so shorter codes come back space-padded. That can make the
                // cache test below fail for an unpadded pFeeType.
                command.Parameters.Add("@FeeType", System.Data.SqlDbType.Char, 6).Value = pFeeType;
                command.Parameters.Add("@DateRange", System.Data.SqlDbType.Int).Value = _dateRange;
                command.Parameters.Add("@Rate", System.Data.SqlDbType.Decimal).Value = pRate;

                try
                {
                    connection.Open();

                    var sqlReader = command.ExecuteReader();

                    while (sqlReader.Read())
                    {
                        var _m = new RVGFee();

                        if (!sqlReader.IsDBNull(0))
                        {
                            _m.ID = sqlReader.GetInt32(0);
                        }

                        if (!sqlReader.IsDBNull(1))
                        {
                            _m.DateRange = sqlReader.GetInt32(1);
                        }

                        if (!sqlReader.IsDBNull(2))
                        {
                            _m.Limit = sqlReader.GetDecimal(2);
                        }

                        if (!sqlReader.IsDBNull(3))
                        {
                            _m.Rate = sqlReader.GetDecimal(3);
                        }

                        if (!sqlReader.IsDBNull(4))
                        {
                            _m.Fee = sqlReader.GetDecimal(4);
                            // Keeps the Fee of the last row read. It is the result when no band
                            // below matches, as the last cached row is for cached calls.
                            _fee = _m.Fee;
                        }

                        if (!sqlReader.IsDBNull(5))
                        {
                            _m.FeeType = sqlReader.GetString(5);
                        }

                        pRVGFeeCachedList.Add(_m);
                    }

                    sqlReader.Close();
                }
                catch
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
            }

            // Takes the first band in list order whose Limit is at or above the amount. With
            // limits 500, 1000 and 5000 in that order, an amount of 1000 gets the 1000 band and
            // 3000 gets the 5000 band.
            var rvgFee = pRVGFeeCachedList.FirstOrDefault(r => r.FeeType == pFeeType && r.DateRange == _dateRange && r.Rate == pRate && r.Limit >= pAmount);

            // A matched row with ID 0, meaning its ID column was NULL, is not used and drops to
            // the fallback.
            if (rvgFee != null && rvgFee.ID > 0)
            {
                _fee = rvgFee.Fee;
            }
            else
            {
                // An amount above every limit, such as 8000 against a top limit of 5000, takes the
                // fee of the last cached matching band.
                var lastRvgFee = pRVGFeeCachedList.LastOrDefault(r => r.FeeType == pFeeType && r.DateRange == _dateRange && r.Rate == pRate);

                if (lastRvgFee != null)
                {
                    _fee = lastRvgFee.Fee;
                }
            }

            return (pRVGFeeCachedList, _fee);
        }
    }
}
