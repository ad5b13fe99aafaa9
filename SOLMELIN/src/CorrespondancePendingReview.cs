/*
 * Holds one correspondence-pending-review record and moves it to and from SQL Server through
 * stored procedures, with the connection string passed to every call. AddUpdate sends every field
 * except the last-updated pair, then replaces ID with the @OutID the procedure returns. Read and
 * Delete select by the ID already on the object, so ID must be set (for example, by an earlier
 * AddUpdate) before either is called. GetCorresspondenceByStatus returns a DataTable and neither
 * reads nor changes the instance fields. Each method opens its own connection, closes and disposes
 * it in a finally block, and rethrows any error to the caller.
 */
using System;
using System.Text;
using System.Data.SqlClient;
using System.Data;

namespace SOLMELIN
{
    /// <summary>
    /// A letter or e-mail awaiting approval, read and written through stored procedures by ID.
    /// </summary>
    public class CorrespondancePendingReview
    {
        public int ID { get; set; }
        /// <summary>
        /// Compared as one character in the database: AddUpdate and GetCorresspondenceByStatus both
        /// declare their status parameters as Char(1).
        /// </summary>
        public string Status { get; set; }
        public int CaseID { get; set; }
        public string RecipientReference { get; set; }
        public int RecipientDetailsIndex { get; set; }
        public string FileName { get; set; }
        public string LetterCode { get; set; }
        public bool Email { get; set; }
        public string EmailFrom { get; set; }
        public string EmailFromDisplayName { get; set; }
        public string EmailTo { get; set; }
        public string EmailBCC { get; set; }
        public string EmailSubject { get; set; }
        public string EmailAttachmentFilenames { get; set; }
        public string CreatedBy { get; set; }
        public DateTime CreatedTime { get; set; }
        public string Authoriser { get; set; }
        public DateTime AuthorisedTime { get; set; }
        public int BillingID { get; set; }
        public DateTime LastUpdatedTime { get; set; }
        public string LastUpdatedUser { get; set; }

