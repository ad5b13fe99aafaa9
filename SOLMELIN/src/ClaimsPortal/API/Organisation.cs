using SOLMELIN.baseAPI;
using SOLMELIN.ClaimsPortal.Model;

namespace SOLMELIN.ClaimsPortal.API
{
    /// <summary>
    /// Organisation and hospital lists of the claims service, built like Processes: a fresh caller
    /// per call from the base URL, token and loginAs.
    /// </summary>
    public class Organisation
    {
        //GET /api/{api-type}-static/v{api-version}/hospital/list
        public HospitalsResponse getHospitalList(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs)
        {
            baseApiCaller apiCaller = new baseApiCaller(ClaimBase_URL, token, null, loginAs);
            return apiCaller.Get<HospitalsResponse>("/api/" + apiType + "-static/v" + apiVersion + "/hospital/list");
        }

        //GET /api/{api-type}-static/v{api-version}/organisation{organisation-path}
        public OrganisationResponse getOrganisation(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs, string organisationPath)
        {
            baseApiCaller apiCaller = new baseApiCaller(ClaimBase_URL, token, null, loginAs);
            return apiCaller.Get<OrganisationResponse>("/api/" + apiType + "-static/v" + apiVersion + "/organisation" + organisationPath);
        }
    }
}
