/*
 * Holds one vehicle attached to a case and moves it to and from SQL Server through stored
 * procedures. Read fills the properties for a case, person and registration and returns the row
 * count. Update writes the properties back, then adds, updates or removes the registered keeper
 * and driver links through the keeper and driver helpers. Each method opens its own connection
 * from the passed connection string and closes it before finishing, so no connection is shared
 * between calls. Registration identifies the vehicle in every call, so it must be set before Read,
 * Update or any keeper or driver call.
 */
using System;
using System.Data.SqlClient;
using System.Data;

namespace SOLMELIN
{
    public class CaseVehicle
    {
        public string Registration{ get; set; }
        public string Make{ get; set; }
        public string Model{ get; set; }
        public string Colour{ get; set; }
        public int Year{ get; set; }
        /// <summary>
        /// MOTExpireDate and TaxExpireDate use default(DateTime) to mean no date. Read resets them
        /// to that value, and Update sends it as SQL NULL.
        /// </summary>
        public DateTime MOTExpireDate{ get; set; }
        public DateTime TaxExpireDate{ get; set; }
        public float Value{ get; set; }
        public string Damage{ get; set; }
        public string Notes{ get; set; }
        public int NoOfOccupants { get; set; }
        /// <summary>
        /// The flag fields are single characters sent as Char(1) parameters. Read leaves '\0' in
        /// them when the column is null or no row matches.
        /// </summary>
        public char TotalLoss { get; set; }
        public string RepairStatus { get; set; }
        public float RepairCost { get; set; }
        public char ClientClaimingDamage { get; set; }
        public char ClaimThruClientInsurer { get; set; }
        public char ClaimThruClientAltCompany { get; set; }
        public char AltVehEntitled { get; set; }
        public char DefInsurerInspectRepair { get; set; }
        public string VehicleLocation { get; set; }
        public string VehicleLocationContactDetails { get; set; }
        public int EngineSize { get; set; }
        public char OwnInsurerProvidedVehicle { get; set; }
        /// <summary>
        /// Update does not send RegKeeperID or DriverID itself. A null or empty value makes Update
        /// delete that link, and any other value makes it add or update the link.
        /// </summary>
        public string RegKeeperID { get; set; }
        public string DriverID { get; set; }

