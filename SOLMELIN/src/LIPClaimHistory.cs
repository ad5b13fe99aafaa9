/*
 * HistoryEvent is one history entry with methods that insert, load, update and delete it through
 * stored procedures keyed by ID. AddHistoryRecord can join a caller's connection and transaction,
 * or create and commit its own. The other methods each open a private connection. Because
 * HistoryEvent is a struct, these methods change the instance they are called on, so calling one
 * on a copy leaves the original as it was. On insert and update, zero numeric IDs and blank
 * third-party or equipment IDs are sent as NULL. NULL columns that are read back leave fields
 * unchanged.
 */
using System;
using System.Text;
using System.Data;
using System.Data.SqlClient;

namespace SOLMELIN
{
    public struct HistoryEvent
    {
        public int ID { get; set; }
        public string OrgId { get; set; }
        public int JobID { get; set; }
        public string UserID { get; set; }
        public DateTime TimeStamp { get; set; }
        public string Narrative { get; set; }
        public char TypeofEntry { get; set; }
        public string FileName { get; set; }
        public string ThirdPartyID { get; set; }
        public int CustomerServiceID { get; set; }
        public string EquipmentID { get; set; }
        public int PropertyID { get; set; }

        /// <summary>
        /// If pSqlConn is null, it builds a connection from pConn, opens it and begins a
        /// transaction, replacing any pSqlTrans passed in. It then commits, rolls back and disposes
        /// that transaction itself. Otherwise it runs on the caller's connection, which must
        /// already be open, inside pSqlTrans, and leaves commit and close to the caller. It returns
        /// the new ID and also stores it in ID.
        /// </summary>
        public int AddHistoryRecord(string pConn, System.Data.SqlClient.SqlConnection pSqlConn, SqlTransaction pSqlTrans,string pUserID)
        {
            bool isNewTransaction = false;

            if (pSqlConn == null)
            {
                isNewTransaction = true;
                pSqlConn = new SqlConnection(pConn);
            }

            if (isNewTransaction)
            {
                //begin transaction
                pSqlConn.Open();
                // isNewTransaction records that this method owns the transaction, and it decides
                // every commit, rollback and dispose below.
                pSqlTrans = pSqlConn.BeginTransaction();
                
            }

            SqlCommand com = pSqlConn.CreateCommand();
            if (pSqlTrans != null) com.Transaction = pSqlTrans;
            com.CommandText = "uspInsertHistory";
            com.CommandType = CommandType.StoredProcedure;
            com.Transaction = pSqlTrans;

            com.Parameters.Clear();
            // Null, empty or whitespace-only OrgId is sent as NULL; for example, "  " becomes
            // DBNull after Trim.
            if (OrgId == null || OrgId.Trim() == "")
                com.Parameters.Add("@OrgID", SqlDbType.NVarChar, 10).Value = DBNull.Value;
            else
                com.Parameters.Add("@OrgID", SqlDbType.NVarChar, 10).Value = OrgId;
            // A JobID of 0 means none and is sent as NULL. CustomerServiceID and PropertyID below
            // follow the same rule.
            if (JobID == 0)
                com.Parameters.Add("@JobID", SqlDbType.Int).Value = DBNull.Value;
            else
                com.Parameters.Add("@JobID", SqlDbType.Int).Value = JobID;

            // The user comes from the pUserID argument, not from the UserID field.
            com.Parameters.Add("@UserID", SqlDbType.NVarChar, 10).Value = pUserID;

            // Sent as a one-character NChar. A struct that never set it sends '\0'.
            com.Parameters.Add("@TypeOfEntry", SqlDbType.NChar, 1).Value = TypeofEntry;
            com.Parameters.Add("@Narrative", SqlDbType.NVarChar, 1000).Value = Narrative;
            com.Parameters.Add("@FileName", SqlDbType.NVarChar, 150).Value = FileName;

            if ((String.IsNullOrWhiteSpace(ThirdPartyID)))
                com.Parameters.Add("@ThirdPartyID", SqlDbType.NVarChar, 10).Value = DBNull.Value;
            else
                com.Parameters.Add("@ThirdPartyID", SqlDbType.NVarChar, 10).Value = ThirdPartyID;

            if (CustomerServiceID == 0)
                com.Parameters.Add("@CustomerServiceID", SqlDbType.Int).Value = DBNull.Value;
            else
                com.Parameters.Add("@CustomerServiceID", SqlDbType.Int).Value = CustomerServiceID;

            if (String.IsNullOrWhiteSpace(EquipmentID))
                com.Parameters.Add("@EquipmentID", SqlDbType.NVarChar, 20).Value = DBNull.Value;
            else
                com.Parameters.Add("@EquipmentID", SqlDbType.NVarChar, 20).Value = EquipmentID;

            if (PropertyID == 0)
                com.Parameters.Add("@PropertyID", SqlDbType.Int).Value = DBNull.Value;
            else
                com.Parameters.Add("@PropertyID", SqlDbType.Int).Value = PropertyID;

            // If the procedure returns NULL here, Convert.ToInt32 throws. The catch block then
            // rolls back an owned transaction.
            SqlParameter Identity = com.Parameters.Add("@Identity", SqlDbType.Int);
            Identity.Direction = ParameterDirection.Output;
            try
            {
                com.ExecuteNonQuery();
                ID = Convert.ToInt32(com.Parameters["@Identity"].Value);
                // Commits only an owned transaction. In a caller's transaction, the row stays
                // uncommitted until the caller commits.
                if (isNewTransaction) pSqlTrans.Commit();
            }
            catch
            {
                // On any failure, an owned transaction is rolled back, ID is reset to 0 and the
                // exception is rethrown. A caller's transaction is left for the caller to roll
                // back.
                if (isNewTransaction) pSqlTrans.Rollback();
                ID = 0;
                throw;
            }
            finally
            {
                // Only the connection and transaction created by this method are closed and
                // disposed. The caller's connection stays open.
                if (isNewTransaction)
                {
                    pSqlConn.Close();
                    pSqlConn.Dispose();
                    pSqlConn = null;
                    pSqlTrans.Dispose();
                    pSqlTrans = null;
                }
                com.Dispose();
                com = null;
            }
           
            return ID;
        }

