/*
 * Wraps five claims-portal endpoints for printable documents and attachments. Each method builds
 * its own baseApiCaller from the base URL, token and loginAs, then sends one GET or POST on a path
 * made from apiType, apiVersion and one id, and returns the typed response. No state is kept
 * between calls, so the methods can run in any order. Any exception from building the caller or
 * from the request is caught and thrown again to the caller.
 */
using System;
using SOLMELIN.baseAPI;
using SOLMELIN.ClaimsPortal.Model;

namespace SOLMELIN.ClaimsPortal.API
{
    public class Documents
    {
        //POST /api/{api-type}-static/v{api-version}/claims/printable-documents/{printable-document-id}
        public GetPrintableDocumentResponse getPrintableDocument(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string printableDocumentId)
        {
            try
            {
                // The third constructor argument is null here and in every other method of this
                // class; only the URL, token and loginAs vary.
                baseApiCaller apiCaller = new baseApiCaller(ClaimBase_URL, token, null, loginAs);
                // With apiType "abc", apiVersion "1" and id "42", the path is
                // "/api/abc-static/v1/claims/printable-documents/42". The POST is sent with a null
                // body, and true is passed through as Post's third argument.
                GetPrintableDocumentResponse getPrintableDocumentResponse = apiCaller.Post<GetPrintableDocumentResponse>("/api/" + apiType + "-static/v" + apiVersion + "/claims/printable-documents/" + printableDocumentId,
                        null, true);
                return getPrintableDocumentResponse;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //GET /api/{api-type}-static/v{api-version}/claims/{claim-id}/printable-documents
        public PrintableDocumentsListResponse getPrintableDocumentList(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID)
        {
            try
            {
                baseApiCaller apiCaller = new baseApiCaller(ClaimBase_URL, token, null, loginAs);
                // The claim id sits in the middle of the path, so "7" gives
                // "/api/abc-static/v1/claims/7/printable-documents".
                PrintableDocumentsListResponse getPrintableDocumentListResponse = apiCaller.Get<PrintableDocumentsListResponse>("/api/" + apiType + "-static/v" + apiVersion + "/claims/" + claimID + "/printable-documents");
                return getPrintableDocumentListResponse;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //POST /api/{api-type}-static/v{api-version}/claims/{claim-id}/attachments
        public AddAttachmentResponse addAttachment(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID, AddAttachmentRequest addAttachmentRequest)
        {
            try
            {
                baseApiCaller apiCaller = new baseApiCaller(ClaimBase_URL, token, null, loginAs);
                // Unlike the printable-document POST, this one sends the request object as the
                // body, under the same path prefix used for the claim.
                AddAttachmentResponse  addAttachmentResponse = apiCaller.Post<AddAttachmentResponse >("/api/" + apiType + "-static/v" + apiVersion + "/claims/" + claimID + "/attachments",
                        addAttachmentRequest, true);
                return  addAttachmentResponse;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //GET /api/{api-type}-static/v{api-version}/claims/attachments/{attachment-id}
        public AttachmentResponse getAttachment(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string attachmentId)
        {
            try
            {
                baseApiCaller apiCaller = new baseApiCaller(ClaimBase_URL, token, null, loginAs);
                // The attachment is looked up by its own id alone, with no claim id in the path.
                AttachmentResponse getAttachmentResponse = apiCaller.Get<AttachmentResponse>("/api/" + apiType + "-static/v" + apiVersion + "/claims/attachments/" + attachmentId);
                return getAttachmentResponse;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //GET /api/{api-type}-static/v{api-version}/claims/{claim-id}/attachments/
        public AttachmentListResponse getAttachmentList(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string claimID)
        {
            try
            {
                baseApiCaller apiCaller = new baseApiCaller(ClaimBase_URL, token, null, loginAs);
                // This path keeps a trailing slash after "attachments", while the POST path for
                // the same claim has none.
                AttachmentListResponse attachmentListResponse = apiCaller.Get<AttachmentListResponse>("/api/" + apiType + "-static/v" + apiVersion + "/claims/" + claimID + "/attachments/");
                return attachmentListResponse;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