        public void Update(string pConn, string pUserID, int pCaseID, string pPersonID)
        {
            const string methodName = "CaseVehicle.Update";
            SqlConnection conn = new SqlConnection(pConn);
            SqlCommand cmd = conn.CreateCommand();
            cmd.Parameters.Add("@CaseID", SqlDbType.Int).Value = pCaseID;
            cmd.Parameters.Add("@PersonID", SqlDbType.VarChar, 10).Value = pPersonID;
            cmd.Parameters.Add("@Registration", SqlDbType.VarChar, 10).Value = Registration;
            cmd.Parameters.Add("@Make", SqlDbType.VarChar, 50).Value = Make;
            cmd.Parameters.Add("@Model", SqlDbType.VarChar, 50).Value = Model;
            cmd.Parameters.Add("@Colour", SqlDbType.VarChar, 50).Value = Colour;
            cmd.Parameters.Add("@Year", SqlDbType.Int).Value = Year;
            // An unset date goes out as NULL; this is default(DateTime), which is what Read leaves
            // when the column is null. A set date has its time part dropped by .Date, so only the
            // day is stored.
            if(MOTExpireDate == default(DateTime))
                cmd.Parameters.Add("@MOTExpireDate", SqlDbType.DateTime).Value = DBNull.Value;
            else
                cmd.Parameters.Add("@MOTExpireDate", SqlDbType.DateTime).Value = MOTExpireDate.Date;
            if (TaxExpireDate == default(DateTime))
                cmd.Parameters.Add("@TaxExpireDate", SqlDbType.DateTime).Value = DBNull.Value;
            else
                cmd.Parameters.Add("@TaxExpireDate", SqlDbType.DateTime).Value = TaxExpireDate.Date;
            cmd.Parameters.Add("@Value", SqlDbType.Float).Value = Value;
            // A size of -1 declares the parameter as nvarchar(max), so the free-text fields have
            // no fixed length on the parameter.
            cmd.Parameters.Add("@Damage", SqlDbType.NVarChar, -1).Value = Damage;
            cmd.Parameters.Add("@Notes", SqlDbType.NVarChar, -1).Value = Notes;
            cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = pUserID;
            cmd.Parameters.Add("@NoOfOccupants", SqlDbType.Int).Value = NoOfOccupants;
            cmd.Parameters.Add("@TotalLoss", SqlDbType.Char, 1).Value = TotalLoss;
            cmd.Parameters.Add("@RepairStatus", SqlDbType.VarChar, 50).Value = RepairStatus;
            cmd.Parameters.Add("@RepairCost", SqlDbType.Float).Value = RepairCost;
            cmd.Parameters.Add("@ClientClaimingDamage", SqlDbType.Char, 1).Value = ClientClaimingDamage;
            cmd.Parameters.Add("@ClaimThruClientInsurer", SqlDbType.Char, 1).Value = ClaimThruClientInsurer;
            cmd.Parameters.Add("@ClaimThruClientAltCompany", SqlDbType.Char, 1).Value = ClaimThruClientAltCompany;
            cmd.Parameters.Add("@AltVehEntitled", SqlDbType.Char, 1).Value = AltVehEntitled;
            cmd.Parameters.Add("@DefInsurerInspectRepair", SqlDbType.Char, 1).Value = DefInsurerInspectRepair;
            cmd.Parameters.Add("@VehicleLocation", SqlDbType.NVarChar, -1).Value = VehicleLocation;
            cmd.Parameters.Add("@VehicleLocationContactDetails", SqlDbType.NVarChar, -1).Value = VehicleLocationContactDetails;
            cmd.Parameters.Add("@OwnInsurerProvidedVehicle", SqlDbType.Char, 1).Value = OwnInsurerProvidedVehicle;
            cmd.CommandText = "uspUpdateCaseVehicle";
            cmd.CommandType = CommandType.StoredProcedure;

            try
            {
                conn.Open();
                cmd.ExecuteNonQuery();
            }
            catch
            {
                // A bare throw rethrows with the original stack trace, and the finally block still
                // runs.
                throw;
            }
            finally
            {
                // The connection and command are released before the keeper and driver calls
                // below, which open connections of their own.
                conn.Close();
                conn.Dispose();
                conn = null;
                cmd.Dispose();
                cmd = null;
                // These calls sit in finally, so they also run when the update procedure throws.
                // If one of them throws, its exception replaces the one already in flight.
                if(!string.IsNullOrEmpty(RegKeeperID)) AddUpdateKeeper(pConn, pCaseID);
                else DeleteKeeper(pConn, pCaseID);
                if(!string.IsNullOrEmpty(DriverID)) AddUpdateDriver(pConn, pCaseID);
                else DeleteDriver(pConn, pCaseID);
            }
        }


