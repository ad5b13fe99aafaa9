/*
 * Represents one recipient of a message, with a name, an identifier and a type, and saves and
 * loads it through stored procedures on a fresh connection per call. AddUpdate sends the current
 * ID and takes back the ID the procedure returns, Read refreshes one object by ID, ReadByMessageID
 * returns new objects for all recipients of a message, and Delete removes the current row. Any
 * exception is rethrown after the connection and command are disposed.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.Text;

namespace SOLMELIN
{
	public class beAMessageRecipient
	{
		public int ID { get; set; }
		public int MessageID { get; set; }
		public string RecipientName { get; set; }
		public string RecipientID { get; set; }
		public string RecipientType { get; set; }

		public bool AddUpdate(string pConn, int pMessageID)
		{
			SqlConnection Conn = new SqlConnection(pConn);
			SqlCommand theSelectCommand = Conn.CreateCommand();
			theSelectCommand.CommandType = CommandType.StoredProcedure;
			theSelectCommand.CommandText = "uspUpdatebeAMessageRecipient";
			theSelectCommand.Parameters.Add("@ID", SqlDbType.Int).Value = ID;
			theSelectCommand.Parameters.Add("@MessageID", SqlDbType.Int).Value = pMessageID;
			theSelectCommand.Parameters.Add("@RecipientName", SqlDbType.NVarChar, 255).Value = RecipientName;
			theSelectCommand.Parameters.Add("@RecipientID", SqlDbType.NVarChar, 100).Value = RecipientID;
			theSelectCommand.Parameters.Add("@RecipientType", SqlDbType.NVarChar, 50).Value = RecipientType;
			SqlParameter p1 = theSelectCommand.Parameters.Add("@OutID", SqlDbType.Int);
			p1.Direction = ParameterDirection.Output;
			try
			{
				Conn.Open();
				theSelectCommand.ExecuteNonQuery();
				// Adopting the output ID means later Read or Delete calls target the row just
				// written.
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
		/// Fetches the row for the current ID. MessageID and the text fields are cleared first, so
		/// a NULL column or an absent row yields 0 or null instead of leftover values, while ID
		/// changes only if column 0 is non-NULL.
		/// </summary>
		public void Read(string pConn)
		{
			SqlConnection Conn = new SqlConnection(pConn);
			SqlCommand theSelectCommand = Conn.CreateCommand();
			theSelectCommand.Parameters.Add("@ID", SqlDbType.Int).Value = ID;
			theSelectCommand.CommandText = "uspGetbeAMessageRecipient";
			theSelectCommand.CommandType = CommandType.StoredProcedure;

			try
			{
				Conn.Open();
				SqlDataReader Reader = theSelectCommand.ExecuteReader();

				// Blank the fields before setting them
				this.MessageID = 0;
				this.RecipientName = null;
				this.RecipientID = null;
				this.RecipientType = null;
				
				while (Reader.Read())
				{
					if (!Reader.IsDBNull(0)) 
						ID = Reader.GetInt32(0);
					if (!Reader.IsDBNull(1)) 
						MessageID = Reader.GetInt32(1);
					if (!Reader.IsDBNull(2)) 
						RecipientName = Reader.GetString(2);
					if (!Reader.IsDBNull(3)) 
						RecipientID = Reader.GetString(3);
					if (!Reader.IsDBNull(4)) 
						RecipientType = Reader.GetString(4);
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
		/// Ignores the calling instance's properties and creates a fresh beAMessageRecipient per
		/// row, turning NULL columns into 0 or null. The list is empty when no recipients match the
		/// message.
		/// </summary>
		public List<beAMessageRecipient> ReadByMessageID(string pConn, int pMessageID)
		{
			List<beAMessageRecipient> retval = new List<beAMessageRecipient>();
			SqlConnection Conn = new SqlConnection(pConn);
			SqlCommand theSelectCommand = Conn.CreateCommand();
			theSelectCommand.Parameters.Add("@MessageID", SqlDbType.Int).Value = pMessageID;
			theSelectCommand.CommandText = "uspGetbeaMessageRecipientForMessage";
			theSelectCommand.CommandType = CommandType.StoredProcedure;
			try
			{
				Conn.Open();
				SqlDataReader Reader = theSelectCommand.ExecuteReader();
				while (Reader.Read())
				{
					beAMessageRecipient amr = new beAMessageRecipient();
					if (Reader.IsDBNull(0)) 
						amr.ID = 0; 
					else
						amr.ID = Reader.GetInt32(0);
					if (Reader.IsDBNull(1)) 
						amr.MessageID = 0; 
					else
						amr.MessageID = Reader.GetInt32(1);
					if (Reader.IsDBNull(2)) 
						amr.RecipientName = null; 
					else
						amr.RecipientName = Reader.GetString(2);
					if (Reader.IsDBNull(3)) 
						amr.RecipientID = null; 
					else
						amr.RecipientID = Reader.GetString(3);
					if (Reader.IsDBNull(4)) 
						amr.RecipientType = null; 
					else
						amr.RecipientType = Reader.GetString(4);
					retval.Add(amr);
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
		/// Removes the row with the current ID and reports true when the command finishes; the
		/// object itself is not cleared.
		/// </summary>
		public bool Delete(string pConn)
		{
			SqlConnection Conn = new SqlConnection(pConn);
			SqlCommand theSelectCommand = Conn.CreateCommand();
			theSelectCommand.Parameters.Add("@ID", SqlDbType.Int).Value = ID;
			theSelectCommand.CommandText = "uspDeletebeAMessageRecipient";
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
