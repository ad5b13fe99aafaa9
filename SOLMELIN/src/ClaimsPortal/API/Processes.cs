/*
 * Reads three reference lists from the claims portal: the system process version, the branches and
 * the users. Each is one GET on a path built only from apiType and apiVersion, with no id. Every
 * method creates its own baseApiCaller with the same kind of arguments, so calls are independent
 * of one another and of their order.
 */
using System;
using SOLMELIN.baseAPI;
using SOLMELIN.ClaimsPortal.Model;

namespace SOLMELIN.ClaimsPortal.API 
{
    public class Processes
    {
        //GET /api/{api-type}-static/v{api-version}/processes/system-process-version
        public SystemProcessVersionResponse getProcessVersion(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs)
        {
            try
            {
                baseApiCaller apiCaller = new baseApiCaller(ClaimBase_URL, token, null, loginAs);
                // With apiType "abc" and apiVersion "2", the path is
                // "/api/abc-static/v2/processes/system-process-version".
                SystemProcessVersionResponse systemProcessVersionResponse = apiCaller.Get<SystemProcessVersionResponse>("/api/" + apiType + "-static/v" + apiVersion + "/processes/system-process-version");
                return systemProcessVersionResponse;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //GET /api/{api-type}-static/v{api-version}/branches
        public BranchesResponse getBranchesList(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs)
        {
            try
            {
                baseApiCaller apiCaller = new baseApiCaller(ClaimBase_URL, token, null, loginAs);
                // The branches and users paths have no "/claims" segment, unlike the paths in the
                // documents and notifications classes.
                BranchesResponse getBranchesResponse = apiCaller.Get<BranchesResponse>("/api/" + apiType + "-static/v" + apiVersion + "/branches");
                return getBranchesResponse;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        //GET /api/{api-type}-static/v{api-version}/users
        public UsersResponse getMyUsersList(string ClaimBase_URL, string apiType, string apiVersion, string token, string loginAs)
        {
            try
            {
                baseApiCaller apiCaller = new baseApiCaller(ClaimBase_URL, token, null, loginAs);
                // The list returned depends on the token and loginAs given to the caller, since
                // the path itself names no user.
                UsersResponse getMyUsersResponse = apiCaller.Get<UsersResponse>("/api/" + apiType + "-static/v" + apiVersion + "/users");
                return getMyUsersResponse;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

    }
}
