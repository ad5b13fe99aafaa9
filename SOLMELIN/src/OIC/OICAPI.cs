/*
 * Wraps the /claims/api endpoints with one method per call. Each method builds a fresh
 * baseApiCaller from the base URL and token it is given. It then sends either a GET, with IDs or
 * dates formatted into the path or query string, or a POST, with a request object as the body, and
 * returns the typed response. No state is kept between calls, so the methods can be called in any
 * order, and the caller supplies the URL and token every time. Attachment calls take a separate
 * OICfileBase_URL, while the others take OICBase_URL. CreateTestClaim builds a sample claim body
 * locally and sends nothing.
 */
using Newtonsoft.Json;
using RestSharp;
using SOLMELIN.baseAPI;
using SOLMELIN.OIC.Responses;
using System;
using System.Collections.Generic;
using System.Web.Script.Serialization;
using System.Windows.Forms;

namespace SOLMELIN.OIC
{
    // Inside the namespace, so that the claim-body classes win over SOLMELIN's own Accident and PoliceDetails.
    using SOLMELIN.OIC.Classes;

    /// <summary>
    /// Has no fields, so one instance can serve any number of calls, and no call depends on an
    /// earlier one.
    /// </summary>
    public class OICAPI
    {
        /// <summary>
        /// GETs the messages for one claim, with claimID placed in the query string as given; for
        /// example, "C1" gives /claims/api/messages?claimID=C1, and a null claimID gives
        /// "?claimID=" with nothing after it.
        /// </summary>
        public Responses.messagesResponse getMessageList(string OICBase_URL, string token, string claimID)
        {
            try
            {

                // A new caller is built for each request; this method and every other one in the
                // class pass null for the last three constructor arguments.
                baseApiCaller base_api = new baseApiCaller(OICBase_URL, token, null, null, null);
                messagesResponse resp = base_api.Get<messagesResponse>(String.Format("/claims/api/messages?claimID={0}", claimID));
                return resp;

            }
            catch (Exception ex)
            {

                // Rethrows whatever the request raised; there is no fallback value, so callers
                // must handle the exception themselves.
                throw ex;
            }

        }

        /// <summary>
        /// Takes messageID as a path segment rather than a query value; for example, "M9" gives
        /// /claims/api/messages/M9.
        /// </summary>
        public Responses.messageResponse getMessage(string OICBase_URL, string token, string messageID)
        {
            try
            {

                baseApiCaller base_api = new baseApiCaller(OICBase_URL, token, null, null, null);
                messageResponse resp = base_api.Get<messageResponse>(String.Format("/claims/api/messages/{0}", messageID));
                return resp;

            }
            catch (Exception ex)
            {

                throw ex;
            }

        }

