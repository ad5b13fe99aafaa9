/*
 * Loads case-specific dynamic entities and their fields from SQL Server through two stored
 * procedures. Read fills the public DynamicEntityList with one DynamicEntity per row for a case
 * type, subtype and case, and leaves each entity's field list null. ReadEntityFields then fetches
 * the fields of a single entity and returns them as a new list. Both methods open and dispose
 * their own connection from the given connection string, turn empty strings and zero IDs into SQL
 * NULL parameters, and map result columns by position, so the procedures' column order must match
 * the ordinals read here.
 */
using System;
using System.Collections.Generic;
using System.Text;

using System.Data;
using System.Data.SqlClient;

namespace SOLMELIN
{
    public class DynamicEntities
    {
        /// <summary>
        /// Starts empty, and each Read call replaces it rather than appending to it.
        /// </summary>
        public List<DynamicEntity> DynamicEntityList = new List<DynamicEntity>();

        /// <summary>
        /// Builds the entity list for the given filters. The list is replaced before the query
        /// runs, so an exception part way through leaves the object holding only the rows read up
        /// to that point.
        /// </summary>
        public void Read(string pConn, string pCaseType, string pCaseSubType, int pCaseID)
        {
            this.DynamicEntityList = new List<DynamicEntity>();

            System.Data.SqlClient.SqlConnection myConnection = new System.Data.SqlClient.SqlConnection(pConn);
            System.Data.SqlClient.SqlCommand myCommand = myConnection.CreateCommand();
            myCommand.CommandText = "uspGetDynamicEntitiesv2";
            myCommand.CommandType = System.Data.CommandType.StoredProcedure;
            // An empty or null case type is sent as NULL rather than as an empty string. For
            // example, pCaseType "" gives @CaseType NULL, while "A" is sent as a one-character
            // value.
            if (String.IsNullOrEmpty(pCaseType))
            {
                myCommand.Parameters.Add("@CaseType", SqlDbType.Char, 1).Value = System.DBNull.Value;
            }
            else
            {
                myCommand.Parameters.Add("@CaseType", SqlDbType.Char, 1).Value = pCaseType;
            }
            if (String.IsNullOrEmpty(pCaseSubType))
            {
                myCommand.Parameters.Add("@CaseSubType", SqlDbType.VarChar, 2).Value = System.DBNull.Value;
            }
            else
            {
                myCommand.Parameters.Add("@CaseSubType", SqlDbType.VarChar, 2).Value = pCaseSubType;
            }
            // A case ID of 0 is passed as NULL, and any other value, such as 42, is passed as is.
            if (pCaseID == 0)
            {
                myCommand.Parameters.Add("@CaseID", SqlDbType.Int).Value = System.DBNull.Value;
            }
            else
            {
                myCommand.Parameters.Add("@CaseID", SqlDbType.Int).Value = pCaseID;
            }
            // This method sends 0 for both the portal flag and the profile.
            myCommand.Parameters.Add("@CMCPortalUser", SqlDbType.Bit).Value = 0;
            myCommand.Parameters.Add("@ProfileID", SqlDbType.Int).Value = 0;

            try
            {
                myConnection.Open();
                // Each row becomes one entity, with columns read by ordinal. A NULL column leaves
                // the property at its default, except MultiplePerCase, which is set to false
                // explicitly.
                System.Data.SqlClient.SqlDataReader myReader = myCommand.ExecuteReader();
                while (myReader.Read())
                {
                    DynamicEntity myDynamicEntity = new DynamicEntity();
                    if (!myReader.IsDBNull(0)) myDynamicEntity.ID = myReader.GetInt32(0);
                    // Convert.ToChar needs the stored type to be exactly one character, such as
                    // "O". An empty or longer string throws and aborts the whole read.
                    if (!myReader.IsDBNull(1)) myDynamicEntity.EntityType = Convert.ToChar(myReader.GetString(1));
                    if (!myReader.IsDBNull(2)) myDynamicEntity.EntityName = myReader.GetString(2);
                    if (!myReader.IsDBNull(3)) myDynamicEntity.EntityLabel = myReader.GetString(3);
                    if (!myReader.IsDBNull(4)) myDynamicEntity.Parent = myReader.GetString(4);
                    if (!myReader.IsDBNull(5)) myDynamicEntity.MultiplePerCase = myReader.GetBoolean(5); else myDynamicEntity.MultiplePerCase = false;
                    // Organisation columns 6 to 8 are read only for type 'O', and person columns 9
                    // and 10 only for type 'T'. For any other type, those columns are ignored.
                    if (myDynamicEntity.EntityType == 'O')
                    {
                        if (!myReader.IsDBNull(6)) myDynamicEntity.CaseOrgID = myReader.GetInt32(6);
                        if (!myReader.IsDBNull(7)) myDynamicEntity.OrgID = myReader.GetString(7);
                        if (!myReader.IsDBNull(8)) myDynamicEntity.OrgContactID = myReader.GetString(8);
                    }
                    else if (myDynamicEntity.EntityType == 'T')
                    {
                        if (!myReader.IsDBNull(9)) myDynamicEntity.CasePersonID = myReader.GetInt32(9);
                        if (!myReader.IsDBNull(10)) myDynamicEntity.ThirdPartyID = myReader.GetString(10);
                    }
                    if (!myReader.IsDBNull(14)) myDynamicEntity.LetterFolder = myReader.GetString(14);
                    if (!myReader.IsDBNull(15)) myDynamicEntity.SelectFromList = myReader.GetBoolean(15);
                    if (!myReader.IsDBNull(16)) myDynamicEntity.NameOnlyMandatory = myReader.GetBoolean(16);
                    if (!myReader.IsDBNull(17)) myDynamicEntity.OpenByDefault = myReader.GetBoolean(17);
                    if (!myReader.IsDBNull(18)) myDynamicEntity.DetailsIndex = myReader.GetInt32(18);
                    // DisplayEntityName falls back to EntityName and is replaced only when column
                    // 19 holds a value.
                    myDynamicEntity.DisplayEntityName = myDynamicEntity.EntityName;
                    if (!myReader.IsDBNull(19)) myDynamicEntity.DisplayEntityName = myReader.GetString(19);
                    if (!myReader.IsDBNull(20)) myDynamicEntity.CaseID = myReader.GetInt32(20);
                    if (!myReader.IsDBNull(21)) myDynamicEntity.Ref = myReader.GetString(21);
                    if (!myReader.IsDBNull(22)) myDynamicEntity.Closeable = myReader.GetBoolean(22);
                    // GetInt16 performs no conversion, so column 23 must come back as a 16-bit
                    // integer. A wider integer type throws an InvalidCastException.
                    if (!myReader.IsDBNull(23)) myDynamicEntity.ParentImageIndex = myReader.GetInt16(23);
                    // Fields are not loaded here; ReadEntityFields fetches them in a separate
                    // query for one entity.
                    myDynamicEntity.DynamicFieldList = null;

                    this.DynamicEntityList.Add(myDynamicEntity);
                }
                myReader.Close();
            }
            catch
            {
                throw;
            }
            finally
            {
                // Runs whether or not the query succeeded, so the connection and command are
                // released before any rethrown exception reaches the caller.
                myConnection.Close();
                myConnection.Dispose();
                myConnection = null;
                myCommand.Dispose();
                myCommand = null;
            }
        }

