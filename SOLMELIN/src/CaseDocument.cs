/*
 * Holds one case document record and moves it to and from SQL Server through stored procedures,
 * opening a new connection for each call and closing it in a finally block. Read fills the object
 * from the row found by CaseID and DocumentID. The two AddUpdate methods send the object's current
 * values through one shared parameter builder, and Delete removes the row by ID. TryLock and
 * UnLock pass ID to shared locking helpers under the entity name "CaseDocument" and keep LockUser
 * in step with the result, so ID must be set, usually by Read, before Delete or the lock calls.
 */
using System;
using System.Data.SqlClient;
using System.Data;

namespace SOLMELIN
{
    public class CaseDocument
    {
        /// <summary>
        /// unique DB number
        /// </summary>
        public int ID { get; set; }

        /// <summary>
        /// case unque ID
        /// </summary>
        public int CaseID { get; set; }

        /// <summary>
        /// follow mailsponser reference
        /// </summary>
        public string DocumentID { get; set; }

        /// <summary>
        /// document type
        /// </summary>
        public string Type { get; set; }

        /// <summary>
        /// mailsponser sub type
        /// </summary>
        public string SubType { get; set; }

        /// <summary>
        /// Title of document
        /// </summary>
        public string Title { get; set; }

        /// <summary>
        /// description of document
        /// </summary>
        public string Description { get; set; }

        /// <summary>
        /// file folder based filename includes path after InHouseDocuments
        /// </summary>
        public string Filename { get; set; }

        /// <summary>
        /// closed or open
        /// </summary>
        public string Status { get; set; }

        /// <summary>
        /// mailspsonser updated
        /// </summary>
        public DateTime Timestamp { get; set; }

        /// <summary>
        /// Last user updated
        /// </summary>
        public string LastUpdatedUser { get; set; }

        /// <summary>
        /// Last time updated
        /// </summary>
        public DateTime LastUpdatedTime { get; set; }

        /// <summary>
        /// document selected within mailsponser
        /// </summary>
        public bool Selected { get; set; }

        /// <summary>
        /// user who is locking the record
        /// </summary>
        public string LockUser { get; set; }

        /// <summary>
        /// receipt required of document within mailsponsor
        /// </summary>
        public bool ReceiptRequired { get; set; }

        /// <summary>
        /// is this document flagged as urgent.
        /// </summary>
        public bool Urgent { get; set; }

        /// <summary>
        /// required mailsponsor
        /// </summary>
        public string SenderID { get; set; }

        /// <summary>
        /// Mailsponsor
        /// </summary>
        public string Sender { get; set; }

        /// <summary>
        /// mailsponsor
        /// </summary>
        public string RecipientID { get; set; }

        /// <summary>
        /// mailsponsor
        /// </summary>
        public string Recipient { get; set; }

        /// <summary>
        /// mailsponsor
        /// </summary>
        public string OurRef { get; set; }

        /// <summary>
        /// mailsponsor
        /// </summary>
        public string YourRef { get; set; }

        /// <summary>
        /// mailsponsor
        /// </summary>
        public string FeeEarnerID { get; set; }

