/*
 * Moves one task record between these properties and SQL Server through stored procedures, using
 * the connection string passed to each call. Each database method opens its own SqlConnection,
 * runs one procedure, and releases the connection and command in a finally block; exceptions are
 * rethrown to the caller. Read fills the properties from the row matching ID. AddTask and
 * UpdateTask share PopulateParameters, which sends unset values as DBNull: MinValue dates, zero
 * ids and blank strings. It also works out the overdue flag and a default reminder date.
 * Initialise sets every property to the unset value that these checks look for.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace SOLMELIN
{
    /// <summary>
    /// Holds one task row; the char properties carry one-character codes, and '\0' from new char()
    /// is the unset value.
    /// </summary>
    public class Task
    {
        /*
         * Description:	Encapsulate the task table
         */

        public int ID { get; set; }
        /// <summary>
        /// Read fills Status, Type and Priority with Convert.ToChar on a string column, which
        /// throws a FormatException unless the string is exactly one character long.
        /// </summary>
        public char Status { get; set; }
        public char Type { get; set; }
        public string UserID { get; set; }
        public int CaseID { get; set; }
        public string TaskDetails { get; set; }
        public char Priority { get; set; }
        /// <summary>
        /// DateTime.MinValue marks a date as absent; PopulateParameters sends DBNull for it and
        /// Read leaves it in place when the column is null.
        /// </summary>
        public DateTime StartDate { get; set; }
        public DateTime DueDate { get; set; }
        public DateTime CompletedDate { get; set; }
        public string CompletedUserID { get; set; }
        /// <summary>
        /// When saving, the overdue value sent is worked out from DueDate in PopulateParameters
        /// rather than taken from this property; Read recomputes it on every row.
        /// </summary>
        public bool Overdue { get; set; }
        public bool AutoReminder { get; set; }
        public DateTime ReminderDate { get; set; }
        /// <summary>
        /// Filled only by Read, by joining two name columns; it is never sent back on save.
        /// </summary>
        public string ClientName { get; set; }
        public bool ExpireOnOpen { get; set; }
        public bool Deleted { get; set; }
        public DateTime DeletedTime { get; set; }
        public string DeletedUserID { get; set; }
        public int AppointmentID { get; set; }
        public int CustomDateID { get; set; }
        public string SharedCalendars { get; set; }
        public string AppointmentNotes { get; set; }
        public DateTime AddedTime { get; set; }
        public string AddedUserID { get; set; }
        public int TeamID { get; set; }

        /// <summary>
        /// Sets each property to the unset value (0, '\0', empty string, MinValue, false) that the
        /// parameter builders test for when choosing DBNull.
        /// </summary>
        public void Initialise()
        {
            ID = 0;
            Type = new char();
            Status = new char();
            UserID = "";
            CaseID = 0;
            TaskDetails = "";
            Priority = new char();
            DueDate = DateTime.MinValue;
            StartDate = DateTime.MinValue;
            CompletedDate = DateTime.MinValue;
            CompletedUserID = "";
            Overdue = false;
            AutoReminder = false;
            ReminderDate = DateTime.MinValue;
            ClientName = "";
            ExpireOnOpen = false;
            AppointmentID = 0;
            CustomDateID = 0;
            SharedCalendars = "";
            AppointmentNotes = "";
            AddedTime = DateTime.MinValue;
            AddedUserID = "";
            DeletedTime = DateTime.MinValue;
            DeletedUserID = "";
            Deleted = false;
            TeamID = 0;
        }

        /// <summary>
        /// Loads the task whose ID is set beforehand and returns the number of rows read; with zero
        /// rows the properties keep their current values, and with several rows the last row's
        /// values win.
        /// </summary>
        public int Read(string pConn)
        {
            int recsFound = 0;
            var conn = new SqlConnection(pConn);
            var myCommand = conn.CreateCommand();
            myCommand.CommandText = "uspRetrieveTask";
            myCommand.CommandType = CommandType.StoredProcedure;
            myCommand.Parameters.Add("@ID", SqlDbType.Int).Value = ID;
            try
            {
                conn.Open();
                SqlDataReader reader = myCommand.ExecuteReader();
                while (reader.Read())
                {
                    recsFound++;
                    // Columns are read by ordinal, so their order must match the result of
                    // uspRetrieveTask; ordinals 13 and 14 are not read. A null column leaves the
                    // property unchanged.
                    if (!(reader.IsDBNull(0))) ID = reader.GetInt32(0);
                    if (!(reader.IsDBNull(1))) Status = Convert.ToChar(reader.GetString(1));
                    if (!(reader.IsDBNull(2))) Type = Convert.ToChar(reader.GetString(2));
                    if (!(reader.IsDBNull(3))) UserID = reader.GetString(3);
                    if (!(reader.IsDBNull(4))) CaseID = reader.GetInt32(4);
                    if (!(reader.IsDBNull(5))) TaskDetails = reader.GetString(5);
                    if (!(reader.IsDBNull(6))) Priority = Convert.ToChar(reader.GetString(6));
                    if (!(reader.IsDBNull(7))) StartDate = reader.GetDateTime(7);
                    if (!(reader.IsDBNull(8))) DueDate = reader.GetDateTime(8);
                    if (!(reader.IsDBNull(9))) CompletedDate = reader.GetDateTime(9);
                    // Overdue is reset on each row and then turned on by either source: the stored
                    // flag, or the due date. For example, with the column 'N' and DueDate
                    // yesterday, the result is true.
                    Overdue = false;
                    if (!(reader.IsDBNull(10)))
                    {
                        if (reader.GetString(10) == "Y")
                        {
                            Overdue = true;
                        }
                    }
                    // DateTime.Today is midnight, so a due date later today, say 15:00, is after
                    // Today and not overdue; a due date of yesterday or of midnight today is
                    // overdue.
                    if (DueDate != DateTime.MinValue && DueDate <= DateTime.Today) Overdue = true;
                    // Any value other than "Y" clears AutoReminder, but a null column leaves the
                    // existing value in place.
                    if (!(reader.IsDBNull(11)))
                    {
                        if (reader.GetString(11) == "Y")
                        {
                            AutoReminder = true;
                        }
                        else
                        {
                            AutoReminder = false;
                        }
                    }
                    if (!(reader.IsDBNull(12))) ReminderDate = reader.GetDateTime(12);
                    // Both name parts must be non-null; first "Ann" and last "Lee" give "Ann Lee",
                    // and if either is null ClientName keeps its previous value.
                    if (!(reader.IsDBNull(15)) & !(reader.IsDBNull(16))) ClientName = reader.GetString(15) + " " + reader.GetString(16);
                    // Unlike most columns, a null here actively resets ExpireOnOpen to false
                    // instead of keeping the old value.
                    if (!(reader.IsDBNull(17)))
                    {
                        ExpireOnOpen = reader.GetBoolean(17);
                    }
                    else
                    {
                        ExpireOnOpen = false;
                    }
                    if (!(reader.IsDBNull(18))) AppointmentID = reader.GetInt32(18);
                    if (!(reader.IsDBNull(19))) CustomDateID = reader.GetInt32(19);
                    if (!(reader.IsDBNull(20))) SharedCalendars = reader.GetString(20);
                    if (!(reader.IsDBNull(21))) AppointmentNotes = reader.GetString(21);
                    if (!(reader.IsDBNull(22))) AddedTime = reader.GetDateTime(22);
                    if (!(reader.IsDBNull(23))) AddedUserID = reader.GetString(23);

                    if (!(reader.IsDBNull(24))) DeletedTime = reader.GetDateTime(24);
                    if (!(reader.IsDBNull(25))) DeletedUserID = reader.GetString(25);

                    if (!(reader.IsDBNull(26))) CompletedUserID = reader.GetString(26);
                    if (!(reader.IsDBNull(27))) Deleted = reader.GetBoolean(27);
                    if (!(reader.IsDBNull(28))) TeamID = reader.GetInt32(28);
                }
                reader.Close();
            }
            catch
            {
                recsFound = -1;
                throw;
            }
            finally
            {
                // Runs on success and on failure alike, so the connection is closed even when the
                // procedure throws.
                conn.Close();
                conn.Dispose();
                conn = null;
                myCommand.Dispose();
                myCommand = null;
            }
            return recsFound;
        }

        /// <summary>
        /// Asks the database for a due date computed from CaseID, Type, CustomDateID and
        /// TaskDetails without changing any property. It returns MinValue when no row or only a
        /// null value comes back, and the last row's value otherwise.
        /// </summary>
        public DateTime GetTaskDueDate(string pConn)
        {
            var dueDate = DateTime.MinValue;
            var conn = new SqlConnection(pConn);
            var myCommand = conn.CreateCommand();
            myCommand.CommandText = "uspGetTaskDueDate";
            myCommand.CommandType = CommandType.StoredProcedure;
            myCommand.Parameters.Add("@CaseID", SqlDbType.Int).Value = CaseID;
            // Type goes as Char(1) here, while PopulateParameters sends it as NChar(1).
            myCommand.Parameters.Add("@TaskType", SqlDbType.Char, 1).Value = Type;
            myCommand.Parameters.Add("@CustomDateID", SqlDbType.Int).Value = CustomDateID;
            // Blank or whitespace-only task text is sent as DBNull rather than as an empty string.
            if (String.IsNullOrWhiteSpace(TaskDetails)) myCommand.Parameters.Add("@Task", SqlDbType.NVarChar, 1000).Value = System.DBNull.Value;
            else myCommand.Parameters.Add("@Task", SqlDbType.NVarChar, 1000).Value = TaskDetails;
            try
            {
                conn.Open();
                SqlDataReader reader = myCommand.ExecuteReader();
                while (reader.Read())
                {
                    if (!(reader.IsDBNull(0))) dueDate = reader.GetDateTime(0);
                }
                reader.Close();
            }
            catch
            {
                throw;
            }
            finally
            {
                conn.Close();
                conn.Dispose();
                conn = null;
                myCommand.Dispose();
                myCommand = null;
            }
            return dueDate;
        }

        /// <summary>
        /// Inserts the task from the current properties and stores the new key in ID, which it also
        /// returns. If the procedure throws, ID is reset to 0 before the exception is rethrown.
        /// </summary>
        public int AddTask(string pConn, string pUserID)
        {
            var conn = new SqlConnection(pConn);
            var myCommand = conn.CreateCommand();
            myCommand.CommandText = "uspInsertTask";
            myCommand.CommandType = CommandType.StoredProcedure;
            myCommand = PopulateParameters(myCommand, pUserID);
            // The output parameter is added after PopulateParameters, so uspInsertTask must
            // declare @Identity as an output parameter.
            var iOut = myCommand.Parameters.Add("@Identity", SqlDbType.Int);
            iOut.Direction = ParameterDirection.Output;
            try
            {
                conn.Open();
                myCommand.ExecuteNonQuery();
                // If the procedure leaves @Identity null, ID keeps whatever value it had before
                // the call.
                if (myCommand.Parameters["@Identity"].Value != System.DBNull.Value) ID = Convert.ToInt32(myCommand.Parameters["@Identity"].Value);
            }
            catch
            {
                ID = 0;
                throw;
            }
            finally
            {
                conn.Close();
                conn.Dispose();
                conn = null;
                myCommand.Dispose();
                myCommand = null;
            }

            return ID;
        }
        public int UpdateTask(string pConn, string pUserId)
        {
            int recsAffected = 0;
            var conn = new SqlConnection(pConn);
            conn.Open();
            var myCommand = conn.CreateCommand();
            myCommand.CommandText = "uspUpdateTask";
            myCommand.CommandType = CommandType.StoredProcedure;
            myCommand.Parameters.Clear();
            myCommand.Parameters.Add("@ID", SqlDbType.Int).Value = ID;

            myCommand = PopulateParameters(myCommand, pUserId);

            try
            {
                recsAffected = myCommand.ExecuteNonQuery();
            }
            catch
            {
                recsAffected = -1;
                throw;
            }
            finally
            {
                conn.Close();
                conn.Dispose();
                conn = null;
                myCommand.Dispose();
                myCommand = null;
            }

            return recsAffected;
        }

        /// <summary>
        /// Passes the task's current owner (UserID) together with the new owner and resource id to
        /// uspReAllocateTask. The local UserID property is not changed, so call Read afterwards to
        /// see the new owner.
        /// </summary>
        public int ReAllocateTask(string pConn, string pUserId, string newUserID, string newTaskUserResourceID)
        {
            int recsAffected = 0;

            var conn = new SqlConnection(pConn);
            conn.Open();
            var myCommand = conn.CreateCommand();
            myCommand.CommandText = "uspReAllocateTask";
            myCommand.Parameters.Add("@TaskID", SqlDbType.Int).Value = ID;

            // A CaseID of 0 is treated as no case and sent as DBNull, the same rule
            // PopulateParameters uses.
            if (CaseID == 0) myCommand.Parameters.Add("@CaseID", SqlDbType.Int).Value = System.DBNull.Value;
            else myCommand.Parameters.Add("@CaseID", SqlDbType.Int).Value = CaseID;
            myCommand.Parameters.Add("@CurrentUserID", SqlDbType.NVarChar, 50).Value = UserID;
            myCommand.Parameters.Add("@NewUserID", SqlDbType.NVarChar, 50).Value = newUserID;
            myCommand.Parameters.Add("@NewUserResourceID", SqlDbType.NVarChar, 1024).Value = newTaskUserResourceID;
            myCommand.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = pUserId;

            // The command type only has to be set before ExecuteNonQuery, so setting it after the
            // parameters does not matter.
            myCommand.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                recsAffected = myCommand.ExecuteNonQuery();
            }
            catch
            {
                recsAffected = -1;
                throw;
            }
            finally
            {
                conn.Close();
                conn.Dispose();
                conn = null;
                myCommand.Dispose();
                myCommand = null;
            }

            return recsAffected;
        }

        /// <summary>
        /// Adds every column parameter shared by uspInsertTask and uspUpdateTask to the command
        /// passed in and returns that same command. The parameter names must match both procedures.
        /// </summary>
        private SqlCommand PopulateParameters(SqlCommand myCommand, string pUserID)
        {
            myCommand.Parameters.Add("@Type", SqlDbType.NChar, 1).Value = Type;

            myCommand.Parameters.Add("@Status", SqlDbType.NChar, 1).Value = Status;

            if (String.IsNullOrWhiteSpace(UserID)) myCommand.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = System.DBNull.Value;
            else myCommand.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = UserID;

            if (CaseID == 0) myCommand.Parameters.Add("@CaseID", SqlDbType.Int).Value = System.DBNull.Value;
            else myCommand.Parameters.Add("@CaseID", SqlDbType.Int).Value = CaseID;

            // Unlike the other strings, TaskDetails is sent as it is, with no DBNull conversion
            // for blank text.
            myCommand.Parameters.Add("@Task", SqlDbType.NVarChar, 1000).Value = TaskDetails;

            myCommand.Parameters.Add("@Priority", SqlDbType.NChar, 1).Value = Priority;

            // With no due date the task is never overdue; otherwise the flag is 'Y' unless DueDate
            // is later than today's midnight. A due date of today at midnight gives 'Y', and
            // tomorrow gives 'N'.
            if (DueDate == DateTime.MinValue)
            {
                myCommand.Parameters.Add("@DueDate", SqlDbType.DateTime).Value = System.DBNull.Value;
                myCommand.Parameters.Add("@Overdue", SqlDbType.NChar, 1).Value = 'N';
            }
            else
            {
                myCommand.Parameters.Add("@DueDate", SqlDbType.DateTime).Value = DueDate;
                if (DueDate > DateTime.Today)
                {
                    myCommand.Parameters.Add("@Overdue", SqlDbType.NChar, 1).Value = 'N';
                }
                else
                {
                    myCommand.Parameters.Add("@Overdue", SqlDbType.NChar, 1).Value = 'Y';
                }
            }
            if (StartDate == DateTime.MinValue) myCommand.Parameters.Add("@StartDate", SqlDbType.DateTime).Value = System.DBNull.Value;
            else myCommand.Parameters.Add("@StartDate", SqlDbType.DateTime).Value = StartDate;

            if (CompletedDate == DateTime.MinValue) myCommand.Parameters.Add("@CompletedDate", SqlDbType.DateTime).Value = System.DBNull.Value;
            else myCommand.Parameters.Add("@CompletedDate", SqlDbType.DateTime).Value = CompletedDate;

            if (String.IsNullOrWhiteSpace(CompletedUserID)) myCommand.Parameters.Add("@CompletedUserID", SqlDbType.NVarChar, 50).Value = System.DBNull.Value;
            else myCommand.Parameters.Add("@CompletedUserID", SqlDbType.NVarChar, 50).Value = CompletedUserID;

            if (AutoReminder) myCommand.Parameters.Add("@AutoReminder", SqlDbType.NChar, 1).Value = 'Y';
            else myCommand.Parameters.Add("@AutoReminder", SqlDbType.NChar, 1).Value = 'N';

            // An explicit ReminderDate is always sent. If none is set and AutoReminder is on, the
            // reminder defaults to five days before DueDate (due on day 20 gives day 15). It is
            // null when there is no due date or AutoReminder is off.
            if (ReminderDate == DateTime.MinValue)
            {
                if (AutoReminder)
                {
                    if (DueDate == DateTime.MinValue) myCommand.Parameters.Add("@ReminderDate", SqlDbType.DateTime).Value = System.DBNull.Value;
                    else myCommand.Parameters.Add("@ReminderDate", SqlDbType.DateTime).Value = DueDate.AddDays(-5);
                }
                else myCommand.Parameters.Add("@ReminderDate", SqlDbType.DateTime).Value = System.DBNull.Value;
            }
            else myCommand.Parameters.Add("@ReminderDate", SqlDbType.DateTime).Value = ReminderDate;

            // The update time is taken from this process's local clock, not from the database
            // server.
            myCommand.Parameters.Add("@UpdateTime", SqlDbType.DateTime).Value = DateTime.Now;

            myCommand.Parameters.Add("@UpdateUser", SqlDbType.NVarChar, 50).Value = pUserID;

            myCommand.Parameters.Add("@ExpireOnOpen", SqlDbType.Bit).Value = ExpireOnOpen;

            if (AppointmentID == 0) myCommand.Parameters.Add("@AppointmentID", SqlDbType.Int).Value = System.DBNull.Value;
            else myCommand.Parameters.Add("@AppointmentID", SqlDbType.Int).Value = AppointmentID;

            if (CustomDateID == 0) myCommand.Parameters.Add("@CustomDateID", SqlDbType.Int).Value = System.DBNull.Value;
            else myCommand.Parameters.Add("@CustomDateID", SqlDbType.Int).Value = CustomDateID;

            if (String.IsNullOrWhiteSpace(SharedCalendars)) myCommand.Parameters.Add("@SharedCalendars", SqlDbType.NVarChar, 250).Value = System.DBNull.Value;
            else myCommand.Parameters.Add("@SharedCalendars", SqlDbType.NVarChar, 250).Value = SharedCalendars;

            if (TeamID == 0) myCommand.Parameters.Add("@TeamID", SqlDbType.Int).Value = System.DBNull.Value;
            else myCommand.Parameters.Add("@TeamID", SqlDbType.Int).Value = TeamID;

            // The table from ResourcesTVP is sent as a structured (table-valued) parameter, so the
            // procedures receive the shared calendar ids both as the raw string and as rows.
            var param = myCommand.Parameters.AddWithValue("@SharedCalendarsList", ResourcesTVP());
            param.SqlDbType = SqlDbType.Structured;

            return myCommand;
        }

        /// <summary>
        /// Builds a one-column ResourceID table with one row per '|'-separated entry, each trimmed.
        /// "a| b||c" gives rows "a", "b" and "c". Empty entries are dropped, but a space-only entry
        /// becomes an empty row after trimming. With no shared calendars the table has no rows.
        /// </summary>
        private DataTable ResourcesTVP()
        {
            var table = new DataTable();
            table.Columns.Add(new DataColumn("ResourceID"));

            if (!String.IsNullOrWhiteSpace(SharedCalendars))
            {
                var resources = SharedCalendars.Split(new[] { '|' }, StringSplitOptions.RemoveEmptyEntries);
                foreach (var res in resources)
                {
                    table.Rows.Add(new object[] { res.Trim() });
                }
            }
            return table;
        }

        /// <summary>
        /// Uses none of this instance's state: it fetches the case's tasks through
        /// Utilities.GetTasks and deletes each one whose Type matches pTaskType. It returns true
        /// whether or not anything was deleted. An exception from DeleteTask propagates and stops
        /// the remaining deletions.
        /// </summary>
        public bool DeleteSpecialTaskForCase(string pConn, char pTaskType, int pCaseID, string pUserID)
        {
            var tasks = Utilities.GetTasks(pConn, pCaseID, null, pTaskType, false);
            if (tasks.Count > 0)
            {
                foreach (var t in tasks)
                {
                    if (t.Type == pTaskType)
                        t.DeleteTask(pConn, pUserID);
                }
                tasks.Clear();
                tasks = null;
            }
            return true;
        }

        /// <summary>
        /// Calls uspDeleteTask for the row keyed by ID, passing the acting user, and returns the
        /// affected row count. Local properties such as Deleted are not updated.
        /// </summary>
        public int DeleteTask(string pConn, string pUserID)
        {
            int recsAffected = 0;
            var conn = new SqlConnection(pConn);
            conn.Open();
            var myCommand = conn.CreateCommand();
            myCommand.CommandText = "uspDeleteTask";
            myCommand.CommandType = System.Data.CommandType.StoredProcedure;
            myCommand.Parameters.Add("@ID", SqlDbType.Int).Value = ID;
            myCommand.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = pUserID;

            try
            {
                recsAffected = myCommand.ExecuteNonQuery();
            }
            catch
            {
                recsAffected = -1;
                throw;
            }
            finally
            {
                conn.Close();
                conn.Dispose();
                conn = null;
                myCommand.Dispose();
                myCommand = null;
            }

            return recsAffected;
        }

        /// <summary>
        /// Sends only ID and the acting user to uspCompleteTask. CompletedDate, CompletedUserID and
        /// Status are not changed on this object, so call Read to see the completed values.
        /// </summary>
        public int CompleteTask(string pConn, string pUserID)
        {
            int recsAffected = 0;
            var conn = new SqlConnection(pConn);
            conn.Open();
            var myCommand = conn.CreateCommand();
            myCommand.CommandText = "uspCompleteTask";
            myCommand.CommandType = System.Data.CommandType.StoredProcedure;
            myCommand.Parameters.Add("@ID", SqlDbType.Int).Value = ID;
            // The acting user is sent as the completing user, as in DeleteTask.
            myCommand.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = pUserID;

            try
            {
                recsAffected = myCommand.ExecuteNonQuery();
            }
            catch
            {
                recsAffected = -1;
                throw;
            }
            finally
            {
                conn.Close();
                conn.Dispose();
                conn = null;
                myCommand.Dispose();
                myCommand = null;
            }

            return recsAffected;
        }
    }
}
