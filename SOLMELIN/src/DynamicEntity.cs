/*
 * Two plain property bags with no behaviour: a DynamicEntity row and, in its DynamicFieldList, the
 * DynamicField definitions and values that belong to it. Nothing here validates them or links the
 * two beyond that list.
 */
using System.Collections.Generic;

namespace SOLMELIN
{
    /// <summary>
    /// One dynamic entity row (DynamicEntities.Read) and its fields (ReadEntityFields).
    /// </summary>
    public class DynamicEntity
    {
        public int ID { get; set; }
        /// <summary>
        /// A char, so an unset entity type is '\0'.
        /// </summary>
        public char EntityType { get; set; }
        public string EntityName { get; set; }
        public string EntityLabel { get; set; }
        public string Parent { get; set; }
        public bool MultiplePerCase { get; set; }
        public int CaseOrgID { get; set; }
        public string OrgID { get; set; }
        public string OrgContactID { get; set; }
        public int CasePersonID { get; set; }
        public string ThirdPartyID { get; set; }
        public string LetterFolder { get; set; }
        public bool SelectFromList { get; set; }
        public bool NameOnlyMandatory { get; set; }
        public bool OpenByDefault { get; set; }
        public int DetailsIndex { get; set; }
        public string DisplayEntityName { get; set; }
        public int CaseID { get; set; }
        public string Ref { get; set; }
        public bool Closeable { get; set; }
        public short ParentImageIndex { get; set; }
        /// <summary>
        /// Null until a caller assigns a list, so code that reads it must allow for null as well as
        /// an empty list.
        /// </summary>
        public List<DynamicField> DynamicFieldList { get; set; }
    }

    /// <summary>
    /// One field of a dynamic entity: its definition (type, label, display size, masks, mandatory
    /// rules) together with its current value.
    /// </summary>
    public class DynamicField
    {
        public int ID { get; set; }
        public string FieldType { get; set; }
        public string FieldName { get; set; }
        public string FieldLabel { get; set; }
        /// <summary>
        /// Minimum and maximum are strings, not numbers, so no numeric range is checked here.
        /// </summary>
        public string FieldMinValue { get; set; }
        public string FieldMaxvalue { get; set; }
        public int FieldDisplayWidth { get; set; }
        public int FieldDisplayHeight { get; set; }
        public int FieldParmCodeListID { get; set; }
        public string FieldDisplayControlType { get; set; }
        public string FieldEditMask { get; set; }
        public string FieldMaskType { get; set; }
        public int FieldMaxLength { get; set; }
        /// <summary>
        /// FieldValue holds the value as text whatever FieldType says; FieldValueID is a separate
        /// integer.
        /// </summary>
        public string FieldValue { get; set; }
        public int FieldValueID { get; set; }
        public string FieldMandatoryMessage { get; set; }
        public bool FieldKeyField { get; set; }
        public string FieldURLString { get; set; }
        public int DetailsIndex { get; set; }
        public string FieldCalculation { get; set; }
        public string FieldMandatoryCaseTypes { get; set; }
        public bool HiddenField { get; set; }
        public bool FieldReadOnly { get; set; }
    }
}