        /// <summary>
        /// read all attributes of CaseDocument
        /// </summary>
        /// <param name="pConn"></param>
        public bool Read(string pConn)
        {
            // Stays false unless the procedure returns at least one row, so a caller can tell a
            // missing document from a found one; database errors are not turned into false but
            // thrown.
            bool _returnValue = false;

            //reset atttributes
            ID = 0;
            // Fields are cleared before the query so that a lookup with no rows leaves the object
            // blank rather than holding an earlier document's values; CaseID and DocumentID are
            // left as they are because they are the search keys sent below.
            Type = "";
            SubType = "";
            Title = "";
            Description = "";
            Status = "";
            LastUpdatedUser = "";
            Selected = false;
            LockUser = "";
            ReceiptRequired = false ;
            Urgent = false;
            SenderID = "";
            Sender = "";
            RecipientID = "";
            Recipient = "";
            OurRef = "";
            YourRef = "";
            // DateTime.MinValue is also default(DateTime), which AddParameters sends as NULL, so a
            // document read with no timestamp writes NULL back rather than a date.
            Timestamp = DateTime.MinValue;
            Filename = "";
            FeeEarnerID = "";


            SqlConnection _db = new SqlConnection(pConn);
            SqlCommand _sql = _db.CreateCommand();

            //The SQL that sits behind this
            _sql.CommandText = "uspGetDocumentDetails";
            _sql.CommandType = CommandType.StoredProcedure;

            //Add the Case ID and Document ID
            if (CaseID == 0) _sql.Parameters.Add("@CaseID", SqlDbType.Int).Value = DBNull.Value;
            else _sql.Parameters.Add("@CaseID", SqlDbType.Int).Value = CaseID;
            // A CaseID of 0 has just been sent as SQL NULL rather than the number 0; DocumentID
            // goes as NVarChar(255), so a longer value is cut to 255 characters by the parameter
            // size.
            _sql.Parameters.Add("@DocumentID",SqlDbType.NVarChar,255).Value = DocumentID;

            try
            {
                _db.Open();  // Open the Connection
                // The reader is closed explicitly below, while the connection itself is closed in
                // finally whether or not the query throws.
                SqlDataReader _reader = _sql.ExecuteReader(); // Execute the SQL and return a reader.

                // If the procedure returns more than one row, each row overwrites the fields in
                // turn, so the object ends up holding the last row.
                while (_reader.Read())
                {
                    _returnValue = true;

                    // The shared row mapper builds a temporary CaseDocument from the current
                    // reader row, and its values are copied field by field onto this instance
                    // because a class method cannot replace its own object; a new property has to
                    // be added to this copy list as well as to the mapper.
                    CaseDocument _caseDocument = Utilities.ProcessCaseDocumentReader(_reader);

                    //Put back the details into this object
                    ID = _caseDocument.ID;
                    CaseID = _caseDocument.CaseID;
                    Type = _caseDocument.Type;
                    SubType = _caseDocument.SubType;
                    DocumentID = _caseDocument.DocumentID;
                    Title = _caseDocument.Title;
                    Description = _caseDocument.Description;
                    Filename = _caseDocument.Filename;
                    Status = _caseDocument.Status;
                    LastUpdatedUser = _caseDocument.LastUpdatedUser;
                    LastUpdatedTime = _caseDocument.LastUpdatedTime;
                    Timestamp = _caseDocument.Timestamp;
                    Selected = _caseDocument.Selected;
                    LockUser = _caseDocument.LockUser;
                    ReceiptRequired = _caseDocument.ReceiptRequired;
                    Urgent = _caseDocument.Urgent;
                    SenderID = _caseDocument.SenderID;
                    Sender = _caseDocument.Sender;
                    RecipientID = _caseDocument.RecipientID;
                    Recipient = _caseDocument.Recipient;
                    OurRef = _caseDocument.OurRef;
                    YourRef = _caseDocument.YourRef;
                    FeeEarnerID = _caseDocument.FeeEarnerID;

                }

                // Clean up the reader
                _reader.Close();
                _reader = null;
            }
            catch
            {
                // The bare throw rethrows the original exception with its stack trace, and the
                // finally block still closes the connection before the exception reaches the
                // caller.
                throw;
            }
            finally
            {
                _db.Close();// Close the Database Connection.
                _db.Dispose();
                _db = null;

                _sql.Dispose();
                _sql = null;
            }

            return _returnValue;
        }


        /// <summary>
        /// Sends every field built by AddParameters to uspAddCaseDocumentByDocumentID; the result
        /// is true whenever the call completes, and any database failure reaches the caller as an
        /// exception rather than as false.
        /// </summary>
        public bool AddUpdateByDocumentID(string pConn)
        {

            SqlConnection _sqlConn = new SqlConnection(pConn);
            SqlCommand _sqlCommand = AddParameters(_sqlConn);

            _sqlCommand.CommandText = "uspAddCaseDocumentByDocumentID";
            _sqlCommand.CommandType = CommandType.StoredProcedure;

            try
            {
                _sqlConn.Open();
                int _i = 0;
                // The affected-row count is read but does not change the result.
                _i = _sqlCommand.ExecuteNonQuery();
            }
            catch
            {
                throw;
            }
            finally
            {
                _sqlConn.Close();
                _sqlConn.Dispose();
                _sqlConn = null;

                _sqlCommand.Dispose();
                _sqlCommand = null;
            }

            return true;
        }

        /// <summary>
        /// Same flow and same parameter set as AddUpdateByDocumentID; only the stored procedure
        /// differs, so how rows are matched is decided inside uspAddCaseDocumentByFilename.
        /// </summary>
        public bool AddUpdateByFilename(string pConn)
        {

            SqlConnection _sqlConn = new SqlConnection(pConn);
            SqlCommand _sqlCommand = AddParameters(_sqlConn);

            _sqlCommand.CommandText = "uspAddCaseDocumentByFilename";
            _sqlCommand.CommandType = CommandType.StoredProcedure;

            try
            {
                _sqlConn.Open();
                int _i = 0;
                _i = _sqlCommand.ExecuteNonQuery();
            }
            catch
            {
                throw;
            }
            finally
            {
                _sqlConn.Close();
                _sqlConn.Dispose();
                _sqlConn = null;

                _sqlCommand.Dispose();
                _sqlCommand = null;
            }

            return true;
        }

