/*
 * Two value types with no behaviour. CaseOrg carries one organisation or person linked to a case,
 * and CaseSearchResult carries one row of case search output. Because they are structs, they are
 * copied on assignment, so changing a copy leaves the original unchanged.
 */
using System;
using System.Data.SqlClient;

namespace SOLMELIN
{
    /// <summary>
    /// Struct for holding orgs/people linked to a claim
    /// </summary>
    public struct CaseOrg
    {
        public int ID { get; set; }
        public string OrgID { get; set; }
        public string Name { get; set; }
        public string ContactID { get; set; }
        public string Ref { get; set; }
        public int DetailsIndex { get; set; }
        public string DisplayEntityName { get; set; }
    }

    public struct CaseSearchResult 
    {
        public int ID { get; set; }
        public string ClientID { get; set; }
        public string Name { get; set; }
        public string ClientPhone { get; set; }
        public string ClientInsuranceName { get; set; }
        public string ClientInsuranceRef { get; set; }
        public string DefendantInsuranceName { get; set; }
        public string DefendantInsuranceRef { get; set; }
        public string Address { get; set; }
        /// <summary>
        /// DateTime fields that are never set hold DateTime.MinValue rather than null. A case with
        /// no close or reopen date shows that value unless the caller sets it.
        /// </summary>
        public DateTime IncidentDate { get; set; }
        public DateTime OpenDate { get; set; }
        public string Status { get; set; }
        public string FE { get; set; }
        public string EmailAddress { get; set; }
        public string OtherPartyName { get; set; }
        public string OtherPartyRef { get; set; }
        public int BranchID { get; set; }
        public string Branch { get; set; }
        public string UFN { get; set; }
        public string KeyFieldValue1 { get; set; }
        public string KeyFieldValue2 { get; set; }

        public DateTime CloseDate { get; set; }
        public DateTime ReopenDate { get; set; }
    }
}
