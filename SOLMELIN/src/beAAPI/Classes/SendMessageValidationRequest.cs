/*
 * Holds a list of validation entries and a message validation token string as settable properties.
 */
using System.Collections.Generic;

namespace SOLMELIN.beAAPI.Classes
{
    public class SendMessageValidationRequest
    {
        public List<SOLMELIN.beA.validation> Validations { get; set; }
        public string ValidationTokenMSG { get; set; }
    }
}
