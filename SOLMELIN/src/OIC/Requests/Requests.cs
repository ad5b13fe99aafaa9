using System.Collections.Generic;

namespace SOLMELIN.OIC.Requests
{
    // Inside the namespace, so that these win over SOLMELIN's own Accident and PoliceDetails.
    using SOLMELIN.OIC.Classes;

    /// <summary>
    /// Claim body posted by OICAPI.submitClaim; OICAPI.CreateTestClaim shows a filled example.
    /// </summary>
    public class submitClaimRequest
    {
        public PersonalInformation personalInformation { get; set; }
        public LossesDetails losses { get; set; }
        public Defendant defendant { get; set; }
        public Accident accident { get; set; }
        public MedicalInformation medicalInformation { get; set; }
        public List<OtherVehicle> otherVehicles { get; set; }
        public SignatoryDetails signatoryDetails { get; set; }
        public List<Witness> witness { get; set; }
    }

    /// <summary>
    /// Only the claim ID, as sent by OICAPI.acknowledgeDispute.
    /// </summary>
    public class claimIDRequest
    {
        public string claimID { get; set; }
    }

    // The bodies below are posted by OICAPI as given; nothing in the solution fills them yet.
    public class submitClaimCMCRequest { }
    public class withdrawClaimRequest { }
    public class deniedLiabilityRequest { }
    public class prouserCourtDocumentListRequest { }
    public class postDocumentsToCourtRequest { }
    public class offerDecisionRequest { }
    public class disputeOfferDecisionRequest { }
    public class feesDecisionRequest { }
    public class messagesRequest { }
    public class submitAttachmentRequest { }
}