        /// <summary>
        /// POSTs newMessage as the body to /claims/api/messages, the same path that getMessageList
        /// reads with GET; the reply carries only an ActionStatus string.
        /// </summary>
        public Responses.actionStatusResponse submitMessage(string OICBase_URL, string token, Requests.messagesRequest newMessage)
        {
            try
            {

                baseApiCaller base_api = new baseApiCaller(OICBase_URL, token, null, null, null);
                actionStatusResponse resp = base_api.Post<actionStatusResponse>("/claims/api/messages", newMessage, false);
                return resp;

            }
            catch (BaseAPICallerException ex)
            {
                // Both catch blocks rethrow, so a BaseAPICallerException and any other exception
                // reach the caller alike; splitting them changes nothing about what propagates.
                throw ex;
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// Calls against OICfileBase_URL, not OICBase_URL, so the caller must pass the file base
        /// here; the claimID query is built the same way as in getMessageList.
        /// </summary>
        public Responses.attachmentsResponse getAttachmentList(string OICfileBase_URL, string token, string claimID)
        {
            try
            {

                baseApiCaller base_api = new baseApiCaller(OICfileBase_URL, token, null, null, null);
                attachmentsResponse resp = base_api.Get<attachmentsResponse>(String.Format("/claims/api/file/getFileList?claimID={0}", claimID));
                return resp;

            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// Fetches one file by ID from the file base URL, with attachmentID as the last path
        /// segment, e.g. "F7" gives /claims/api/file/getFile/F7.
        /// </summary>
        public Responses.attachmentResponse getAttachment(string OICfileBase_URL, string token, string attachmentID)
        {
            try
            {

                baseApiCaller base_api = new baseApiCaller(OICfileBase_URL, token, null, null, null);
                attachmentResponse resp = base_api.Get<attachmentResponse>(String.Format("/claims/api/file/getFile/{0}", attachmentID));
                return resp;

            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// POSTs the whole submitAttachmentRequest to postFile on the file base URL; how its
        /// contents are written into the body is left to baseApiCaller.Post.
        /// </summary>
        public Responses.actionStatusResponse SubmitAttachment(string OICfileBase_URL, string token, Requests.submitAttachmentRequest documents)
        {
			try
			{
				baseApiCaller base_api = new baseApiCaller(OICfileBase_URL, token, null, null, null);
				actionStatusResponse resp = base_api.Post<actionStatusResponse>("/claims/api/file/postFile", documents, false);
				return resp;
			}
			catch (BaseAPICallerException ex)
			{
				throw ex;
			}
			catch (Exception ex)
			{
				throw ex;
			}
		}

        /// <summary>
        /// Puts dateFrom and dateTo into the query in that order exactly as passed, with no parsing
        /// or formatting here, so the caller must supply them in the form the endpoint accepts;
        /// "d1" and "d2" give ?dateFrom=d1&amp;dateTo=d2.
        /// </summary>
        public Responses.notificationsResponse getNotifications(string OICBase_URL, string token,string dateFrom, string dateTo)
        {
            try
            {

                baseApiCaller base_api = new baseApiCaller(OICBase_URL, token, null, null, null);
                notificationsResponse resp = base_api.Get<notificationsResponse>(string.Format("/claims/api/notifications?dateFrom={0}&dateTo={1}", dateFrom,dateTo));
                return resp;

            }
            catch (Exception ex)
            {
                throw ex;
            }

        }

        /// <summary>
        /// POSTs a new claim to /claims/api/claim and returns submitClaimResponse, the only POST
        /// here whose reply type is not actionStatusResponse; completeSubmitClaim posts to a
        /// separate path, and this class does not link or order the two calls.
        /// </summary>
        public Responses.submitClaimResponse submitClaim(string OICBase_URL, string token, Requests.submitClaimRequest newClaim)
        {
            try
            {
                baseApiCaller base_api = new baseApiCaller(OICBase_URL, token, null, null, null);
                submitClaimResponse resp = base_api.Post<submitClaimResponse>("/claims/api/claim", newClaim, false);
                return resp;
            }
            catch (BaseAPICallerException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// Sends a submitClaimCMCRequest, a different body type from submitClaim's, to
        /// /claims/api/claim/submitClaim and returns only an action status.
        /// </summary>
        public Responses.actionStatusResponse completeSubmitClaim(string OICBase_URL, string token, Requests.submitClaimCMCRequest claimToUpdate)
        {
            try
            {

                baseApiCaller base_api = new baseApiCaller(OICBase_URL, token, null, null, null);
                actionStatusResponse resp = base_api.Post<actionStatusResponse>("/claims/api/claim/submitClaim", claimToUpdate, false);
                return resp;

            }
            catch (BaseAPICallerException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// Posts under /claims/api/assignments rather than /claims/api/claim, as do all the
        /// decision and court calls below.
        /// </summary>
        public Responses.actionStatusResponse withdrawClaim(string OICBase_URL, string token, Requests.withdrawClaimRequest claim)
        {
            try
            {
                baseApiCaller base_api = new baseApiCaller(OICBase_URL, token, null, null, null);
                actionStatusResponse resp = base_api.Post<actionStatusResponse>("/claims/api/assignments/withdrawClaim", claim, false);
                return resp;

            }
            catch (BaseAPICallerException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// GETs a single claim with claimID as a path segment, e.g. "C1" gives
        /// /claims/api/claim/C1; a null claimID leaves the path ending in "claim/".
        /// </summary>
        public Responses.getClaimResponse getClaim(string OICBase_URL, string token, string claimID)
        {
            try
            {

                baseApiCaller base_api = new baseApiCaller(OICBase_URL, token, null, null, null);
                getClaimResponse resp = base_api.Get<getClaimResponse>(String.Format("/claims/api/claim/{0}", claimID));
                return resp;

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The body is a claimIDRequest, so only the claim's identifier is sent to
        /// acknowledgeDispute.
        /// </summary>
        public Responses.actionStatusResponse acknowledgeDispute(string OICBase_URL, string token, Requests.claimIDRequest claim)
        {
            try
            {

                baseApiCaller base_api = new baseApiCaller(OICBase_URL, token, null, null, null);
                actionStatusResponse resp = base_api.Post<actionStatusResponse>("/claims/api/assignments/acknowledgeDispute", claim, false);
                return resp;

            }
            catch (BaseAPICallerException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// Unlike getNotifications, this takes only a lower date bound, which is copied into the
        /// query unchanged.
        /// </summary>
        public Responses.getAssignmentsResponse getAssignments(string OICBase_URL, string token, string dateFrom)
        {
            try
            {

                baseApiCaller base_api = new baseApiCaller(OICBase_URL, token, null, null, null);
                getAssignmentsResponse resp = base_api.Get<getAssignmentsResponse>(String.Format("/claims/api/assignments?dateFrom={0}", dateFrom));
                return resp;

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the deniedLiabilityRequest unchanged to the deniedLiability assignment endpoint.
        /// </summary>
        public Responses.actionStatusResponse deniedLiability(string OICBase_URL, string token, Requests.deniedLiabilityRequest deniedLiability)
        {
            try
            {

                baseApiCaller base_api = new baseApiCaller(OICBase_URL, token, null, null, null);
                actionStatusResponse resp = base_api.Post<actionStatusResponse>("/claims/api/assignments/deniedLiability", deniedLiability, false);
                return resp;

            }
            catch (BaseAPICallerException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// Shares its request type with prouserCDLUnresolvedLiability; the two differ only in the
        /// endpoint path, so the same body can be sent to either.
        /// </summary>
        public Responses.actionStatusResponse prouserCourtDocumentList(string OICBase_URL, string token, Requests.prouserCourtDocumentListRequest prousercourtinfo)
        {
            try
            {

                baseApiCaller base_api = new baseApiCaller(OICBase_URL, token, null, null, null);
                actionStatusResponse resp = base_api.Post<actionStatusResponse>("/claims/api/assignments/prouserCourtDocumentList", prousercourtinfo, false);
                return resp;

            }
			catch (BaseAPICallerException ex)
			{
				throw ex;
			}
			catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// Same body as prouserCourtDocumentList, sent to the unresolved-liability variant of the
        /// endpoint.
        /// </summary>
        public Responses.actionStatusResponse prouserCDLUnresolvedLiability(string OICBase_URL, string token, Requests.prouserCourtDocumentListRequest prousercourtinfo)
        {
            try
            {

                baseApiCaller base_api = new baseApiCaller(OICBase_URL, token, null, null, null);
                actionStatusResponse resp = base_api.Post<actionStatusResponse>("/claims/api/assignments/prouserCDLUnresolvedLiability", prousercourtinfo, false);
                return resp;

            }
            catch (BaseAPICallerException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// Posts the postDocumentsToCourtRequest as the body and returns only an action status.
        /// </summary>
        public Responses.actionStatusResponse postDocumentsToCourt(string OICBase_URL, string token, Requests.postDocumentsToCourtRequest documentlist)
        {
            try
            {

                baseApiCaller base_api = new baseApiCaller(OICBase_URL, token, null, null, null);
                actionStatusResponse resp = base_api.Post<actionStatusResponse>("/claims/api/assignments/postDocumentsToCourt", documentlist, false);
                return resp;

            }
			catch (BaseAPICallerException ex)
			{
				throw ex;
			}
			catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// Uses offerDecisionRequest, the same body type as waitOutPrognosisOfferDecision, while
        /// rejectOfferDecision takes disputeOfferDecisionRequest instead.
        /// </summary>
        public Responses.actionStatusResponse acceptOfferDecision(string OICBase_URL, string token, Requests.offerDecisionRequest acceptOffer)
        {
            try
            {

                baseApiCaller base_api = new baseApiCaller(OICBase_URL, token, null, null, null);
                actionStatusResponse resp = base_api.Post<actionStatusResponse>("/claims/api/assignments/acceptOfferDecision", acceptOffer, false);
                return resp;

            }
            catch (BaseAPICallerException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// The rejection body is a disputeOfferDecisionRequest, which differs from the accept and
        /// wait-out bodies.
        /// </summary>
        public Responses.actionStatusResponse rejectOfferDecision(string OICBase_URL, string token, Requests.disputeOfferDecisionRequest rejectOffer)
        {
            try
            {

                baseApiCaller base_api = new baseApiCaller(OICBase_URL, token, null, null, null);
                actionStatusResponse resp = base_api.Post<actionStatusResponse>("/claims/api/assignments/rejectOfferDecision", rejectOffer, false);
                return resp;

            }
            catch (BaseAPICallerException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// Same body type as acceptOfferDecision; only the endpoint path differs.
        /// </summary>
        public Responses.actionStatusResponse waitOutPrognosisOfferDecision(string OICBase_URL, string token, Requests.offerDecisionRequest waitOut)
        {
            try
            {

                baseApiCaller base_api = new baseApiCaller(OICBase_URL, token, null, null, null);
                actionStatusResponse resp = base_api.Post<actionStatusResponse>("/claims/api/assignments/waitOutPrognosisOfferDecision", waitOut, false);
                return resp;

            }
            catch (BaseAPICallerException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// acceptFeesDecision and acceptZeroFeesDecision take the same feesDecisionRequest and
        /// differ only in the endpoint path.
        /// </summary>
        public Responses.actionStatusResponse acceptFeesDecision(string OICBase_URL, string token, Requests.feesDecisionRequest acceptFees)
        {
            try
            {

                baseApiCaller base_api = new baseApiCaller(OICBase_URL, token, null, null, null);
                actionStatusResponse resp = base_api.Post<actionStatusResponse>("/claims/api/assignments/acceptFeesDecision", acceptFees, false);
                return resp;

            }
            catch (BaseAPICallerException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Same body as acceptFeesDecision, posted to the zero-fees endpoint.
        /// </summary>
        public Responses.actionStatusResponse acceptZeroFeesDecision(string OICBase_URL, string token, Requests.feesDecisionRequest acceptFees)
        {
            try
            {
                baseApiCaller base_api = new baseApiCaller(OICBase_URL, token, null, null, null);
                actionStatusResponse resp = base_api.Post<actionStatusResponse>("/claims/api/assignments/acceptZeroFeesDecision", acceptFees, false);
                return resp;
            }
            catch (BaseAPICallerException ex)
            {
                throw ex;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Takes no token and passes null for it, so this is the only call here made without one;
        /// String.Format with no arguments returns the path unchanged.
        /// </summary>
        public Responses.StatusResponse ping(string OICBase_URL)
        {
            try
            {
                baseApiCaller base_api = new baseApiCaller(OICBase_URL, null, null, null, null);
                StatusResponse resp = base_api.Get<StatusResponse>(String.Format("/claims/api/ping"));
                return resp;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Returns a fully populated submitClaimRequest built from fixed sample values and sends
        /// nothing; its result can be passed to submitClaim.
        /// </summary>
        public Requests.submitClaimRequest CreateTestClaim(bool hasNino)
        {
            // Each call creates new objects, and each address block is its own instance, so
            // editing one part of the returned claim does not change the others.
            Requests.submitClaimRequest newClaim = new Requests.submitClaimRequest
            {
                personalInformation = new PersonalInformation
                {
                    firstName = "test",
                    lastName = "test2",
                    middleName = "test3",
                    otherSource = "true",
                    phoneNumber = "01000000000",
                    title = "Mr.",
                    yourReference = "12345",
                    titleOther = "",
                    dateOfBirth = "1994-12-11",
                    vehicleInformation = new VehicleInformation
                    {
                        colour = "black",
                        correctVehicle = true,
                        isRegKnown = true,
                        make = "Other",
                        model = "Other",
                        vehicleMake = "Other",
                        vehicleModel = "Other",
                        vrm = "Z453AAM"
                    },
                    referredSource = "Prefer not to say",
                    address = new AddressHomePostCode
                    {
                        addressLine1 = "2",
                        addressLine2 = "2",
                        addressLine3 = "3",
                        city = "testtown",
                        country = "United Kingdom",
                        county = "testshire",
                        homePostcode = "AB1 2CD"
                    },
                    askCuePI = "1000002345",
                    clientInvolvementInAccident = "The driver",
                    emailAddress = "claimant@mail.example"
                },
                losses = new LossesDetails
                {
                    claimOtherLosses = false,
                    hireCarNeeded = true,
                    hireCompanyName = "true",
                    noHireCarReason = "Other",
                    noRepairReason = "Other",
                    otherLosses = new List<OtherLoss>(),
                    vehicleRepairWanted = true
                },
                defendant = new Defendant
                {
                    defendantDescription = "true",
                    detailsObtainedFrom = "true",
                    involvementDetail = "true",
                    address = new AddressHomePostCode
                    {
                        addressLine1 = "2",
                        addressLine2 = "2",
                        addressLine3 = "3",
                        city = "testtown",
                        country = "United Kingdom",
                        county = "testshire",
                        homePostcode = "AB1 2CD"
                    },
                    age = "20",
                    firstName = "test",
                    gender = "Male",
                    lastName = "lastname",
                    vehicle = new VehicleInformation
                    {
                        colour = "black",
                        correctVehicle = true,
                        isRegKnown = true,
                        make = "Other",
                        model = "Other",
                        vehicleMake = "Other",
                        vehicleModel = "Other",
                        vrm = "Z453AAM"
                    }
                },
                accident = new Accident
                {
                    accidentDate = "2021-01-01",
                    accidentDescription = "test",
                    busDetails = new BusDetails
                    {
                        busCompanyName = "Bus Test",
                        busDriverID = "1",
                        busDriverName = "Alex",
                        route = "86"
                    },
                    isDashcamEvidence = false,
                    locationDescription = "test",
                    policeDetails = new PoliceDetails
                    {
                        policeReferenceNumber = "test",
                        policeStationAddress = new AddressHomePostCode
                        {
                            addressLine1 = "2",
                            addressLine2 = "2",
                            addressLine3 = "3",
                            city = "testtown",
                            country = "United Kingdom",
                            county = "testshire",
                            homePostcode = "AB1 2CD"
                        },
                        reportingOfficer = new reportingOfficer
                        {
                            fullName = "alex tester"
                        }
                    },
                    accidentTime = "17:43:00",
                    accidentType = "Hit in the rear",
                    hasPoliceAttended = false,
                    isOwnerOfVehicle = true,
                    isPassengerResponsibleForAccident = false,
                    locationAddress = new AddressHomePostCode
                    {
                        addressLine1 = "2",
                        addressLine2 = "2",
                        addressLine3 = "3",
                        city = "testtown",
                        country = "United Kingdom",
                        county = "testshire",
                        homePostcode = "AB1 2CD"
                    },
                    numberOfPassengers = "1",
                    travelEvidenceAvailable = false,
                    wasReported = false,
                    wasWearingSeatbelt = "Yes",
                    wereWitnesses = false,
                    otherVehiclesInvolved = false
                },
                medicalInformation = new MedicalInformation
                {
                    injury = new InjuryDetails
                    {
                        injury = new List<Injury> { new Injury
                        {
                            // The injury list holds exactly one entry, and otherLosses and
                            // otherVehicles are left as empty lists rather than null.
                            injurySustained = "true",
                            injuryType = "Multiple injuries"
                        } },
                        timeOffDaysTotal = "22",
                        circumstancesExceptional = true,
                        exceptionallySevere = true,
                        explainCircumstancesExceptional = "true",
                        furtherTreatmentRecommended = true,
                        hadOtherClinicalAttendance = true,
                        hospitalName = "true",
                        hospitalStayNightRange = "No overnight stay",
                        timeOffTaken = true,
                        isGpAttended = true,
                        medicalAttentionSought = true,
                        seenByOther = "true",
                        stillOffWork = false,
                        wasHospitalAttended = true,
                        whyExceptionallySevere = "true"
                    },
                },
                otherVehicles = new List<OtherVehicle>(),
                signatoryDetails = new SignatoryDetails
                {
                    jobTitle = "Lawyer",
                    firstName = "Alex",
                    lastName = "tester",
                    middleName = "test"
                },
                witness = new List<Witness>
                {
                    new Witness
                        {
                            // Witness addresses use AddressPostCode with a postcode field, while
                            // every other address here uses AddressHomePostCode with homePostcode.
                            address = new AddressPostCode
                            {
                                addressLine1 = "2",
                                addressLine2 = "2",
                                addressLine3 = "3",
                                city = "testtown",
                                country = "United Kingdom",
                                county = "testshire",
                                postcode = "AB1 2CD"
                            },
                            emailAddress = "test@test.com",
                            fullName = "test",
                            howClientKnowsWitness = "brother",
                            phoneNumber = "01000000000",
                            wasWitnessKnownPriorToAccident = false
                        }
                }
            };


            // Set after the initializer so that hasNino picks the branch: true fills
            // nationalInsuranceNumber and leaves reasonWhyNoNINumber null, and false does the
            // reverse, so exactly one of the two is non-null.
            newClaim.personalInformation.nino = new Nino
            {
                employmentDescription = "test",
                employmentStatus = "Employed",
                hasNInumber = hasNino,
                nationalInsuranceNumber = hasNino ? "JZ121212C" : null,
                reasonWhyNoNINumber = hasNino ? null : "Not a UK resident"
            };
            // The claim is returned to the caller as is, without being checked or sent anywhere.
            return newClaim;
        }
    }
}
