/*
 * Holds one claim-values header for a case and saves, loads and deletes it through stored
 * procedures. AddUpdate writes the header and takes the database ID back into ID. Read loads the
 * header by CaseID and, when asked, its transaction lines by that loaded ID. Delete removes by
 * CaseID. Each method opens its own SqlConnection and closes and disposes it and its command in a
 * finally block, so calls share no connection. Read has to fill ID before its transaction query
 * runs, because that query is keyed on the header ID and not on the case.
 */
using System;
using System.Collections.Generic;

namespace SOLMELIN
{
    /// <summary>
    /// One instance mirrors one header row, and its properties are both the input to AddUpdate and
    /// the target Read writes into.
    /// </summary>
    public class ClaimValues
    {
        public int ID { get; set; }
        public int CaseID { get; set; }
        public DateTime TransactionDate { get; set; }
        public string Type { get; set; }
        /// <summary>
        /// Nullable, so Read leaves it null when the column is NULL, unlike TransactionDate.
        /// </summary>
        public DateTime? LastUpdatedTime { get; set; }
        public string LastUpdatedUser { get; set; }
        /// <summary>
        /// Sent and read as SQL money.
        /// </summary>
        public decimal ClaimValueUsedForCalcs { get; set; }
        public DateTime? AddedTime { get; set; }
        /// <summary>
        /// Stays null unless Read runs with pReturnTransactions true, which then replaces it with a
        /// new list.
        /// </summary>
        public List<ClaimValuesTransaction> ClaimValuesTransactions { get; set; }


        public bool AddUpdate(string pConn, string pUserID)
        {
            var connection = new System.Data.SqlClient.SqlConnection(pConn);
            var command = connection.CreateCommand();

            command.CommandType = System.Data.CommandType.StoredProcedure;
            command.CommandText = "uspUpdateClaimValuesHeader";

            command.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = this.ID;
            command.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = this.CaseID;
            // TransactionDate cannot be null, so DateTime.MinValue, the default of an unset field,
            // stands for no date and is stored as NULL. SQL datetime also cannot hold year 1.
            if (TransactionDate == DateTime.MinValue)
                command.Parameters.Add("@TransactionDate", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
            else
                command.Parameters.Add("@TransactionDate", System.Data.SqlDbType.DateTime).Value = this.TransactionDate;
            command.Parameters.Add("@Type", System.Data.SqlDbType.NVarChar, 250).Value = this.Type;
            command.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = pUserID;
            command.Parameters.Add("@ClaimValueUsedForCalcs", System.Data.SqlDbType.Money).Value = this.ClaimValueUsedForCalcs;

            var outputId = command.Parameters.Add("@OutID", System.Data.SqlDbType.Int);
            outputId.Direction = System.Data.ParameterDirection.Output;

            try
            {
                connection.Open();
                command.ExecuteNonQuery();

                // If the procedure leaves @OutID NULL, Convert.ToInt32 of DBNull throws, and ID
                // keeps its old value.
                ID = Convert.ToInt32(command.Parameters["@OutID"].Value);
            }
            catch (Exception ex)
            {
                throw;
            }
            finally
            {
                // Runs on success and on failure, so the connection is released even when the
                // rethrow above fires.
                connection.Close();
                connection.Dispose();
                connection = null;
                command.Dispose();
                command = null;
            }

            return true;
        }

        /// <summary>
        /// Fields are copied only for non-NULL columns, so a NULL column keeps the property's
        /// previous value. If the procedure returns several rows, the last row wins. If it returns
        /// none, the object is left unchanged.
        /// </summary>
        public void Read(string pConn, string pUserID, bool pReturnTransactions)
        {
            var connection = new System.Data.SqlClient.SqlConnection(pConn);
            var command = connection.CreateCommand();
            command.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = this.CaseID;
            command.CommandText = "uspGetClaimValuesHeader";
            command.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                connection.Open();

                var sqlReader = command.ExecuteReader();

                while (sqlReader.Read())
                {

                    if (!sqlReader.IsDBNull(0)) this.ID = sqlReader.GetInt32(0);
                    if (!sqlReader.IsDBNull(1)) this.CaseID = sqlReader.GetInt32(1);
                    if (!sqlReader.IsDBNull(2)) this.TransactionDate = sqlReader.GetDateTime(2);
                    if (!sqlReader.IsDBNull(3)) this.Type = sqlReader.GetString(3);
                    if (!sqlReader.IsDBNull(4)) this.LastUpdatedTime = sqlReader.GetDateTime(4);
                    if (!sqlReader.IsDBNull(5)) this.LastUpdatedUser = sqlReader.GetString(5);
                    if (!sqlReader.IsDBNull(6)) this.ClaimValueUsedForCalcs = sqlReader.GetSqlMoney(6).Value;
                    if (!sqlReader.IsDBNull(7)) this.AddedTime = sqlReader.GetDateTime(7);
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

            // Runs on a second connection after the first is closed, and uses the ID just loaded.
            // If no header row came back, ID still holds whatever it had before, for example 0.
            if (pReturnTransactions)
            {
                // A fresh list on each call stops repeated reads from adding the same lines twice.
                this.ClaimValuesTransactions = new List<ClaimValuesTransaction>();
                var connection2 = new System.Data.SqlClient.SqlConnection(pConn);
                var command2 = connection2.CreateCommand();

                command2.Parameters.Add("@HeaderID", System.Data.SqlDbType.Int).Value = this.ID;

                command2.CommandText = "uspGetClaimValuesTransactions";
                command2.CommandType = System.Data.CommandType.StoredProcedure;
                
                try
                {
                    connection2.Open();

                    var sqlReader = command2.ExecuteReader();

                    while (sqlReader.Read())
                    {
                        // Each row becomes a new transaction, and NULL columns leave its
                        // properties at their defaults.
                        ClaimValuesTransaction _cvt = new ClaimValuesTransaction();
                        if (!sqlReader.IsDBNull(0)) _cvt.ID = sqlReader.GetInt32(0);
                        if (!sqlReader.IsDBNull(2)) _cvt.FeeID = sqlReader.GetString(2);
                        if (!sqlReader.IsDBNull(3)) _cvt.Description = sqlReader.GetString(3);    
                        if (!sqlReader.IsDBNull(4)) _cvt.Section = sqlReader.GetInt32(4);
                        if (!sqlReader.IsDBNull(5)) _cvt.Rate = sqlReader.GetDecimal(5);
                        if (!sqlReader.IsDBNull(6)) _cvt.Fee = sqlReader.GetSqlMoney(6).Value;
                        if (!sqlReader.IsDBNull(7)) _cvt.Quantity = sqlReader.GetDecimal(7);
                        if (!sqlReader.IsDBNull(8)) _cvt.Total = sqlReader.GetSqlMoney(8).Value;

                        this.ClaimValuesTransactions.Add(_cvt);
                    }

                    sqlReader.Close();
                }
                catch (Exception)
                {
                    throw;
                }
                finally
                {
                    connection2.Close();
                    connection2.Dispose();
                    connection2 = null;
                    command2.Dispose();
                    command2 = null;
                }
            }
        }

        /// <summary>
        /// Keyed on CaseID, not ID. It returns true, or throws if the procedure fails.
        /// </summary>
        public bool Delete(string pConn)
        {
            var connection = new System.Data.SqlClient.SqlConnection(pConn);
            var command = connection.CreateCommand();
            
            command.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = CaseID;

            command.CommandText = "uspDeleteClaimValuesHeader";
            command.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                connection.Open();
                command.ExecuteNonQuery();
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
            return true;
        }
    }
}
