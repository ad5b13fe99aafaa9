/*
 * Holds a calendar resource record and saves it with one stored procedure. Update sends a NULL key
 * for a new record, one with UniqueID 0, or the existing key otherwise. It then reads the key back
 * from @OutUniqueID, stores it on the object and returns it. Color and Image are not part of what
 * Update sends.
 */
using System;
using System.Data.SqlClient;

namespace SOLMELIN
{
    public class Resource
    {
        public int UniqueID { get; set; }
        public string ResourceID { get; set; }
        public string ResourceName { get; set; }
        public string Color { get; set; }
        public string Image { get; set; }
        public string ResourceID2 { get; set; }
        public string ResourceType { get; set; }

        public int Update(string pConn)
        {
            var connection = new System.Data.SqlClient.SqlConnection(pConn);
            var command = connection.CreateCommand();

            command.CommandText = "uspUpdateResource";
            command.CommandType = System.Data.CommandType.StoredProcedure;

            // A UniqueID of 0 marks a new record and goes out as NULL.
            if (UniqueID == 0)
                command.Parameters.Add("@UniqueID", System.Data.SqlDbType.Int).Value = System.DBNull.Value;
            else
                command.Parameters.Add("@UniqueID", System.Data.SqlDbType.Int).Value = UniqueID;

            // A size of -1 maps the parameter to nvarchar(max), so ResourceID has no length limit
            // here.
            command.Parameters.Add("@ResourceID", System.Data.SqlDbType.NVarChar, -1).Value = ResourceID;
            command.Parameters.Add("@ResourceName", System.Data.SqlDbType.NVarChar, 50).Value = ResourceName;
            command.Parameters.Add("@ResourceID2", System.Data.SqlDbType.NVarChar, 1024).Value = ResourceID2;
            command.Parameters.Add("@ResourceType", System.Data.SqlDbType.NVarChar, 10).Value = ResourceType;

            var outputId = command.Parameters.Add("@OutUniqueID", System.Data.SqlDbType.Int);
            outputId.Direction = System.Data.ParameterDirection.Output;

            try
            {
                connection.Open();

                command.ExecuteNonQuery();

                // Convert.ToInt32 throws if the output comes back NULL.
                UniqueID = Convert.ToInt32(command.Parameters["@OutUniqueID"].Value);

                // A key of 0 after the call counts as a failed add and is thrown. The finally
                // block still closes the connection, and UniqueID stays 0.
                if (UniqueID == 0)
                    throw new Exception("Unable to add Calendar Resource record ");
            }
            catch
            {
                throw;
            }
            finally
            {
                connection.Close();
                connection.Dispose();
                connection = null;
                command.Dispose();
                command = null;
            }

            return UniqueID;
        }
    }
}