        /// <summary>
        /// Returns the fields of one entity, identified by its ID and name, for the given case
        /// type, subtype, case, organisation or person, and details index. The result is a new list
        /// that is empty when no rows come back. On error nothing is returned and the exception
        /// propagates.
        /// </summary>
        public List<DynamicField> ReadEntityFields(string pConn, string pCaseType, string pCaseSubType, int pEntityID, string pEntityName, int pCaseID, string pOrgID, string pPersonID, int pDetailsIndex)
        {
            List<DynamicField> myFields = null;

            myFields = new List<DynamicField>();

            System.Data.SqlClient.SqlConnection myConnection = new System.Data.SqlClient.SqlConnection(pConn);
            System.Data.SqlClient.SqlCommand myCommand = myConnection.CreateCommand();
            myCommand.CommandText = "uspGetDynamicEntityFieldsv2";
            myCommand.CommandType = System.Data.CommandType.StoredProcedure;
            if (string.IsNullOrEmpty(pCaseType))
            {
                myCommand.Parameters.Add("@CaseType", SqlDbType.Char, 1).Value = System.DBNull.Value;
            }
            else
            {
                myCommand.Parameters.Add("@CaseType", SqlDbType.Char, 1).Value = pCaseType;
            }
            if (string.IsNullOrEmpty(pCaseSubType))
            {
                myCommand.Parameters.Add("@CaseSubType", SqlDbType.VarChar, 2).Value = System.DBNull.Value;
            }
            else
            {
                myCommand.Parameters.Add("@CaseSubType", SqlDbType.VarChar, 2).Value = pCaseSubType;
            }
            // EntityID and EntityName are sent exactly as given, without the NULL mapping used for
            // the other filters, so an entity ID of 0 is passed as 0.
            myCommand.Parameters.Add("@EntityID", SqlDbType.Int).Value = pEntityID;
            myCommand.Parameters.Add("@EntityName", SqlDbType.VarChar, 50).Value = pEntityName;
            if (pCaseID == 0)
            {
                myCommand.Parameters.Add("@CaseID", SqlDbType.Int).Value = System.DBNull.Value;
            }
            else
            {
                myCommand.Parameters.Add("@CaseID", SqlDbType.Int).Value = pCaseID;
            }
            // Empty or null organisation and person IDs are sent as NULL.
            if (String.IsNullOrEmpty(pOrgID))
            {
                myCommand.Parameters.Add("@OrgID", SqlDbType.VarChar, 10).Value = System.DBNull.Value;
            }
            else
            {
                myCommand.Parameters.Add("@OrgID", SqlDbType.VarChar, 10).Value = pOrgID;
            }
            if (String.IsNullOrEmpty(pPersonID))
            {
                myCommand.Parameters.Add("@PersonID", SqlDbType.VarChar, 10).Value = System.DBNull.Value;
            }
            else
            {
                myCommand.Parameters.Add("@PersonID", SqlDbType.VarChar, 10).Value = pPersonID;
            }
            // A details index of 0 is passed as NULL, and the loop below likewise maps a NULL
            // DetailsIndex column back to 0.
            if (pDetailsIndex == 0)
            {
                myCommand.Parameters.Add("@DetailsIndex", SqlDbType.Int).Value = System.DBNull.Value;
            }
            else
            {
                myCommand.Parameters.Add("@DetailsIndex", SqlDbType.Int).Value = pDetailsIndex;
            }

            try
            {
                myConnection.Open();
                System.Data.SqlClient.SqlDataReader myReader = myCommand.ExecuteReader();
                // Each row becomes one DynamicField, read by ordinals 0 to 22. A NULL column
                // leaves the property at its default.
                while (myReader.Read())
                {
                    DynamicField myDynamicField;
                    myDynamicField = new DynamicField();
                    if (!myReader.IsDBNull(0)) myDynamicField.ID = myReader.GetInt32(0);
                    if (!myReader.IsDBNull(1)) myDynamicField.FieldType = myReader.GetString(1);
                    if (!myReader.IsDBNull(2)) myDynamicField.FieldName = myReader.GetString(2);
                    if (!myReader.IsDBNull(3)) myDynamicField.FieldLabel = myReader.GetString(3);
                    if (!myReader.IsDBNull(4)) myDynamicField.FieldMinValue = myReader.GetString(4);
                    if (!myReader.IsDBNull(5)) myDynamicField.FieldMaxvalue = myReader.GetString(5);
                    if (!myReader.IsDBNull(6)) myDynamicField.FieldDisplayWidth = myReader.GetInt32(6);
                    if (!myReader.IsDBNull(7)) myDynamicField.FieldDisplayHeight = myReader.GetInt32(7);
                    if (!myReader.IsDBNull(8)) myDynamicField.FieldParmCodeListID = myReader.GetInt32(8);
                    if (!myReader.IsDBNull(9)) myDynamicField.FieldDisplayControlType = myReader.GetString(9);
                    if (!myReader.IsDBNull(10)) myDynamicField.FieldEditMask = myReader.GetString(10);
                    if (!myReader.IsDBNull(11)) myDynamicField.FieldMaskType = myReader.GetString(11);
                    if (!myReader.IsDBNull(12)) myDynamicField.FieldMaxLength = myReader.GetInt32(12);
                    if (!myReader.IsDBNull(13)) myDynamicField.FieldValue = myReader.GetString(13);
                    if (!myReader.IsDBNull(14)) myDynamicField.FieldValueID = myReader.GetInt32(14);
                    if (!myReader.IsDBNull(15)) myDynamicField.FieldMandatoryMessage = myReader.GetString(15);
                    if (!myReader.IsDBNull(16)) myDynamicField.FieldKeyField = myReader.GetBoolean(16);
                    if (!myReader.IsDBNull(17)) myDynamicField.FieldURLString = myReader.GetString(17);
                    if (!myReader.IsDBNull(18)) myDynamicField.DetailsIndex = myReader.GetInt32(18); else myDynamicField.DetailsIndex = 0;
                    if (!myReader.IsDBNull(19)) myDynamicField.FieldCalculation = myReader.GetString(19);
                    if (!myReader.IsDBNull(20)) myDynamicField.FieldMandatoryCaseTypes = myReader.GetString(20);
                    if (!myReader.IsDBNull(21)) myDynamicField.HiddenField = myReader.GetBoolean(21);
                    if (!myReader.IsDBNull(22)) myDynamicField.FieldReadOnly = myReader.GetBoolean(22);

                    myFields.Add(myDynamicField);
                }
                myReader.Close();
            }
            catch
            {
                throw;
            }
            finally
            {
                // Same cleanup as in Read: it runs on success and on failure, before the exception
                // leaves the method.
                myConnection.Close();
                myConnection.Dispose();
                myConnection = null;
                myCommand.Dispose();
                myCommand = null;
            }

            return myFields;
        }
    }
}