        /// <summary>
        /// Loads the record with the current ID into this instance, starting at column 1 because ID
        /// is already known. If no row matches, the fields keep their earlier values and no error
        /// is raised. If several rows come back, the last one wins. A NULL column leaves the
        /// matching field unchanged rather than clearing it.
        /// </summary>
        public void GetHistoryRecord(string pConn)
        {
            SqlConnection db = new SqlConnection(pConn);
            SqlCommand com = db.CreateCommand();
            com.CommandText = "uspRetrieveHistoryRecord";
            com.CommandType = CommandType.StoredProcedure;

            com.Parameters.Clear();
            com.Parameters.Add("@ID", SqlDbType.Int).Value = ID;
            
            try
            {
                db.Open();
                SqlDataReader myReader = com.ExecuteReader();

                while (myReader.Read())
                {
                    if (!myReader.IsDBNull(1)) OrgId = myReader.GetString(1);
                    if (!myReader.IsDBNull(2)) JobID = myReader.GetInt32(2);
                    if (!myReader.IsDBNull(3)) UserID = myReader.GetString(3);
                    if (!myReader.IsDBNull(4)) TimeStamp = myReader.GetDateTime(4);
                    if (!myReader.IsDBNull(5)) Narrative = myReader.GetString(5);
                    // Convert.ToChar(string) needs exactly one character, so a stored value of
                    // length 0 or 2 throws FormatException.
                    if (!myReader.IsDBNull(6)) TypeofEntry = Convert.ToChar( myReader.GetString(6));
                    if (!myReader.IsDBNull(7)) FileName = myReader.GetString(7);
                    if (!myReader.IsDBNull(8)) ThirdPartyID = myReader.GetString(8);
                    if (!myReader.IsDBNull(9)) CustomerServiceID = myReader.GetInt32(9);
                    if (!myReader.IsDBNull(10)) EquipmentID = myReader.GetString(10);
                    if (!myReader.IsDBNull(11)) PropertyID = myReader.GetInt32(11);
                }
                myReader.Close();
            }
            catch
            {
                throw;
            }
            finally
            {
                db.Close();
                db.Dispose();
                db = null;
                com.Dispose();
                com = null;
            }
        }

