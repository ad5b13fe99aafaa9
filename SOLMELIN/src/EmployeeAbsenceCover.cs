/*
 * Loads, saves and deletes one employee absence cover record through three SQL Server stored
 * procedures, keyed on the ID property. Each method opens its own connection from the given
 * connection string, runs a single procedure, and closes and disposes the connection and command
 * in a finally block, so nothing is held open between calls. AddUpdate sends the properties and
 * writes the key the procedure returns back into ID. Read and Delete both send ID as their only
 * parameter, so ID must be set before either is called. Database errors are rethrown unchanged to
 * the caller.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Text;

namespace SOLMELIN
{
    /// <summary>
    /// Class to access employee absence cover
    /// </summary>
    
    public class EmployeeAbsenceCover
    {
        public int ID { get; set; }
        public DateTime? CoverDate { get; set; }
        public TimeSpan? CoverHours { get; set; }
        public string EmployeeID { get; set; }
        public string OrgID { get; set; }
        public int? ClientSectionID { get; set; }
        public string Narrative { get; set; }
        public string Notes { get; set; }
        public string CoveredBy { get; set; }
        public int AbsenceID { get; set; }

        /// <summary>
        /// This is a plain int rather than a nullable one. AddUpdate sends zero as NULL, and Read
        /// leaves the current value unchanged when the column is NULL.
        /// </summary>
        public int TimesheetID { get; set; }

        /// <summary>
        /// AddUpdate never sends these two properties; only Read fills them. The user recorded for
        /// a save is the pUserID argument.
        /// </summary>
        public string LastUpdatedUser { get; set; }
        public DateTime? LastUpdatedTime { get; set; }

        /// <summary>
        /// Add or Update an absence cover
        /// </summary>
        /// <param name="gConn"></param>
        /// <param name="pUserID"></param>
        /// <returns></returns>
        public bool AddUpdate(string gConn, string pUserID)
        {

            // A new connection is made on every call, so the object itself holds no open database
            // resources.
            SqlConnection oConn = new SqlConnection(gConn);
            SqlCommand oCommand = oConn.CreateCommand();
            oCommand.CommandType = System.Data.CommandType.StoredProcedure;
            oCommand.CommandText = "uspUpdateEmployeeAbsenceCover";

            oCommand.Parameters.Add("@ID", SqlDbType.Int).Value = this.ID;

            // CoverDate is nullable, so both null and DateTime.MinValue are sent as DBNull.
            if (this.CoverDate == null || this.CoverDate == default(DateTime))
                oCommand.Parameters.Add("@CoverDate", SqlDbType.DateTime).Value = System.DBNull.Value;
            else
                oCommand.Parameters.Add("@CoverDate", SqlDbType.DateTime).Value = this.CoverDate;

            // CoverHours is nullable; null is sent as DBNull.
            oCommand.Parameters.Add("@CoverHours", SqlDbType.Time).Value = (object)this.CoverHours ?? System.DBNull.Value;
            // Unlike CoveredBy, these strings are passed as they stand, with no blank-to-NULL
            // mapping. The size of 10 bounds the NVarChar parameter.
            oCommand.Parameters.Add("@EmployeeID", SqlDbType.NVarChar, 10).Value = this.EmployeeID;
            oCommand.Parameters.Add("@OrgID", SqlDbType.NVarChar, 10).Value = this.OrgID;
            // This maps the same way as CoverHours. For example, a null ClientSectionID is sent as
            // DBNull, while 5 is sent as 5.
            oCommand.Parameters.Add("@ClientSectionID", SqlDbType.Int).Value = (object)this.ClientSectionID ?? System.DBNull.Value;
            oCommand.Parameters.Add("@Narrative", SqlDbType.NVarChar, 255).Value = this.Narrative;
            // No size is given here, so the parameter length is taken from the value.
            oCommand.Parameters.Add("@Notes", SqlDbType.NVarChar).Value = this.Notes;

            // A blank or whitespace-only CoveredBy is stored as NULL.
            if (string.IsNullOrWhiteSpace(CoveredBy))
                oCommand.Parameters.Add("@CoveredBy", SqlDbType.NVarChar, 10).Value = System.DBNull.Value;
            else
                oCommand.Parameters.Add("@CoveredBy", SqlDbType.NVarChar, 10).Value = this.CoveredBy;

            oCommand.Parameters.Add("@AbsenceID", SqlDbType.Int).Value = this.AbsenceID;

            // Zero means no linked timesheet and is saved as NULL.
            if (TimesheetID == 0)
                oCommand.Parameters.Add("@TimesheetID", SqlDbType.Int).Value = System.DBNull.Value;
            else
                oCommand.Parameters.Add("@TimesheetID", SqlDbType.Int).Value = TimesheetID;

            // The caller's user ID goes to the procedure as @UserID, a parameter of up to 50
            // characters.
            oCommand.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = pUserID;

            // This output parameter is read only after ExecuteNonQuery returns, once the procedure
            // has set it.
            SqlParameter outputIdParam = oCommand.Parameters.Add("@OutID", SqlDbType.Int);
            outputIdParam.Direction = ParameterDirection.Output;

            try
            {
                // Open is inside the try block, so the finally block still disposes the command if
                // the connection cannot be opened.
                oConn.Open();
                oCommand.ExecuteNonQuery();
                // The key from @OutID replaces ID, so a new cover, sent with ID 0, takes its
                // database key.
                this.ID = Convert.ToInt32(oCommand.Parameters["@OutID"].Value);
            }
            catch (Exception)
            {
                // The bare throw rethrows the original exception with its stack trace.
                throw;
            }
            finally
            {
                // This block runs on both success and failure. The connection is closed before the
                // command is disposed.
                oConn.Close();
                oConn.Dispose();
                oConn = null;
                oCommand.Dispose();
                oCommand = null;
            }

            // Always true; errors come back only as exceptions.
            return true;
        }

        /// <summary>
        /// Read
        /// </summary>
        /// <param name="gConn"></param>
        public void Read(string gConn, string pUserID)
        {
            // pUserID is accepted but not sent to the procedure.
            SqlConnection oConn = new SqlConnection(gConn);
            SqlCommand oCommand = oConn.CreateCommand();
            // The parameter, text and type are all set before execution, so their order here has
            // no effect.
            oCommand.Parameters.Add("@ID", SqlDbType.Int).Value = this.ID;
            oCommand.CommandText = "uspGetEmployeeAbsenceCover";
            oCommand.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                oConn.Open();
                // If the procedure returns more than one row, each row overwrites the properties
                // in turn, so the last row's non-NULL values win.
                SqlDataReader oRead = oCommand.ExecuteReader();
                // NULL columns keep the current property values. If no row is found, the object
                // stays as it was and nothing reports the miss.
                while (oRead.Read())
                {
                    #region Record values
                    // Column order must match uspGetEmployeeAbsenceCover: 0 ID through 12
                    // LastUpdatedTime.
                    if (!oRead.IsDBNull(0))
                        ID = oRead.GetInt32(0);
                    if (!oRead.IsDBNull(1))
                        CoverDate = oRead.GetDateTime(1);
                    if (!oRead.IsDBNull(2))
                        CoverHours = oRead.GetTimeSpan(2);
                    if (!oRead.IsDBNull(3))
                        EmployeeID = oRead.GetString(3);
                    if (!oRead.IsDBNull(4))
                        OrgID = oRead.GetString(4);
                    if (!oRead.IsDBNull(5))
                        ClientSectionID = oRead.GetInt32(5);
                    if (!oRead.IsDBNull(6))
                        Narrative = oRead.GetString(6);
                    if (!oRead.IsDBNull(7))
                        Notes = oRead.GetString(7);
                    if (!oRead.IsDBNull(8))
                        CoveredBy = oRead.GetString(8);
                    if (!oRead.IsDBNull(9))
                        AbsenceID = oRead.GetInt32(9);
                    if (!oRead.IsDBNull(10))
                        TimesheetID = oRead.GetInt32(10);
                    if (!oRead.IsDBNull(11))
                        LastUpdatedUser = oRead.GetString(11);
                    if (!oRead.IsDBNull(12))
                        LastUpdatedTime = oRead.GetDateTime(12);

                    #endregion
                }
                // The reader is closed inside the try block, before the finally block closes the
                // connection.
                oRead.Close();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                oConn.Close();
                oConn.Dispose();
                oConn = null;
                oCommand.Dispose();
                oCommand = null;
            }
        }

        /// <summary>
        /// Delete
        /// </summary>
        /// <returns></returns>
        public bool Delete(string gConn)
        {
            // This uses the same per-call connection pattern as AddUpdate and Read.
            SqlConnection oConn = new SqlConnection(gConn);
            SqlCommand oCommand = oConn.CreateCommand();
            oCommand.Parameters.Add("@ID", SqlDbType.Int).Value = this.ID;
            oCommand.CommandText = "uspDeleteEmployeeAbsenceCover";
            oCommand.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                oConn.Open();
                // The number of rows affected is ignored.
                oCommand.ExecuteNonQuery();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                oConn.Close();
                oConn.Dispose();
                oConn = null;
                oCommand.Dispose();
                oCommand = null;
            }
            // True means no exception, not that a row existed.
            return true;
        }
    }
}
