/*
 * Maps one message row and its attachment and recipient child rows to and from SQL Server through
 * stored procedures. Each method opens its own connection from the passed connection string and
 * closes it in a finally block. AddUpdate writes the message, copies the key it gets back into ID,
 * then saves each recipient and attachment under that key. Read and ReadByStatus fill objects from
 * result sets by column position. The Mark methods change the stored status and, when BillingID is
 * positive, load the linked Billing entry, rewrite bracketed tags in its Narrative and save it
 * again. Apart from AddUpdate and ReadByStatus, every method passes ID as the row key, so ID must
 * be set before calling them.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;

namespace SOLMELIN
{
    /// <summary>
    /// Holds one message's columns as settable properties. When saving, default(DateTime), zero for
    /// BillingID and OriginalID, and null for the nullable flags all stand for an unset value.
    /// </summary>
    public class beaMessage
    {
        public int ID { get; set; }
        public bool OutgoingMessage { get; set; }
        public int CaseID { get; set; }
        public string Status { get; set; }
        public string StatusMessage { get; set; }
        public string SenderID { get; set; }
        public string UserID { get; set; }
        /// <summary>
        /// Left at default(DateTime), it is sent to the database as NULL by AddUpdate; SendDateTime
        /// and DueDate follow the same rule.
        /// </summary>
        public DateTime MessageTime { get; set; }
        public DateTime SendDateTime { get; set; }
        public bool SaveToDrafts { get; set; }
        public string MessageType { get; set; }
        public string Subject { get; set; }
        public string OurRef { get; set; }
        public string YourRef { get; set; }
        public string MessageBody { get; set; }
        public bool Urgent { get; set; }
        /// <summary>
        /// Three states: AddUpdate sends null as NULL, and Read leaves it null when the column is
        /// NULL. EEBAccept works the same way.
        /// </summary>
        public bool? EEBRequired { get; set; }
        public bool Is_EEB { get; set; }
        public string EEBID { get; set; }
        public bool? EEBAccept { get; set; }
        public string EEBRejectCode { get; set; }
        public string EEBRejectReason { get; set; }
        public bool xj { get; set; }
        public string beAMessageID { get; set; }
        public string DeliveryConfirmation { get; set; }
        /// <summary>
        /// Zero means no linked Billing entry: AddUpdate sends NULL for it, and the Mark methods
        /// touch billing only when it is above zero. UpdateBillingID, by contrast, sends the value
        /// as it stands, zero included.
        /// </summary>
        public int BillingID { get; set; }
        /// <summary>
        /// AddUpdate and MarkAsFailed send it as held here and nothing in this class increments it,
        /// so the caller sets it before MarkAsFailed.
        /// </summary>
        public int RetryCount { get; set; }
        public string LockUser { get; set; }
        public DateTime LastUpdatedTime { get; set; }
        public string LastUpdatedUser { get; set; }
        /// <summary>
        /// AddUpdate skips a null list. Read always replaces both lists with new ones, which are
        /// empty when no child rows come back.
        /// </summary>
        public List<beAMessageAttachment> Attachments { get; set; }
        public List<beAMessageRecipient> Recipients { get; set; }
        /// <summary>
        /// Zero is sent to the database as NULL by AddUpdate.
        /// </summary>
        public int OriginalID { get; set; }
        public DateTime DueDate { get; set; }
        /// <summary>
        /// Read takes it only from a 33rd column when the result set has one, so result sets of
        /// just 32 columns still load. AddUpdate leaves its parameter out when this is blank.
        /// </summary>
        public string EEBOriginMessageID { get; set; }

        /// <summary>
        /// Saves the message through uspUpdatebeaMessage, stores the returned key in ID, then saves
        /// each recipient and attachment under that key; it returns true or throws. The children
        /// are saved after the message's connection is closed and outside any transaction, so an
        /// exception from one child leaves the message, and any children saved before it, in place.
        /// </summary>
        public bool AddUpdate(string pConn, string pUserID)
        {
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();
            cmd.CommandType = System.Data.CommandType.StoredProcedure;
            cmd.CommandText = "uspUpdatebeaMessage";
            cmd.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = ID;
            cmd.Parameters.Add("@OutgoingMessage", System.Data.SqlDbType.Bit).Value = OutgoingMessage;
            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = CaseID;
            // Parameter sizes cap what is sent, so a Status longer than 10 characters reaches the
            // procedure as its first 10; the other sized string parameters behave the same.
            cmd.Parameters.Add("@Status", System.Data.SqlDbType.NVarChar, 10).Value = Status;
            cmd.Parameters.Add("@StatusMessage", System.Data.SqlDbType.NVarChar, 500).Value = StatusMessage;
            cmd.Parameters.Add("@SenderID", System.Data.SqlDbType.NVarChar, 100).Value = SenderID;
            // default(DateTime) stands for unset and goes to the database as NULL, since year 1
            // would not fit the SQL datetime range, which starts in 1753.
            if (MessageTime == default(DateTime))
                cmd.Parameters.Add("@MessageTime", System.Data.SqlDbType.DateTime).Value = DBNull.Value;
            else
                cmd.Parameters.Add("@MessageTime", System.Data.SqlDbType.DateTime).Value = MessageTime;
            if (SendDateTime == default(DateTime))
                cmd.Parameters.Add("@SendDateTime", System.Data.SqlDbType.DateTime).Value = DBNull.Value;
            else
                cmd.Parameters.Add("@SendDateTime", System.Data.SqlDbType.DateTime).Value = SendDateTime;
            cmd.Parameters.Add("@SaveToDrafts", System.Data.SqlDbType.Bit).Value = SaveToDrafts;
            cmd.Parameters.Add("@MessageType", System.Data.SqlDbType.NVarChar, 50).Value = MessageType;
            cmd.Parameters.Add("@Subject", System.Data.SqlDbType.NVarChar, 255).Value = Subject;
            cmd.Parameters.Add("@OurRef", System.Data.SqlDbType.NVarChar, 150).Value = OurRef;
            cmd.Parameters.Add("@YourRef", System.Data.SqlDbType.NVarChar, 150).Value = YourRef;
            // Size -1 marks nvarchar(max), so the body is sent without a length cap.
            cmd.Parameters.Add("@MessageBody", System.Data.SqlDbType.NVarChar, -1).Value = MessageBody;
            cmd.Parameters.Add("@Urgent", System.Data.SqlDbType.Bit).Value = Urgent;
            // Null is sent explicitly as DBNull so the stored bit is NULL rather than false.
            if (EEBRequired == null)
                cmd.Parameters.Add("@EEBRequired", System.Data.SqlDbType.Bit).Value = DBNull.Value;
            else
                cmd.Parameters.Add("@EEBRequired", System.Data.SqlDbType.Bit).Value = EEBRequired;
            cmd.Parameters.Add("@Is_EEB", System.Data.SqlDbType.Bit).Value = Is_EEB;
            cmd.Parameters.Add("@EEBID", System.Data.SqlDbType.NVarChar, 100).Value = EEBID;
            if (EEBAccept == null)
                cmd.Parameters.Add("@EEBAccept", System.Data.SqlDbType.Bit).Value = DBNull.Value;
            else
                cmd.Parameters.Add("@EEBAccept", System.Data.SqlDbType.Bit).Value = EEBAccept;
            cmd.Parameters.Add("@EEBRejectCode", System.Data.SqlDbType.NVarChar, 10).Value = EEBRejectCode;
            cmd.Parameters.Add("@EEBRejectReason", System.Data.SqlDbType.NVarChar, 255).Value = EEBRejectReason;
            cmd.Parameters.Add("@xj", System.Data.SqlDbType.Bit).Value = xj;
            cmd.Parameters.Add("@beAMessageID", System.Data.SqlDbType.NVarChar, 20).Value = beAMessageID;
            // Blank or whitespace-only confirmation text is stored as NULL: "  " becomes NULL,
            // while any other text is sent as is.
            if (string.IsNullOrWhiteSpace(DeliveryConfirmation))
                cmd.Parameters.Add("@DeliveryConfirmation", System.Data.SqlDbType.NVarChar, -1).Value = DBNull.Value;
            else
                cmd.Parameters.Add("@DeliveryConfirmation", System.Data.SqlDbType.NVarChar, -1).Value = DeliveryConfirmation;
            // Zero stands for no billing link: BillingID 0 is sent as NULL, while 57 is sent as
            // 57.
            if (BillingID == 0)
                cmd.Parameters.Add("@BillingID", System.Data.SqlDbType.Int).Value = DBNull.Value;
            else
                cmd.Parameters.Add("@BillingID", System.Data.SqlDbType.Int).Value = BillingID;
            cmd.Parameters.Add("@RetryCount", System.Data.SqlDbType.Int).Value = RetryCount;
            cmd.Parameters.Add("@LockUser", System.Data.SqlDbType.NVarChar, 50).Value = LockUser;
            // The object's own UserID field is not sent; the caller's pUserID goes as @UserID
            // instead.
            cmd.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = pUserID;
            // Zero likewise means no original message and is sent as NULL.
            if (OriginalID == 0)
                cmd.Parameters.Add("@OriginalID", System.Data.SqlDbType.Int).Value = DBNull.Value;
            else
                cmd.Parameters.Add("@OriginalID", System.Data.SqlDbType.Int).Value = OriginalID;
            if (DueDate == default(DateTime))
                cmd.Parameters.Add("@DueDate", System.Data.SqlDbType.DateTime).Value = DBNull.Value;
            else
                cmd.Parameters.Add("@Duedate", System.Data.SqlDbType.DateTime).Value = DueDate;
            // A blank value leaves the parameter out of the call altogether instead of sending
            // NULL.
            if (!string.IsNullOrWhiteSpace(EEBOriginMessageID))
                cmd.Parameters.Add("@EEBOriginMessageID", System.Data.SqlDbType.NVarChar, 20).Value = EEBOriginMessageID;
            // The procedure reports the row key back through this output parameter; after
            // execution it is copied into ID.
            SqlParameter OutID = cmd.Parameters.Add("@OutID", System.Data.SqlDbType.Int);
            OutID.Direction = System.Data.ParameterDirection.Output;

            try
            {
                cn.Open();
                cmd.ExecuteNonQuery();
                // Convert.ToInt32 throws if @OutID comes back NULL, so the procedure must always
                // set it. On success, the children below are saved under this key.
                ID = Convert.ToInt32(cmd.Parameters["@OutID"].Value);
            }
            catch (Exception)
            {
                // Rethrows with the original stack; the finally block still closes the connection.
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            // Runs only after the message save succeeded, passing the key from ID so the child
            // rows attach to this message.
            if (Recipients != null)
            {
                foreach (beAMessageRecipient R in Recipients)
                {
                    R.AddUpdate(pConn, ID);
                }
            }
            if (Attachments != null)
            {
                foreach (beAMessageAttachment A in Attachments)
                {
                    A.AddUpdate(pConn, ID);
                }
            }

            return true;
        }

        /// <summary>
        /// Reloads this object from uspGetbeaMessage for the key in ID. The procedure returns three
        /// result sets in fixed order: the message row, its attachments, then its recipients. Each
        /// set is read by column position, so the procedure's select lists must keep these orders.
        /// </summary>
        public void Read(string pConn)
        {
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();
            cmd.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = ID;
            cmd.CommandText = "uspGetbeaMessage";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();
                SqlDataReader r = cmd.ExecuteReader();

                // Every field is reset before reading, so a NULL column, or no row at all, leaves
                // defaults instead of values from an earlier load or edit.
                OutgoingMessage = false;
                CaseID = 0;
                Status = null;
                StatusMessage = null;
                SenderID = null;
                UserID = null;
                MessageTime = default(DateTime);
                SendDateTime = default(DateTime);
                SaveToDrafts = false;
                MessageType = null;
                Subject = null;
                OurRef = null;
                YourRef = null;
                MessageBody = null;
                Urgent = false;
                EEBRequired = null;
                Is_EEB = false;
                EEBID = null;
                EEBAccept = null;
                EEBRejectCode = null;
                EEBRejectReason = null;
                xj = false;
                beAMessageID = null;
                DeliveryConfirmation = null;
                BillingID = 0;
                RetryCount = 0;
                LockUser = null;
                LastUpdatedTime = default(DateTime);
                LastUpdatedUser = null;
                OriginalID = 0;
                DueDate = default(DateTime);
                EEBOriginMessageID = null;

                // If several rows come back, each one overwrites the fields and the last one wins.
                while (r.Read())
                {
                    if (!r.IsDBNull(0)) ID = r.GetInt32(0);
                    if (!r.IsDBNull(1)) OutgoingMessage = r.GetBoolean(1);
                    if (!r.IsDBNull(2)) CaseID = r.GetInt32(2);
                    if (!r.IsDBNull(3)) Status = r.GetString(3);
                    if (!r.IsDBNull(4)) StatusMessage = r.GetString(4);
                    if (!r.IsDBNull(5)) SenderID = r.GetString(5);
                    if (!r.IsDBNull(6)) UserID = r.GetString(6);
                    if (!r.IsDBNull(7)) MessageTime = r.GetDateTime(7);
                    if (!r.IsDBNull(8)) SendDateTime = r.GetDateTime(8);
                    if (!r.IsDBNull(9)) SaveToDrafts = r.GetBoolean(9);
                    if (!r.IsDBNull(10)) MessageType = r.GetString(10);
                    if (!r.IsDBNull(11)) Subject = r.GetString(11);
                    if (!r.IsDBNull(12)) OurRef = r.GetString(12);
                    if (!r.IsDBNull(13)) YourRef = r.GetString(13);
                    if (!r.IsDBNull(14)) MessageBody = r.GetString(14);
                    if (!r.IsDBNull(15)) Urgent = r.GetBoolean(15);
                    if (!r.IsDBNull(16)) EEBRequired = r.GetBoolean(16);
                    if (!r.IsDBNull(17)) Is_EEB = r.GetBoolean(17);
                    if (!r.IsDBNull(18)) EEBID = r.GetString(18);
                    if (!r.IsDBNull(19)) EEBAccept = r.GetBoolean(19);
                    if (!r.IsDBNull(20)) EEBRejectCode = r.GetString(20);
                    if (!r.IsDBNull(21)) EEBRejectReason = r.GetString(21);
                    if (!r.IsDBNull(22)) xj = r.GetBoolean(22);
                    if (!r.IsDBNull(23)) beAMessageID = r.GetString(23);
                    if (!r.IsDBNull(24)) DeliveryConfirmation = r.GetString(24);
                    if (!r.IsDBNull(25)) BillingID = r.GetInt32(25);
                    if (!r.IsDBNull(26)) RetryCount = r.GetInt32(26);
                    if (!r.IsDBNull(27)) LockUser = r.GetString(27);
                    if (!r.IsDBNull(28)) LastUpdatedTime = r.GetDateTime(28);
                    if (!r.IsDBNull(29)) LastUpdatedUser = r.GetString(29);
                    if (!r.IsDBNull(30)) OriginalID = r.GetInt32(30);
                    if (!r.IsDBNull(31)) DueDate = r.GetDateTime(31);
                    // Column 32 is read only when present, so a 32-column result set still loads.
                    if (r.FieldCount > 32 && !r.IsDBNull(32)) EEBOriginMessageID = r.GetString(32);
                }
                // Moves to the second result set, the attachments.
                r.NextResult();

                Attachments = new List<beAMessageAttachment>();
                while (r.Read())
                {
                    beAMessageAttachment a = new beAMessageAttachment();
                    if (!r.IsDBNull(0))
                    {
                        a.ID = r.GetInt32(0);
                    }

                    if (!r.IsDBNull(1))
                    {
                        a.MessageID = r.GetInt32(1);
                    }

                    if (!r.IsDBNull(2))
                    {
                        a.AttachmentType = r.GetString(2);
                    }

                    if (!r.IsDBNull(3))
                    {
                        a.AttachmentFileName = r.GetString(3);
                    }

                    // The full file name column is optional: a four-column attachment set loads
                    // with it left unset.
                    if (r.FieldCount > 4 && !r.IsDBNull(4))
                    {
                        a.AttachmentFullFileName = r.GetString(4);
                    }
                    Attachments.Add(a);
                }
                r.NextResult();

                Recipients = new List<beAMessageRecipient>();
                // Recipient columns are read by position: 0 key, 1 message key, 2 name, 3
                // recipient ID, 4 type.
                while (r.Read())
                {
                    beAMessageRecipient rec = new beAMessageRecipient();
                    if (!r.IsDBNull(0))
                    {
                        rec.ID = r.GetInt32(0);
                    }

                    if (!r.IsDBNull(1))
                    {
                        rec.MessageID = r.GetInt32(1);
                    }

                    if (!r.IsDBNull(2))
                    {
                        rec.RecipientName = r.GetString(2);
                    }

                    if (!r.IsDBNull(3))
                    {
                        rec.RecipientID = r.GetString(3);
                    }

                    if (!r.IsDBNull(4))
                    {
                        rec.RecipientType = r.GetString(4);
                    }

                    Recipients.Add(rec);
                }

                r.Close();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }
        }

        /// <summary>
        /// Returns every message the procedure lists for a status, each with its attachments and
        /// recipients. It uses no state of the instance it is called on, so a new, empty instance
        /// serves. Child lists are fetched with two further ReadByMessageID calls per message, so
        /// 10 messages mean 20 such calls after the first query.
        /// </summary>
        public List<beaMessage> ReadByStatus(string pConn, string pStatus, string pUserID)
        {
            List<beaMessage> objs = new List<beaMessage>();

            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();
            cmd.Parameters.Add("@Status", System.Data.SqlDbType.NVarChar, 10).Value = pStatus;
            // A blank or whitespace-only user ID is sent as NULL rather than as an empty string.
            if (string.IsNullOrWhiteSpace(pUserID))
                cmd.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = DBNull.Value;
            else
                cmd.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = pUserID;
            cmd.CommandText = "uspGetbeaMessageByStatus";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();
                SqlDataReader r = cmd.ExecuteReader();

                while (r.Read())
                {
                    // Column positions match those used in Read, including the optional column 32.
                    beaMessage obj = new beaMessage();
                    if (!r.IsDBNull(0)) obj.ID = r.GetInt32(0);
                    if (!r.IsDBNull(1)) obj.OutgoingMessage = r.GetBoolean(1);
                    if (!r.IsDBNull(2)) obj.CaseID = r.GetInt32(2);
                    if (!r.IsDBNull(3)) obj.Status = r.GetString(3);
                    if (!r.IsDBNull(4)) obj.StatusMessage = r.GetString(4);
                    if (!r.IsDBNull(5)) obj.SenderID = r.GetString(5);
                    if (!r.IsDBNull(6)) obj.UserID = r.GetString(6);
                    if (!r.IsDBNull(7)) obj.MessageTime = r.GetDateTime(7);
                    if (!r.IsDBNull(8)) obj.SendDateTime = r.GetDateTime(8);
                    if (!r.IsDBNull(9)) obj.SaveToDrafts = r.GetBoolean(9);
                    if (!r.IsDBNull(10)) obj.MessageType = r.GetString(10);
                    if (!r.IsDBNull(11)) obj.Subject = r.GetString(11);
                    if (!r.IsDBNull(12)) obj.OurRef = r.GetString(12);
                    if (!r.IsDBNull(13)) obj.YourRef = r.GetString(13);
                    if (!r.IsDBNull(14)) obj.MessageBody = r.GetString(14);
                    if (!r.IsDBNull(15)) obj.Urgent = r.GetBoolean(15);
                    if (!r.IsDBNull(16)) obj.EEBRequired = r.GetBoolean(16);
                    if (!r.IsDBNull(17)) obj.Is_EEB = r.GetBoolean(17);
                    if (!r.IsDBNull(18)) obj.EEBID = r.GetString(18);
                    if (!r.IsDBNull(19)) obj.EEBAccept = r.GetBoolean(19);
                    if (!r.IsDBNull(20)) obj.EEBRejectCode = r.GetString(20);
                    if (!r.IsDBNull(21)) obj.EEBRejectReason = r.GetString(21);
                    if (!r.IsDBNull(22)) obj.xj = r.GetBoolean(22);
                    if (!r.IsDBNull(23)) obj.beAMessageID = r.GetString(23);
                    if (!r.IsDBNull(24)) obj.DeliveryConfirmation = r.GetString(24);
                    if (!r.IsDBNull(25)) obj.BillingID = r.GetInt32(25);
                    if (!r.IsDBNull(26)) obj.RetryCount = r.GetInt32(26);
                    if (!r.IsDBNull(27)) obj.LockUser = r.GetString(27);
                    if (!r.IsDBNull(28)) obj.LastUpdatedTime = r.GetDateTime(28);
                    if (!r.IsDBNull(29)) obj.LastUpdatedUser = r.GetString(29);
                    if (!r.IsDBNull(30)) obj.OriginalID = r.GetInt32(30);
                    if (!r.IsDBNull(31)) obj.DueDate = r.GetDateTime(31);
                    if (r.FieldCount > 32 && !r.IsDBNull(32)) obj.EEBOriginMessageID = r.GetString(32);

                    objs.Add(obj);
                }

                r.Close();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            // Runs after the reader and connection are closed, since each child load is a separate
            // call that takes only the connection string.
            foreach (beaMessage M in objs)
            {
                beAMessageAttachment a = new beAMessageAttachment();
                M.Attachments = a.ReadByMessageID(pConn, M.ID);

                beAMessageRecipient r = new beAMessageRecipient();
                M.Recipients = r.ReadByMessageID(pConn, M.ID);
            }

            return objs;
        }

        /// <summary>
        /// Deletes the row whose key is in ID through uspDeletebeaMessage. It returns true whenever
        /// the call completes and throws otherwise, so the result says nothing about whether a row
        /// existed.
        /// </summary>
        public bool Delete(string pConn)
        {
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();
            cmd.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = ID;
            cmd.CommandText = "uspDeletebeaMessage";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }
            return true;
        }

        /// <summary>
        /// Records the send through uspMarkbeaMessageAsSent with the message ID given in
        /// pbeAMessageID, then moves the billing narrative tag to [CONFIRMING]. The instance's
        /// beAMessageID property is not updated by this call.
        /// </summary>
        public bool MarkAsSending(string pConn, string pUserID, string pbeAMessageID, int pMinutesPerUnit)
        {
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();
            cmd.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = ID;
            cmd.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = pUserID;
            cmd.Parameters.Add("@beAMessageID", System.Data.SqlDbType.NVarChar, 20).Value = pbeAMessageID;
            cmd.CommandText = "uspMarkbeaMessageAsSent";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            // Billing is touched only for a linked entry and only after the status call has
            // succeeded; the entry is read from the database so the narrative edited is the stored
            // one.
            if (BillingID > 0)
            {
                Billing B = new Billing();
                B.ID = BillingID;
                B.Read(pConn, pUserID);
                // Replacement matches each tag with its trailing space and is case-sensitive: "[IN
                // OUTBOX] Letter to court" becomes "[CONFIRMING] Letter to court", while "[IN
                // OUTBOX]Letter" stays as is. Narrative must be non-null after Read, since Replace
                // is called on it.
                B.Narrative = B.Narrative.Replace("[IN OUTBOX] ", "[CONFIRMING] ").Replace("[SEND FAILED] ", "[CONFIRMING] ");
                // pMinutesPerUnit is passed through to the billing save; the other arguments are
                // the same fixed values in every Mark method.
                B.AddUpdate(pConn, pUserID, null, 0, 0, pMinutesPerUnit, null, null, null, false);
            }

            return true;
        }

        /// <summary>
        /// Stores DeliveryConfirmation as held in the property, so set it before calling; unlike
        /// AddUpdate, this method does not turn blank text into NULL.
        /// </summary>
        public bool MarkAsConfirmed(string pConn, string pUserID, int pMinutesPerUnit)
        {
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();
            cmd.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = ID;
            cmd.Parameters.Add("@DeliveryConfirmation", System.Data.SqlDbType.NVarChar, -1).Value = DeliveryConfirmation;
            cmd.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = pUserID;
            cmd.CommandText = "uspMarkbeaMessageAsConfirmed";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            if (BillingID > 0)
            {
                Billing B = new Billing();
                B.ID = BillingID;
                B.Read(pConn, pUserID);
                // The narrative is changed and saved only when the entry belongs to a case:
                // "[CONFIRMING] Letter to court" becomes "Letter to court", while with CaseID 0
                // the tag stays.
                if (B.CaseID > 0)
                {
                    B.Narrative = B.Narrative.Replace("[CONFIRMING] ", "");
                    B.AddUpdate(pConn, pUserID, null, 0, 0, pMinutesPerUnit, null, null, null, false);
                }
            }

            return true;
        }

        /// <summary>
        /// Sends StatusMessage and RetryCount from the properties, so the caller sets both before
        /// calling.
        /// </summary>
        public bool MarkAsFailed(string pConn, string pUserID, int pMinutesPerUnit)
        {
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();
            cmd.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = ID;
            cmd.Parameters.Add("@StatusMessage", System.Data.SqlDbType.NVarChar, 500).Value = StatusMessage;
            cmd.Parameters.Add("@RetryCount", System.Data.SqlDbType.Int).Value = RetryCount;
            cmd.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = pUserID;
            cmd.CommandText = "uspMarkbeaMessageAsFailed";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            if (BillingID > 0)
            {
                Billing B = new Billing();
                B.ID = BillingID;
                B.Read(pConn, pUserID);
                // Only the [IN OUTBOX] tag is swapped; a narrative already showing [CONFIRMING] or
                // [SEND FAILED] keeps its tag.
                B.Narrative = B.Narrative.Replace("[IN OUTBOX] ", "[SEND FAILED] ");
                B.AddUpdate(pConn, pUserID, null, 0, 0, pMinutesPerUnit, null, null, null, false);
            }

            return true;
        }

        /// <summary>
        /// Sets any given status and status message through uspMarkbeaMessageStatus, then adjusts
        /// the billing narrative for two of those statuses.
        /// </summary>
        public bool MarkAsStatus(string pConn, string pStatus, string pStatusMessage, string pUserID, int pMinutesPerUnit)
        {
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();
            cmd.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = ID;
            cmd.Parameters.Add("@Status", System.Data.SqlDbType.NVarChar, 10).Value = pStatus;
            cmd.Parameters.Add("@StatusMessage", System.Data.SqlDbType.NVarChar, 500).Value = pStatusMessage;
            cmd.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = pUserID;
            cmd.CommandText = "uspMarkbeaMessageStatus";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            if (BillingID > 0)
            {
                Billing B = new Billing();
                B.ID = BillingID;
                B.Read(pConn, pUserID);
                // The comparison is exact and case-sensitive. "Cancelled" turns an outbox tag into
                // [SEND CANCELLED] and an approval tag into [MESSAGE REJECTED]. "Outbox" turns
                // [AWAITING APPROVAL] into [IN OUTBOX]. Any other status, including "cancelled",
                // leaves the narrative as is.
                if (pStatus == "Cancelled")
                    B.Narrative = B.Narrative.Replace("[IN OUTBOX] ", "[SEND CANCELLED] ").Replace("[AWAITING APPROVAL] ", "[MESSAGE REJECTED] ");
                else if (pStatus == "Outbox")
                    B.Narrative = B.Narrative.Replace("[AWAITING APPROVAL] ", "[IN OUTBOX] ");
                // The billing entry is saved for every status, even when its narrative did not
                // change.
                B.AddUpdate(pConn, pUserID, null, 0, 0, pMinutesPerUnit, null, null, null, false);
            }

            return true;
        }

        /// <summary>
        /// Writes only the billing link for this message; unlike AddUpdate, it sends a BillingID of
        /// 0 as 0 rather than as NULL.
        /// </summary>
        public bool UpdateBillingID(string pConn, string pUserID)
        {
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();
            cmd.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = ID;
            cmd.Parameters.Add("@BillingID", System.Data.SqlDbType.Int).Value = BillingID;
            cmd.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = pUserID;
            cmd.CommandText = "uspUpdatebeaMessageWithBillingID";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            return true;
        }

        public int TryLock(string pConn, string pUserID)
        {
            int intRetVal = -1;

            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            cmd.CommandText = "uspLockbeaMessage";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;
            cmd.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = ID;
            // No size is given for @UserID, so ADO.NET sizes it from the value passed.
            cmd.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar).Value = pUserID;
            SqlParameter LockUserOut = cmd.Parameters.Add("@LockUser", System.Data.SqlDbType.NVarChar, 50);
            LockUserOut.Direction = System.Data.ParameterDirection.Output;
            SqlParameter StatusOut = cmd.Parameters.Add("@Status", System.Data.SqlDbType.NVarChar, 10);
            StatusOut.Direction = System.Data.ParameterDirection.Output;
            SqlParameter ReturnValue = cmd.Parameters.Add("@ReturnValue", System.Data.SqlDbType.Int);
            ReturnValue.Direction = System.Data.ParameterDirection.Output;

            try
            {
                cn.Open();
                cmd.ExecuteNonQuery();
                // Convert.ToString turns a NULL output into an empty string, not null, so callers
                // see "" when no lock holder is reported. A NULL @ReturnValue would make
                // Convert.ToInt32 throw.
                LockUser = Convert.ToString(cmd.Parameters["@LockUser"].Value);
                Status = Convert.ToString(cmd.Parameters["@Status"].Value); ;
                intRetVal = Convert.ToInt32(cmd.Parameters["@ReturnValue"].Value);
            }
            catch
            {
                intRetVal = -1;
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cn = null;
                cmd = null;
            }

            return intRetVal;
        }

        /// <summary>
        /// Clears the lock through uspUnlockbeAMessage and returns the row count ExecuteNonQuery
        /// reports, which is -1 if the procedure suppresses row counts. LockUser on this object is
        /// not cleared.
        /// </summary>
        public int UnLock(string pConn)
        {
            int intRetVal = -1;

            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            cmd.CommandText = "uspUnlockbeAMessage";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;
            cmd.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = ID;

            try
            {
                cn.Open();
                intRetVal = cmd.ExecuteNonQuery();
            }
            catch
            {
                intRetVal = -1;
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            return intRetVal;
        }
    }
}
