/*
 * Loads injury tariff rows, each a duration label with two rates, for a numeric date range, and
 * keeps them in a list the caller owns that acts as a cache across calls. GetInjuryTariffs reads
 * from the database only when no cached entry has the requested DateRange. It appends the new rows
 * to that same list and returns it, so the caller should keep the returned list and pass it in
 * again on the next call.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.SqlClient;

namespace SOLMELIN
{
    public class InjuryTariff
    {
        public int ID { get; set;}
        public int DateRange { get; set; }
        public string Duration { get; set; }
        public decimal T1Rate { get; set; }
        public decimal T2Rate { get; set; }

        // Uses the shared in-memory cache and only queries the database when
        // the cache holds no tariffs for the requested date range.
        public List<InjuryTariff> GetInjuryTariffs(List<InjuryTariff> pInjuryTariffsCachedList, string pConn, int pDateRange)
        {
            // When null comes in, the rows land in a new list that only the return value reaches.
            if (pInjuryTariffsCachedList == null)
                pInjuryTariffsCachedList = new List<InjuryTariff>();

            // The test is per date range. With range 1 cached, asking for range 2 queries and
            // appends while the range 1 entries stay. If the query yields no rows, nothing is
            // added and the next call for that range queries again.
            if (pInjuryTariffsCachedList.Count(r => r.DateRange == pDateRange) == 0)
            {
                var connection = new SqlConnection(pConn);
                var command = connection.CreateCommand();

                command.CommandText = "uspGetInjuryTariffsForDateRange";
                command.CommandType = System.Data.CommandType.StoredProcedure;

                command.Parameters.Add("@DateRange", System.Data.SqlDbType.Int).Value = pDateRange;

                try
                {
                    connection.Open();

                    var sqlReader = command.ExecuteReader();

                    while (sqlReader.Read())
                    {
                        var _m = new InjuryTariff();

                        if (!sqlReader.IsDBNull(0))
                        {
                            _m.ID = sqlReader.GetInt32(0);
                        }

                        if (!sqlReader.IsDBNull(1))
                        {
                            _m.Duration = sqlReader.GetString(1);
                        }

                        if (!sqlReader.IsDBNull(2))
                        {
                            _m.T1Rate = sqlReader.GetDecimal(2);
                        }

                        if (!sqlReader.IsDBNull(3))
                        {
                            _m.T2Rate = sqlReader.GetDecimal(3);
                        }

                        if (!sqlReader.IsDBNull(4))
                        {
                            // Later cache tests match on this value as read from the row, not on
                            // the pDateRange that was requested.
                            _m.DateRange = sqlReader.GetInt32(4);
                        }

                        // Appends to the caller's list in place, so every holder of that list sees
                        // the new rows.
                        pInjuryTariffsCachedList.Add(_m);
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

            
            return pInjuryTariffsCachedList;
        }
    }
}
