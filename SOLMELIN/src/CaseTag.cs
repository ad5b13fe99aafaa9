/*
 * Represents one tag attached to a case and saves, lists and deletes tags through stored
 * procedures. Each method opens its own SqlConnection and closes and disposes it, and the command,
 * in a finally block. Any exception is passed on to the caller. AddUpdate writes the identifier
 * returned by the database back into ID, so a tag that has just been saved can be deleted through
 * the same instance. Read does not touch the instance it is called on and returns new CaseTag
 * objects.
 */
using System;
using System.Collections.Generic;
using System.Text;
using System.Data.SqlClient;
using System.Data;

namespace SOLMELIN
{

    /// <summary>
    /// CaseTag class.
    /// </summary>
    /// <remarks>Case tags are held in a separate table to reduce the possibility of contention</remarks>
    public class CaseTag
    {
        public int ID { get; set; }
        public string Tag { get; set; }

        /// <summary>
        /// Change markers for callers to use; none of the methods in this class reads or sets them.
        /// </summary>
        public bool Updated { get; set; }
        public bool Deleted { get; set; }

        /// <summary>
        /// Sends the current ID, the case and the tag text, then replaces ID with the output value.
        /// It returns true whenever no exception is thrown, so the result never signals a failure.
        /// </summary>
        public bool AddUpdate(string pConn, int pCaseID, string pUserID)
        {

            SqlConnection db = new SqlConnection(pConn);
            SqlCommand com = db.CreateCommand();
            com.CommandType = CommandType.StoredProcedure;
            com.CommandText = "uspUpdateCaseTag";
            com.Parameters.Add("@ID", SqlDbType.Int).Value = ID;
            com.Parameters.Add("@CaseID", SqlDbType.Int).Value = pCaseID;
            com.Parameters.Add("@Tag", SqlDbType.NVarChar, 50).Value = Tag;


            // Read back after execution. If the procedure leaves it NULL, Convert.ToInt32 on
            // DBNull throws, even though the command has already run.
            SqlParameter OutID = com.Parameters.Add("@OutID", SqlDbType.Int);
            OutID.Direction = ParameterDirection.Output;

            try
            {
                db.Open();
                com.ExecuteNonQuery();
                ID = Convert.ToInt32(com.Parameters["@OutID"].Value);
            }
            catch (Exception)
            {
              
                throw;
            }
            finally
            {
                // Runs whether or not the call threw, so the connection is always released.
                db.Close();
                db.Dispose();
                db = null;
                com.Dispose();
                com = null;
            }

            return true;
        }

        /// <summary>
        /// Column 0 of each row becomes ID and column 1 becomes Tag. A NULL column leaves that
        /// field at its default, 0 or null. A case with no tags gives an empty list, not null.
        /// </summary>
        public List<CaseTag> Read(string pConn, int pCaseID, string pUserID)
        {

            List<CaseTag> tags = new List<CaseTag>();

            SqlConnection db = new SqlConnection(pConn);

            SqlCommand com = db.CreateCommand();
            com.Parameters.Add("@CaseID", SqlDbType.Int).Value = pCaseID;
            com.CommandText = "uspGetCaseTags";
            com.CommandType = CommandType.StoredProcedure;

            try
            {
                db.Open();
                SqlDataReader myReader = com.ExecuteReader();
                CaseTag newTag;

                while (myReader.Read())
                {
                    newTag = new CaseTag();
                    if (!myReader.IsDBNull(0)) newTag.ID = myReader.GetInt32(0);
                    if (!myReader.IsDBNull(1)) newTag.Tag = myReader.GetString(1);
                    tags.Add(newTag);
                }

                // The reader is closed before the finally block closes the connection that the
                // reader is using.
                myReader.Close();
            }
            catch (Exception)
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

            return tags;
        }

        /// <summary>
        /// Deletes by the current ID exactly as it is, including 0. It returns true unless an
        /// exception is thrown.
        /// </summary>
        public bool Delete(string pConn)
        {

            SqlConnection db = new SqlConnection(pConn);

            SqlCommand com = db.CreateCommand();
            com.Parameters.Add("@ID", SqlDbType.Int).Value = ID;
            com.CommandText = "uspDeleteCaseTag";
            com.CommandType = CommandType.StoredProcedure;

            try
            {
                db.Open();
                com.ExecuteNonQuery();
            }
            catch (Exception)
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

            return true;
        }

    }
}
