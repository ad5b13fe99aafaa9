/*
 * Saves, deletes and loads one claim pack judgment and its detail rows through SQL Server stored
 * procedures, keeping the values in public properties between calls. Update writes the judgment
 * row, takes the row ID the procedure returns, then hands that ID to UpdateDetails. UpdateDetails
 * deletes or rewrites each detail in one transaction, according to the detail's Deleted and
 * Updated flags. Read fills the properties from the first result set by column position, then
 * replaces the detail list through ReadDetails. Each method opens and closes its own connection,
 * so the judgment row and its details are saved in separate database sessions.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Text;
using System.Data.Common;

namespace SOLMELIN
{
    /// <summary>
    /// Class to access claim pack judgments
    /// </summary>
    public class ClaimPackJudgment
    {
        # region Properties
        /// <summary>
        /// Row key; zero until a row has been saved or read. Update and Read overwrite it with the
        /// ID the database returns.
        /// </summary>
        public int ID { get; set; }
        public int ClaimPackID { get; set; }
        /// <summary>
        /// Position of this judgment within its claim pack. Update and Read both treat 0 as 1
        /// before they use it.
        /// </summary>
        public int JudgmentIndex { get; set; }
        public string Comments { get; set; }
        public string TypeOfJudgment { get; set; }
        /// <summary>
        /// Every DateTime property here uses default(DateTime) to mean no date: Update sends it as
        /// a database null, and Read leaves it at default when the column is null.
        /// </summary>
        public DateTime JudgmentGivenDate { get; set; }
        public DateTime JudgmentSealedDate { get; set; }
        public DateTime JudgmentSentToClientDate { get; set; }

        public string JudgeID { get; set; }


        /// <summary>
        /// Sent as a single NChar character, so only the first character of a longer value is
        /// meaningful to the database.
        /// </summary>
        public string PaymentStatus { get; set; }
        public DateTime PaymentDueDate { get; set; }
        public DateTime PaymentDate { get; set; }
        public DateTime PaymentClientInformedDate { get; set; }
        public DateTime AppealDeadlineDate { get; set; }
        public string PaymentComments { get; set; }
        public string PayeeID { get; set; }
        public string PayeeRef { get; set; }
        public string PayeeContactID { get; set; }
        public string LastUpdatedUser { get; set; }
        public DateTime LastUpdatedTime { get; set; }
        
        public DateTime AddedTime { get; set; }
        /// <summary>
        /// A value of 0 means no court and is saved as a database null.
        /// </summary>
        public int CourtID { get; set; }
        public DateTime DocumentReceived { get; set; }
        public string PaymentMadeBy { get; set; }
        public string TypeOfPayment { get; set; }
        public string PaymentReference { get; set; }
        public string ClientInvoicedDetails { get; set; }


        /// <summary>
        /// Public field, not a property. Read replaces it with a fresh list, and UpdateDetails
        /// walks it; null means there are no details to save.
        /// </summary>
        public List<ClaimPackJudgmentDetail> ClaimPackJudgmentDetails;

        public bool Updated { get; set; }
        public bool Deleted { get; set; }


        #endregion

        /// <summary>
        /// Update the claim pack judgment
        /// </summary>
        /// <param name="pConn"></param>
        /// <param name="pUser"></param>
        /// <param name="pClaimPackID"></param>
        /// <returns></returns>
        public int Update(string pConn, User pUser, int pClaimPackID)
        {
           

            // Index 0 is the unset int default, so a judgment created without an index is saved as
            // index 1.
            if (JudgmentIndex == 0)
                JudgmentIndex = 1;

            // The connection is not opened until inside the try, so every parameter below is built
            // before any database work begins.
            SqlConnection oConn = new SqlConnection(pConn);
            SqlCommand oCommand = oConn.CreateCommand();
            oCommand.CommandText = "uspUpdateClaimPackJudgment";
            oCommand.CommandType = System.Data.CommandType.StoredProcedure;

            oCommand.Parameters.Add("@ID", SqlDbType.Int).Value = this.ID;
            // A claim pack ID already on the object wins over the argument. For example,
            // ClaimPackID 0 with pClaimPackID 42 sends 42, while ClaimPackID 7 sends 7 whatever
            // the argument is.
            if (ClaimPackID > 0)
                oCommand.Parameters.Add("@ClaimPackID", SqlDbType.Int).Value = this.ClaimPackID;
            else
                oCommand.Parameters.Add("@ClaimPackID", SqlDbType.Int).Value = pClaimPackID;

            oCommand.Parameters.Add("@JudgmentIndex", SqlDbType.Int).Value = this.JudgmentIndex;
            // Comments and TypeOfJudgment are passed as they are, with no empty-to-null step,
            // unlike the optional text fields further down.
            oCommand.Parameters.Add("@Comments", SqlDbType.NVarChar, 500).Value = this.Comments;
            oCommand.Parameters.Add("@TypeOfJudgment", SqlDbType.NVarChar, 100).Value = this.TypeOfJudgment;

            // default(DateTime) is DateTime.MinValue, year 1, which is below the range of the SQL
            // datetime type. Mapping it to DBNull lets an unset date be stored as null instead.
            if (JudgmentGivenDate == default)
                oCommand.Parameters.Add("@JudgmentGivenDate", SqlDbType.DateTime).Value = System.DBNull.Value;
            else
                oCommand.Parameters.Add("@JudgmentGivenDate", SqlDbType.DateTime).Value = this.JudgmentGivenDate;

            if (JudgmentSealedDate == default)
                oCommand.Parameters.Add("@JudgmentSealedDate", SqlDbType.DateTime).Value = System.DBNull.Value;
            else
                oCommand.Parameters.Add("@JudgmentSealedDate", SqlDbType.DateTime).Value = this.JudgmentSealedDate;

            if (JudgmentSentToClientDate == default)
                oCommand.Parameters.Add("@JudgmentSentToClientDate", SqlDbType.DateTime).Value = System.DBNull.Value;
            else
                oCommand.Parameters.Add("@JudgmentSentToClientDate", SqlDbType.DateTime).Value = this.JudgmentSentToClientDate;


            // The optional text fields use IsNullOrEmpty, so both null and "" are stored as a
            // database null, not as an empty string.
            if (string.IsNullOrEmpty(JudgeID))
                oCommand.Parameters.Add("@JudgeID", SqlDbType.NVarChar, 10).Value = System.DBNull.Value;
            else
                oCommand.Parameters.Add("@JudgeID", SqlDbType.NVarChar, 10).Value = this.JudgeID;

            if (string.IsNullOrEmpty(PaymentStatus))
                oCommand.Parameters.Add("@PaymentStatus", SqlDbType.NChar, 1).Value = System.DBNull.Value;
            else
                oCommand.Parameters.Add("@PaymentStatus", SqlDbType.NChar, 1).Value = this.PaymentStatus;

            if (PaymentDueDate == default)
                oCommand.Parameters.Add("@PaymentDueDate", SqlDbType.DateTime).Value = System.DBNull.Value;
            else
                oCommand.Parameters.Add("@PaymentDueDate", SqlDbType.DateTime).Value = this.PaymentDueDate;

            if (PaymentDate == default)
                oCommand.Parameters.Add("@PaymentDate", SqlDbType.DateTime).Value = System.DBNull.Value;
            else
                oCommand.Parameters.Add("@PaymentDate", SqlDbType.DateTime).Value = this.PaymentDate;

            if (PaymentClientInformedDate == default)
                oCommand.Parameters.Add("@PaymentClientInformedDate", SqlDbType.DateTime).Value = System.DBNull.Value;
            else
                oCommand.Parameters.Add("@PaymentClientInformedDate", SqlDbType.DateTime).Value = this.PaymentClientInformedDate;

            if (string.IsNullOrEmpty(PaymentComments))
                oCommand.Parameters.Add("@PaymentComments", SqlDbType.NVarChar, 500).Value = System.DBNull.Value;
            else
                oCommand.Parameters.Add("@PaymentComments", SqlDbType.NVarChar, 500).Value = this.PaymentComments;

            if (AppealDeadlineDate == default)
                oCommand.Parameters.Add("@AppealDeadlineDate", SqlDbType.DateTime).Value = System.DBNull.Value;
            else
                oCommand.Parameters.Add("@AppealDeadlineDate", SqlDbType.DateTime).Value = AppealDeadlineDate;

            if (string.IsNullOrEmpty(PayeeID))
                oCommand.Parameters.Add("@PayeeID", SqlDbType.NVarChar, 10).Value = System.DBNull.Value;
            else
                oCommand.Parameters.Add("@PayeeID", SqlDbType.NVarChar, 10).Value = PayeeID;

            if (string.IsNullOrEmpty(PayeeRef))
                oCommand.Parameters.Add("@PayeeRef", SqlDbType.NVarChar, 50).Value = System.DBNull.Value;
            else
                oCommand.Parameters.Add("@PayeeRef", SqlDbType.NVarChar, 50).Value = PayeeRef;

            if (string.IsNullOrEmpty(PayeeContactID))
                oCommand.Parameters.Add("@PayeeContactID", SqlDbType.NVarChar, 10).Value = System.DBNull.Value; 
            else
                oCommand.Parameters.Add("@PayeeContactID", SqlDbType.NVarChar, 10).Value = PayeeContactID;

            // The user ID comes from the User argument, not from LastUpdatedUser, which is only
            // filled by Read.
            oCommand.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = pUser.ID;

            // An int CourtID cannot be null, so 0 stands in for no court here, the same way
            // default dates do above.
            if (CourtID == 0)
                oCommand.Parameters.Add("@CourtID", SqlDbType.Int).Value = System.DBNull.Value;
            else
                oCommand.Parameters.Add("@CourtID", SqlDbType.Int).Value = CourtID;

            if (DocumentReceived == default)
                oCommand.Parameters.Add("@DocumentReceived", SqlDbType.DateTime).Value = System.DBNull.Value;
            else
                oCommand.Parameters.Add("@DocumentReceived", SqlDbType.DateTime).Value = DocumentReceived;

            if (string.IsNullOrEmpty(PaymentMadeBy))
                oCommand.Parameters.Add("@PaymentMadeBy", SqlDbType.NVarChar, 10).Value = System.DBNull.Value;
            else
                oCommand.Parameters.Add("@PaymentMadeBy", SqlDbType.NVarChar, 10).Value = PaymentMadeBy;

            if (string.IsNullOrEmpty(TypeOfPayment))
                oCommand.Parameters.Add("@TypeOfPayment", SqlDbType.NVarChar, 100).Value = System.DBNull.Value;
            else
                oCommand.Parameters.Add("@TypeOfPayment", SqlDbType.NVarChar, 100).Value = TypeOfPayment;

            if (string.IsNullOrEmpty(PaymentReference))
                oCommand.Parameters.Add("@PaymentReference", SqlDbType.NVarChar, 100).Value = System.DBNull.Value;
            else
                oCommand.Parameters.Add("@PaymentReference", SqlDbType.NVarChar, 100).Value = PaymentReference;

            if (string.IsNullOrEmpty(ClientInvoicedDetails))
                oCommand.Parameters.Add("@ClientInvoicedDetails", SqlDbType.NVarChar, 100).Value = System.DBNull.Value;
            else
                oCommand.Parameters.Add("@ClientInvoicedDetails", SqlDbType.NVarChar, 100).Value = ClientInvoicedDetails;

            // The procedure reports the ID of the row it wrote through this output parameter. Its
            // value is available only after ExecuteNonQuery has run.
            SqlParameter outputIdParam = oCommand.Parameters.Add("@OutID", SqlDbType.Int);
            outputIdParam.Direction = ParameterDirection.Output;

            try
            {
                oConn.Open();
                oCommand.ExecuteNonQuery();
                // For example, if ID 0 is sent and the procedure returns 57, this object becomes
                // judgment 57, and its details are saved against 57 below.
                this.ID = Convert.ToInt32(oCommand.Parameters["@OutID"].Value);
            }
            catch (Exception)
            {
                // The rethrow keeps the original exception and stack, and the finally block still
                // releases the connection and command first.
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

            // The details are saved only after the judgment's connection is closed, using the ID
            // just returned, on a new connection and transaction. If saving the details fails, the
            // judgment row written above stays saved.
            UpdateDetails(pConn, pUser.ID, this.ID);

            // Always returns 0 when it finishes; failures come back as exceptions, not return
            // codes.
            return 0;

        }

        /// <summary>
        /// Delete judgment
        /// </summary>
        /// <param name="pConn"></param>
        /// <param name="pUser"></param>
        /// <returns></returns>
        public bool Delete(string pConn, User pUser)
        {

            // Sends only the ID and the user; whatever the procedure does with dependent rows is
            // left to the database. The in-memory object and its detail list are left as they are.
            SqlConnection oConn = new SqlConnection(pConn);
            SqlCommand oCommand = oConn.CreateCommand();
            oCommand.CommandText = "uspDeleteClaimPackJudgment";
            oCommand.CommandType = System.Data.CommandType.StoredProcedure;

            oCommand.Parameters.Add("@ID", SqlDbType.Int).Value = this.ID;
            oCommand.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = pUser.ID;

            try
            {
                oConn.Open();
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

            // True means only that the procedure ran without an exception, not that a row matched
            // the ID.
            return true;
        }

        /// <summary>
        /// Read a judgment and its details
        /// </summary>
        /// <param name="pConn"></param>
        /// <param name="pClaimPackID"></param>
        /// <returns></returns>
        public bool Read(string pConn, int pClaimPackID)
        {

            bool recordFound = false;

            // Same 0-to-1 rule as Update, so a fresh object reads index 1 for the given claim
            // pack.
            if (JudgmentIndex == 0)
                JudgmentIndex = 1;

            SqlConnection oConn = new SqlConnection(pConn);
            SqlCommand oCommand = oConn.CreateCommand();
            oCommand.CommandText = "uspReadClaimPackJudgment";
            oCommand.CommandType = System.Data.CommandType.StoredProcedure;

            // All three keys are sent; which of them the procedure uses to find the row is decided
            // in the database.
            oCommand.Parameters.Add("@ID", SqlDbType.Int).Value = this.ID;
            oCommand.Parameters.Add("@ClaimPackID", SqlDbType.Int).Value = pClaimPackID;
            oCommand.Parameters.Add("@JudgmentIndex", SqlDbType.Int).Value = this.JudgmentIndex;

            try
            {
                oConn.Open();
                SqlDataReader oRead = oCommand.ExecuteReader();
                // Each row overwrites the properties, so if the procedure returns more than one
                // row, the last row's values are the ones kept.
                while (oRead.Read())
                {
                    recordFound = true;

                    #region Record values
                    // Columns are read by position, so this mapping depends on the procedure's
                    // select list keeping this exact order and these types.
                    if (!oRead.IsDBNull(0))
                        this.ID = oRead.GetInt32(0);
                    // A null column leaves the property as it was, so values set before Read
                    // survive wherever the database holds null.
                    if (!oRead.IsDBNull(1))
                        this.ClaimPackID = oRead.GetInt32(1);
                    if (!oRead.IsDBNull(2))
                        this.JudgmentIndex = oRead.GetInt32(2);
                    if (!oRead.IsDBNull(3))
                        this.Comments = oRead.GetString(3);
                    if (!oRead.IsDBNull(4))
                        this.TypeOfJudgment = oRead.GetString(4);
                    if (!oRead.IsDBNull(5))
                        this.JudgmentGivenDate = oRead.GetDateTime(5);
                    if (!oRead.IsDBNull(6))
                        this.JudgmentSealedDate = oRead.GetDateTime(6);
                    if (!oRead.IsDBNull(7))
                        this.JudgmentSentToClientDate = oRead.GetDateTime(7);
                    if (!oRead.IsDBNull(8))
                        this.JudgeID = oRead.GetString(8);
                    // Read back as a string; because the parameter is NChar(1), this is at most
                    // one character plus any padding the column type adds.
                    if (!oRead.IsDBNull(9))
                        this.PaymentStatus = oRead.GetString(9);
                    if (!oRead.IsDBNull(10))
                        this.PaymentDueDate = oRead.GetDateTime(10);
                    if (!oRead.IsDBNull(11))
                        this.PaymentDate = oRead.GetDateTime(11);
                    if (!oRead.IsDBNull(12))
                        this.PaymentClientInformedDate = oRead.GetDateTime(12);
                    if (!oRead.IsDBNull(13))
                        this.PaymentComments = oRead.GetString(13);
                    if (!oRead.IsDBNull(14))
                        this.AppealDeadlineDate = oRead.GetDateTime(14);
                    if (!oRead.IsDBNull(15))
                        this.PayeeID = oRead.GetString(15);
                    if (!oRead.IsDBNull(16))
                        this.PayeeRef = oRead.GetString(16);
                    if (!oRead.IsDBNull(17))
                        this.PayeeContactID = oRead.GetString(17);
                    // LastUpdatedTime comes before LastUpdatedUser in the result set, the reverse
                    // of the property order above.
                    if (!oRead.IsDBNull(18))
                        this.LastUpdatedTime = oRead.GetDateTime(18);
                    if (!oRead.IsDBNull(19))
                        this.LastUpdatedUser = oRead.GetString(19);
                    if (!oRead.IsDBNull(20))
                        this.AddedTime = oRead.GetDateTime(20);
                    if (!oRead.IsDBNull(21))
                        this.CourtID = oRead.GetInt32(21);
                    if (!oRead.IsDBNull(22))
                        this.DocumentReceived = oRead.GetDateTime(22);
                    if (!oRead.IsDBNull(23))
                        this.PaymentMadeBy = oRead.GetString(23);
                    if (!oRead.IsDBNull(24))
                        this.TypeOfPayment = oRead.GetString(24);
                    if (!oRead.IsDBNull(25))
                        this.PaymentReference = oRead.GetString(25);
                    if (!oRead.IsDBNull(26))
                        this.ClientInvoicedDetails = oRead.GetString(26);


                    #endregion

                }
                // The reader must be closed before the connection is closed in finally; closing
                // the reader does not close the connection itself.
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
            // Runs even when no row was found, using whatever ID the object already held, so the
            // list is replaced either way, possibly by an empty list.
            this.ClaimPackJudgmentDetails = ReadDetails(pConn, this.ID);
            // False means the procedure returned no rows; the properties then keep the values they
            // had before the call.
            return recordFound;
        }

        /// <summary>
        /// Update details
        /// </summary>
        /// <param name="pConn"></param>
        /// <param name="pUserID"></param>
        /// <param name="pClaimPackJudgmentID"></param>
        /// <returns></returns>
        public int UpdateDetails(string pConn, string pUserID, int pClaimPackJudgmentID)
        {
            // One command object is reused for every detail, so its parameters and command text
            // are reset on each pass.
            SqlConnection oConn = new SqlConnection(pConn);
            SqlTransaction oTran = null;
            SqlCommand oCommand = oConn.CreateCommand();
            oCommand.CommandType = CommandType.StoredProcedure;

            try
            {
                oConn.Open();
                // All detail deletes and updates share this transaction, so they are committed
                // together or rolled back together.
                oTran = oConn.BeginTransaction();

                // A null list still reaches Commit below, which commits an empty transaction.
                if (this.ClaimPackJudgmentDetails != null)
                {
                    foreach (ClaimPackJudgmentDetail item in this.ClaimPackJudgmentDetails)
                    {

                        // Clearing is needed because the previous item's parameters would
                        // otherwise be sent again, and the procedure would reject the duplicate
                        // names.
                        oCommand.Parameters.Clear();

                        // Deleted takes priority: an item flagged both Deleted and Updated is only
                        // deleted. Items with neither flag are skipped.
                        if (item.Deleted)
                        {
                            oCommand.CommandText = "uspDeleteClaimPackJudgmentDetail";
                            oCommand.Parameters.Add("@ID", SqlDbType.Int).Value = item.ID;
                            // The command must be enlisted in the open transaction on every
                            // execute; SqlClient rejects a command on a connection that has a
                            // pending local transaction unless the command is enlisted in it.
                            oCommand.Transaction = oTran;
                            oCommand.ExecuteNonQuery();
                        }
                        else if (item.Updated)
                        {
                            oCommand.CommandText = "uspUpdateClaimPackJudgmentDetail";

                            oCommand.Parameters.Add("@ID", SqlDbType.Int).Value = item.ID;
                            // The judgment ID comes from the argument, not from the item's own
                            // ClaimPackJudgmentID, so each saved detail is tied to the judgment
                            // just written.
                            oCommand.Parameters.Add("@ClaimPackJudgmentID", SqlDbType.Int).Value = pClaimPackJudgmentID;
                            oCommand.Parameters.Add("@ClaimPackDetailsID", SqlDbType.Int).Value = item.ClaimPackDetailsID;

                            // Here only null becomes DBNull; an empty string is sent as "", unlike
                            // the parent's fields, which use IsNullOrEmpty.
                            if (item.Outcome == null)
                                oCommand.Parameters.Add("@Outcome", SqlDbType.NVarChar, 100).Value = System.DBNull.Value;
                            else
                                oCommand.Parameters.Add("@Outcome", SqlDbType.NVarChar, 100).Value = item.Outcome;

                            oCommand.Parameters.Add("@Comments", SqlDbType.NVarChar, 500).Value = item.Comments;
                            // Money values are decimals and are sent as they are; the procedure
                            // receives gross, VAT and net separately, and none of them is derived
                            // here.
                            oCommand.Parameters.Add("@GrossValue", SqlDbType.Money).Value = item.GrossValue;
                            oCommand.Parameters.Add("@VATValue", SqlDbType.Money).Value = item.VATValue;
                            oCommand.Parameters.Add("@NetValue", SqlDbType.Money).Value = item.NetValue;

                            if (item.ECResult == null)
                                oCommand.Parameters.Add("@ECResult", SqlDbType.NVarChar, 500).Value = System.DBNull.Value;
                            else
                                oCommand.Parameters.Add("@ECResult", SqlDbType.NVarChar, 500).Value = item.ECResult;

                            if (item.RMResult == null)
                                oCommand.Parameters.Add("@RMResult", SqlDbType.NVarChar, 500).Value = System.DBNull.Value;
                            else
                                oCommand.Parameters.Add("@RMResult", SqlDbType.NVarChar, 500).Value = item.RMResult;

                            oCommand.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = pUserID;

                            SqlParameter outputIdParam = oCommand.Parameters.Add("@OutID", SqlDbType.Int);
                            outputIdParam.Direction = ParameterDirection.Output;

                            oCommand.Transaction = oTran;
                            oCommand.ExecuteNonQuery();
                            // The returned ID is written back to the item, so a new detail keeps
                            // its database ID in memory. Its Updated and Deleted flags are not
                            // reset here.
                            item.ID = Convert.ToInt32(oCommand.Parameters["@OutID"].Value);
                        }
                    }
                }

                // Commit runs only after every flagged item has executed; one failure skips it and
                // goes to Rollback.
                oTran.Commit();
            }
            catch (Exception)
            {
                // The rollback undoes every detail change made in this call, then the exception is
                // rethrown to the caller.
                oTran.Rollback();
                throw;
            }
            finally
            {
                oConn.Close();
                oConn.Dispose();
                oConn = null;
                // The transaction is disposed after the connection, once it has already been
                // committed or rolled back.
                oTran.Dispose();
                oTran = null;
                oCommand.Dispose();
                oCommand = null;
            }

            // Always returns 0 when it finishes; failures come back as rethrown exceptions.
            return 0;

        }

        /// <summary>
        /// Read a list of ClaimPackJudgmentDetails
        /// </summary>
        /// <param name="pConn"></param>
        /// <param name="pClaimPackJudgmentID"></param>
        /// <returns></returns>
        public List<ClaimPackJudgmentDetail> ReadDetails(string pConn, int pClaimPackJudgmentID)
        {

            // The list is created before the query, so the caller gets an empty list, never null,
            // when no details exist.
            List<ClaimPackJudgmentDetail> claimPackJudgmentDetails = new List<ClaimPackJudgmentDetail>();

            SqlConnection oConn = new SqlConnection(pConn);
            SqlCommand oCommand = oConn.CreateCommand();
            // Only the judgment ID is sent, and every row returned becomes one detail, in the
            // order the procedure returns them.
            oCommand.CommandText = "uspReadClaimPackJudgmentDetails";
            oCommand.CommandType = System.Data.CommandType.StoredProcedure;

            oCommand.Parameters.Add("@ClaimPackJudgmentID", SqlDbType.Int).Value = pClaimPackJudgmentID;

            try
            {
                oConn.Open();
                SqlDataReader oRead = oCommand.ExecuteReader();
                while (oRead.Read())
                {
                    ClaimPackJudgmentDetail claimDet = new ClaimPackJudgmentDetail();

                    #region Record values
                    // Columns are read by position, as in Read; the procedure's select order must
                    // match these indexes.
                    if (!oRead.IsDBNull(0))
                        claimDet.ID = oRead.GetInt32(0);
                    if (!oRead.IsDBNull(1))
                        claimDet.ClaimPackJudgmentID = oRead.GetInt32(1);
                    if (!oRead.IsDBNull(2))
                        claimDet.ClaimPackDetailsID = oRead.GetInt32(2);
                    if (!oRead.IsDBNull(3))
                        claimDet.Outcome = oRead.GetString(3);
                    if (!oRead.IsDBNull(4))
                        claimDet.Comments = oRead.GetString(4);
                    // GetSqlMoney returns a SqlMoney, and .Value gives its decimal value. The
                    // IsDBNull guard matters because .Value throws on a null SqlMoney.
                    if (!oRead.IsDBNull(5))
                        claimDet.GrossValue = oRead.GetSqlMoney(5).Value;
                    if (!oRead.IsDBNull(6))
                        claimDet.VATValue = oRead.GetSqlMoney(6).Value;
                    if (!oRead.IsDBNull(7))
                        claimDet.NetValue = oRead.GetSqlMoney(7).Value;
                    if (!oRead.IsDBNull(8))
                        claimDet.ECResult = oRead.GetString(8);
                    if (!oRead.IsDBNull(9))
                        claimDet.RMResult = oRead.GetString(9);
                    // Columns 10 to 18 add audit fields and the originally claimed amounts, type
                    // and source, which UpdateDetails never writes back.
                    if (!oRead.IsDBNull(10))
                        claimDet.LastUpdatedTime = oRead.GetDateTime(10);
                    if (!oRead.IsDBNull(11))
                        claimDet.LastUpdatedUser = oRead.GetString(11);
                    if (!oRead.IsDBNull(12))
                        claimDet.ClaimType = oRead.GetInt32(12);
                    if (!oRead.IsDBNull(13))
                        claimDet.ClaimSubType = oRead.GetInt32(13);
                    if (!oRead.IsDBNull(14))
                        claimDet.ClaimedGrossValue = oRead.GetSqlMoney(14).Value;
                    if (!oRead.IsDBNull(15))
                        claimDet.ClaimedVATValue = oRead.GetSqlMoney(15).Value;
                    if (!oRead.IsDBNull(16))
                        claimDet.ClaimedNetValue = oRead.GetSqlMoney(16).Value;
                    if (!oRead.IsDBNull(17))
                        claimDet.AddedTime = oRead.GetDateTime(17);
                    if (!oRead.IsDBNull(18))
                        claimDet.Source = oRead.GetString(18);


                    #endregion

                    // A new object is made for each row, so a null column leaves that detail's
                    // property at its type default.
                    claimPackJudgmentDetails.Add(claimDet);
                }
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

            // The caller owns the returned list; Read assigns it straight to
            // ClaimPackJudgmentDetails.
            return claimPackJudgmentDetails;
        }



    }
}
