/*
 * Holds people and insurance policies of a case and moves them to and from the database through
 * stored procedures, opening and closing one connection per call. ThirdParty reads one person by
 * ID with GetDetails and writes with Add or Update; both of those fill the shared field parameters
 * through AddParameters, so the two calls send the same columns. Client inherits these members
 * unchanged and adds fields that none of the shown methods read or send. Insurance reads a
 * defendant's policy with ReadDefIns and saves any holder's policy with Update, which takes a new
 * ID back through an output parameter.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace SOLMELIN
{
    /// <summary>
    /// A person held on the system (defendant, witness, contact, solicitor). Read, added and
    /// updated through stored procedures on the given connection string.
    /// </summary>
    public class ThirdParty
    {
        public string ID { get; set; }
        public string TypeOfPerson { get; set; }
        public string Title { get; set; }
        public string Forename { get; set; }
        public string MiddleName { get; set; }
        public string Surname { get; set; }
        public string HouseID { get; set; }
        public string Street1 { get; set; }
        public string Street2 { get; set; }
        public string District { get; set; }
        public string Town { get; set; }
        public string County { get; set; }
        public string Country { get; set; }
        public string Postcode { get; set; }
        /// <summary>
        /// A non-nullable DateTime, so an unset date is DateTime.MinValue rather than null. It is
        /// passed through Utilities.DbValue before it is sent.
        /// </summary>
        public DateTime DateofBirth { get; set; }
        public string Gender { get; set; }
        public string EmailAddress { get; set; }
        public string WorkPhone { get; set; }
        /// <summary>
        /// GetDetails fills this from column 18, but AddParameters has no parameter for it, so Add
        /// and Update send nothing for it.
        /// </summary>
        public string DNSID { get; set; }

        /// <summary>
        /// Reads the person with this ID; returns the number of rows found (0 leaves the fields
        /// as they were).
        /// </summary>
        public int GetDetails(string pConn, int pCaseID)
        {
            // Counts every row returned, not just the first. A caller can therefore tell none (0)
            // from one or from several.
            int recsFound = 0;
            using (SqlConnection conn = new SqlConnection(pConn))
            using (SqlCommand cmd = conn.CreateCommand())
            {
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "uspGetThirdPartyDetails";
                // The lookup uses the current ID field, so ID must be set before the call. The
                // case ID goes along with it, which lets the procedure answer in the context of a
                // case.
                cmd.Parameters.Add("@PersonID", SqlDbType.VarChar, 10).Value = ID;
                cmd.Parameters.Add("@CaseID", SqlDbType.Int).Value = pCaseID;
                conn.Open();
                using (SqlDataReader dr = cmd.ExecuteReader())
                {
                    // Every row is copied over the same fields, so with several rows the last row
                    // wins. Any column that is NULL in that row keeps the value from an earlier
                    // row or from before the call.
                    while (dr.Read())
                    {
                        recsFound++;
                        // Columns are read by position (0 = ID to 18 = DNSID), so the procedure's
                        // column order must match these indexes exactly.
                        if (!dr.IsDBNull(0)) ID = dr.GetString(0);
                        if (!dr.IsDBNull(1)) TypeOfPerson = dr.GetString(1);
                        if (!dr.IsDBNull(2)) Title = dr.GetString(2);
                        if (!dr.IsDBNull(3)) Forename = dr.GetString(3);
                        if (!dr.IsDBNull(4)) MiddleName = dr.GetString(4);
                        if (!dr.IsDBNull(5)) Surname = dr.GetString(5);
                        if (!dr.IsDBNull(6)) HouseID = dr.GetString(6);
                        if (!dr.IsDBNull(7)) Street1 = dr.GetString(7);
                        if (!dr.IsDBNull(8)) Street2 = dr.GetString(8);
                        if (!dr.IsDBNull(9)) District = dr.GetString(9);
                        if (!dr.IsDBNull(10)) Town = dr.GetString(10);
                        if (!dr.IsDBNull(11)) County = dr.GetString(11);
                        if (!dr.IsDBNull(12)) Country = dr.GetString(12);
                        if (!dr.IsDBNull(13)) Postcode = dr.GetString(13);
                        // GetDateTime is reached only for a non-NULL column. A NULL birth date
                        // leaves the field as it was, which is MinValue on a new object.
                        if (!dr.IsDBNull(14)) DateofBirth = dr.GetDateTime(14);
                        if (!dr.IsDBNull(15)) Gender = dr.GetString(15);
                        if (!dr.IsDBNull(16)) EmailAddress = dr.GetString(16);
                        if (!dr.IsDBNull(17)) WorkPhone = dr.GetString(17);
                        if (!dr.IsDBNull(18)) DNSID = dr.GetString(18);
                    }
                }
            }
            // Returns 0 when nothing matched, and in that case every field is left untouched.
            return recsFound;
        }

        /// <summary>
        /// Adds a new person linked to the case; ID is set to the new person's ID.
        /// </summary>
        public int Add(string pConn, string pUserID, int pCaseID)
        {
            using (SqlConnection conn = new SqlConnection(pConn))
            using (SqlCommand cmd = conn.CreateCommand())
            {
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "uspAddThirdParty";
                // The shared parameters go on first. The output parameter is added after them, and
                // since a stored procedure call binds parameters by name, that order does not
                // matter to the procedure.
                AddParameters(cmd, pUserID, pCaseID);
                // The procedure sends the new person's ID back through this VarChar(10) output
                // parameter. Its value can only be read after the command has run.
                SqlParameter outID = cmd.Parameters.Add("@OutID", SqlDbType.VarChar, 10);
                outID.Direction = ParameterDirection.Output;
                conn.Open();
                int rows = cmd.ExecuteNonQuery();
                // Convert.ToString gives an empty string for DBNull. If the procedure sets no ID,
                // ID therefore becomes "" rather than null.
                ID = Convert.ToString(outID.Value);
                // This is ExecuteNonQuery's count of affected rows, which is -1 when the procedure
                // runs with NOCOUNT on. It says nothing about the new ID.
                return rows;
            }
        }

        /// <summary>
        /// Saves the details of the person with this ID.
        /// </summary>
        public int Update(string pConn, string pUserID, int pCaseID)
        {
            using (SqlConnection conn = new SqlConnection(pConn))
            using (SqlCommand cmd = conn.CreateCommand())
            {
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "uspUpdateThirdParty";
                // Update names the person through @PersonID from the ID field. Add instead
                // receives its ID back in @OutID.
                cmd.Parameters.Add("@PersonID", SqlDbType.VarChar, 10).Value = ID;
                AddParameters(cmd, pUserID, pCaseID);
                conn.Open();
                return cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Adds the case, every person field except ID and DNSID, and the acting user to a command.
        /// Add and Update both call it, so a field added here reaches both procedures.
        /// </summary>
        private void AddParameters(SqlCommand cmd, string pUserID, int pCaseID)
        {
            cmd.Parameters.Add("@CaseID", SqlDbType.Int).Value = pCaseID;
            // Every text field goes through Utilities.DbValue, with sizes fixed here (for example
            // Title 20, EmailAddress 255). These sizes must match the procedure's parameters.
            cmd.Parameters.Add("@TypeOfPerson", SqlDbType.VarChar, 50).Value = Utilities.DbValue(TypeOfPerson);
            cmd.Parameters.Add("@Title", SqlDbType.VarChar, 20).Value = Utilities.DbValue(Title);
            cmd.Parameters.Add("@Forename", SqlDbType.VarChar, 50).Value = Utilities.DbValue(Forename);
            cmd.Parameters.Add("@MiddleName", SqlDbType.VarChar, 50).Value = Utilities.DbValue(MiddleName);
            cmd.Parameters.Add("@Surname", SqlDbType.VarChar, 50).Value = Utilities.DbValue(Surname);
            cmd.Parameters.Add("@HouseID", SqlDbType.VarChar, 100).Value = Utilities.DbValue(HouseID);
            cmd.Parameters.Add("@Street1", SqlDbType.VarChar, 100).Value = Utilities.DbValue(Street1);
            cmd.Parameters.Add("@Street2", SqlDbType.VarChar, 100).Value = Utilities.DbValue(Street2);
            cmd.Parameters.Add("@District", SqlDbType.VarChar, 100).Value = Utilities.DbValue(District);
            cmd.Parameters.Add("@Town", SqlDbType.VarChar, 100).Value = Utilities.DbValue(Town);
            cmd.Parameters.Add("@County", SqlDbType.VarChar, 100).Value = Utilities.DbValue(County);
            cmd.Parameters.Add("@Country", SqlDbType.VarChar, 100).Value = Utilities.DbValue(Country);
            cmd.Parameters.Add("@Postcode", SqlDbType.VarChar, 20).Value = Utilities.DbValue(Postcode);
            // The birth date goes through Utilities.DbValue like the text fields, so an unset
            // MinValue is handed to that helper rather than sent as it is.
            cmd.Parameters.Add("@DateofBirth", SqlDbType.DateTime).Value = Utilities.DbValue(DateofBirth);
            cmd.Parameters.Add("@Gender", SqlDbType.VarChar, 10).Value = Utilities.DbValue(Gender);
            cmd.Parameters.Add("@EmailAddress", SqlDbType.VarChar, 255).Value = Utilities.DbValue(EmailAddress);
            cmd.Parameters.Add("@WorkPhone", SqlDbType.VarChar, 50).Value = Utilities.DbValue(WorkPhone);
            // The user ID is sent raw, without Utilities.DbValue, unlike the person fields.
            cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = pUserID;
        }
    }

    /// <summary>
    /// The client of a case: a person with employment and identity details.
    /// </summary>
    public class Client : ThirdParty
    {
        /// <summary>
        /// Client adds these fields to those of ThirdParty. The inherited GetDetails, Add and
        /// Update neither read nor send any of them.
        /// </summary>
        public string NINumber { get; set; }
        public string ReasonNoNINumber { get; set; }
        public string Profession { get; set; }
        public string EmploymentPeriod { get; set; }
        public bool StillOffWork { get; set; }
        public DateTime AbsentFrom { get; set; }
        public DateTime AbsentTo { get; set; }
        public string FriendReason { get; set; }
        public string Registration { get; set; }
    }

    /// <summary>
    /// An insurance policy held by a person on a case (the defendant's insurer, the client's own).
    /// </summary>
    public class Insurance
    {
        public int ID { get; set; }
        /// <summary>
        /// The holder's person ID. It is sent as a parameter by both methods, and ReadDefIns
        /// overwrites it from column 1 of the row it finds.
        /// </summary>
        public string PersonID { get; set; }
        public string InsuranceCompanyID { get; set; }
        public string ClaimHandler { get; set; }
        public string ClaimRefNo { get; set; }
        public string PolicyNumber { get; set; }
        public DateTime PolicyStartDate { get; set; }
        public string Cover { get; set; }
        public string PolicyType { get; set; }
        public string LevelOfCover { get; set; }

        /// <summary>
        /// Reads the insurance of the defendant PersonID on the case. Returns the insurance ID,
        /// or 0 when the defendant has none.
        /// </summary>
        public int ReadDefIns(string pConn, int pCaseID)
        {
            // Reset first so that a miss returns 0. The other fields are not reset, so on a miss
            // they keep the values they had before the call.
            ID = 0;
            using (SqlConnection conn = new SqlConnection(pConn))
            using (SqlCommand cmd = conn.CreateCommand())
            {
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "uspGetDefendantInsurance";
                cmd.Parameters.Add("@CaseID", SqlDbType.Int).Value = pCaseID;
                cmd.Parameters.Add("@PersonID", SqlDbType.VarChar, 10).Value = Utilities.DbValue(PersonID);
                conn.Open();
                using (SqlDataReader dr = cmd.ExecuteReader())
                {
                    // Only the first row is read. Any further rows for the same defendant and case
                    // are ignored.
                    if (dr.Read())
                    {
                        if (!dr.IsDBNull(0)) ID = dr.GetInt32(0);
                        if (!dr.IsDBNull(1)) PersonID = dr.GetString(1);
                        if (!dr.IsDBNull(2)) InsuranceCompanyID = dr.GetString(2);
                        if (!dr.IsDBNull(3)) ClaimHandler = dr.GetString(3);
                        if (!dr.IsDBNull(4)) ClaimRefNo = dr.GetString(4);
                        if (!dr.IsDBNull(5)) PolicyNumber = dr.GetString(5);
                        if (!dr.IsDBNull(6)) PolicyStartDate = dr.GetDateTime(6);
                        if (!dr.IsDBNull(7)) Cover = dr.GetString(7);
                        if (!dr.IsDBNull(8)) PolicyType = dr.GetString(8);
                        if (!dr.IsDBNull(9)) LevelOfCover = dr.GetString(9);
                    }
                }
            }
            return ID;
        }

        /// <summary>
        /// Saves the insurance of PersonID on the case for the given kind of holder
        /// ("Defendant", "Client", ...); a new record sets ID. Returns ID.
        /// </summary>
        public int Update(string pConn, string pInsuranceType, string pUserID, int pCaseID)
        {
            using (SqlConnection conn = new SqlConnection(pConn))
            using (SqlCommand cmd = conn.CreateCommand())
            {
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "uspUpdateInsurance";
                // The current ID goes in as @ID. With 0 (for example a fresh object, or after
                // ReadDefIns found nothing) the procedure can create a record and return its ID
                // through @OutID.
                cmd.Parameters.Add("@ID", SqlDbType.Int).Value = ID;
                cmd.Parameters.Add("@CaseID", SqlDbType.Int).Value = pCaseID;
                cmd.Parameters.Add("@InsuranceType", SqlDbType.VarChar, 20).Value = pInsuranceType;
                cmd.Parameters.Add("@PersonID", SqlDbType.VarChar, 10).Value = Utilities.DbValue(PersonID);
                cmd.Parameters.Add("@InsuranceCompanyID", SqlDbType.VarChar, 10).Value = Utilities.DbValue(InsuranceCompanyID);
                cmd.Parameters.Add("@ClaimHandler", SqlDbType.VarChar, 10).Value = Utilities.DbValue(ClaimHandler);
                cmd.Parameters.Add("@ClaimRefNo", SqlDbType.VarChar, 50).Value = Utilities.DbValue(ClaimRefNo);
                cmd.Parameters.Add("@PolicyNumber", SqlDbType.VarChar, 50).Value = Utilities.DbValue(PolicyNumber);
                cmd.Parameters.Add("@PolicyStartDate", SqlDbType.DateTime).Value = Utilities.DbValue(PolicyStartDate);
                // Cover and PolicyType are single-character columns (VarChar 1), so longer values
                // must not be set here.
                cmd.Parameters.Add("@Cover", SqlDbType.VarChar, 1).Value = Utilities.DbValue(Cover);
                cmd.Parameters.Add("@PolicyType", SqlDbType.VarChar, 1).Value = Utilities.DbValue(PolicyType);
                cmd.Parameters.Add("@LevelOfCover", SqlDbType.VarChar, 50).Value = Utilities.DbValue(LevelOfCover);
                cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = pUserID;
                SqlParameter outID = cmd.Parameters.Add("@OutID", SqlDbType.Int);
                outID.Direction = ParameterDirection.Output;
                conn.Open();
                cmd.ExecuteNonQuery();
                // ID changes only when the procedure returns a non-NULL value. Otherwise the ID
                // that was sent stays, so an update of an existing record keeps its ID even if
                // @OutID is left empty.
                if (outID.Value != DBNull.Value) ID = Convert.ToInt32(outID.Value);
            }
            // Returns the same value that is now in ID, so a caller can use either.
            return ID;
        }
    }
}
