using System;
using System.Linq;
using System.Text;
using System.Collections;
using System.Collections.Generic;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;
using OpenAPIDateConverter = SOLMELIN.ClaimsPortal.Client.OpenAPIDateConverter;

namespace SOLMELIN.ClaimsPortal.Model
{
    /// <summary>
    /// If req_has_error
    /// </summary>
    [DataContract(Name = "ctError")]
    public class CtError : IValidatableObject
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="CtError" /> class.
        /// </summary>
        /// <param name="code">code.</param>
        /// <param name="type">type.</param>
        /// <param name="severity">severity.</param>
        /// <param name="message">message.</param>
        /// <param name="stackTrace">stackTrace.</param>
        /// <param name="errorMessageCode">errorMessageCode.</param>
        /// <param name="fieldName">fieldName.</param>
        /// <param name="fieldsetName">fieldsetName.</param>
        /// <param name="position">position.</param>
        public CtError(string code = default(string), string type = default(string), string severity = default(string), string message = default(string), string stackTrace = default(string), string errorMessageCode = default(string), string fieldName = default(string), string fieldsetName = default(string), string position = default(string))
        {
            // Every field is a string, so Code, Severity and Position keep whatever text arrives
            // and are not parsed.
            this.Code = code;
            this.Type = type;
            this.Severity = severity;
            this.Message = message;
            // StackTrace is an ordinary member of this class; it is not the stack trace of an
            // Exception.
            this.StackTrace = stackTrace;
            this.ErrorMessageCode = errorMessageCode;
            this.FieldName = fieldName;
            this.FieldsetName = fieldsetName;
            this.Position = position;
        }

        /// <summary>
        /// Gets or Sets Code
        /// </summary>
        [DataMember(Name = "code", EmitDefaultValue = false)]
        public string Code { get; set; }

        /// <summary>
        /// Gets or Sets Type
        /// </summary>
        [DataMember(Name = "type", EmitDefaultValue = false)]
        public string Type { get; set; }

        /// <summary>
        /// Gets or Sets Severity
        /// </summary>
        [DataMember(Name = "severity", EmitDefaultValue = false)]
        public string Severity { get; set; }

        /// <summary>
        /// Gets or Sets Message
        /// </summary>
        [DataMember(Name = "message", EmitDefaultValue = false)]
        public string Message { get; set; }

        /// <summary>
        /// Gets or Sets StackTrace
        /// </summary>
        [DataMember(Name = "stackTrace", EmitDefaultValue = false)]
        public string StackTrace { get; set; }

        /// <summary>
        /// Gets or Sets ErrorMessageCode
        /// </summary>
        [DataMember(Name = "errorMessageCode", EmitDefaultValue = false)]
        public string ErrorMessageCode { get; set; }

        /// <summary>
        /// Gets or Sets FieldName
        /// </summary>
        [DataMember(Name = "fieldName", EmitDefaultValue = false)]
        public string FieldName { get; set; }

        /// <summary>
        /// Gets or Sets FieldsetName
        /// </summary>
        [DataMember(Name = "fieldsetName", EmitDefaultValue = false)]
        public string FieldsetName { get; set; }

        /// <summary>
        /// Gets or Sets Position
        /// </summary>
        [DataMember(Name = "position", EmitDefaultValue = false)]
        public string Position { get; set; }

        /// <summary>
        /// Returns the string presentation of the object
        /// </summary>
        /// <returns>String presentation of the object</returns>
        public override string ToString()
        {
            // ToString includes StackTrace in full, so the output can be long.
            var sb = new StringBuilder();
            sb.Append("class CtError {\n");
            sb.Append("  Code: ").Append(Code).Append("\n");
            sb.Append("  Type: ").Append(Type).Append("\n");
            sb.Append("  Severity: ").Append(Severity).Append("\n");
            sb.Append("  Message: ").Append(Message).Append("\n");
            sb.Append("  StackTrace: ").Append(StackTrace).Append("\n");
            sb.Append("  ErrorMessageCode: ").Append(ErrorMessageCode).Append("\n");
            sb.Append("  FieldName: ").Append(FieldName).Append("\n");
            sb.Append("  FieldsetName: ").Append(FieldsetName).Append("\n");
            sb.Append("  Position: ").Append(Position).Append("\n");
            sb.Append("}\n");
            return sb.ToString();
        }

        /// <summary>
        /// Returns the JSON string presentation of the object
        /// </summary>
        /// <returns>JSON string presentation of the object</returns>
        public virtual string ToJson()
        {
            // Null members are left out of the JSON, so only the fields that were filled are
            // written.
            return Newtonsoft.Json.JsonConvert.SerializeObject(this, Newtonsoft.Json.Formatting.Indented);
        }

        /// <summary>
        /// To validate all properties of the instance
        /// </summary>
        /// <param name="validationContext">Validation context</param>
        /// <returns>Validation Result</returns>
        IEnumerable<System.ComponentModel.DataAnnotations.ValidationResult> IValidatableObject.Validate(ValidationContext validationContext)
        {
            // There are no checks, so an error with every field null validates.
            yield break;
        }
    }
}
