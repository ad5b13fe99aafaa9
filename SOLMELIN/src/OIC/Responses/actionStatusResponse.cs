/*
 * Defines reply and error body shapes for the claims API. actionStatusResponse carries the one
 * ActionStatus string returned by every POST in OICAPI except submitClaim. The error classes range
 * from a flat code and description record to a nested tree of errors with per-field validation
 * messages.
 */
using System.Collections.Generic;
using SOLMELIN.OIC.Classes;
using Newtonsoft.Json;
using SOLMELIN.OIC.Responses;

namespace SOLMELIN.OIC.Responses
{
    public class actionStatusResponse
    {
        public string ActionStatus { get; set; }
    }

    public class error1
    {
        public string code { get; set; }
        public string description { get; set; }
        public string content { get; set; }
    }

    /// <summary>
    /// Differs from error1 in that content is a nested Content object, not a string.
    /// </summary>
    public class error2
    {
        public Content content { get; set; }
    }

    public class error3
    {
        public string error { get; set; }
    }

    /// <summary>
    /// Content.content is a Content2, whose errors list holds Error items, each with its own list
    /// of validationMessage entries giving a Path and the message text.
    /// </summary>
    public class Content
    {
        public string code { get; set; }
        public string description { get; set; }
        public Content2 content { get; set; }

        public class Content2
        {
            public string pxObjClass { get; set; }
            public List<Error> errors { get; set; }

        }

        public class Error
        {
            public string ID { get; set; }
            public string message { get; set; }
            public string pxObjClass { get; set; }
            public List<validationMessage> ValidationMessages { get; set; }
        }

        public class validationMessage
        {
            public string Path { get; set; }
            public string pxObjClass { get; set; }
            public string ValidationMessage { get; set; }
        }
    }
}
