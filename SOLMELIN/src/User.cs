/*
 * Loads a staff user's profile, permissions and related lists from SQL Server through stored
 * procedures, checks logon passwords, and writes back password, shift, token, case-type and email
 * changes. GetDetails is the central read: it picks one of two procedures and column layouts by
 * the pInsightUser flag, fills the properties from the row, optionally verifies a password, then
 * calls the private loaders for function access, case types, email addresses, delegates and teams.
 * Every method opens its own SqlConnection from the passed connection string and closes it in a
 * finally block, so the loaders can run while GetDetails still has a reader open. Most procedures
 * are keyed by the ID property, so ID must be set before any call, except GetUserIDByEmailAddress,
 * which sets it.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using DevExpress.XtraScheduler;
using NorteVo;

namespace SOLMELIN
{
    /// <summary>
    /// Holds one user's row data plus the lists loaded alongside it; the property values stay in
    /// memory between calls and are both filled by the read methods and sent as parameters by the
    /// write methods.
    /// </summary>
    public class User
    {
        public string ID { get; set; }
        public string Surname { get; set; }
        public string Forename { get; set; }
        public string MiddleName { get; set; }
        public string Title { get; set; }
        public bool FeeEarner { get; set; }
        public bool Supervisor { get; set; }
        public string JobTitle { get; set; }
        /// <summary>
        /// Default rate; GetChargingRate returns this when no case-type or case-specific rate can
        /// be found.
        /// </summary>
        public decimal ChargingRate { get; set; }
        /// <summary>
        /// Before a logon check in GetDetails this must hold the password the user typed, because
        /// it is upper-cased and hashed for comparison; after GetDetails reads a row it is replaced
        /// by the stored value from column 9, and ChangeUserPassword sets it to the new password on
        /// success.
        /// </summary>
        public string Password { get; set; }
        /// <summary>
        /// Filled only on the pInsightUser path, when the result has more than 24 columns; a
        /// non-blank value makes the logon check compare against it instead of column 9.
        /// </summary>
        private string TempPassword { get; set; }
        public string AccessLevel { get; set; }
        /// <summary>
        /// The logon check in GetDetails rejects the user when this is exactly "Y".
        /// </summary>
        public string Revoked { get; set; }
        public string EmailAddress { get; set; }
        public string WorkPhone { get; set; }
        public string WorkExtensionNumber { get; set; }
        public string Mobile { get; set; }
        public string Fax { get; set; }
        public string AlternateID { get; set; }
        public string AlternatePassword { get; set; }
        public DateTime LastUpdatedTime { get; set; }
        public string LastUpdatedUser { get; set; }
        public char DefaultCaseType { get; set; }
        public string Grade { get; set; }
        public string GradeNotes { get; set; }
        public byte[] Signature { get; set; }
        public bool PendLettersAndEmails { get; set; }
        public bool IsAManager { get; set; }
        public string SecureID { get; set; }
        public byte[] Certificate { get; set; }
        public string AccessToken { get; set; }
        public string RefreshToken { get; set; }
        public DateTime? AccessTokenValidUntil { get; set; }
        public DateTime? RefreshTokenValidUntil { get; set; }
        public DateTime? LastLoginTime { get; set; }
        public string UserType { get; set; }
        public string FeeCategoryCode { get; set; }
        public string ResourceID { get; set; }
        /// <summary>
        /// Read from column 19 on both GetDetails paths.
        /// </summary>
        public int OwnBranchID { get; set; }
        public DateTime LastPasswordChangeTime { get; set; }
        public bool ForcePasswordChange { get; set; }
        /// <summary>
        /// Set by GetDetails, StartEndShift and GetShiftStatus; StartEndShift stores whatever
        /// string it was passed, and only "In" makes it record a StartTime.
        /// </summary>
        public string InOut { get; set; }
        public bool MaximumTimeExceeded { get; set; }
        public DateTime? StartTime { get; set; }
        public int AlreadySignedInMins { get; set; }
        public int cNoOfCopies { get; set; }
        public bool cViewInWord { get; set; }
        /// <summary>
        /// Filled by GetAuthorisedCaseTypes; GetChargingRate loads it on demand when it is null or
        /// empty.
        /// </summary>
        public List<CodeList> AuthorisedCaseTypes { get; set; }
        /// <summary>
        /// Filled only by a logon through GetDetails on the non-pInsightUser path.
        /// </summary>
        public List<UserFunctionAccess> UserFunctionAccess { get; set; }
        public List<UserEmailAddress> EmailAddresses { get; set; }
        public List<string> DelegateForUserIDs { get; set; }
        public List<Team> MemberOfTeams { get; set; }
        public bool ViewAdjustments { get; set; }
        public bool AddAdjustments { get; set; }
        public string LinkedStaffID { get; set; }

        /// <summary>
        /// Returns 0 when a row was read and, for a logon, the password matched and the user isn't
        /// revoked; otherwise -1, including when the procedure returns no rows. pLastestAppVersion
        /// gets the latest version column, or 0 when absent or null. With pLogon false no password
        /// is checked and any row gives 0.
        /// </summary>
        public int GetDetails(string pConn, bool pLogon, bool pInsightUser, int pUsersAppVersion, out int pLastestAppVersion)
        {
            // Becomes true only on the pInsightUser path when the result has more than 24 columns;
            // it then allows the hash write-back after a successful logon.
            bool bNewTableLayout = false;
            int iResult = -1;
            int iLastestAppVersion = 0;
            SqlConnection conn = new SqlConnection(pConn);
            SqlCommand cmd = conn.CreateCommand();
            // The two procedures return different column layouts, so every later read that depends
            // on the column position branches on pInsightUser the same way.
            if (pInsightUser) cmd.CommandText = "uspReadUsers"; else cmd.CommandText = "uspGetUserDetails";
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = ID;
            cmd.Parameters.Add("@Login", SqlDbType.Bit).Value = pLogon;
            // Zero means no version was supplied and is sent as SQL NULL rather than 0.
            if (pUsersAppVersion == 0) cmd.Parameters.Add("@UsersAppVersionNumber", SqlDbType.Int).Value = DBNull.Value; else cmd.Parameters.Add("@UsersAppVersionNumber", SqlDbType.Int).Value = pUsersAppVersion;
            try
            {
                conn.Open();
                SqlDataReader reader = cmd.ExecuteReader();
                // Each row overwrites the properties and reruns the checks and loaders, so with
                // more than one row the last row decides the result.
                while (reader.Read())
                {
                    if (!reader.IsDBNull(0)) ID = reader.GetString(0);
                    if (!reader.IsDBNull(1)) Surname = reader.GetString(1);
                    if (!reader.IsDBNull(2)) Forename = reader.GetString(2);
                    if (!reader.IsDBNull(3)) MiddleName = reader.GetString(3);
                    if (!reader.IsDBNull(4)) Title = reader.GetString(4);
                    // Columns 5 and 6 mean different flags per layout; any value other than "Y"
                    // sets the flag false, while NULL leaves it unchanged.
                    if (pInsightUser)
                    {
                        if (!reader.IsDBNull(5)) { if (reader.GetString(5) == "Y") ViewAdjustments = true; else ViewAdjustments = false; }
                        if (!reader.IsDBNull(6)) { if (reader.GetString(6) == "Y") AddAdjustments = true; else AddAdjustments = false; }
                    }
                    else
                    {
                        if (!reader.IsDBNull(5)) { if (reader.GetString(5) == "Y") FeeEarner = true; else FeeEarner = false; }
                        if (!reader.IsDBNull(6)) { if (reader.GetString(6) == "Y") Supervisor = true; else Supervisor = false; }
                    }
                    if (!reader.IsDBNull(7)) JobTitle = reader.GetString(7);
                    if (!reader.IsDBNull(8))
                    {
                        // The pInsightUser layout returns a float in column 8 and the other a
                        // money value; both are converted to decimal.
                        if (pInsightUser) ChargingRate = (decimal)reader.GetFloat(8);
                        else ChargingRate = (decimal)reader.GetSqlMoney(8);
                    }
                    // Column 9 is skipped here because it holds the stored password, which is used
                    // by the logon check below before being copied into Password.
                    if (!reader.IsDBNull(10)) AccessLevel = reader.GetString(10);
                    if (!reader.IsDBNull(11)) Revoked = reader.GetString(11);
                    if (!reader.IsDBNull(12)) EmailAddress = reader.GetString(12);
                    if (!reader.IsDBNull(13)) WorkPhone = reader.GetString(13);
                    if (!reader.IsDBNull(14)) WorkExtensionNumber = reader.GetString(14);
                    if (!reader.IsDBNull(15)) Mobile = reader.GetString(15);
                    if (!reader.IsDBNull(16)) Fax = reader.GetString(16);
                    // Column 19 is the branch ID in both layouts, so it is read outside the
                    // pInsightUser branch.
                    if (!reader.IsDBNull(19)) OwnBranchID = reader.GetInt32(19);
                    if (pInsightUser)
                    {
                        if (!reader.IsDBNull(17)) LastUpdatedTime = reader.GetDateTime(17);
                        if (!reader.IsDBNull(18)) LastUpdatedUser = reader.GetString(18);
                        if (!reader.IsDBNull(20)) LinkedStaffID = reader.GetString(20);
                        // Columns 21 onward are read only when present, so older result shapes of
                        // the pInsightUser procedure still load; each extra column is guarded by
                        // its own FieldCount test.
                        if (reader.FieldCount > 21) // Includes latest RMR-BL version that users should upgrade to and CMC User Signed In datetime
                        {
                            if (!reader.IsDBNull(21)) iLastestAppVersion = reader.GetInt32(21);
                            if (!reader.IsDBNull(22)) LastLoginTime = reader.GetDateTime(22);
                            if (!reader.IsDBNull(23)) UserType = reader.GetString(23);
                            if (reader.FieldCount > 24 && !reader.IsDBNull(24)) TempPassword = reader.GetString(24);
                            // More than 24 columns means the layout has the column that stores the
                            // hash, which the logon branch below uses to decide whether to save
                            // one.
                            if (reader.FieldCount > 24) bNewTableLayout = true;
                            if (reader.FieldCount > 25 && !reader.IsDBNull(25)) FeeCategoryCode = reader.GetString(25);
                        }
                    }
                    else
                    {
                        if (!reader.IsDBNull(17)) AlternateID = reader.GetString(17);
                        if (!reader.IsDBNull(18)) AlternatePassword = reader.GetString(18);
                        if (!reader.IsDBNull(20)) LastUpdatedTime = reader.GetDateTime(20);
                        if (!reader.IsDBNull(21)) LastUpdatedUser = reader.GetString(21);
                        // Only the first character of the stored string is kept; Convert.ToChar on
                        // a string throws if it isn't exactly one character long.
                        if (!reader.IsDBNull(22)) DefaultCaseType = Convert.ToChar(reader.GetString(22));
                        if (!reader.IsDBNull(23)) Grade = reader.GetString(23);
                        if (!reader.IsDBNull(24)) GradeNotes = reader.GetString(24);
                        if (!reader.IsDBNull(25)) ResourceID = reader.GetValue(25).ToString();
                        if (!reader.IsDBNull(26)) PendLettersAndEmails = reader.GetBoolean(26);
                        if (!reader.IsDBNull(27)) LastPasswordChangeTime = reader.GetDateTime(27);
                        if (!reader.IsDBNull(28)) ForcePasswordChange = reader.GetBoolean(28);
                        if (!reader.IsDBNull(29)) InOut = reader.GetString(29);
                        if (!reader.IsDBNull(30)) IsAManager = reader.GetBoolean(30);
                        if (!reader.IsDBNull(31)) SecureID = reader.GetString(31);
                        // The certificate bytes are read through a shared helper rather than
                        // GetString, since the column is binary.
                        if (!reader.IsDBNull(32)) Certificate = Utils.GetBytesFromSQLReader(reader, 32);
                        if (!reader.IsDBNull(33)) iLastestAppVersion = reader.GetInt32(33);
                        if (!reader.IsDBNull(34)) StartTime = reader.GetDateTime(34);
                        if (!reader.IsDBNull(35)) AlreadySignedInMins = reader.GetInt32(35);
                        if (!reader.IsDBNull(36)) AccessToken = reader.GetString(36);
                        if (!reader.IsDBNull(37)) RefreshToken = reader.GetString(37);
                        if (!reader.IsDBNull(38)) AccessTokenValidUntil = reader.GetDateTime(38);
                        if (!reader.IsDBNull(39)) RefreshTokenValidUntil = reader.GetDateTime(39);
                        if (!reader.IsDBNull(40)) LastLoginTime = reader.GetDateTime(40);
                        if (!reader.IsDBNull(41)) UserType = reader.GetString(41);
                        // Column 42 is not read on this path.
                        if (!reader.IsDBNull(43)) FeeCategoryCode = reader.GetString(43);
                    }
                    // The password check must run before Password is overwritten with column 9
                    // further down, because it hashes the typed value held in Password.
                    if (pLogon)
                    {
                        if (Revoked == "Y") iResult = -1;
                        else
                        {
                            // A NULL stored password always fails the logon.
                            if (reader.IsDBNull(9)) iResult = -1;
                            else if 
                                 (!pInsightUser && reader.GetString(9) != TDES.SHA512_Unicode(Password.ToUpper()) ||
                                 pInsightUser && ((!string.IsNullOrWhiteSpace(TempPassword) && TempPassword != TDES.SHA512_Encoding1252(Password.ToUpper())) ||
                                                  (string.IsNullOrWhiteSpace(TempPassword) && reader.GetString(9) != TDES.EncryptString(Password.ToUpper()))))
                            {
                                iResult = -1;
                            }
                            else
                            {
                                iResult = 0;
                                // After a successful pInsightUser logon against column 9 on a
                                // layout that has the hash column but no hash stored yet, the
                                // SHA512_Encoding1252 hash of the typed password is saved, so
                                // later logons take the TempPassword comparison.
                                if (bNewTableLayout && string.IsNullOrWhiteSpace(TempPassword)) // Need to save sha512 hash
                                {
                                    Utilities.UpdateUserTempPassword(pConn, ID, TDES.SHA512_Encoding1252(Password.ToUpper()));
                                }
                            }
                        }
                        // Function access is loaded only during a logon, and only on the
                        // non-pInsightUser path; it runs even when the password check failed.
                        if (!pInsightUser) GetUserFunctionAccess(pConn);
                    }
                    else
                    {
                        iResult = 0;
                    }
                    // From here Password holds the stored value, not the typed one.
                    if (!reader.IsDBNull(9))
                    {
                        Password = reader.GetString(9);
                    }
                    // These secondary lists exist only for non-pInsightUser accounts; each loader
                    // replaces its list with a fresh one.
                    if (!pInsightUser)
                    {
                        GetAuthorisedCaseTypes(pConn);
                        GetEmailAddresses(pConn);
                        GetDelegateForUserIDs(pConn);
                        GetTeamsForUser(pConn);
                    }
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
                cmd.Dispose();
                cmd = null;
            }
            // The out parameter is set only after the connection has been closed; if an exception
            // is thrown, the caller gets no value.
            pLastestAppVersion = iLastestAppVersion;
            return iResult;
        }



        /// <summary>
        /// The rate starts as ChargingRate, is replaced by the Rate of the authorised case type
        /// whose Code equals pCaseType, and, when pCaseChargingRateCount is above 0, by a non-null
        /// case-specific rate from uspGetCaseChargingRate. Any exception stops the chain and
        /// returns the rate reached so far.
        /// </summary>
        public decimal GetChargingRate(string pConn, int pCaseID, string pCaseType, int pCaseChargingRateCount)
        {
            decimal rate = ChargingRate;
            try
            {
                if (AuthorisedCaseTypes == null || AuthorisedCaseTypes.Count == 0)
                {
                    GetAuthorisedCaseTypes(pConn);
                }
                // If no case type matches, FirstOrDefault gives null and reading Rate throws; the
                // outer catch then returns ChargingRate.
                rate = AuthorisedCaseTypes.FirstOrDefault(ct => ct.Code == pCaseType).Rate;
                // The count comes from the caller; zero or less skips the database round trip for
                // case-specific rates.
                if (pCaseChargingRateCount > 0)
                {
                    SqlConnection conn = new SqlConnection(pConn);
                    SqlCommand cmd = conn.CreateCommand();
                    cmd.CommandText = "uspGetCaseChargingRate";
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.Add("@CaseID", SqlDbType.Int, 50).Value = pCaseID;
                    cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = ID;
                    try
                    {
                        conn.Open();
                        if (!(cmd.ExecuteScalar() == null || cmd.ExecuteScalar() == DBNull.Value))
                        {
                            // The cast expects the procedure to return a decimal-compatible value;
                            // anything else throws and falls to the outer catch with the case-type
                            // rate kept.
                            rate = (decimal)cmd.ExecuteScalar();
                        }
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
                        cmd.Dispose();
                        cmd = null;
                    }
                }
            }
            catch (Exception)
            {
            }
            return rate;
        }

        /// <summary>
        /// Returns the stored signature bytes, or the bytes of a 1x1 white JPEG when the procedure
        /// returns nothing or NULL, so callers always get an image.
        /// </summary>
        public byte[] GetSignature(string pConn)
        {
            byte[] ba = null;
            SqlConnection conn = new SqlConnection(pConn);
            SqlCommand cmd = conn.CreateCommand();
            cmd.CommandText = "uspGetUserSignature";
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = ID;
            try
            {
                conn.Open();
                if (!(cmd.ExecuteScalar() == null || cmd.ExecuteScalar() == DBNull.Value))
                {
                    ba = (byte[])cmd.ExecuteScalar();
                }
                else // no signature yet created so use a blank one
                {
                    // The blank image is built in memory on each call and is not stored in the
                    // Signature property or the database.
                    using (MemoryStream ms = new MemoryStream())
                    {
                        // Create a 1x1 white image
                        Bitmap whiteImage = new Bitmap(1, 1);
                        whiteImage.SetPixel(0, 0, Color.White);

                        // Save the white image to the memory stream in JPEG format
                        whiteImage.Save(ms, ImageFormat.Jpeg);
                        ba = ms.ToArray();
                    }
                }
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
                cmd.Dispose();
                cmd = null;
            }
            return ba;
        }

        /// <summary>
        /// Returns the procedure's return code. Only a code of 1 updates Password to the new value
        /// and clears ForcePasswordChange; any other code leaves this object unchanged.
        /// </summary>
        public int ChangeUserPassword(string pConn, string pOldPassword, string pNewpassword)
        {
            int result = 0;
            SqlConnection conn = new SqlConnection(pConn);
            SqlCommand cmd = conn.CreateCommand();
            cmd.CommandText = "uspChangeUserPassword";
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.Parameters.Add("@ID", SqlDbType.VarChar, 50).Value = ID;
            // Always sent as false, so the procedure is told the change is not for a portal user.
            cmd.Parameters.Add("@CMCPortalUser", SqlDbType.Bit, 50).Value = false;
            cmd.Parameters.Add("@OldPassword", SqlDbType.NVarChar, 128).Value = pOldPassword;
            cmd.Parameters.Add("@NewPassword", SqlDbType.NVarChar, 128).Value = pNewpassword;
            SqlParameter returnCode = cmd.Parameters.Add("@Returncode", SqlDbType.Int);
            returnCode.Direction = ParameterDirection.Output;
            try
            {
                conn.Open();
                cmd.ExecuteNonQuery();
                result = Convert.ToInt32(cmd.Parameters["@ReturnCode"].Value);
                if (result == 1)
                {
                    Password = pNewpassword;
                    ForcePasswordChange = false;
                }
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
                cmd.Dispose();
                cmd = null;
            }
            return result;
        }

        /// <summary>
        /// Replaces UserFunctionAccess with the rows for ID; the columns are read without NULL
        /// checks, so a NULL in any of the four throws and GetDetails rethrows it.
        /// </summary>
        private void GetUserFunctionAccess(string pConn)
        {
            UserFunctionAccess = new List<UserFunctionAccess>();
            SqlConnection conn = new SqlConnection(pConn);
            SqlCommand cmd = conn.CreateCommand();
            cmd.CommandText = "uspGetUserFunctionAccess";
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = ID;
            try
            {
                conn.Open();
                SqlDataReader reader = cmd.ExecuteReader();
                while (reader.Read())
                {
                    UserFunctionAccess ufa = new UserFunctionAccess();
                    ufa.FunctionID = reader.GetInt32(0);
                    ufa.FunctionName = reader.GetString(1);
                    ufa.SystemID = reader.GetString(2);
                    ufa.AccessType = reader.GetString(3);
                    UserFunctionAccess.Add(ufa);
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
                cmd.Dispose();
                cmd = null;
            }
        }

        /// <summary>
        /// Each row becomes a CodeList built from columns 0, 3, 2 (decimal) and 1, with 0 as the
        /// fourth argument; GetChargingRate later matches on its Code and reads its Rate.
        /// </summary>
        private void GetAuthorisedCaseTypes(string pConn)
        {
            AuthorisedCaseTypes = new List<CodeList>();
            SqlConnection conn = new SqlConnection(pConn);
            SqlCommand cmd = conn.CreateCommand();
            cmd.CommandText = "uspGetUsersAuthorisedCaseTypes";
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = ID;
            try
            {
                conn.Open();
                SqlDataReader reader = cmd.ExecuteReader();
                while (reader.Read())
                {
                    AuthorisedCaseTypes.Add(new CodeList(reader.GetString(0), reader.GetString(3), reader.GetDecimal(2), 0, reader.GetString(1)));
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
                cmd.Dispose();
                cmd = null;
            }
        }

        /// <summary>
        /// Replaces EmailAddresses with one entry per row whose column 1 is not NULL; column 1 is
        /// passed through TDES.DecryptString, and rows with NULL there are skipped rather than
        /// failing.
        /// </summary>
        public void GetEmailAddresses(string pConn)
        {
            EmailAddresses = new List<UserEmailAddress>();
            SqlConnection conn = new SqlConnection(pConn);
            SqlCommand cmd = conn.CreateCommand();
            cmd.CommandText = "uspGetUsersEmailAddresses";
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = ID;
            try
            {
                conn.Open();
                SqlDataReader reader = cmd.ExecuteReader();
                while (reader.Read())
                {
                    // Each entry carries this user's ID, the column 0 value and the decrypted
                    // column 1 value.
                    if (!reader.IsDBNull(1)) EmailAddresses.Add(new UserEmailAddress(ID, reader.GetString(0), TDES.DecryptString(reader.GetString(1))));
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
                cmd.Dispose();
                cmd = null;
            }
        }

        /// <summary>
        /// Replaces DelegateForUserIDs with the user IDs from column 0, one per row.
        /// </summary>
        private void GetDelegateForUserIDs(string pConn)
        {
            DelegateForUserIDs = new List<string>();
            SqlConnection conn = new SqlConnection(pConn);
            SqlCommand cmd = conn.CreateCommand();
            cmd.CommandText = "uspGetUserDelegates";
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = ID;
            try
            {
                conn.Open();
                SqlDataReader reader = cmd.ExecuteReader();
                while (reader.Read())
                {
                    DelegateForUserIDs.Add(reader.GetString(0));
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
                cmd.Dispose();
                cmd = null;
            }
        }

        /// <summary>
        /// Replaces MemberOfTeams with one Team per row, reading ID, Name and Active from columns 0
        /// to 2.
        /// </summary>
        private void GetTeamsForUser(string pConn)
        {
            MemberOfTeams = new List<Team>();
            SqlConnection conn = new SqlConnection(pConn);
            SqlCommand cmd = conn.CreateCommand();
            cmd.CommandText = "uspGetUserTeams";
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = ID;
            try
            {
                conn.Open();
                SqlDataReader reader = cmd.ExecuteReader();
                while (reader.Read())
                {
                    Team team = new Team();
                    team.ID = reader.GetInt32(0);
                    team.Name = reader.GetString(1);
                    team.Active = reader.GetBoolean(2);
                    MemberOfTeams.Add(team);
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
                cmd.Dispose();
                cmd = null;
            }
        }

        /// <summary>
        /// Saves a scheduler resource in two passes: the first Update, with ResourceID "0", is
        /// expected to assign UniqueID; the second stores the DevExpress XML built from that
        /// UniqueID as ResourceID. Returns UniqueID.
        /// </summary>
        public int AddResource(string pConn)
        {
            Resource resource = new Resource();
            resource.UniqueID = 0;
            // The display name is forename and surname joined by one space; a null part gives an
            // empty piece, not an error.
            resource.ResourceName = Forename + " " + Surname;
            resource.ResourceID = "0";
            resource.ResourceID2 = ID;
            resource.ResourceType = "User";
            resource.Update(pConn);
            // The XML needs the database-assigned UniqueID, so when it is 0 or less the second
            // update is skipped and that value is returned.
            if (resource.UniqueID > 0)
            {
                string resId = DevExpressAppointmentResource(resource.UniqueID);
                resource.ResourceID = resId;
                resource.ResourceType = "User";
                resource.Update(pConn);
            }
            return resource.UniqueID;
        }

        /// <summary>
        /// Serialises a one-item DevExpress resource-id collection to its XML form for the given
        /// id.
        /// </summary>
        private string DevExpressAppointmentResource(int pResourceID)
        {
            string result;
            ResourceIdCollection resources = new ResourceIdCollection();
            resources.Add(pResourceID);
            DevExpress.XtraScheduler.Xml.AppointmentResourceIdCollectionXmlPersistenceHelper resourceIdsSaver = new DevExpress.XtraScheduler.Xml.AppointmentResourceIdCollectionXmlPersistenceHelper(resources);
            // Line breaks are replaced with two spaces so the stored ResourceID is a single line.
            result = resourceIdsSaver.ToXml().Replace(Environment.NewLine, "  ");
            return result;
        }

        /// <summary>
        /// Logs the start or end of a shift and copies back the output minutes and start time;
        /// returns true, or throws on any database error.
        /// </summary>
        public bool StartEndShift(string pConn, string pInOut)
        {
            SqlConnection conn = new SqlConnection(pConn);
            SqlCommand cmd = conn.CreateCommand();
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "uspStartStopUserTimeLog";
            cmd.Parameters.Add("@InOut", SqlDbType.VarChar, 3).Value = pInOut;
            cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = ID;
            SqlParameter alreadySignedInMins = cmd.Parameters.Add("@AlreadySignedInMins", SqlDbType.Int);
            alreadySignedInMins.Direction = ParameterDirection.Output;
            SqlParameter startTime = cmd.Parameters.Add("@StartTime", SqlDbType.DateTime);
            startTime.Direction = ParameterDirection.Output;
            try
            {
                conn.Open();
                cmd.ExecuteNonQuery();
                AlreadySignedInMins = Convert.ToInt32(cmd.Parameters["@AlreadySignedInMins"].Value);
                InOut = pInOut;
                // Only "In" keeps the returned start time; any other value, including "Out",
                // clears StartTime.
                if (pInOut == "In") StartTime = Convert.ToDateTime(cmd.Parameters["@StartTime"].Value);
                else StartTime = null;
            }
            catch(Exception e)
            {
                throw;
            }
            finally
            {
                conn.Close();
                conn.Dispose();
                conn = null;
                cmd.Dispose();
                cmd = null;
            }
            return true;
        }

        /// <summary>
        /// Each property is overwritten only when its column is not NULL, so a NULL column keeps
        /// the previous in-memory value; no rows leave all three unchanged. Always returns true
        /// unless an exception is thrown.
        /// </summary>
        public bool GetShiftStatus(string pConn)
        {
            SqlConnection conn = new SqlConnection(pConn);
            SqlCommand cmd = conn.CreateCommand();
            cmd.CommandText = "uspGetShiftStatus";
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = ID;
            try
            {
                conn.Open();
                SqlDataReader reader = cmd.ExecuteReader();
                while (reader.Read())
                {
                    if (!reader.IsDBNull(0)) InOut = reader.GetString(0);
                    if (!reader.IsDBNull(1)) StartTime = reader.GetDateTime(1);
                    if (!reader.IsDBNull(2)) AlreadySignedInMins = reader.GetInt32(2);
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
                cmd.Dispose();
                cmd = null;
            }
            return true;
        }

        /// <summary>
        /// Sends the in-memory token values to the database for ID; it doesn't read or change them,
        /// so they must be set before the call.
        /// </summary>
        public bool UpdateAccessToken(string pConn)
        {
            SqlConnection conn = new SqlConnection(pConn);
            SqlCommand cmd = conn.CreateCommand();
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "uspUpdateUserAccessToken";
            cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = ID;
            cmd.Parameters.Add("@AccessToken", SqlDbType.NVarChar, 50).Value = AccessToken;
            cmd.Parameters.Add("@RefreshToken", SqlDbType.NVarChar, 50).Value = RefreshToken;
            cmd.Parameters.Add("@AccessTokenValidUntil", SqlDbType.DateTime).Value = AccessTokenValidUntil;
            cmd.Parameters.Add("@RefreshTokenValidUntil", SqlDbType.DateTime).Value = RefreshTokenValidUntil;
            try
            {
                conn.Open();
                cmd.ExecuteNonQuery();
            }
            catch (Exception e)
            {
                throw;
            }
            finally
            {
                conn.Close();
                conn.Dispose();
                conn = null;
                cmd.Dispose();
                cmd = null;
            }
            return true;
        }

        /// <summary>
        /// Returns the three counts from the procedure's output parameters; they start at -1 and
        /// are replaced on success, while any error is rethrown.
        /// </summary>
        public (int TotalFE,int TotalSuper,int TotalTask) GetUserCasesAndTaskCount(string pConn)
        {
            int TotalFE = -1;
            int TotalSuper = -1;
            int TotalTask = -1;
            SqlConnection conn = new SqlConnection(pConn);
            SqlCommand cmd = conn.CreateCommand();
            cmd.CommandText = "uspGetUserCaseAndTaskCount";
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.Parameters.Clear();
            cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = ID;
            SqlParameter totalcasesFE = cmd.Parameters.Add("@TotalFECases", SqlDbType.Int);
            totalcasesFE.Direction = ParameterDirection.Output;
            SqlParameter totalcasesSuper = cmd.Parameters.Add("@TotalSupervisorCases", SqlDbType.Int);
            totalcasesSuper.Direction = ParameterDirection.Output;
            SqlParameter totaltasks = cmd.Parameters.Add("@TotalTasks", SqlDbType.Int);
            totaltasks.Direction = ParameterDirection.Output;
            try
            {
                conn.Open();
                // Sets ARITHABORT ON for this connection's session before the procedure runs on
                // the same connection; a separate connection would not carry the setting.
                SqlCommand cmd2 = new SqlCommand("Set ARITHABORT On", conn);
                cmd2.ExecuteNonQuery();
                cmd.ExecuteNonQuery();
                TotalFE = Convert.ToInt32(cmd.Parameters["@TotalFECases"].Value);
                TotalSuper = Convert.ToInt32(cmd.Parameters["@TotalSupervisorCases"].Value);
                TotalTask = Convert.ToInt32(cmd.Parameters["@TotalTasks"].Value);
            }
            catch
            {
                TotalFE = 0;
                TotalSuper = 0;
                TotalTask = 0;
                throw;
            }
            finally
            {
                conn.Close();
                conn.Dispose();
                conn = null;
                cmd.Dispose();
                cmd = null;
            }
            return (TotalFE,TotalSuper,TotalTask);
        }

        /// <summary>
        /// Returns true when the procedure returns at least one row; ID, Forename and Surname are
        /// overwritten from that row, or from the last row if there are several. The direct casts
        /// throw if any of the three columns is NULL.
        /// </summary>
        public bool GetUserIDByEmailAddress(string pConn, string pEmailAddress)
        {
            bool ret = false;
            SqlConnection conn = new SqlConnection(pConn);
            SqlCommand cmd = conn.CreateCommand();
            cmd.CommandText = "uspGetUserIDByEmailAddress";
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.Parameters.Add("@EmailAddress", SqlDbType.NVarChar, 100).Value = pEmailAddress;
            try
            {
                conn.Open();
                SqlDataReader reader = cmd.ExecuteReader();
                while (reader.Read())
                {
                    ret = true;
                    ID = (string)reader["ID"];
                    Forename = (string)reader["Forename"];
                    Surname = (string)reader["Surname"];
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
                cmd.Dispose();
                cmd = null;
            }
            return ret;
        }

        public int UpdateUserCaseType(string pConn, string pUserId, string pCaseType, string pAccessType, decimal pChargingRate)
        {
            int result = 0;
            SqlConnection conn = new SqlConnection(pConn);
            // The connection is opened before the try block, so a failure to connect throws
            // without reaching the finally block.
            conn.Open();
            SqlCommand cmd = conn.CreateCommand();
            cmd.CommandText = "uspUpdateUserCaseType";
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.Parameters.Clear();
            cmd.Parameters.Add("@ID", SqlDbType.NVarChar, 50).Value = ID;
            cmd.Parameters.Add("@CaseType", SqlDbType.Char, 1).Value = pCaseType;
            cmd.Parameters.Add("@AccessType", SqlDbType.Char, 1).Value = pAccessType;
            // The size argument of 1 is passed for a money parameter.
            cmd.Parameters.Add("@ChargingRate", SqlDbType.Money, 1).Value = pChargingRate;
            cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = pUserId;
            SqlParameter outStaffId = cmd.Parameters.Add("@OutID", SqlDbType.Int);
            outStaffId.Direction = ParameterDirection.Output;
            try
            {
                cmd.ExecuteNonQuery();
                result = Convert.ToInt32(cmd.Parameters["@OutID"].Value);
            }
            catch
            {
                // The -1 is set but the exception is rethrown, so callers see the exception, not
                // this value.
                result = -1;
                throw;
            }
            finally
            {
                conn.Close();
                conn.Dispose();
                conn = null;
                cmd.Dispose();
                cmd = null;
            }
            return result;
        }

        public int UpdateUserEmailAddress(string pConn, string pUserId, string pEmailAddress, string pPassword)
        {
            int result = 0;
            SqlConnection conn = new SqlConnection(pConn);
            conn.Open();
            SqlCommand cmd = conn.CreateCommand();
            cmd.CommandText = "uspUpdateUserEmailAddress";
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.Parameters.Clear();
            cmd.Parameters.Add("@ID", SqlDbType.NVarChar, 50).Value = ID;
            cmd.Parameters.Add("@EmailAddress", SqlDbType.NVarChar, 100).Value = pEmailAddress;
            cmd.Parameters.Add("@Password", SqlDbType.NVarChar, 500).Value = pPassword;
            cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = pUserId;
            SqlParameter outStaffId = cmd.Parameters.Add("@OutID", SqlDbType.Int);
            outStaffId.Direction = ParameterDirection.Output;
            try
            {
                cmd.ExecuteNonQuery();
                result = Convert.ToInt32(cmd.Parameters["@OutID"].Value);
            }
            catch
            {
                result = -1;
                throw;
            }
            finally
            {
                conn.Close();
                conn.Dispose();
                conn = null;
                cmd.Dispose();
                cmd = null;
            }
            return result;
        }

        /// <summary>
        /// Returns column 0 of the last row that passes the filter, not a sum: rows with NULL in
        /// column 2 are ignored, and when pTodayorBefore is true only rows whose column 2 date is
        /// at or before the start of today count. Example with pTodayorBefore true: rows (3,
        /// tomorrow) then (5, yesterday) give 5; if no row qualifies the result is 0.
        /// </summary>
        public int GetbeAPendingApprovalCount(string pConn, bool pTodayorBefore)
        {
            int iCount = 0;
            SqlConnection conn = new SqlConnection(pConn);
            SqlCommand cmd = conn.CreateCommand();
            cmd.CommandText = "uspGetBeaUserPendMessageCount";
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = ID;
            try
            {
                conn.Open();
                SqlDataReader reader = cmd.ExecuteReader();
                while (reader.Read())
                {
                    // The date is compared with DateTime.Now.Date, which is midnight today, so a
                    // value later on today's date does not pass when pTodayorBefore is true.
                    if (!reader.IsDBNull(2))
                        if (!pTodayorBefore || reader.GetDateTime(2) <= DateTime.Now.Date)
                            iCount = reader.GetInt32(0);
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
                cmd.Dispose();
                cmd = null;
            }
            return iCount;
        }

        public bool CopyUserChildTables(string pConn, string pUserId, string pNewUserID)
        {
            int result = 0;
            SqlConnection conn = new SqlConnection(pConn);
            conn.Open();
            SqlCommand cmd = conn.CreateCommand();
            cmd.CommandText = "uspCopyUserChildTable";
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.Parameters.Clear();
            cmd.Parameters.Add("@OriginalUserID", SqlDbType.NVarChar, 50).Value = ID;
            cmd.Parameters.Add("@NewUserID", SqlDbType.NVarChar, 50).Value = pNewUserID;
            cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = pUserId;
            SqlParameter returnCode = cmd.Parameters.Add("@ReturnCode", SqlDbType.Int);
            returnCode.Direction = ParameterDirection.Output;
            try
            {
                cmd.ExecuteNonQuery();
                result = Convert.ToInt32(cmd.Parameters["@ReturnCode"].Value);
            }
            catch
            {
                result = -1;
                throw;
            }
            finally
            {
                conn.Close();
                conn.Dispose();
                conn = null;
                cmd.Dispose();
                cmd = null;
            }
            // Zero and any positive return code both count as success.
            if (result < 0) return false; else return true;

        }

    }
}
