/*
 * Wraps SQL Server stored-procedure calls for the rest of the program and adds one file-name rule
 * for beA attachments. Most list helpers build their parameters and pass them to GetDataTable,
 * which opens a connection for each call and returns the rows as a disconnected DataTable. The
 * helpers then map each row by column position into domain objects, and some take only the ID from
 * each row and let the object load the rest itself. DbValue turns blank text and unset dates into
 * SQL NULL before they are sent, and the reader mappers expect a reader already positioned on a
 * row. The lock and unlock helpers read their results from output parameters rather than from
 * rows, and no state is kept between calls.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Text;

namespace SOLMELIN
{
    /// <summary>
    /// Shared database helpers (lists, locks, readers) and the beA file-name rule. Every database
    /// call is a stored procedure on the connection string it is given.
    /// </summary>
    public static class Utilities
    {
        /// <summary>
        /// Runs a stored procedure and returns its first result set. pParameters may be null.
        /// </summary>
        public static DataTable GetDataTable(string pConn, string pProcedure, List<SqlParameter> pParameters, int pTimeoutSeconds)
        {
            // Created before the connection so an empty table, not null, comes back when the
            // procedure yields no rows; the using blocks dispose the connection and command even
            // on error, so the returned table is detached from the database.
            DataTable dt = new DataTable();
            using (SqlConnection conn = new SqlConnection(pConn))
            using (SqlCommand cmd = conn.CreateCommand())
            {
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = pProcedure;
                // In seconds: callers here pass 120, or 300 for the case search, and 0 would let
                // the command wait without limit.
                cmd.CommandTimeout = pTimeoutSeconds;
                // A null list sends no parameters; each helper in this class builds new parameter
                // objects for every call rather than sharing them.
                if (pParameters != null)
                    foreach (SqlParameter p in pParameters)
                        cmd.Parameters.Add(p);
                conn.Open();
                // Load takes column names and types from the reader's schema, so callers can index
                // columns by the position the procedure returns them in.
                using (SqlDataReader dr = cmd.ExecuteReader())
                    dt.Load(dr);
            }
            return dt;
        }

        /// <summary>
        /// All users (only those not revoked when pActiveOnly), each read with User.GetDetails.
        /// </summary>
        public static List<User> GetUserList(string pConn, bool pActiveOnly)
        {
            List<User> users = new List<User>();
            // Only column 0, the user ID, is taken from each row; GetDetails fills the rest, so N
            // users cost one list query plus N GetDetails calls.
            foreach (DataRow row in GetDataTable(pConn, "uspGetUserList", new List<SqlParameter> { new SqlParameter("@ActiveOnly", SqlDbType.Bit) { Value = pActiveOnly } }, 120).Rows)
            {
                User u = new User();
                // ToString on a NULL column gives an empty string instead of throwing.
                u.ID = row[0].ToString();
                u.GetDetails(pConn, false, false, 0, out int _);
                users.Add(u);
            }
            return users;
        }

        /// <summary>
        /// Open cases on the given portal (e.g. "1"), with ID and AlternativeID (the portal
        /// claim ID) set.
        /// </summary>
        public static List<Case> GetPortalCases(string pConn, string pPortalType)
        {
            List<Case> cases = new List<Case>();
            foreach (DataRow row in GetDataTable(pConn, "uspGetPortalCases", new List<SqlParameter> { new SqlParameter("@PortalType", SqlDbType.VarChar, 10) { Value = pPortalType } }, 120).Rows)
            {
                Case c = new Case();
                // Convert.ToInt32 throws InvalidCastException on a NULL case ID, while a NULL
                // portal claim ID in column 1 just leaves AlternativeID at its default.
                c.ID = Convert.ToInt32(row[0]);
                if (row[1] != DBNull.Value) c.AlternativeID = row[1].ToString();
                cases.Add(c);
            }
            return cases;
        }

        /// <summary>
        /// Dates of the bank holidays held (from today on only when pFromTodayOnly).
        /// </summary>
        public static List<DateTime> GetBankHolidays(string pConn, bool pFromTodayOnly)
        {
            List<DateTime> dates = new List<DateTime>();
            // One date per row from column 0; a NULL there would make Convert.ToDateTime throw.
            foreach (DataRow row in GetDataTable(pConn, "uspGetBankHolidays", new List<SqlParameter> { new SqlParameter("@FromTodayOnly", SqlDbType.Bit) { Value = pFromTodayOnly } }, 120).Rows)
                dates.Add(Convert.ToDateTime(row[0]));
            return dates;
        }

        /// <summary>
        /// Name and address of one person; an empty object when there is none.
        /// </summary>
        public static BasicPersonDetails GetPersonDetails(string pConn, string pPersonID)
        {
            BasicPersonDetails bp = new BasicPersonDetails();
            using (SqlConnection conn = new SqlConnection(pConn))
            using (SqlCommand cmd = conn.CreateCommand())
            {
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "uspGetPersonDetails";
                // A null, empty or whitespace-only ID is sent as NULL through DbValue.
                cmd.Parameters.Add("@PersonID", SqlDbType.VarChar, 10).Value = DbValue(pPersonID);
                conn.Open();
                // Only the first row is read and any further rows are ignored; with no row the
                // empty object created above is returned.
                using (SqlDataReader dr = cmd.ExecuteReader())
                    if (dr.Read())
                        bp = ProcessPersonReader(dr);
            }
            return bp;
        }

        /// <summary>
        /// Case search. Blank strings and zero numbers mean "any"; the dates bound the open date.
        /// </summary>
        public static List<CaseSearchResult> GetCasesList(string pConn, string pInventoryRef, string pMatterType, string pBranchID,
            string pFeeEarnerID, string pClientID, string pOpponentName, string pSearchText, string pStatus, string pListType,
            string pDocSearchText, string pPrefixOurRef, DateTime pStartDate, DateTime pEndDate, int pKeyFieldID1, string pKeyFieldValue1,
            int pKeyFieldID2, string pKeyFieldValue2, string pCourtReference, bool pIncludeDeleted, int pMaxRows)
        {
            // Text and dates go through DbValue, so empty filters and an unset DateTime reach the
            // procedure as NULL, while the integer filters and flags are sent as they are, e.g. a
            // key field ID of 0 arrives as 0, not NULL.
            List<SqlParameter> ps = new List<SqlParameter>
            {
                new SqlParameter("@InventoryRef", SqlDbType.VarChar, 50) { Value = DbValue(pInventoryRef) },
                new SqlParameter("@MatterType", SqlDbType.VarChar, 10) { Value = DbValue(pMatterType) },
                new SqlParameter("@BranchID", SqlDbType.VarChar, 10) { Value = DbValue(pBranchID) },
                new SqlParameter("@FeeEarnerID", SqlDbType.NVarChar, 50) { Value = DbValue(pFeeEarnerID) },
                new SqlParameter("@ClientID", SqlDbType.VarChar, 10) { Value = DbValue(pClientID) },
                new SqlParameter("@OpponentName", SqlDbType.VarChar, 100) { Value = DbValue(pOpponentName) },
                new SqlParameter("@SearchText", SqlDbType.VarChar, 255) { Value = DbValue(pSearchText) },
                new SqlParameter("@Status", SqlDbType.VarChar, 20) { Value = DbValue(pStatus) },
                new SqlParameter("@ListType", SqlDbType.VarChar, 20) { Value = DbValue(pListType) },
                new SqlParameter("@DocSearchText", SqlDbType.VarChar, 255) { Value = DbValue(pDocSearchText) },
                new SqlParameter("@PrefixOurRef", SqlDbType.VarChar, 20) { Value = DbValue(pPrefixOurRef) },
                new SqlParameter("@StartDate", SqlDbType.DateTime) { Value = DbValue(pStartDate) },
                new SqlParameter("@EndDate", SqlDbType.DateTime) { Value = DbValue(pEndDate) },
                new SqlParameter("@KeyFieldID1", SqlDbType.Int) { Value = pKeyFieldID1 },
                new SqlParameter("@KeyFieldValue1", SqlDbType.VarChar, 255) { Value = DbValue(pKeyFieldValue1) },
                new SqlParameter("@KeyFieldID2", SqlDbType.Int) { Value = pKeyFieldID2 },
                new SqlParameter("@KeyFieldValue2", SqlDbType.VarChar, 255) { Value = DbValue(pKeyFieldValue2) },
                new SqlParameter("@CourtReference", SqlDbType.VarChar, 100) { Value = DbValue(pCourtReference) },
                new SqlParameter("@IncludeDeleted", SqlDbType.Bit) { Value = pIncludeDeleted },
                new SqlParameter("@MaxRows", SqlDbType.Int) { Value = pMaxRows },
            };
            List<CaseSearchResult> list = new List<CaseSearchResult>();
            // Columns are mapped by position 0 to 22, so the procedure's column order and this
            // mapping must change together.
            foreach (DataRow r in GetDataTable(pConn, "uspGetCasesList", ps, 300).Rows)
            {
                CaseSearchResult c = new CaseSearchResult();
                c.ID = Convert.ToInt32(r[0]);
                // The as cast gives null both for a NULL column and for a column that is not a
                // string type, so a type change in the procedure shows up as missing values rather
                // than as an error.
                c.ClientID = r[1] as string;
                c.Name = r[2] as string;
                c.ClientPhone = r[3] as string;
                c.ClientInsuranceName = r[4] as string;
                c.ClientInsuranceRef = r[5] as string;
                c.DefendantInsuranceName = r[6] as string;
                c.DefendantInsuranceRef = r[7] as string;
                c.Address = r[8] as string;
                // Date and integer columns are checked for NULL first because Convert throws on
                // DBNull.
                if (r[9] != DBNull.Value) c.IncidentDate = Convert.ToDateTime(r[9]);
                if (r[10] != DBNull.Value) c.OpenDate = Convert.ToDateTime(r[10]);
                c.Status = r[11] as string;
                c.FE = r[12] as string;
                c.EmailAddress = r[13] as string;
                c.OtherPartyName = r[14] as string;
                c.OtherPartyRef = r[15] as string;
                if (r[16] != DBNull.Value) c.BranchID = Convert.ToInt32(r[16]);
                c.Branch = r[17] as string;
                c.UFN = r[18] as string;
                c.KeyFieldValue1 = r[19] as string;
                c.KeyFieldValue2 = r[20] as string;
                if (r[21] != DBNull.Value) c.CloseDate = Convert.ToDateTime(r[21]);
                if (r[22] != DBNull.Value) c.ReopenDate = Convert.ToDateTime(r[22]);
                list.Add(c);
            }
            return list;
        }

        /// <summary>
        /// Tasks of a case and/or user of one type (not yet completed only, when
        /// pOutstandingOnly), each read with Task.Read.
        /// </summary>
        public static List<Task> GetTasks(string pConn, int pCaseID, string pUserID, char pTaskType, bool pOutstandingOnly)
        {
            // Unlike the integer filters of GetCasesList, a case ID of 0 and the char '\0' are
            // sent as NULL here, so pCaseID 0 with pUserID "U1" passes no case filter, only the
            // user.
            List<SqlParameter> ps = new List<SqlParameter>
            {
                new SqlParameter("@CaseID", SqlDbType.Int) { Value = pCaseID == 0 ? (object)DBNull.Value : pCaseID },
                new SqlParameter("@UserID", SqlDbType.NVarChar, 50) { Value = DbValue(pUserID) },
                new SqlParameter("@TaskType", SqlDbType.Char, 1) { Value = pTaskType == '\0' ? (object)DBNull.Value : pTaskType.ToString() },
                new SqlParameter("@OutstandingOnly", SqlDbType.Bit) { Value = pOutstandingOnly },
            };
            List<Task> tasks = new List<Task>();
            foreach (DataRow row in GetDataTable(pConn, "uspGetTasks", ps, 120).Rows)
            {
                Task t = new Task();
                t.ID = Convert.ToInt32(row[0]);
                // Each row supplies only the task ID; Task.Read loads the rest with one call per
                // task.
                t.Read(pConn);
                tasks.Add(t);
            }
            return tasks;
        }

        /// <summary>
        /// Locks one record of an entity ("CaseDocument", "Transaction", ...) for pUserID.
        /// Returns the procedure's result and the user who now holds the lock.
        /// </summary>
        public static (int, string) LockEntityRecord(string pConn, string pUserID, int pEntityID, string pEntityType)
        {
            using (SqlConnection conn = new SqlConnection(pConn))
            using (SqlCommand cmd = conn.CreateCommand())
            {
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "uspLockEntityRecord";
                cmd.Parameters.Add("@EntityID", SqlDbType.Int).Value = pEntityID;
                cmd.Parameters.Add("@EntityType", SqlDbType.VarChar, 50).Value = pEntityType;
                cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = pUserID;
                // The string output parameter is declared with a size of 50, as output strings
                // need one; both outputs are read only after ExecuteNonQuery has returned.
                SqlParameter lockUser = cmd.Parameters.Add("@LockUser", SqlDbType.NVarChar, 50);
                lockUser.Direction = ParameterDirection.Output;
                SqlParameter ret = cmd.Parameters.Add("@ReturnValue", SqlDbType.Int);
                ret.Direction = ParameterDirection.Output;
                conn.Open();
                cmd.ExecuteNonQuery();
                // A NULL result becomes -1 and a NULL lock user becomes an empty string through
                // Convert.ToString, so a procedure that sets neither output yields (-1, "").
                return (ret.Value == DBNull.Value ? -1 : Convert.ToInt32(ret.Value), Convert.ToString(lockUser.Value));
            }
        }

        /// <summary>
        /// Releases the lock on one record of an entity; returns the procedure's result.
        /// </summary>
        public static int UnLockLockEntityRecord(string pConn, int pEntityID, string pEntityType)
        {
            using (SqlConnection conn = new SqlConnection(pConn))
            using (SqlCommand cmd = conn.CreateCommand())
            {
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "uspUnLockEntityRecord";
                cmd.Parameters.Add("@EntityID", SqlDbType.Int).Value = pEntityID;
                cmd.Parameters.Add("@EntityType", SqlDbType.VarChar, 50).Value = pEntityType;
                SqlParameter ret = cmd.Parameters.Add("@ReturnValue", SqlDbType.Int);
                ret.Direction = ParameterDirection.Output;
                conn.Open();
                cmd.ExecuteNonQuery();
                // A NULL result is reported as 0 here, whereas LockEntityRecord reports it as -1,
                // so the two methods signal a missing result by different values.
                return ret.Value == DBNull.Value ? 0 : Convert.ToInt32(ret.Value);
            }
        }

        /// <summary>
        /// Stores the SHA-512 hash of a user's password (User.GetDetails after a good login).
        /// </summary>
        public static void UpdateUserTempPassword(string pConn, string pUserID, string pHash)
        {
            using (SqlConnection conn = new SqlConnection(pConn))
            using (SqlCommand cmd = conn.CreateCommand())
            {
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "uspUpdateUserTempPassword";
                cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = pUserID;
                cmd.Parameters.Add("@TempPassword", SqlDbType.NVarChar, 255).Value = pHash;
                conn.Open();
                // No result is read, and a SQL error surfaces to the caller as a SqlException.
                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// One document row, columns in CaseDocument's property order: ID, CaseID, DocumentID,
        /// Type, SubType, Title, Description, Filename, Status, Timestamp, LastUpdatedUser,
        /// LastUpdatedTime, Selected, LockUser, ReceiptRequired, Urgent, SenderID, Sender,
        /// RecipientID, Recipient, OurRef, YourRef, FeeEarnerID.
        /// </summary>
        public static CaseDocument ProcessCaseDocumentReader(SqlDataReader dr)
        {
            // The reader must already be on a row (Read returned true), and this method does not
            // advance it. A NULL column leaves its property at the default, and the typed getters
            // throw InvalidCastException when a column's SQL type doesn't match, e.g. a non-string
            // column 2.
            CaseDocument cd = new CaseDocument();
            if (!dr.IsDBNull(0)) cd.ID = dr.GetInt32(0);
            if (!dr.IsDBNull(1)) cd.CaseID = dr.GetInt32(1);
            if (!dr.IsDBNull(2)) cd.DocumentID = dr.GetString(2);
            if (!dr.IsDBNull(3)) cd.Type = dr.GetString(3);
            if (!dr.IsDBNull(4)) cd.SubType = dr.GetString(4);
            if (!dr.IsDBNull(5)) cd.Title = dr.GetString(5);
            if (!dr.IsDBNull(6)) cd.Description = dr.GetString(6);
            if (!dr.IsDBNull(7)) cd.Filename = dr.GetString(7);
            if (!dr.IsDBNull(8)) cd.Status = dr.GetString(8);
            if (!dr.IsDBNull(9)) cd.Timestamp = dr.GetDateTime(9);
            if (!dr.IsDBNull(10)) cd.LastUpdatedUser = dr.GetString(10);
            if (!dr.IsDBNull(11)) cd.LastUpdatedTime = dr.GetDateTime(11);
            if (!dr.IsDBNull(12)) cd.Selected = dr.GetBoolean(12);
            if (!dr.IsDBNull(13)) cd.LockUser = dr.GetString(13);
            if (!dr.IsDBNull(14)) cd.ReceiptRequired = dr.GetBoolean(14);
            if (!dr.IsDBNull(15)) cd.Urgent = dr.GetBoolean(15);
            if (!dr.IsDBNull(16)) cd.SenderID = dr.GetString(16);
            if (!dr.IsDBNull(17)) cd.Sender = dr.GetString(17);
            if (!dr.IsDBNull(18)) cd.RecipientID = dr.GetString(18);
            if (!dr.IsDBNull(19)) cd.Recipient = dr.GetString(19);
            if (!dr.IsDBNull(20)) cd.OurRef = dr.GetString(20);
            if (!dr.IsDBNull(21)) cd.YourRef = dr.GetString(21);
            if (!dr.IsDBNull(22)) cd.FeeEarnerID = dr.GetString(22);
            return cd;
        }

        /// <summary>
        /// The longest file name, extension included, that a beA message attachment may have.
        /// </summary>
        public const int beAMaxFileNameLength = 84;

        /// <summary>
        /// Makes a name that beA accepts for an attachment: only letters (German umlauts and ß
        /// included), digits, '_', '-' and '.'; any other character becomes '_'; the name part
        /// is shortened so that the whole name, extension kept, fits beAMaxFileNameLength.
        /// </summary>
        public static string MakeValidbeAFileName(string pFileName)
        {
            // Null and empty input are returned unchanged, so the result can be null.
            if (string.IsNullOrEmpty(pFileName))
                return pFileName;

            // Each character is copied or replaced one for one, so the cleaned name has exactly
            // the input's length.
            StringBuilder sb = new StringBuilder(pFileName.Length);
            foreach (char c in pFileName)
            {
                // The ranges admit ASCII letters and digits only, so é or a space becomes '_' and
                // each half of a surrogate pair is replaced on its own, giving two underscores for
                // an emoji; e.g. "Klage Müller (1).pdf" becomes "Klage_Müller__1_.pdf".
                bool ok = (c >= 'a' && c <= 'z') || (c >= 'A' && c <= 'Z') || (c >= '0' && c <= '9')
                    || "äöüÄÖÜß_-.".IndexOf(c) >= 0;
                sb.Append(ok ? c : '_');
            }
            string name = sb.ToString();
            // Length counts UTF-16 characters, so the limit is in characters, not bytes.
            if (name.Length <= beAMaxFileNameLength)
                return name;

            // GetExtension returns the part from the last '.' on, dot included, and since '/' and
            // '\' were replaced above, the Path calls treat the whole string as one file name.
            string ext = Path.GetExtension(name);
            // An extension as long as the limit can't be kept with any stem, so the whole name is
            // simply cut to the first 84 characters.
            if (ext.Length >= beAMaxFileNameLength)
                return name.Substring(0, beAMaxFileNameLength);
            // Otherwise the stem is cut so that stem plus extension is exactly 84 characters: a
            // 120-character name ending in ".pdf" keeps its first 80 stem characters plus ".pdf".
            return Path.GetFileNameWithoutExtension(name).Substring(0, beAMaxFileNameLength - ext.Length) + ext;
        }

        /// <summary>
        /// Value for a parameter: null or blank text, and an unset date, go as NULL.
        /// </summary>
        internal static object DbValue(object pValue)
        {
            if (pValue == null) return DBNull.Value;
            // Whitespace-only text counts as blank, e.g. "  " is sent as NULL, not as spaces.
            if (pValue is string s && string.IsNullOrWhiteSpace(s)) return DBNull.Value;
            // Only the default DateTime value counts as unset and other dates pass through; values
            // of other types, such as an int 0, are returned unchanged.
            if (pValue is DateTime d && d == default(DateTime)) return DBNull.Value;
            return pValue;
        }

        /// <summary>
        /// One person row: ID, Forename, MiddleName, Surname, HouseID, Street1, Street2, District,
        /// Town, County, Country, Postcode.
        /// </summary>
        internal static BasicPersonDetails ProcessPersonReader(SqlDataReader dr)
        {
            // Same rules as ProcessCaseDocumentReader: the reader must be on a row, a NULL leaves
            // the default, and every column, ID included, must be a string type or GetString
            // throws.
            BasicPersonDetails bp = new BasicPersonDetails();
            if (!dr.IsDBNull(0)) bp.ID = dr.GetString(0);
            if (!dr.IsDBNull(1)) bp.Forename = dr.GetString(1);
            if (!dr.IsDBNull(2)) bp.MiddleName = dr.GetString(2);
            if (!dr.IsDBNull(3)) bp.Surname = dr.GetString(3);
            if (!dr.IsDBNull(4)) bp.HouseID = dr.GetString(4);
            if (!dr.IsDBNull(5)) bp.Street1 = dr.GetString(5);
            if (!dr.IsDBNull(6)) bp.Street2 = dr.GetString(6);
            if (!dr.IsDBNull(7)) bp.District = dr.GetString(7);
            if (!dr.IsDBNull(8)) bp.Town = dr.GetString(8);
            if (!dr.IsDBNull(9)) bp.County = dr.GetString(9);
            if (!dr.IsDBNull(10)) bp.Country = dr.GetString(10);
            if (!dr.IsDBNull(11)) bp.Postcode = dr.GetString(11);
            return bp;
        }
    }
}