        /// <summary>
        /// Saves the object and returns true. A failure throws instead, so false is never returned.
        /// </summary>
        public bool AddUpdate(string pConn, string pUserID)
        {
            // The connection is created here but opened only inside the try, so building the
            // parameters needs no database.
            System.Data.SqlClient.SqlConnection myConnection = new System.Data.SqlClient.SqlConnection(pConn);
            System.Data.SqlClient.SqlCommand myCommand = myConnection.CreateCommand();

            myCommand.CommandType = System.Data.CommandType.StoredProcedure;
            myCommand.CommandText = "uspUpdateCorrespondancePendingReview";

            // Parameters are bound by name, so the order in which they are added here does not
            // have to match the procedure's declaration.
            myCommand.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = this.ID;
            // Status goes as Char(1), so only its first character is meaningful to the database.
            myCommand.Parameters.Add("@Status", System.Data.SqlDbType.Char, 1).Value = this.Status;
            myCommand.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = this.CaseID;
            
            // String fields are assigned as they are, so a null string becomes a parameter with a
            // null Value. The date parameters below, by contrast, are given DBNull.Value
            // explicitly.
            myCommand.Parameters.Add("@RecipientReference", System.Data.SqlDbType.NVarChar, 50).Value = this.RecipientReference;
            myCommand.Parameters.Add("@RecipientDetailsIndex", System.Data.SqlDbType.Int).Value = this.RecipientDetailsIndex;

            // Each size bounds its string parameter, and a longer value is cut to the declared
            // size when sent.
            myCommand.Parameters.Add("@Filename", System.Data.SqlDbType.NVarChar, 250).Value = this.FileName;
            myCommand.Parameters.Add("@LetterCode", System.Data.SqlDbType.NVarChar, 150).Value = this.LetterCode;
            myCommand.Parameters.Add("@Email", System.Data.SqlDbType.Bit).Value = this.Email;
            myCommand.Parameters.Add("@EmailFrom", System.Data.SqlDbType.NVarChar, 250).Value = this.EmailFrom;
            myCommand.Parameters.Add("@EmailFromDisplayname", System.Data.SqlDbType.NVarChar, 250).Value = this.EmailFromDisplayName;
            myCommand.Parameters.Add("@EmailTo", System.Data.SqlDbType.NVarChar, 250).Value = this.EmailTo;
            myCommand.Parameters.Add("@EmailBCC", System.Data.SqlDbType.NVarChar, 250).Value = this.EmailBCC;
            myCommand.Parameters.Add("@EmailSubject", System.Data.SqlDbType.NVarChar, 100).Value = this.EmailSubject;
            // A size of -1 maps to NVARCHAR(MAX), so the attachment list has no length limit here.
            myCommand.Parameters.Add("@EmailAttachmentFilenames", System.Data.SqlDbType.NVarChar, -1).Value = this.EmailAttachmentFilenames;
            // CreatedBy is declared only ten characters wide, much narrower than Authoriser and
            // @UserID at 50.
            myCommand.Parameters.Add("@CreatedBy", System.Data.SqlDbType.NVarChar, 10).Value = this.CreatedBy;

            // DateTime.MinValue stands for "not set" and is sent as NULL; it is also below the SQL
            // datetime range, which starts at 1753.
            myCommand.Parameters.Add("@CreatedTime", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
            if (this.CreatedTime != DateTime.MinValue)
            {
                // For example, a new object's CreatedTime is still default(DateTime), which equals
                // MinValue, so the parameter keeps NULL; any assigned time replaces it.
                myCommand.Parameters[myCommand.Parameters.IndexOf("@CreatedTime")].Value = this.CreatedTime;
            }

            myCommand.Parameters.Add("@Authoriser", System.Data.SqlDbType.NVarChar, 50).Value = this.Authoriser;

            // Same rule as CreatedTime: an unset authorised time goes to the database as NULL.
            myCommand.Parameters.Add("@AuthorisedTime", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;

            if (this.AuthorisedTime != DateTime.MinValue)
            {
                myCommand.Parameters[myCommand.Parameters.IndexOf("@AuthorisedTime")].Value = this.AuthorisedTime;
            }

            myCommand.Parameters.Add("@BillingID", System.Data.SqlDbType.Int).Value = this.BillingID;
            // pUserID is the acting user for this call only and is not stored on the object.
            myCommand.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = pUserID;

            // @OutID has no value going in. The procedure fills it, and it is read only after
            // ExecuteNonQuery returns.
            System.Data.SqlClient.SqlParameter parmOutput = myCommand.Parameters.Add("@OutID", System.Data.SqlDbType.Int);
            parmOutput.Direction = System.Data.ParameterDirection.Output;

            try
            {
                myConnection.Open();
                myCommand.ExecuteNonQuery();

                // The cast throws if the procedure leaves @OutID NULL.
                this.ID = (int)myCommand.Parameters["@OutID"].Value;
            }
            catch (Exception)
            {
                // A bare throw keeps the original stack trace, and the finally block still runs
                // before the exception reaches the caller.
                throw;
            }
            finally
            {
                // The connection is closed and disposed, then the command is disposed. Setting the
                // locals to null has no effect beyond this method.
                myConnection.Close();
                myConnection.Dispose();
                myConnection = null;
                myCommand.Dispose();
                myCommand = null;
            }
            return true;
        }

        /// <summary>
        /// Loads the record whose ID is already set. Columns are read by position, so the
        /// procedure's column order must match these indexes. If no row comes back, the fields keep
        /// their earlier values.
        /// </summary>
        public void Read(string pConn, string pUserID)
        {
            System.Data.SqlClient.SqlConnection myConnection = new System.Data.SqlClient.SqlConnection(pConn);
            System.Data.SqlClient.SqlCommand myCommand = myConnection.CreateCommand();
            // ID must be set before Read, since it is the only parameter sent.
            myCommand.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = this.ID;

            myCommand.CommandText = "uspGetCorrespondancePendingReview";
            myCommand.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                myConnection.Open();

                System.Data.SqlClient.SqlDataReader myReader = myCommand.ExecuteReader();

                // If several rows come back, the last one wins.
                while (myReader.Read())
                {
                    // Each column is assigned only when it is not NULL, so a NULL leaves the field
                    // at its existing value instead of resetting it.
                    if (!myReader.IsDBNull(0))
                    {
                        this.ID = myReader.GetInt32(0);
                    }
                    if (!myReader.IsDBNull(1))
                    {
                        this.Status = myReader.GetString(1);
                    }
                    if (!myReader.IsDBNull(2))
                    {
                        this.CaseID = myReader.GetInt32(2);
                    }
                    if (!myReader.IsDBNull(3))
                    {
                        this.RecipientReference = myReader.GetString(3);
                    }
                    // Column 4 is FileName. The column order skips RecipientDetailsIndex here,
                    // which comes last at index 20.
                    if (!myReader.IsDBNull(4))
                    {
                        this.FileName = myReader.GetString(4);
                    }
                    if (!myReader.IsDBNull(5))
                    {
                        this.LetterCode = myReader.GetString(5);
                    }
                    if (!myReader.IsDBNull(6))
                    {
                        // GetBoolean expects a bit column; any other SQL type at index 6 throws an
                        // InvalidCastException.
                        this.Email = myReader.GetBoolean(6);
                    }
                    if (!myReader.IsDBNull(7))
                    {
                        this.EmailFrom = myReader.GetString(7);
                    }
                    if (!myReader.IsDBNull(8))
                    {
                        this.EmailFromDisplayName = myReader.GetString(8);
                    }
                    if (!myReader.IsDBNull(9))
                    {
                        this.EmailTo = myReader.GetString(9);
                    }
                    if (!myReader.IsDBNull(10))
                    {
                        this.EmailBCC = myReader.GetString(10);
                    }
                    if (!myReader.IsDBNull(11))
                    {
                        this.EmailSubject = myReader.GetString(11);
                    }
                    if (!myReader.IsDBNull(12))
                    {
                        this.EmailAttachmentFilenames = myReader.GetString(12);
                    }
                    if (!myReader.IsDBNull(13))
                    {
                        this.CreatedBy = myReader.GetString(13);
                    }
                    if (!myReader.IsDBNull(14))
                    {
                        // CreatedTime and AuthorisedTime stay at MinValue when their columns are
                        // NULL, which matches the MinValue-means-unset rule that AddUpdate uses.
                        this.CreatedTime = myReader.GetDateTime(14);
                    }
                    if (!myReader.IsDBNull(15))
                    {
                        this.Authoriser = myReader.GetString(15);
                    }
                    if (!myReader.IsDBNull(16))
                    {
                        this.AuthorisedTime = myReader.GetDateTime(16);
                    }
                    if (!myReader.IsDBNull(17))
                    {
                        this.BillingID = myReader.GetInt32(17);
                    }
                    if (!myReader.IsDBNull(18))
                    {
                        this.LastUpdatedTime = myReader.GetDateTime(18);
                    }
                    if (!myReader.IsDBNull(19))
                    {
                        this.LastUpdatedUser = myReader.GetString(19);
                    }

                    // Unlike the other columns, this one is read without a null check, so a NULL
                    // here throws.
                    this.RecipientDetailsIndex = myReader.GetInt32(20);
                }
                myReader.Close();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                myConnection.Close();
                myConnection.Dispose();
                myConnection = null;
                myCommand.Dispose();
                myCommand = null;
            }
        }

        /// <summary>
        /// Returns all rows for a status. A null approver is sent as NULL, and an empty string is
        /// sent as given.
        /// </summary>
        public DataTable GetCorresspondenceByStatus(string pConn, string pStatus, string pAuthoriser)
        {
            // The table is created empty up front. Fill adds columns from the result set, so a
            // status with no matches gives a table with columns and zero rows.
            DataTable myTable = new DataTable();

            System.Data.SqlClient.SqlConnection myConnection = new System.Data.SqlClient.SqlConnection(pConn);
            System.Data.SqlClient.SqlCommand myCommand = myConnection.CreateCommand();
            myCommand.CommandText = "uspGetCorresspondanceByStatus";
            // pStatus is sent unchanged, and the Char(1) size cuts a longer string to its first
            // character.
            myCommand.Parameters.Add("@Status", System.Data.SqlDbType.Char, 1).Value = pStatus;
            if (pAuthoriser == null)
            {
                myCommand.Parameters.Add("@Authoriser", System.Data.SqlDbType.NVarChar, 50).Value = System.DBNull.Value;
            }
            else
            {
                myCommand.Parameters.Add("@Authoriser", System.Data.SqlDbType.NVarChar, 50).Value = pAuthoriser;
            }
            myCommand.CommandType = System.Data.CommandType.StoredProcedure;

            // The adapter would open and close the connection itself; opening it first leaves it
            // open until the finally block.
            System.Data.SqlClient.SqlDataAdapter myAdapter = new System.Data.SqlClient.SqlDataAdapter(myCommand);

            try
            {
                myConnection.Open();
                myAdapter.Fill(myTable);
            }
            catch
            {
                throw;
            }
            finally
            {
                // The connection, adapter and command are all disposed. The filled table is
                // returned afterwards and stays usable once the connection is closed.
                myConnection.Close();
                myConnection.Dispose();
                myConnection = null;
                myAdapter.Dispose();
                myAdapter = null;
                myCommand.Dispose();
                myCommand = null;
            }

            return myTable;
        }
        /// <summary>
        /// Deletes by the current ID. Always returns true; errors are rethrown.
        /// </summary>
        public bool Delete(string pConn)
        {
            try
            {
                // The connection is created inside the outer try, but the outer catch only
                // rethrows, so a failure to open reaches the caller unchanged.
                System.Data.SqlClient.SqlConnection myConnection = new System.Data.SqlClient.SqlConnection(pConn);
                // The connection opens before the command is built, so a failure in opening
                // happens outside the inner finally. That finally only closes a connection that
                // was opened.
                myConnection.Open();

                System.Data.SqlClient.SqlCommand myCommand = myConnection.CreateCommand();
                // ID is sent as @ID and is not cleared afterwards, so the object still holds the
                // deleted record's ID.
                myCommand.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = this.ID;

                myCommand.CommandText = "uspDeleteCorrespondancePendingReview";
                myCommand.CommandType = System.Data.CommandType.StoredProcedure;

                try
                {
                    // The affected-row count is not checked, so an ID with no matching row still
                    // returns true unless the procedure itself raises an error.
                    myCommand.ExecuteNonQuery();
                }
                catch (Exception)
                {
                    throw;
                }
                finally
                {
                    myConnection.Close();
                    myConnection.Dispose();
                    myConnection = null;
                    myCommand.Dispose();
                    myCommand = null;
                }
            }
            catch (Exception)
            {
                throw;
            }
            return true;
        }
    }
}
