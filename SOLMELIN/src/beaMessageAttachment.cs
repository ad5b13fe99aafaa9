/*
 * Represents one attachment row tied to a message ID, reading and writing it through stored
 * procedures and opening and closing a connection for each call. AddUpdate always sends the
 * current ID and replaces it with the ID the procedure returns. Read refreshes a single object by
 * ID, ReadByMessageID builds a new list of attachments for a message, and Delete removes the row
 * for the current ID. Database exceptions are rethrown to the caller after the connection and
 * command are disposed.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.Text;

namespace SOLMELIN
{
	public class beAMessageAttachment
	{
		public int ID { get; set; }
		public int MessageID { get; set; }
		public string AttachmentType { get; set; }
		public string AttachmentFileName { get; set; }
		public string AttachmentFullFileName { get; set; }

		public bool AddUpdate(string pConn, int pMessageID)
		{
			SqlConnection Conn = new SqlConnection(pConn);
			SqlCommand theSelectCommand = Conn.CreateCommand();
			theSelectCommand.CommandType = CommandType.StoredProcedure;
			theSelectCommand.CommandText = "uspUpdatebeAMessageAttachment";
			theSelectCommand.Parameters.Add("@ID", SqlDbType.Int).Value = ID;
			theSelectCommand.Parameters.Add("@MessageID", SqlDbType.Int).Value = pMessageID;
			theSelectCommand.Parameters.Add("@AttachmentType", SqlDbType.NVarChar, 50).Value = AttachmentType;
			theSelectCommand.Parameters.Add("@AttachmentFileName", SqlDbType.NVarChar, 250).Value = AttachmentFileName;
			theSelectCommand.Parameters.Add("@AttachmentFullFileName", SqlDbType.NVarChar, 1024).Value = AttachmentFullFileName;
			SqlParameter p1 = theSelectCommand.Parameters.Add("@OutID", SqlDbType.Int);
			p1.Direction = ParameterDirection.Output;
			try
			{
				Conn.Open();
				theSelectCommand.ExecuteNonQuery();
				// Taking ID from the procedure's output lets the object be read or deleted by ID
				// afterwards.
				ID = Convert.ToInt32(theSelectCommand.Parameters["@OutID"].Value);
			}
			catch (System.Exception)
			{
				throw;
			}
			finally
			{
				Conn.Close();
				Conn.Dispose();
				Conn = null;
				theSelectCommand.Dispose();
				theSelectCommand = null;
			}

			return true;
		}

		/// <summary>
		/// Loads the row for the current ID. Fields other than ID are blanked before reading, so
		/// NULL columns or a missing row leave them empty (0 or null) rather than holding stale
		/// values. ID keeps its value unless column 0 returns one.
		/// </summary>
		public void Read(string pConn)
		{
			SqlConnection Conn = new SqlConnection(pConn);
			SqlCommand theSelectCommand = Conn.CreateCommand();
			theSelectCommand.Parameters.Add("@ID", SqlDbType.Int).Value = ID;
			theSelectCommand.CommandText = "uspGetbeAMessageAttachment";
			theSelectCommand.CommandType = CommandType.StoredProcedure;

			try
			{
				Conn.Open();
				SqlDataReader Reader = theSelectCommand.ExecuteReader();

				// Blank the fields before setting them
				this.MessageID = 0;
				this.AttachmentType = null;
				this.AttachmentFileName = null;
				this.AttachmentFullFileName = null;
				
				while (Reader.Read())
				{
					if (!Reader.IsDBNull(0)) 
						ID = Reader.GetInt32(0);
					if (!Reader.IsDBNull(1)) 
						MessageID = Reader.GetInt32(1);
					if (!Reader.IsDBNull(2)) 
						AttachmentType = Reader.GetString(2);
					if (!Reader.IsDBNull(3)) 
						AttachmentFileName = Reader.GetString(3);
					if (!Reader.IsDBNull(4)) 
						AttachmentFullFileName = Reader.GetString(4);
				}
				Reader.Close();

			}
			catch (System.Exception)
			{
				throw;
			}
			finally
			{
				Conn.Close();
				Conn.Dispose();
				Conn = null;
				theSelectCommand.Dispose();
				theSelectCommand = null;
			}
		}

		/// <summary>
		/// Uses no state of the instance it is called on: each row becomes a new
		/// beAMessageAttachment, with NULL columns mapped to 0 or null. Returns an empty list when
		/// the message has no attachments.
		/// </summary>
		public List<beAMessageAttachment> ReadByMessageID(string pConn, int pMessageID)
		{
			List<beAMessageAttachment> retval = new List<beAMessageAttachment>();
			SqlConnection Conn = new SqlConnection(pConn);
			SqlCommand theSelectCommand = Conn.CreateCommand();
			theSelectCommand.Parameters.Add("@MessageID", SqlDbType.Int).Value = pMessageID;
			theSelectCommand.CommandText = "uspGetbeaMessageAttachmentForMessage";
			theSelectCommand.CommandType = CommandType.StoredProcedure;
			try
			{
				Conn.Open();
				SqlDataReader Reader = theSelectCommand.ExecuteReader();
				while (Reader.Read())
				{
					beAMessageAttachment ama = new beAMessageAttachment();
					if (Reader.IsDBNull(0)) 
						ama.ID = 0; 
					else
						ama.ID = Reader.GetInt32(0);
					if (Reader.IsDBNull(1)) 
						ama.MessageID = 0; 
					else
						ama.MessageID = Reader.GetInt32(1);
					if (Reader.IsDBNull(2)) 
						ama.AttachmentType = null; 
					else
						ama.AttachmentType = Reader.GetString(2);
					if (Reader.IsDBNull(3)) 
						ama.AttachmentFileName = null; 
					else
						ama.AttachmentFileName = Reader.GetString(3);
					if (Reader.IsDBNull(4)) 
						ama.AttachmentFullFileName = null; 
					else
						ama.AttachmentFullFileName = Reader.GetString(4);
					retval.Add(ama);
				}
				Reader.Close();

			}
			catch (System.Exception)
			{
				throw;
			}
			finally
			{
				Conn.Close();
				Conn.Dispose();
				Conn = null;
				theSelectCommand.Dispose();
				theSelectCommand = null;
			}
			return retval;
		}

		/// <summary>
		/// Deletes by the current ID and returns true once the command completes. Errors surface as
		/// exceptions, and the object's properties are left unchanged.
		/// </summary>
		public bool Delete(string pConn)
		{
			SqlConnection Conn = new SqlConnection(pConn);
			SqlCommand theSelectCommand = Conn.CreateCommand();
			theSelectCommand.Parameters.Add("@ID", SqlDbType.Int).Value = ID;
			theSelectCommand.CommandText = "uspDeletebeAMessageAttachment";
			theSelectCommand.CommandType = CommandType.StoredProcedure;
			try
			{
				Conn.Open();
				theSelectCommand.ExecuteNonQuery();
			}
			catch (System.Exception)
			{
				throw;
			}
			finally
			{
				Conn.Close();
				Conn.Dispose();
				Conn = null;
				theSelectCommand.Dispose();
				theSelectCommand = null;
			}

			return true;
		}

	}
}