        /// <summary>
        /// Writes all fields for the current ID and returns the count that ExecuteNonQuery reports.
        /// That count depends on what the procedure reports, and it is -1 if row counts are
        /// suppressed. Unlike the insert, it sends the UserID field, not an argument.
        /// </summary>
        public int UpdateHistoryRecord(string pConn)
        {
            int result = 0;
            SqlConnection db = new SqlConnection(pConn);
            SqlCommand com = db.CreateCommand();
            com.CommandText = "uspUpdateHistory";
            com.CommandType = CommandType.StoredProcedure;

            com.Parameters.Clear();
            com.Parameters.Add("@ID", SqlDbType.Int).Value = ID;
            // OrgId is sent as it is here, without the blank-to-NULL check used on insert, so a
            // whitespace value stays whitespace.
            com.Parameters.Add("@OrgID", SqlDbType.NVarChar, 10).Value = OrgId;
            if (JobID == 0)
                com.Parameters.Add("@JobID", SqlDbType.Int).Value = DBNull.Value;
            else
                com.Parameters.Add("@JobID", SqlDbType.Int).Value = JobID;
            com.Parameters.Add("@UserID", SqlDbType.NVarChar, 10).Value = UserID;
            com.Parameters.Add("@TypeOfEntry", SqlDbType.NChar, 1).Value = TypeofEntry;
            com.Parameters.Add("@Narrative", SqlDbType.NVarChar, 1000).Value = Narrative;
            com.Parameters.Add("@FileName", SqlDbType.NVarChar, 150).Value = FileName;

            if ((String.IsNullOrWhiteSpace(ThirdPartyID)))
                com.Parameters.Add("@ThirdPartyID", SqlDbType.NVarChar, 10).Value = DBNull.Value;
            else
                com.Parameters.Add("@ThirdPartyID", SqlDbType.NVarChar, 10).Value = ThirdPartyID;

            if (CustomerServiceID == 0)
                com.Parameters.Add("@CustomerServiceID", SqlDbType.Int).Value = DBNull.Value;
            else
                com.Parameters.Add("@CustomerServiceID", SqlDbType.Int).Value = CustomerServiceID;

            if (String.IsNullOrWhiteSpace(EquipmentID))
                com.Parameters.Add("@EquipmentID", SqlDbType.NVarChar, 20).Value = DBNull.Value;
            else
                com.Parameters.Add("@EquipmentID", SqlDbType.NVarChar, 20).Value = EquipmentID;

            if (PropertyID == 0)
                com.Parameters.Add("@PropertyID", SqlDbType.Int).Value = DBNull.Value;
            else
                com.Parameters.Add("@PropertyID", SqlDbType.Int).Value = PropertyID;

            try
            {
                db.Open();
                result = com.ExecuteNonQuery();
            }
            catch
            {
                throw;
            }
            finally
            {
                db.Close();
                db.Dispose();
                db = null;
                com.Dispose();
                com = null;
            }
            return result;
        }

        /// <summary>
        /// Deletes the row with the current ID and returns ExecuteNonQuery's count, the same as the
        /// update. The instance's fields are not cleared.
        /// </summary>
        public int DeleteHistoryRecord(string pConn)
        {
            int result = 0;
            SqlConnection db = new SqlConnection(pConn);
            SqlCommand com = db.CreateCommand();
            com.CommandText = "uspDeleteHistory";
            com.CommandType = CommandType.StoredProcedure;

            com.Parameters.Clear();
            com.Parameters.Add("@ID", SqlDbType.Int).Value = ID;
 
            try
            {
                db.Open();
                result = com.ExecuteNonQuery();
            }
            catch
            {
                throw;
            }
            finally
            {
                db.Close();
                db.Dispose();
                db = null;
                com.Dispose();
                com = null;
            }
            return result;
        }
    }

    /// <summary>
    /// Two rule strings carried together, with no behaviour or checks.
    /// </summary>
    public struct LAAClaimCodeRulePair
    {
        public string ClaimCodeRule { get; set; }
        public string CanBeReportedAsClaimCodeRule { get; set; }
    }
}
