using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using Newtonsoft.Json;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// Search filter for claims. Every member is optional. Anything left at its default is dropped
    /// from the JSON, because Newtonsoft.Json honours EmitDefaultValue = false on a DataContract
    /// type. It skips null strings, null enums and DateTime.MinValue. Sort field and order go out
    /// as their EnumMember strings, e.g. SortFieldEnum.DispatchDate is written as "dispatchDate".
    /// </summary>
    [DataContract(Name = "searchClaimRequest")]
    public class SearchClaimRequest : IValidatableObject
    {
        /// <summary>
        /// Defines SortField
        /// </summary>
        [JsonConverter(typeof(Newtonsoft.Json.Converters.StringEnumConverter))]
        public enum SortFieldEnum
        {
            /// <summary>
            /// Enum StartDate for value: startDate
            /// </summary>
            [EnumMember(Value = "startDate")]
            StartDate = 1,

            /// <summary>
            /// Enum UpdateDate for value: updateDate
            /// </summary>
            [EnumMember(Value = "updateDate")]
            UpdateDate = 2,

            /// <summary>
            /// Enum ApplicationId for value: applicationId
            /// </summary>
            [EnumMember(Value = "applicationId")]
            ApplicationId = 3,

            /// <summary>
            /// Enum Priority for value: priority
            /// </summary>
            [EnumMember(Value = "priority")]
            Priority = 4,

            /// <summary>
            /// Enum DispatchDate for value: dispatchDate
            /// </summary>
            [EnumMember(Value = "dispatchDate")]
            DispatchDate = 5
        }

        /// <summary>
        /// Gets or Sets SortField
        /// </summary>
        [DataMember(Name = "sortField", EmitDefaultValue = false)]
        public SortFieldEnum? SortField { get; set; }
        /// <summary>
        /// Defines SortOrder
        /// </summary>
        [JsonConverter(typeof(Newtonsoft.Json.Converters.StringEnumConverter))]
        public enum SortOrderEnum
        {
            /// <summary>
            /// Enum Asc for value: asc
            /// </summary>
            [EnumMember(Value = "asc")]
            Asc = 1,

            /// <summary>
            /// Enum Desc for value: desc
            /// </summary>
            [EnumMember(Value = "desc")]
            Desc = 2
        }

        /// <summary>
        /// Gets or Sets SortOrder
        /// </summary>
        [DataMember(Name = "sortOrder", EmitDefaultValue = false)]
        public SortOrderEnum? SortOrder { get; set; }
        /// <summary>
        /// Initializes a new instance of the <see cref="SearchClaimRequest" /> class.
        /// </summary>
        /// <param name="applicationId">applicationId (default to null).</param>
        /// <param name="branchPath">branchPath (default to null).</param>
        /// <param name="cmRreferenceNumber">cmRreferenceNumber (default to null).</param>
        /// <param name="crReferenceNumber">crReferenceNumber (default to null).</param>
        /// <param name="dispatchDateFrom">dispatchDateFrom (default to null).</param>
        /// <param name="dispatchDateTo">dispatchDateTo (default to null).</param>
        /// <param name="phaseCacheId">phaseCacheId (default to null).</param>
        /// <param name="sentDateFrom">sentDateFrom (default to null).</param>
        /// <param name="sentDateTo">sentDateTo (default to null).</param>
        /// <param name="sortField">sortField (default to null).</param>
        /// <param name="sortOrder">sortOrder (default to null).</param>
        /// <param name="startDateFrom">startDateFrom (default to null).</param>
        /// <param name="startDateTo">startDateTo (default to null).</param>
        public SearchClaimRequest(string applicationId = default(string), string branchPath = default(string), string cmRreferenceNumber = default(string), string crReferenceNumber = default(string), DateTime dispatchDateFrom = default(DateTime), DateTime dispatchDateTo = default(DateTime), string phaseCacheId = default(string), DateTime sentDateFrom = default(DateTime), DateTime sentDateTo = default(DateTime), SortFieldEnum? sortField = default(SortFieldEnum?), SortOrderEnum? sortOrder = default(SortOrderEnum?), DateTime startDateFrom = default(DateTime), DateTime startDateTo = default(DateTime))
        {
            ApplicationId = applicationId;
            BranchPath = branchPath;
            CmRreferenceNumber = cmRreferenceNumber;
            CrReferenceNumber = crReferenceNumber;
            // The date parameters are not nullable, so a range bound the caller leaves out arrives
            // as DateTime.MinValue. It is then left out of the JSON rather than sent as a date. To
            // mean "no bound", leave the date unset.
            DispatchDateFrom = dispatchDateFrom;
            DispatchDateTo = dispatchDateTo;
            PhaseCacheId = phaseCacheId;
            SentDateFrom = sentDateFrom;
            SentDateTo = sentDateTo;
            // Null sort field and order are left off the wire. The enum members start at 1, so 0
            // is not a named value and null stands for "not set".
            SortField = sortField;
            SortOrder = sortOrder;
            StartDateFrom = startDateFrom;
            StartDateTo = startDateTo;
        }

        /// <summary>
        /// Gets or Sets ApplicationId
        /// </summary>
        [DataMember(Name = "applicationId", EmitDefaultValue = false)]
        public string ApplicationId { get; set; }

        /// <summary>
        /// Gets or Sets BranchPath
        /// </summary>
        [DataMember(Name = "branchPath", EmitDefaultValue = false)]
        public string BranchPath { get; set; }

        /// <summary>
        /// Gets or Sets CmRreferenceNumber
        /// </summary>
        [DataMember(Name = "cmRreferenceNumber", EmitDefaultValue = false)]
        public string CmRreferenceNumber { get; set; }

        /// <summary>
        /// Gets or Sets CrReferenceNumber
        /// </summary>
        [DataMember(Name = "crReferenceNumber", EmitDefaultValue = false)]
        public string CrReferenceNumber { get; set; }

        /// <summary>
        /// Gets or Sets DispatchDateFrom
        /// </summary>
        [DataMember(Name = "dispatchDateFrom", EmitDefaultValue = false)]
        public DateTime DispatchDateFrom { get; set; }

        /// <summary>
        /// Gets or Sets DispatchDateTo
        /// </summary>
        [DataMember(Name = "dispatchDateTo", EmitDefaultValue = false)]
        public DateTime DispatchDateTo { get; set; }

        /// <summary>
        /// Gets or Sets PhaseCacheId
        /// </summary>
        [DataMember(Name = "phaseCacheId", EmitDefaultValue = false)]
        public string PhaseCacheId { get; set; }

        /// <summary>
        /// Gets or Sets SentDateFrom
        /// </summary>
        [DataMember(Name = "sentDateFrom", EmitDefaultValue = false)]
        public DateTime SentDateFrom { get; set; }

        /// <summary>
        /// Gets or Sets SentDateTo
        /// </summary>
        [DataMember(Name = "sentDateTo", EmitDefaultValue = false)]
        public DateTime SentDateTo { get; set; }

        /// <summary>
        /// Gets or Sets StartDateFrom
        /// </summary>
        [DataMember(Name = "startDateFrom", EmitDefaultValue = false)]
        public DateTime StartDateFrom { get; set; }

        /// <summary>
        /// Gets or Sets StartDateTo
        /// </summary>
        [DataMember(Name = "startDateTo", EmitDefaultValue = false)]
        public DateTime StartDateTo { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // DateTime values are appended in the current culture's format, so this text changes
            // with the machine locale and is meant for reading, not parsing. An unset date prints
            // as DateTime.MinValue, e.g. 01/01/0001 00:00:00 under the invariant culture.
            StringBuilder sb = new StringBuilder();
            sb.Append("class SearchClaimRequest {\n");
            sb.Append("  ApplicationId: ").Append(ApplicationId).Append("\n");
            sb.Append("  BranchPath: ").Append(BranchPath).Append("\n");
            sb.Append("  CmRreferenceNumber: ").Append(CmRreferenceNumber).Append("\n");
            sb.Append("  CrReferenceNumber: ").Append(CrReferenceNumber).Append("\n");
            sb.Append("  DispatchDateFrom: ").Append(DispatchDateFrom).Append("\n");
            sb.Append("  DispatchDateTo: ").Append(DispatchDateTo).Append("\n");
            sb.Append("  PhaseCacheId: ").Append(PhaseCacheId).Append("\n");
            sb.Append("  SentDateFrom: ").Append(SentDateFrom).Append("\n");
            sb.Append("  SentDateTo: ").Append(SentDateTo).Append("\n");
            // A null SortField or SortOrder appends nothing, leaving the label with an empty
            // value. A set one prints the C# member name (DispatchDate), not the wire string
            // (dispatchDate).
            sb.Append("  SortField: ").Append(SortField).Append("\n");
            sb.Append("  SortOrder: ").Append(SortOrder).Append("\n");
            sb.Append("  StartDateFrom: ").Append(StartDateFrom).Append("\n");
            sb.Append("  StartDateTo: ").Append(StartDateTo).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Output is indented. Members at their default are omitted as described on the class,
            // so a request built with no arguments serialises to {}.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // This type has no rules of its own, so validation always yields nothing here.
            yield break;
        }
    }
}
