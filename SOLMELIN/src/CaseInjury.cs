/*
 * Loads and saves the injury rows attached to a case through stored procedures. ReadCaseInjury
 * returns a new CaseInjury for each row with its change flags false. The caller marks items
 * through the added, updated or deleted fields and passes the list to UpdateInjuryDetails, which
 * writes all marked items in one transaction so either every change is kept or none is.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data.SqlClient;
using System.Data;


namespace SOLMELIN
{
    public class CaseInjury
    {
        /// <summary>
        /// Change markers read only by UpdateInjuryDetails: deleted is checked first and wins,
        /// added and updated both lead to the same update call, and an item with none set is
        /// skipped.
        /// </summary>
        public bool added, updated, deleted;

        public Int32 ID { get; set; }

        public Int32 CaseID { get; set; }

        public string InjuryType { get; set; }

        public bool WhipLash { get; set; }

        public bool Fracture { get; set; }

        public string InjurySubType { get; set; }

        public string InjuryDescription { get; set; }

        public DateTime LastUpdatedTime { get; set; }

        public string LastUpdatedUser { get; set; }

        /// <param name="pConn">Connection string to the VELRIDEX database "uspRetrieveCaseInjury"</param>
        /// <param name="pCaseID">Case ID for the current client</param>
        public List<CaseInjury> ReadCaseInjury(string pConn, Int32 pCaseID)
        {
            // The method uses no instance state, so any CaseInjury can call it; an empty list
            // comes back when the case has no injury rows.
            List<CaseInjury> _Return = new List<CaseInjury>();

            SqlConnection _SqlConn = new SqlConnection(pConn);
           
            SqlCommand _sql = _SqlConn.CreateCommand();

            //The SQL that sits behind this
            _sql.CommandText = "uspRetrieveCaseInjury";
            _sql.CommandType = CommandType.StoredProcedure;

            //Add the Case ID
            _sql.Parameters.Add("@CaseID", SqlDbType.Int).Value = pCaseID;

            try
            {
                _SqlConn.Open();  // Open the Connection
                SqlDataReader _reader = _sql.ExecuteReader(); // Execute the SQL and return a reader.

                while (_reader.Read())
                {

                    CaseInjury _instance = new CaseInjury();

                    // Columns are read by position, so the procedure must return ID, CaseID,
                    // InjuryType, WhipLash, Fracture, InjurySubType, InjuryDescription,
                    // LastUpdatedTime and LastUpdatedUser in that order; a NULL column leaves the
                    // property at its default, such as null for strings, false for bools and
                    // DateTime.MinValue for the time.
                    if (!_reader.IsDBNull(0))
                    {
                        _instance.ID = _reader.GetInt32(0);
                    }

                    if (!_reader.IsDBNull(1))
                    {
                        _instance.CaseID = _reader.GetInt32(1);
                    }

                    if (!_reader.IsDBNull(2))
                    {
                        _instance.InjuryType = _reader.GetString(2);
                    }

                    if (!_reader.IsDBNull(3))
                    {
                        _instance.WhipLash = _reader.GetBoolean(3);
                    }

                    if (!_reader.IsDBNull(4))
                    {
                        _instance.Fracture  = _reader.GetBoolean(4);
                    }

                    if (!_reader.IsDBNull(5))
                    {
                        _instance.InjurySubType = _reader.GetString(5);
                    }

                    if (!_reader.IsDBNull(6))
                    {
                        _instance.InjuryDescription = _reader.GetString(6);
                    }

                    if (!_reader.IsDBNull(7))
                    {
                        _instance.LastUpdatedTime = _reader.GetDateTime(7);
                    }

                    if (!_reader.IsDBNull(8))
                    {
                        _instance.LastUpdatedUser = _reader.GetString(8);
                    }

                    _Return.Add(_instance);


                }

                // Clean up the reader
                _reader.Close();
                
            }
            catch
            {
                throw;
            }
            finally
            {
                // Closing here runs even when reading throws, so the connection is not left open
                // when an error reaches the caller.
                _SqlConn.Close();// Close the Database Connection.
                
                _sql.Dispose();
                _sql = null;
            }

            return _Return;

        }

        /// <summary>
        /// Every change is sent under one transaction on one connection; the result is 0 whenever
        /// the method completes, and a failure reaches the caller as an exception after the
        /// rollback.
        /// </summary>
        public int UpdateInjuryDetails(string pConn, string pUserID, Int32 pCaseID, List<CaseInjury> pCaseInjuries)
        {

            SqlConnection _conn = new SqlConnection(pConn);
            // Starts null so the catch block can tell whether BeginTransaction was reached; if
            // Open throws there is nothing to roll back.
            SqlTransaction _SqlTransaction = null;
            SqlCommand _SqlCommand = _conn.CreateCommand();

            _SqlCommand.CommandType = CommandType.StoredProcedure;

            try
            {
                _conn.Open();

                _SqlTransaction = _conn.BeginTransaction();

                //
                // Update the Case Injuries
                //

                if (pCaseInjuries != null)
                { 
                    foreach (CaseInjury _injury in pCaseInjuries)
                    {
                        // The one command object is reused for every item, so its parameters are
                        // cleared first; otherwise the previous item's parameters would still be
                        // on the command.
                        _SqlCommand.Parameters.Clear();
                        
                        if (_injury.deleted)
                        {
                            //Delete
                            _SqlCommand.CommandText = "uspDeleteCaseInjury";
                            _SqlCommand.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = _injury.ID;
                            // A command on a connection with an open transaction must be given
                            // that transaction before it runs, or SqlClient throws.
                            _SqlCommand.Transaction = _SqlTransaction;
                            _SqlCommand.ExecuteNonQuery();
                        }
                        else if (_injury.added || _injury.updated)
                        {
                            //include ID for update
                            _SqlCommand.CommandText = "uspUpdateCaseInjury";
                            _SqlCommand.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = _injury.ID;

                            // The case ID comes from the pCaseID argument, not from the item's own
                            // CaseID, so every saved injury is written against the case passed in.
                            _SqlCommand.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = pCaseID;
                            // A null string is sent as SQL NULL by coalescing to DBNull.Value; the
                            // Char size of 2 caps InjuryType and InjurySubType at two characters.
                            _SqlCommand.Parameters.Add("@InjuryType", System.Data.SqlDbType.Char, 2).Value = (object)_injury.InjuryType ?? DBNull.Value;
                            _SqlCommand.Parameters.Add("@Whiplash", System.Data.SqlDbType.Bit).Value = _injury.WhipLash;
                            _SqlCommand.Parameters.Add("@Fracture", System.Data.SqlDbType.Bit).Value = _injury.Fracture;
                            _SqlCommand.Parameters.Add("@InjurySubType", System.Data.SqlDbType.Char, 2).Value = (object)_injury.InjurySubType ?? DBNull.Value;
                            _SqlCommand.Parameters.Add("@InjuryDescription", System.Data.SqlDbType.NVarChar, 500).Value = (object)_injury.InjuryDescription ?? DBNull.Value;
                            _SqlCommand.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = pUserID;
                            _SqlCommand.Transaction = _SqlTransaction;
                            _SqlCommand.ExecuteNonQuery();
                        }
                    }
                }
                
                // Example: with three items marked deleted, added and unmarked, the first two
                // calls run and the third is skipped; if the second call throws, the catch rolls
                // back the delete as well. A null list commits an empty transaction.
                _SqlTransaction.Commit();

            }
            catch
            {
                _SqlTransaction?.Rollback();
                throw;
            }
            finally
            {
                _conn.Close();
                _conn.Dispose();
                _conn = null;

                _SqlTransaction?.Dispose();
                _SqlTransaction = null;

                _SqlCommand.Dispose();
                _SqlCommand = null;
            }

            return 0;
        }
    }
}
