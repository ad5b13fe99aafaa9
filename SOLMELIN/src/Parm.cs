using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;

namespace SOLMELIN
{
    /// <summary>
    /// One system parameter, keyed by Code, ID and (optionally) SubID. The whole table is kept in
    /// memory as a List of Parm (cManagerSettings.gParameters); these methods read and write it
    /// through stored procedures and keep the list in step.
    /// </summary>
    public class Parm
    {
        public int Code { get; set; }
        public string ID { get; set; }
        public string SubID { get; set; }
        public string CharValue { get; set; } = "";
        public string TextValue { get; set; }
        public int IntValue { get; set; }
        public float RealValue { get; set; }

        /// <summary>
        /// Clears every field before the object is reused for another record.
        /// </summary>
        public void Initialise()
        {
            Code = 0;
            ID = null;
            SubID = null;
            CharValue = "";
            TextValue = null;
            IntValue = 0;
            RealValue = 0;
        }

        /// <summary>
        /// Reads all parameters. With pRefresh false an existing list is returned as it is.
        /// </summary>
        public List<Parm> GetParameters(string pConn, List<Parm> pParameters, bool pRefresh)
        {
            if (!pRefresh && pParameters != null)
                return pParameters;

            List<Parm> list = new List<Parm>();
            using (SqlConnection conn = new SqlConnection(pConn))
            using (SqlCommand cmd = conn.CreateCommand())
            {
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "uspGetParameters";
                conn.Open();
                using (SqlDataReader dr = cmd.ExecuteReader())
                    while (dr.Read())
                        list.Add(ReadRow(dr));
            }
            return list;
        }

        /// <summary>
        /// Fills this object from the record with its Code, ID (and SubID when set): from the
        /// database when pFromDatabase is true, else from pParameters. Returns false when there
        /// is no such record.
        /// </summary>
        public bool GetParmRecord(string pConn, List<Parm> pParameters, bool pFromDatabase)
        {
            Parm found = null;
            if (pFromDatabase || pParameters == null)
            {
                using (SqlConnection conn = new SqlConnection(pConn))
                using (SqlCommand cmd = conn.CreateCommand())
                {
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.CommandText = "uspGetParmRecord";
                    cmd.Parameters.Add("@Code", SqlDbType.Int).Value = Code;
                    cmd.Parameters.Add("@ID", SqlDbType.VarChar, 50).Value = ID;
                    cmd.Parameters.Add("@SubID", SqlDbType.VarChar, 50).Value = Utilities.DbValue(SubID);
                    conn.Open();
                    using (SqlDataReader dr = cmd.ExecuteReader())
                        if (dr.Read())
                            found = ReadRow(dr);
                }
            }
            else
            {
                found = pParameters.FirstOrDefault(p => p.Code == Code && p.ID == ID && (SubID == null || p.SubID == SubID));
            }

            if (found == null)
                return false;
            CopyFrom(found);
            return true;
        }

        /// <summary>
        /// Adds or updates this record (keyed by Code and ID, and by SubID too when pUseSubID is
        /// true) and returns pParameters with the record replaced or added.
        /// </summary>
        public List<Parm> UpdateParmRecord(string pConn, List<Parm> pParameters, string pUserID, bool pUseSubID)
        {
            using (SqlConnection conn = new SqlConnection(pConn))
            using (SqlCommand cmd = conn.CreateCommand())
            {
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "uspUpdateParmRecord";
                cmd.Parameters.Add("@Code", SqlDbType.Int).Value = Code;
                cmd.Parameters.Add("@ID", SqlDbType.VarChar, 50).Value = ID;
                cmd.Parameters.Add("@SubID", SqlDbType.VarChar, 50).Value = pUseSubID ? Utilities.DbValue(SubID) : DBNull.Value;
                cmd.Parameters.Add("@CharValue", SqlDbType.NVarChar, -1).Value = (object)CharValue ?? DBNull.Value;
                cmd.Parameters.Add("@TextValue", SqlDbType.NVarChar, -1).Value = (object)TextValue ?? DBNull.Value;
                cmd.Parameters.Add("@IntValue", SqlDbType.Int).Value = IntValue;
                cmd.Parameters.Add("@RealValue", SqlDbType.Real).Value = RealValue;
                cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = pUserID;
                conn.Open();
                cmd.ExecuteNonQuery();
            }

            if (pParameters == null)
                pParameters = new List<Parm>();
            string subID = pUseSubID ? SubID : null;
            pParameters.RemoveAll(p => p.Code == Code && p.ID == ID && (p.SubID ?? "") == (subID ?? ""));
            Parm copy = new Parm();
            copy.CopyFrom(this);
            copy.SubID = subID;
            pParameters.Add(copy);
            return pParameters;
        }

        private static Parm ReadRow(SqlDataReader dr)
        {
            Parm p = new Parm();
            if (!dr.IsDBNull(0)) p.Code = dr.GetInt32(0);
            if (!dr.IsDBNull(1)) p.ID = dr.GetString(1);
            if (!dr.IsDBNull(2)) p.SubID = dr.GetString(2);
            if (!dr.IsDBNull(3)) p.CharValue = dr.GetString(3);
            if (!dr.IsDBNull(4)) p.TextValue = dr.GetString(4);
            if (!dr.IsDBNull(5)) p.IntValue = dr.GetInt32(5);
            if (!dr.IsDBNull(6)) p.RealValue = dr.GetFloat(6);
            return p;
        }

        private void CopyFrom(Parm p)
        {
            Code = p.Code; ID = p.ID; SubID = p.SubID; CharValue = p.CharValue;
            TextValue = p.TextValue; IntValue = p.IntValue; RealValue = p.RealValue;
        }
    }
}
