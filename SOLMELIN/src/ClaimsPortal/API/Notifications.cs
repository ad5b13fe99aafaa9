/*
 * Calls two notification endpoints of the claims portal. One deletes a single notification of a
 * claim, and the other fetches notifications filtered by a boolean query flag. Each method builds
 * a fresh baseApiCaller from the base URL, token and loginAs, so the methods share no state.
 */
using System;
using SOLMELIN.baseAPI;
using SOLMELIN.ClaimsPortal.Model;

namespace SOLMELIN.ClaimsPortal.API
{
    public class Notifications
    {
        //DELETE /api/{api-type}-static/v{api-version}/claims/{claim-id}/notifications/{notification-id}
        public void deleteNotification(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, string notificationID)
        {
            try
            {
                baseApiCaller apiCaller = new baseApiCaller(ClaimBase_URL, token, null, loginAs);
                // The response is read as a plain object and then dropped. The method returns
                // nothing, so a caller learns of a failure only through an exception.
                object deleteNotificationResponse = apiCaller.Delete<object>("/api/" + apiType + "-static/v" + apiVersion + "/claims/" + claimID + "/notifications/" + notificationID);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //GET /api/{api-type}-static/v{api-version}/claims/notifications?A2Anotification={bool}
        public NotificationsResponse getNotifications(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, bool pBulkTransferNotifications)
        {
            try
            {
                // The conditional always yields the same value as pBulkTransferNotifications.
                bool fetchBulkTransferClaims = (pBulkTransferNotifications) ? true : false;
                baseApiCaller apiCaller = new baseApiCaller(ClaimBase_URL, token, null, loginAs);
                // Concatenating a C# bool gives "True" or "False", so the query ends in
                // "?A2Anotification=True" or "?A2Anotification=False".
                NotificationsResponse getNotificationsResponse = apiCaller.Get<NotificationsResponse>("/api/" + apiType + "-static/v" + apiVersion + "/claims/notifications?A2Anotification=" + fetchBulkTransferClaims);
                return getNotificationsResponse;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
