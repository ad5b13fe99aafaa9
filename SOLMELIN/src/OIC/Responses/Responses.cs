/*
 * These are response shapes for the OIC portal calls, grouped as file attachments, messages,
 * assignments, notifications and claim status. The list responses wrap their items in a single
 * named list property, for example attachmentsResponse.fileDetails and messagesResponse.results.
 * The types carry data only; none has methods or initialises its lists, so a list the reply omits
 * stays null.
 */
using System;
using System.Collections.Generic;

namespace SOLMELIN.OIC.Responses
{
    /// <summary>
    /// One portal file. fileStream holds the content in Base64 and is filled only by getFile.
    /// </summary>
    public class FileDetails
    {
        public string id { get; set; }
        public string Name { get; set; }
        public string Description { get; set; }
        public string category { get; set; }
        /// <summary>
        /// A non-nullable DateTime: if the reply leaves it out, it stays at DateTime.MinValue
        /// rather than null.
        /// </summary>
        public DateTime createdDateTime { get; set; }
        public string fileStream { get; set; }
    }

    public class attachmentResponse
    {
        public FileDetails fileDetails { get; set; }
    }

    public class attachmentsResponse
    {
        /// <summary>
        /// Null when the reply has no fileDetails, not an empty list.
        /// </summary>
        public List<FileDetails> fileDetails { get; set; }
    }

    public class messageInfo
    {
        public string id { get; set; }
        public string category { get; set; }
        /// <summary>
        /// Like the file timestamp, an unset value stays at DateTime.MinValue.
        /// </summary>
        public DateTime createdDateTime { get; set; }
    }

    public class messageResponse
    {
        public messageInfo messageInfo { get; set; }
        public string author { get; set; }
        public string note { get; set; }
    }

    public class messagesResponse
    {
        /// <summary>
        /// Each item holds only id, category and createdDateTime; the author and note come only
        /// from a single messageResponse.
        /// </summary>
        public List<messageInfo> results { get; set; }
    }

    public class Assignment
    {
        public string assignmentID { get; set; }
        public string claimID { get; set; }
        public string instructions { get; set; }
    }

    public class getAssignmentsResponse
    {
        public List<Assignment> assignments { get; set; }
    }

    public class Notification
    {
        public string claimID { get; set; }
        public string notificationType { get; set; }
    }

    public class notificationsResponse
    {
        public List<Notification> notifications { get; set; }
    }

    /// <summary>
    /// Deadlines of a claim. An unset deadline stays at DateTime.MinValue.
    /// </summary>
    public class SlaDeadlines
    {
        public DateTime deadlineForLiability { get; set; }
        public DateTime deadlineForFirstOffer { get; set; }
        public DateTime deadlineFeesNonPayment { get; set; }
        public DateTime deadlineForOfferNonPayment { get; set; }
    }

    public class getClaimResponse
    {
        public string claimStatus { get; set; }
        /// <summary>
        /// sla stays null unless the reply includes it, so callers must check it before reading a
        /// deadline.
        /// </summary>
        public SlaDeadlines sla { get; set; }
    }

    public class submitClaimResponse { }
}
