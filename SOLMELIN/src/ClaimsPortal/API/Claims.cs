/*
 * Wraps the claims web API: every public method maps one claim operation onto a single POST or GET
 * request and returns the typed reply, or nothing for the lock and unlock calls. Each call builds
 * its own baseApiCaller from the base URL, token and loginAs it is given, so the class keeps no
 * state between calls and its methods can be called in any order. Paths take the form
 * /api/{apiType}-static/v{apiVersion}/claims/... for allocation, locking, search, status and
 * notification calls, and /api/{apiType}-cr/v{apiVersion}/claims/... for claim creation,
 * acknowledgements, payments and settlement-pack steps. Every method rethrows whatever the caller
 * throws.
 */
using SOLMELIN.baseAPI;
using SOLMELIN.ClaimsPortal.Model;

namespace SOLMELIN.ClaimsPortal.API
{
    /// <summary>
    /// Holds no fields; every method receives its connection details (ClaimBase_URL, apiType,
    /// apiVersion, token, loginAs) as arguments, so one instance can serve different users or
    /// endpoints without sharing anything between calls.
    /// </summary>
    public class Claims
    {
        /// <summary>
        /// Sends the branch allocation body to the -static allocate-claim-to-branch route for one
        /// claim and returns the SuccessfullResponse the caller produces for that POST.
        /// </summary>
        public SuccessfullResponse allocateClaimToBranch(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, AllocateClaimToBranchRequest allocateClaimToBranchRequest)
        {
            try
            {
                // A fresh caller is created per request, with the third and fifth constructor
                // slots passed as null; every other method in this class builds its caller with
                // this same argument pattern.
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                // Example: apiType "x", apiVersion "1" and claimID "C1" give
                // "/api/x-static/v1/claims/C1/allocate-claim-to-branch". claimID is interpolated
                // into the path as given, with no escaping.
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-static/v{apiVersion}/claims/{claimID}/allocate-claim-to-branch", allocateClaimToBranchRequest);
                return result;
            }
            catch (System.Exception ex)
            {
                // The catch does no handling of its own; whatever exception the caller or the path
                // building raised is thrown again, so failures always reach the code that called
                // this method.
                throw ex;
            }
        }

