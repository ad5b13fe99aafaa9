/*
 * Describes one custom date setup: its case type and subtype, task-list and calendar flags,
 * auto-create rule, team, sequence and audit fields. It can also ask the database to remove the
 * empty tasks linked to it. The delete runs a stored procedure keyed only by ID, so ID must be
 * set, for example from a loaded record, before the call.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace SOLMELIN
{
    public class CustomDates
    {
        public int ID { get; set; }
        public string Type { get; set; }
        public string CaseType { get; set; }
        public string CaseSubType { get; set; }
        public string Description { get; set; }
        public bool AddToTaskList { get; set; }
        public bool AddToCalendar { get; set; }
        public int AutoCreateAfterDateID { get; set; }
        public int AutoCreateDays { get; set; }
        public DateTime LastUpdatedTime { get; set; }
        public string LastUpdatedUser { get; set; }
        public string SharedCalendars { get; set; }
        public int TaskTeamID { get; set; }
        public int Sequence { get; set; }

        /// <summary>
        /// Opens its own connection from pConn for this single call. Any connection or SQL error is
        /// rethrown to the caller after the finally block has closed and disposed the connection
        /// and command.
        /// </summary>
        public void DeleteEmptyCustomDateTasks(string pConn)
        {
            SqlConnection MyConnection = new SqlConnection(pConn);
            SqlCommand MyCommand = MyConnection.CreateCommand();
            MyCommand.CommandType = System.Data.CommandType.StoredProcedure;

            MyCommand.Parameters.Add("@CustomDateID", SqlDbType.Int).Value = this.ID;

            MyCommand.CommandText = "uspDeleteEmptyCustomDateTasks";

            try
            {
                MyConnection.Open();
                MyCommand.ExecuteNonQuery();
            }
            catch
            {
                throw;
            }
            finally
            {
                MyConnection.Close();
                MyConnection.Dispose();
                MyConnection = null;
                MyCommand.Dispose();
                MyCommand = null;
            }
        }
    }
}
