/*
 * Reads and writes organisation records through SQL Server stored procedures, opening a fresh
 * connection from pConn for each call. ID is the key that most reads use: GetOrgDetails (by
 * default), GetOrgContacts and MoveToGlobals look up by it. GetOrgIDByAlternativeID and the two
 * UpdateRapid methods set ID from the database, so one of them usually runs before those reads.
 * Properties pass through Utilities.DbValue before they become parameters, except in
 * AddOrgContact, which uses its own arguments as given.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace SOLMELIN
{
    /// <summary>
    /// An organisation (insurer, hospital, police station, court, company) and its contacts, kept
    /// through stored procedures on the given connection string.
    /// </summary>
    public class Org
    {
        public string ID { get; set; }
        public string SecureID { get; set; }
        public string Name { get; set; }
        public string HouseID { get; set; }
        public string Street1 { get; set; }
        public string Street2 { get; set; }
        public string District { get; set; }
        public string Town { get; set; }
        public string County { get; set; }
        public string Country { get; set; }
        public string Postcode { get; set; }
        public string Phone { get; set; }
        public string Fax { get; set; }
        public string EmailAddress { get; set; }
        public string Status { get; set; }
        public string SubType { get; set; }
        public string GroupCode { get; set; }
        public string AlternativeID { get; set; }
        public string AlternativeID2 { get; set; }

        /// <summary>
        /// Reads the organisation by its safe ID (beA SecureID) when pBySecureID is true, else by
        /// ID. No match gives an empty BasicOrgDetails.
        /// </summary>
        public BasicOrgDetails GetOrgDetails(string pConn, bool pBySecureID)
        {
            // Created before the query, so when no row matches, the caller gets an object whose
            // properties are all null.
            BasicOrgDetails od = new BasicOrgDetails();
            using (SqlConnection conn = new SqlConnection(pConn))
            using (SqlCommand cmd = conn.CreateCommand())
            {
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "uspGetOrgDetails";
                // Exactly one key carries a value and the other is sent as DBNull, so the
                // procedure always gets a single lookup key. For example, pBySecureID true sends
                // SecureID and a null @OrgID.
                cmd.Parameters.Add("@OrgID", SqlDbType.VarChar, 10).Value = pBySecureID ? DBNull.Value : Utilities.DbValue(ID);
                cmd.Parameters.Add("@SecureID", SqlDbType.NVarChar, 255).Value = pBySecureID ? Utilities.DbValue(SecureID) : DBNull.Value;
                conn.Open();
                using (SqlDataReader dr = cmd.ExecuteReader())
                {
                    // Only the first row is read; any further rows are ignored.
                    if (dr.Read())
                    {
                        // Columns are read by position, so this order must match the procedure's
                        // column order. GetString throws InvalidCastException if a column is not a
                        // string type.
                        if (!dr.IsDBNull(0)) od.ID = dr.GetString(0);
                        if (!dr.IsDBNull(1)) od.Name = dr.GetString(1);
                        if (!dr.IsDBNull(2)) od.HouseID = dr.GetString(2);
                        if (!dr.IsDBNull(3)) od.Street1 = dr.GetString(3);
                        if (!dr.IsDBNull(4)) od.Street2 = dr.GetString(4);
                        if (!dr.IsDBNull(5)) od.District = dr.GetString(5);
                        if (!dr.IsDBNull(6)) od.Town = dr.GetString(6);
                        if (!dr.IsDBNull(7)) od.County = dr.GetString(7);
                        if (!dr.IsDBNull(8)) od.Country = dr.GetString(8);
                        if (!dr.IsDBNull(9)) od.Postcode = dr.GetString(9);
                        if (!dr.IsDBNull(10)) od.Phone = dr.GetString(10);
                        if (!dr.IsDBNull(11)) od.SubType = dr.GetString(11);
                        if (!dr.IsDBNull(12)) od.AlternativeID = dr.GetString(12);
                        if (!dr.IsDBNull(13)) od.AlternativeID2 = dr.GetString(13);
                        // Column 14 fills Entity, which has no matching property on Org.
                        if (!dr.IsDBNull(14)) od.Entity = dr.GetString(14);
                    }
                }
            }
            return od;
        }

        /// <summary>
        /// The people recorded as contacts of this organisation.
        /// </summary>
        public List<BasicPersonDetails> GetOrgContacts(string pConn)
        {
            // No contacts gives an empty list, not null.
            List<BasicPersonDetails> list = new List<BasicPersonDetails>();
            using (SqlConnection conn = new SqlConnection(pConn))
            using (SqlCommand cmd = conn.CreateCommand())
            {
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "uspGetOrgContacts";
                // Uses this object's ID, so ID must be set first, for example by
                // GetOrgIDByAlternativeID or a save.
                cmd.Parameters.Add("@OrgID", SqlDbType.VarChar, 10).Value = Utilities.DbValue(ID);
                conn.Open();
                using (SqlDataReader dr = cmd.ExecuteReader())
                    while (dr.Read())
                        list.Add(Utilities.ProcessPersonReader(dr));
            }
            return list;
        }

        /// <summary>
        /// Links a person to an organisation as its contact.
        /// </summary>
        public int AddOrgContact(string pConn, string pOrgID, string pPersonID)
        {
            using (SqlConnection conn = new SqlConnection(pConn))
            using (SqlCommand cmd = conn.CreateCommand())
            {
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "uspAddOrgContact";
                // Both IDs come from the arguments, not from this object's ID, and are not passed
                // through Utilities.DbValue.
                cmd.Parameters.Add("@OrgID", SqlDbType.VarChar, 10).Value = pOrgID;
                cmd.Parameters.Add("@PersonID", SqlDbType.VarChar, 10).Value = pPersonID;
                conn.Open();
                // Returns the row count reported by ExecuteNonQuery, which is -1 when the
                // procedure suppresses counts.
                return cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Finds the organisation of the given type by its portal ID (or, failing that, by name)
        /// and sets ID. Returns false when there is none.
        /// </summary>
        public bool GetOrgIDByAlternativeID(string pConn, string pAlternativeID, string pName, string pOrgType)
        {
            using (SqlConnection conn = new SqlConnection(pConn))
            using (SqlCommand cmd = conn.CreateCommand())
            {
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "uspGetOrgIDByAlternativeID";
                cmd.Parameters.Add("@AlternativeID", SqlDbType.VarChar, 100).Value = Utilities.DbValue(pAlternativeID);
                cmd.Parameters.Add("@Name", SqlDbType.VarChar, 255).Value = Utilities.DbValue(pName);
                cmd.Parameters.Add("@OrgType", SqlDbType.VarChar, 50).Value = Utilities.DbValue(pOrgType);
                conn.Open();
                // ExecuteScalar gives the first column of the first row. It returns null when
                // there are no rows and DBNull when that value is NULL; both cases return false
                // and leave ID unchanged.
                object result = cmd.ExecuteScalar();
                if (result == null || result == DBNull.Value) return false;
                // Convert.ToString turns a numeric key into text, so ID holds a string either way.
                ID = Convert.ToString(result);
                return true;
            }
        }

        /// <summary>
        /// Adds or updates (matched on ID, else on AlternativeID) an organisation of the given
        /// type downloaded from a portal or list; sets ID.
        /// </summary>
        public int UpdateRapidOrg(string pConn, string pUserID, string pOrgType)
        {
            // The procedure name decides the matching rule; the parameters and the ID read-back
            // are shared in Save.
            return Save(pConn, "uspUpdateRapidOrg", pUserID, pOrgType);
        }

        /// <summary>
        /// Adds or updates (matched on name and postcode) a hospital from the portal list.
        /// </summary>
        public int UpdateRapidHospital(string pConn, string pUserID)
        {
            // The organisation type is fixed as "Hospital", so callers do not pass one.
            return Save(pConn, "uspUpdateRapidHospital", pUserID, "Hospital");
        }

        /// <summary>
        /// Loads the stored details of the organisation with this ID into this object.
        /// </summary>
        public void MoveToGlobals(string pConn)
        {
            // Always looks up by ID, never by SecureID.
            BasicOrgDetails od = GetOrgDetails(pConn, false);
            // A field with no stored value, or no matching row at all, overwrites the current
            // value with null. ID, SecureID, Fax, EmailAddress, Status and GroupCode are not
            // touched, and Entity is not copied.
            Name = od.Name; HouseID = od.HouseID; Street1 = od.Street1; Street2 = od.Street2;
            District = od.District; Town = od.Town; County = od.County; Country = od.Country;
            Postcode = od.Postcode; Phone = od.Phone; SubType = od.SubType;
            AlternativeID = od.AlternativeID; AlternativeID2 = od.AlternativeID2;
        }

        private int Save(string pConn, string pProc, string pUserID, string pOrgType)
        {
            using (SqlConnection conn = new SqlConnection(pConn))
            using (SqlCommand cmd = conn.CreateCommand())
            {
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = pProc;
                // ID may be null for an organisation not yet stored; the procedure's matching rule
                // then decides whether a row is added or updated.
                cmd.Parameters.Add("@OrgID", SqlDbType.VarChar, 10).Value = Utilities.DbValue(ID);
                cmd.Parameters.Add("@OrgType", SqlDbType.VarChar, 50).Value = Utilities.DbValue(pOrgType);
                cmd.Parameters.Add("@Name", SqlDbType.VarChar, 255).Value = Utilities.DbValue(Name);
                cmd.Parameters.Add("@HouseID", SqlDbType.VarChar, 100).Value = Utilities.DbValue(HouseID);
                cmd.Parameters.Add("@Street1", SqlDbType.VarChar, 100).Value = Utilities.DbValue(Street1);
                cmd.Parameters.Add("@Street2", SqlDbType.VarChar, 100).Value = Utilities.DbValue(Street2);
                cmd.Parameters.Add("@District", SqlDbType.VarChar, 100).Value = Utilities.DbValue(District);
                cmd.Parameters.Add("@Town", SqlDbType.VarChar, 100).Value = Utilities.DbValue(Town);
                cmd.Parameters.Add("@County", SqlDbType.VarChar, 100).Value = Utilities.DbValue(County);
                cmd.Parameters.Add("@Country", SqlDbType.VarChar, 100).Value = Utilities.DbValue(Country);
                cmd.Parameters.Add("@Postcode", SqlDbType.VarChar, 20).Value = Utilities.DbValue(Postcode);
                cmd.Parameters.Add("@Phone", SqlDbType.VarChar, 50).Value = Utilities.DbValue(Phone);
                cmd.Parameters.Add("@Fax", SqlDbType.VarChar, 50).Value = Utilities.DbValue(Fax);
                cmd.Parameters.Add("@EmailAddress", SqlDbType.VarChar, 255).Value = Utilities.DbValue(EmailAddress);
                cmd.Parameters.Add("@Status", SqlDbType.VarChar, 20).Value = Utilities.DbValue(Status);
                cmd.Parameters.Add("@SubType", SqlDbType.VarChar, 20).Value = Utilities.DbValue(SubType);
                cmd.Parameters.Add("@GroupCode", SqlDbType.VarChar, 50).Value = Utilities.DbValue(GroupCode);
                cmd.Parameters.Add("@AlternativeID", SqlDbType.VarChar, 100).Value = Utilities.DbValue(AlternativeID);
                cmd.Parameters.Add("@AlternativeID2", SqlDbType.VarChar, 255).Value = Utilities.DbValue(AlternativeID2);
                // pUserID is assigned directly, not through Utilities.DbValue like the other
                // values.
                cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = pUserID;
                // Same size as @OrgID, so the returned key fits the column that the lookups send
                // back in.
                SqlParameter outID = cmd.Parameters.Add("@OutID", SqlDbType.VarChar, 10);
                outID.Direction = ParameterDirection.Output;
                conn.Open();
                int rows = cmd.ExecuteNonQuery();
                // The output value is only available after ExecuteNonQuery. If the procedure
                // leaves @OutID NULL, ID keeps whatever it held before the call.
                if (outID.Value != DBNull.Value) ID = Convert.ToString(outID.Value);
                // The rows-affected count is returned; it is not a flag telling whether a row was
                // added or updated.
                return rows;
            }
        }
    }

    /// <summary>
    /// Name and address of an organisation, as read by Org.GetOrgDetails.
    /// </summary>
    public class BasicOrgDetails
    {
        /// <summary>
        /// Holds what GetOrgDetails reads, including Entity, which Org itself lacks. It has no Fax,
        /// EmailAddress, Status or GroupCode.
        /// </summary>
        public string ID { get; set; }
        public string Name { get; set; }
        public string HouseID { get; set; }
        public string Street1 { get; set; }
        public string Street2 { get; set; }
        public string District { get; set; }
        public string Town { get; set; }
        public string County { get; set; }
        public string Country { get; set; }
        public string Postcode { get; set; }
        public string Phone { get; set; }
        public string SubType { get; set; }
        public string AlternativeID { get; set; }
        public string AlternativeID2 { get; set; }
        public string Entity { get; set; }
    }

    /// <summary>
    /// Name and address of a person (Utilities.GetPersonDetails, Org.GetOrgContacts).
    /// </summary>
    public class BasicPersonDetails
    {
        /// <summary>
        /// Filled row by row by Utilities.ProcessPersonReader when contacts are listed.
        /// </summary>
        public string ID { get; set; }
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
    }
}