        /// <summary>
        /// Builds a command bound to the caller's connection carrying the object's fields as typed
        /// parameters; callers set CommandText and CommandType afterwards and own the disposal of
        /// both the command and the connection. ID and LastUpdatedTime are not among the
        /// parameters.
        /// </summary>
        private SqlCommand AddParameters(SqlConnection pSqlConn)
        {
            SqlCommand _sqlCommand = pSqlConn.CreateCommand();

            //add each paramter
            if (CaseID == 0) _sqlCommand.Parameters.Add("@CaseID", SqlDbType.Int).Value = DBNull.Value;
            else _sqlCommand.Parameters.Add("@CaseID", SqlDbType.Int).Value = CaseID;
            // As in Read, a CaseID of 0 has just been sent as SQL NULL, so 0 means no case was
            // given.
            _sqlCommand.Parameters.Add("@DocumentID", SqlDbType.NVarChar,255).Value = DocumentID;
            // Each NVarChar size caps what is sent; for example a Type of 12 characters reaches
            // the database cut to its first 10.
            _sqlCommand.Parameters.Add("@Type", SqlDbType.NVarChar, 10).Value = Type;
            _sqlCommand.Parameters.Add("@SubType", SqlDbType.NVarChar, 50).Value = SubType;
            _sqlCommand.Parameters.Add("@Title", SqlDbType.NVarChar, 255).Value = Title;
            _sqlCommand.Parameters.Add("@Description", SqlDbType.NVarChar, 500).Value = Description;
            _sqlCommand.Parameters.Add("@Filename", SqlDbType.NVarChar, 500).Value = Filename;
            _sqlCommand.Parameters.Add("@Status", SqlDbType.NVarChar, 10).Value = Status;
            _sqlCommand.Parameters.Add("@LastUpdatedUser", SqlDbType.NVarChar, 50).Value = LastUpdatedUser;
            // Bit parameters take the bools directly, false as 0 and true as 1.
            _sqlCommand.Parameters.Add("@Selected", SqlDbType.Bit).Value = Selected;
            _sqlCommand.Parameters.Add("@LockUser", SqlDbType.NVarChar, 50).Value = LockUser;
            _sqlCommand.Parameters.Add("@ReceiptRequired", SqlDbType.Bit).Value = ReceiptRequired;
            _sqlCommand.Parameters.Add("@Urgent", SqlDbType.Bit).Value = Urgent;

            _sqlCommand.Parameters.Add("@SenderID", SqlDbType.NVarChar, 150).Value = SenderID;
            _sqlCommand.Parameters.Add("@Sender", SqlDbType.NVarChar, 250).Value = Sender;

            _sqlCommand.Parameters.Add("@RecipientID", SqlDbType.NVarChar, 150).Value = RecipientID;
            _sqlCommand.Parameters.Add("@Recipient", SqlDbType.NVarChar, 250).Value = Recipient;

            _sqlCommand.Parameters.Add("@OurRef", SqlDbType.NVarChar, 150).Value = OurRef;
            _sqlCommand.Parameters.Add("@YourRef", SqlDbType.NVarChar, 150).Value = YourRef;
            _sqlCommand.Parameters.Add("@FeeEarnerID", SqlDbType.NVarChar, 50).Value = FeeEarnerID;
           
            //cater for empty timestamp
            if (Timestamp == default(DateTime))
            {
                // default(DateTime) lies below the range of SQL Server's datetime type, so an
                // unset Timestamp is sent as NULL instead of causing a conversion error.
                _sqlCommand.Parameters.Add("@Timestamp", SqlDbType.DateTime).Value = DBNull.Value;
            }
            else
            {
                _sqlCommand.Parameters.Add("@Timestamp", SqlDbType.DateTime).Value = Timestamp;
            }

            return _sqlCommand;
        }

        /// <summary>
        /// delete the selected Case Document
        /// </summary>
        /// <param name="pConn">connection string</param>
        public bool Delete(string pConn)
        {
            // Deletes by ID alone; if ID was never set it is 0 and the procedure is called with 0.
            // The result is true whenever the call completes, whatever number of rows was removed.
            SqlConnection _db = new SqlConnection(pConn);
            SqlCommand _sql = _db.CreateCommand();

            //Add in the ID and make sure it is passed as an int.
            _sql.Parameters.Add("@ID", SqlDbType.Int).Value = ID;

            //The SQL that sits behind this
            _sql.CommandText = "uspDeleteCaseDocument";
            _sql.CommandType = CommandType.StoredProcedure;

            try
            {
                _db.Open();  // Open the Connection
                int _returnValue = 0;  // This will hold the number of rows affected.
                _returnValue = _sql.ExecuteNonQuery(); // Execute the SQL
            }
            catch
            {
                throw;
            }
            finally
            {
                _db.Close();// Close the Database Connection.
                _db.Dispose();
                _db = null;

                _sql.Dispose();
                _sql = null;
            }

            return true;
        }
       
        /// <summary>
        /// The shared helper returns a pair: the first element becomes the result and the second
        /// overwrites LockUser, so after the call LockUser holds whatever owner the helper reports
        /// for this ID.
        /// </summary>
        public int TryLock(string pConn, string pUserID)
        {
            int retValue = 0;
            (retValue, LockUser) = Utilities.LockEntityRecord(pConn, pUserID, ID, "CaseDocument");
            return retValue;

        }

        /// <summary>
        /// Releases the lock for this ID under the same entity name TryLock used, then sets
        /// LockUser to null without checking the helper's result; Read represents no lock as the
        /// empty string instead.
        /// </summary>
        public int UnLock(string pConn)
        {
            int resp = 0;
            resp = Utilities.UnLockLockEntityRecord(pConn, ID, "CaseDocument");
            //update the LockUser value
            LockUser = null;
            return resp;

        }

    }
}