        /// <summary>
        /// Posts the user allocation body to the -static allocate-user route for the claim and
        /// returns the caller's SuccessfullResponse.
        /// </summary>
        public SuccessfullResponse allocateUser(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, AllocateUserRequest allocateUserRequest)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-static/v{apiVersion}/claims/{claimID}/allocate-user", allocateUserRequest);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Sends only an ActivityEngineGuid as the body of the -static deallocate-user POST for the
        /// claim; the same body type is used by most of the acknowledgement methods below.
        /// </summary>
        public SuccessfullResponse deallocateUser(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-static/v{apiVersion}/claims/{claimID}/deallocate-user", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts to force-unlock-claim with no body; the reply is read as object and then dropped,
        /// so the method signals failure only by throwing.
        /// </summary>
        public void forceUnlockClaim(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                // The Post overload without a body argument is used here, so nothing besides the
                // path, token and loginAs is sent.
                var result = caller.Post<object>($"/api/{apiType}-static/v{apiVersion}/claims/{claimID}/force-unlock-claim");
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Fetches notifications for the logged-in user, choosing between the normal list and the
        /// bulk-transfer list by the A2Anotification query value.
        /// </summary>
        public NotificationsResponse getNotifications(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, bool pBulkTransferNotifications)
        {
            try
            {
                // The if/else only copies pBulkTransferNotifications into fetchBulkTransferClaims,
                // so the query value always equals the argument.
                bool fetchBulkTransferClaims = false;
                if (pBulkTransferNotifications)
                {
                    fetchBulkTransferClaims = true;
                }
                else
                {
                    fetchBulkTransferClaims = false;
                }
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                // A bool interpolated into a C# string becomes "True" or "False", so passing true
                // yields "/api/x-static/v1/claims/notifications?A2Anotification=True" for apiType
                // "x" and apiVersion "1"; no claimID is involved.
                var result = caller.Get<NotificationsResponse>($"/api/{apiType}-static/v{apiVersion}/claims/notifications?A2Anotification={fetchBulkTransferClaims}");
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the search criteria to the -static claims/search route and returns the result as
        /// SearchClaimResponse; the criteria are typed as object, so the compiler checks nothing
        /// about their shape.
        /// </summary>
        public SearchClaimResponse searchClaims(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, object searchClaimRequest)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SearchClaimResponse>($"/api/{apiType}-static/v{apiVersion}/claims/search", searchClaimRequest);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Reads a claim's status by a POST with no body to claim-status, not by a GET, and returns
        /// the reply typed as ClaimStatusResponse.
        /// </summary>
        public ClaimStatusResponse getClaimStatus(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<ClaimStatusResponse>($"/api/{apiType}-static/v{apiVersion}/claims/{claimID}/claim-status");
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// The only GET besides getNotifications: requests /claims/{claimID} on the -static route
        /// and returns the reply typed as GetClaimClaimData.
        /// </summary>
        public GetClaimClaimData getClaim(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Get<GetClaimClaimData>($"/api/{apiType}-static/v{apiVersion}/claims/{claimID}");
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts to lock-claim with no body and discards the reply, so success is shown only by
        /// returning without an exception.
        /// </summary>
        public void lockClaim(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<object>($"/api/{apiType}-static/v{apiVersion}/claims/{claimID}/lock-claim");
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the reassignment body to reassign-to-another-cm for the claim on the -static route
        /// and returns the caller's SuccessfullResponse.
        /// </summary>
        public SuccessfullResponse reassignToAnotherCM(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ReassignToAnotherCmRequest reassignToAnotherCmRequest)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-static/v{apiVersion}/claims/{claimID}/reassign-to-another-cm", reassignToAnotherCmRequest);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts to unlock-claim with no body and discards the reply; this and forceUnlockClaim
        /// share the same shape and differ only in the path segment.
        /// </summary>
        public void unlockClaim(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<object>($"/api/{apiType}-static/v{apiVersion}/claims/{claimID}/unlock-claim");
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// First method on the -cr route: posts the exit request body to exit-process for the
        /// claim. Example: apiType "x", apiVersion "2", claimID "C9" give
        /// "/api/x-cr/v2/claims/C9/exit-process".
        /// </summary>
        public SuccessfullResponse exitProcess(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ExitProcessCrRequest exitProcessCrRequest)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/exit-process", exitProcessCrRequest);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Sends the ActivityEngineGuid to exit-rejected on the -cr route; the body type matches
        /// the acknowledgement calls, but the path segment is exit-rejected, not an ack- route.
        /// </summary>
        public SuccessfullResponse exitRejectedClaim(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/exit-rejected", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the extension body to extend-stage2spf-counter-offer-timeout for the claim and
        /// returns the SuccessfullResponse; the body is the ExtendStage2SPFCounterOfferTimeout
        /// object passed in.
        /// </summary>
        public SuccessfullResponse extendStage2SPFCounterOfferTimeout(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ExtendStage2SPFCounterOfferTimeout extendStage2SPFCounterOfferTimeout)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/extend-stage2spf-counter-offer-timeout", extendStage2SPFCounterOfferTimeout);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Acknowledges a rejected claim by posting the ActivityEngineGuid to ack-rejected-claim on
        /// the -cr route and returning the caller's reply.
        /// </summary>
        public SuccessfullResponse acknowledgeRejectedClaim(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/ack-rejected-claim", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the ActivityEngineGuid to ack-liability-admitted-with-neg; it differs from
        /// acknowledgeLiabilityAdmitted and acknowledgeLiabilityAdmittedForChild only in the path
        /// segment.
        /// </summary>
        public SuccessfullResponse acknowledgeLiabilityAdmittedWithNeg(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/ack-liability-admitted-with-neg", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the ActivityEngineGuid to ack-liability-admitted-for-child on the -cr route and
        /// returns the SuccessfullResponse unchanged.
        /// </summary>
        public SuccessfullResponse acknowledgeLiabilityAdmittedForChild(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/ack-liability-admitted-for-child", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the ActivityEngineGuid to ack-liability-admitted for the claim; the reply is
        /// returned as the caller produced it.
        /// </summary>
        public SuccessfullResponse acknowledgeLiabilityAdmitted(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/ack-liability-admitted", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the ActivityEngineGuid to ack-denied-liability on the -cr route for the given
        /// claimID.
        /// </summary>
        public SuccessfullResponse acknowledgeDeniedLiability(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/ack-denied-liability", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the ActivityEngineGuid to ack-fraud-stated for the claim and returns the resulting
        /// SuccessfullResponse.
        /// </summary>
        public SuccessfullResponse acknowledgeFraudStated(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/ack-fraud-stated", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the ActivityEngineGuid to ack-exit-process; it pairs by path with exitProcess
        /// above but is an independent request with its own caller.
        /// </summary>
        public SuccessfullResponse acknowledgeExitProcess(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/ack-exit-process", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the ActivityEngineGuid to ack-liability-decision-timeout on the -cr route for the
        /// claim.
        /// </summary>
        public SuccessfullResponse acknowledgeLiabilityDecisionTimeout(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/ack-liability-decision-timeout", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the ActivityEngineGuid to ack-rejected-interim-settlement-pack for the claim and
        /// returns the caller's reply.
        /// </summary>
        public SuccessfullResponse acknowledgeRejectedInterimSettlementPack(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/ack-rejected-interim-settlement-pack", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the ActivityEngineGuid to ack-stage2spf-decision-timeout; the path segment is
        /// lowercase "stage2spf" even though the method name uses "Stage2SPF".
        /// </summary>
        public SuccessfullResponse acknowledgeStage2SPFDecisionTimeout(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/ack-stage2spf-decision-timeout", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the ActivityEngineGuid to ack-stage2spf-repudiation for the claim on the -cr
        /// route.
        /// </summary>
        public SuccessfullResponse acknowledgeStage2SPFRepudiation(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/ack-stage2spf-repudiation", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the ActivityEngineGuid to ack-stage2spf-confirmation for the claim and returns the
        /// SuccessfullResponse.
        /// </summary>
        public SuccessfullResponse acknowledgeStage2SPFConfirmation(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/ack-stage2spf-confirmation", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the ActivityEngineGuid to ack-stage2spf-agreed; acknowledgeStage2SPFNotAgreed
        /// below uses the same body on ack-stage2spf-not-agreed.
        /// </summary>
        public SuccessfullResponse acknowledgeStage2SPFAgreed(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/ack-stage2spf-agreed", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the ActivityEngineGuid to ack-stage2spf-not-agreed for the claim on the -cr route.
        /// </summary>
        public SuccessfullResponse acknowledgeStage2SPFNotAgreed(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/ack-stage2spf-not-agreed", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the ActivityEngineGuid to ack-additional-damages-agreement for the claim and
        /// returns the caller's reply.
        /// </summary>
        public SuccessfullResponse acknowledgeAdditionalDamagesAgreement(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/ack-additional-damages-agreement", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the ActivityEngineGuid to ack-all-damages-agreed on the -cr route for the given
        /// claim.
        /// </summary>
        public SuccessfullResponse acknowledgeAllDamagesAgreed(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/ack-all-damages-agreed", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the ActivityEngineGuid to ack-additional-damages-decision-timeout for the claim
        /// and returns the SuccessfullResponse.
        /// </summary>
        public SuccessfullResponse acknowledgeAdditionalDamagesDecisionTimeout(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/ack-additional-damages-decision-timeout", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the ActivityEngineGuid to ack-cppf-response; the request side of this exchange is
        /// sent by addCPPFRequest.
        /// </summary>
        public SuccessfullResponse acknowledgeCPPFResponse(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/ack-cppf-response", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Creates a claim by posting the claim data to the -cr claims collection itself; no
        /// claimID is taken or put in the path, so the example path is "/api/x-cr/v1/claims". The
        /// data is typed as object, so its shape is not checked at compile time.
        /// </summary>
        public SuccessfullResponse addClaim(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, object addClaimClaimData)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims", addClaimClaimData);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the interim settlement pack request body to interim-spf-request for the claim and
        /// returns the caller's SuccessfullResponse.
        /// </summary>
        public SuccessfullResponse addInterimSPFRequest(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, AddInterimSPFRequestInterimSettlementPackRequest addInterimSPFRequestInterimSettlementPackRequest)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/interim-spf-request", addInterimSPFRequestInterimSettlementPackRequest);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the Stage 2 settlement pack request body to stage2spf-request on the -cr route for
        /// the claim.
        /// </summary>
        public SuccessfullResponse addStage2SPFRequest(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, AddStage2spfRequestS2SpfRequest addStage2spfRequestS2SpfRequest)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/stage2spf-request", addStage2spfRequestS2SpfRequest);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the CPPF request body to cppf-request for the claim; acknowledgeCPPFResponse
        /// handles the acknowledgement side.
        /// </summary>
        public SuccessfullResponse addCPPFRequest(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, AddCppfRequestCppfRequest addCppfRequestCppfRequest)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/cppf-request", addCppfRequestCppfRequest);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the additional damages body to s2sp-additional-damages-request; the path segment
        /// is "s2sp", while setS2SPFAdditionalDamagesDecision uses "s2spf".
        /// </summary>
        public SuccessfullResponse addS2SPFAdditionalDamagesRequest(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, AddS2spfAdditionalDamagesRequest addS2spfAdditionalDamagesRequest)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/s2sp-additional-damages-request", addS2spfAdditionalDamagesRequest);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the counter-offer body to stage2spf-counter-offer-by-cr for the claim and returns
        /// the reply as SuccessfullResponse.
        /// </summary>
        public SuccessfullResponse addStage2SPFCounterOfferByCR(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, Stage2SettlementPackCounterOfferByCrS2SpfCounterOfferByCr stage2SettlementPackCounterOfferByCrS2SpfCounterOfferByCr)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/stage2spf-counter-offer-by-cr", stage2SettlementPackCounterOfferByCrS2SpfCounterOfferByCr);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts claim data again for an existing claimID to resend-rejected-claim; like addClaim,
        /// the body is typed as object, but here the claimID is part of the path.
        /// </summary>
        public SuccessfullResponse resendRejectedClaim(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, object resendRejectedClaimClaimData)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/resend-rejected-claim", resendRejectedClaimClaimData);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the ActivityEngineGuid to return-to-start-of-stage21 for the claim on the -cr
        /// route and returns the caller's reply.
        /// </summary>
        public SuccessfullResponse returnToStartOfStage21(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/return-to-start-of-stage21", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the Stage 1 payment body to stage1-payment for the claim and returns the
        /// SuccessfullResponse.
        /// </summary>
        public SuccessfullResponse setStage1Payment(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, SetStage1PaymentRequest setStage1PaymentRequest)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/stage1-payment", setStage1PaymentRequest);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the interim payment flag body to interim-payment-needed for the claim on the -cr
        /// route.
        /// </summary>
        public SuccessfullResponse setInterimPaymentNeeded(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, SetInterimPaymentNeededRequest setInterimPaymentNeededRequest)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/interim-payment-needed", setInterimPaymentNeededRequest);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the Stage 2.1 payment body to stage21-payment; the segment is "stage21", matching
        /// returnToStartOfStage21.
        /// </summary>
        public SuccessfullResponse setStage21Payment(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, SetStage21PaymentRequest setStage21PaymentRequest)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/stage21-payment", setStage21PaymentRequest);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the agreement decision body to stage2spf-agreement-decision for the claim and
        /// returns the caller's reply.
        /// </summary>
        public SuccessfullResponse setStage2SPFAgreementDecision(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, SetStage2spfAgreementDecisionRequest setStage2spfAgreementDecisionRequest)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/stage2spf-agreement-decision", setStage2spfAgreementDecisionRequest);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the counter-offer flag body to stage2spf-counter-offer-needed for the claim on the
        /// -cr route.
        /// </summary>
        public SuccessfullResponse setStage2SPFCounterOfferNeeded(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, SetStage2spfCounterOfferNeededRequest setStage2spfCounterOfferNeededRequest)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/stage2spf-counter-offer-needed", setStage2spfCounterOfferNeededRequest);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the SetAdditionalDamagesExistence body to additional-damages-existence for the
        /// claim and returns the SuccessfullResponse.
        /// </summary>
        public SuccessfullResponse setAdditionalDamagesExistence(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, SetAdditionalDamagesExistence setAdditionalDamagesExistence)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/additional-damages-existence", setAdditionalDamagesExistence);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the decision body to s2spf-additional-damages-decision for the claim on the -cr
        /// route.
        /// </summary>
        public SuccessfullResponse setS2SPFAdditionalDamagesDecision(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, SetS2SpfAdditionalDamagesDecisionRequest setS2SpfAdditionalDamagesDecisionRequest)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/s2spf-additional-damages-decision", setS2SpfAdditionalDamagesDecisionRequest);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Posts the partial interim payment body to accept-partial-interim-payment for the claim
        /// and returns the caller's reply.
        /// </summary>
        public SuccessfullResponse acceptPartialInterimPayment(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, AcceptPartialInterimPaymentRequest acceptPartialInterimPaymentRequest)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/accept-partial-interim-payment", acceptPartialInterimPaymentRequest);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Last -cr call: posts the ActivityEngineGuid to ack-interim-payment-decision-timeout,
        /// builds its caller and rethrows errors the same way as every other method here.
        /// </summary>
        public SuccessfullResponse acknowledgeInterimPaymentDecisionTimeout(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, ActivityEngineGuid activityEngineGuid)
        {
            try
            {
                SOLMELIN.baseAPI.baseApiCaller caller = new SOLMELIN.baseAPI.baseApiCaller(ClaimBase_URL, token, null, loginAs, null);
                var result = caller.Post<SuccessfullResponse>($"/api/{apiType}-cr/v{apiVersion}/claims/{claimID}/ack-interim-payment-decision-timeout", activityEngineGuid);
                return result;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }
    }
}