        /// <summary>
        /// Loads the vehicle for a case, person and registration from uspRetrieveCaseVehicle and
        /// returns how many rows came back. Every field except Registration and NoOfOccupants is
        /// reset first. A NULL column or a lookup with zero rows therefore leaves empty strings,
        /// zero, '\0' or default(DateTime), not values from an earlier call.
        /// </summary>
        public int Read(string pConn, int pCaseID, string pPersonID)
        {
            const string methodName = "CaseVehicle.Read";
            Make = "";
            Model = "";
            Colour = "";
            Year = 0;
            // Convert.ToDateTime(null) yields DateTime.MinValue, the same as default(DateTime),
            // which Update treats as no date.
            MOTExpireDate = Convert.ToDateTime(null);
            TaxExpireDate = Convert.ToDateTime(null);
            Value = 0;
            Damage = "";
            Notes = "";
            RegKeeperID = "";
            DriverID = "";
            TotalLoss = '\0';
            RepairStatus = "";
            RepairCost = 0;
            ClientClaimingDamage = '\0';
            ClaimThruClientInsurer = '\0';
            ClaimThruClientAltCompany = '\0';
            AltVehEntitled = '\0';
            DefInsurerInspectRepair = '\0';
            VehicleLocation = "";
            VehicleLocationContactDetails = "";
            EngineSize = 0;
            OwnInsurerProvidedVehicle = '\0';
            int recordsFound = 0;
            SqlConnection conn = new SqlConnection(pConn);
            SqlCommand cmd = conn.CreateCommand();
            cmd.Parameters.Add("@CaseID", SqlDbType.Int).Value = pCaseID;
            cmd.Parameters.Add("@PersonID", SqlDbType.VarChar, 10).Value = pPersonID;
            // Registration acts as an input filter here and is then overwritten from column 2 of
            // the result.
            cmd.Parameters.Add("@Registration", SqlDbType.VarChar, 10).Value = Registration;
            cmd.CommandText = "uspRetrieveCaseVehicle";
            cmd.CommandType = CommandType.StoredProcedure;
            try
            {
                conn.Open();
                using (SqlDataReader dr = cmd.ExecuteReader())
                {
                    // With several rows, each row overwrites the properties in turn, so non-null
                    // values from the last row win. A null column keeps whatever an earlier row
                    // set.
                    while (dr.Read())
                        {
                        recordsFound++;
                        // Columns are read by position, so the procedure's column order must match
                        // these indices. Columns 0, 1, 12 and 13 are not read.
                        if(!dr.IsDBNull(2)) Registration = dr.GetString(2);
                        if(!dr.IsDBNull(3)) Make = dr.GetString(3);
                        if(!dr.IsDBNull(4)) Model = dr.GetString(4);
                        if(!dr.IsDBNull(5)) Colour = dr.GetString(5);
                        if(!dr.IsDBNull(6)) Year = dr.GetInt32(6);
                        if(!dr.IsDBNull(7)) MOTExpireDate = dr.GetDateTime(7);
                        if (!dr.IsDBNull(8)) TaxExpireDate = dr.GetDateTime(8);
                        if (!dr.IsDBNull(9)) Value = dr.GetFloat(9);
                        if (!dr.IsDBNull(10)) Damage = dr.GetString(10);
                        if (!dr.IsDBNull(11)) Notes = dr.GetString(11);
                        if (!dr.IsDBNull(14)) RepairCost = dr.GetFloat(14);
                        if (!dr.IsDBNull(15)) RegKeeperID = dr.GetString(15);
                        // NoOfOccupants is not reset before the query, so it is the one field
                        // cleared to zero here when its column is null.
                        if (!dr.IsDBNull(16)) NoOfOccupants = dr.GetInt32(16); else NoOfOccupants = 0;
                        if (!dr.IsDBNull(17)) DriverID = dr.GetString(17);
                        // Convert.ToChar(string) needs a string of exactly one character and
                        // throws otherwise, so these flag columns must hold single characters.
                        if (!dr.IsDBNull(18)) TotalLoss = Convert.ToChar(dr.GetString(18));
                        if (!dr.IsDBNull(19)) RepairStatus = dr.GetString(19);
                        if (!dr.IsDBNull(20)) ClientClaimingDamage = Convert.ToChar(dr.GetString(20));
                        if (!dr.IsDBNull(21)) ClaimThruClientInsurer = Convert.ToChar(dr.GetString(21));
                        if (!dr.IsDBNull(22)) ClaimThruClientAltCompany = Convert.ToChar(dr.GetString(22));
                        if (!dr.IsDBNull(23)) AltVehEntitled = Convert.ToChar(dr.GetString(23));
                        if (!dr.IsDBNull(24)) DefInsurerInspectRepair = Convert.ToChar(dr.GetString(24));
                        if (!dr.IsDBNull(25)) VehicleLocation = dr.GetString(25);
                        if (!dr.IsDBNull(26)) VehicleLocationContactDetails = dr.GetString(26);
                        if (!dr.IsDBNull(27)) OwnInsurerProvidedVehicle = Convert.ToChar(dr.GetString(27));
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
            // A return of zero means no vehicle matched, and the properties hold only their reset
            // values.
            return recordsFound;
        }


        /// <summary>
        /// Links the registered keeper to the case vehicle through uspUpdateCaseVehicleKeeper,
        /// keyed by case and registration. It returns without touching the database when
        /// RegKeeperID is null or empty, so clearing a keeper has to go through DeleteKeeper.
        /// </summary>
        public void AddUpdateKeeper(string pConn, int pCaseID)
        {
            if(RegKeeperID == null || string.IsNullOrEmpty(RegKeeperID)) return;
            SqlConnection conn = new SqlConnection(pConn);
            SqlCommand cmd = conn.CreateCommand();
            cmd.Parameters.Add("@CaseID", SqlDbType.Int).Value = pCaseID;
            cmd.Parameters.Add("@Registration", SqlDbType.VarChar, 10).Value = Registration;
            cmd.Parameters.Add("@RegKeeperID", SqlDbType.VarChar,10).Value = RegKeeperID;
            cmd.CommandText = "uspUpdateCaseVehicleKeeper";
            cmd.CommandType = CommandType.StoredProcedure;

            try
            {
                conn.Open();
                int i = 0;
                i = cmd.ExecuteNonQuery();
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
        /// Removes the keeper link through uspDeleteCaseVehicleKeeper, sending only the case and
        /// registration with no keeper ID.
        /// </summary>
        public void DeleteKeeper(string pConn, int pCaseID)
        {
            SqlConnection conn = new SqlConnection(pConn);
            SqlCommand cmd = conn.CreateCommand();
            cmd.Parameters.Add("@CaseID", SqlDbType.Int).Value = pCaseID;
            cmd.Parameters.Add("@Registration", SqlDbType.VarChar, 10).Value = Registration;
            cmd.CommandText = "uspDeleteCaseVehicleKeeper";
            cmd.CommandType = CommandType.StoredProcedure;

            try
            {
                conn.Open();
                int i = 0;
                i = cmd.ExecuteNonQuery();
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
        /// Follows the same pattern as AddUpdateKeeper for the driver, through uspUpdateCaseDriver.
        /// A null or empty DriverID makes it return without any database call.
        /// </summary>
        public void AddUpdateDriver(string pConn, int pCaseID)
        {
            if (DriverID == null || string.IsNullOrEmpty(DriverID)) return;
            SqlConnection conn = new SqlConnection(pConn);
            SqlCommand cmd = conn.CreateCommand();
            cmd.Parameters.Add("@CaseID", SqlDbType.Int).Value = pCaseID;
            cmd.Parameters.Add("@Registration", SqlDbType.VarChar, 10).Value = Registration;
            cmd.Parameters.Add("@DriverID", SqlDbType.VarChar, 10).Value = DriverID;
            cmd.CommandText = "uspUpdateCaseDriver";
            cmd.CommandType = CommandType.StoredProcedure;

            try
            {
                conn.Open();
                int i = 0;
                i = cmd.ExecuteNonQuery();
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
        /// Counterpart of DeleteKeeper for the driver, sending only the case and registration to
        /// uspDeleteCaseDriver.
        /// </summary>
        public void DeleteDriver(string pConn, int pCaseID)
        {
            SqlConnection conn = new SqlConnection(pConn);
            SqlCommand cmd = conn.CreateCommand();
            cmd.Parameters.Add("@CaseID", SqlDbType.Int).Value = pCaseID;
            cmd.Parameters.Add("@Registration", SqlDbType.VarChar, 10).Value = Registration;
            cmd.CommandText = "uspDeleteCaseDriver";
            cmd.CommandType = CommandType.StoredProcedure;

            try
            {
                conn.Open();
                int i = 0;
                i = cmd.ExecuteNonQuery();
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
}
