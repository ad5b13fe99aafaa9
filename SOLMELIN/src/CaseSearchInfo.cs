/*
 * Declares Cases, a named list of case search results, and CaseSearchInfo, a plain holder for one
 * case's client, address, insurance, branch and status details. CaseSearchInfo has no behaviour of
 * its own: its only constructor copies each argument into the property of the same name, and every
 * property stays settable afterwards.
 */
using System;
using System.Collections.Generic;

namespace SOLMELIN
{
    /// <summary>
    /// Adds no members; it lets a result set be passed as a single named type while keeping all
    /// List operations.
    /// </summary>
    public class Cases : List<CaseSearchInfo>
    {

    }

    public class CaseSearchInfo
    {

        /// <summary>
        /// There is no parameterless constructor, so callers must supply every value in this exact
        /// order, where Status comes after UFN near the end rather than beside Open; a swapped pair
        /// of string arguments compiles without error.
        /// </summary>
        public CaseSearchInfo(Int32 ID, string ClientID, string Title, string Forename, string Surname, string HouseID, string Street1, string Street2, string District, string Town, string County, string Country, string PostCode, DateTime? Open, string FeeEarnerId, DateTime? Incident, string MiddleName, string EmailAddress, string HomePhone, string Mobile, string WorkPhone, string DefandantInsuranceName, string DefandantInsuranceRef, string ClientInsuranceName, string ClientInsuranceRef, string OtherPartyName, string OtherPartyRef, int BranchID, string Branch, string UFN, string Status, DateTime? Close, DateTime? ReOpen, bool FixedFeeCase)
        {
            // Parameter names match the property names, so this. is needed on the left side;
            // without it each line would assign the parameter to itself and leave the property
            // unset.
            this.ID = ID ;
            this.ClientID = ClientID ;
            this.Title = Title;
            this.Forename = Forename ;
            this.Surname = Surname;
            this.HouseID = HouseID;
            this.Street1 = Street1;
            this.Street2 = Street2;
            this.District = District;
            this.Town = Town;
            this.County = County;
            this.Country = Country;
            this.PostCode = PostCode;
            this.Open = Open;
            this.Status = Status;
            this.FeeEarnerId = FeeEarnerId;
            this.Incident = Incident;
            this.MiddleName = MiddleName;
            this.EmailAddress = EmailAddress;
            this.HomePhone = HomePhone;
            this.Mobile = Mobile;
            this.WorkPhone = WorkPhone;
            this.DefandantInsuranceName = DefandantInsuranceName;
            this.DefandantInsuranceRef = DefandantInsuranceRef;
            this.ClientInsuranceName = ClientInsuranceName;
            this.ClientInsuranceRef = ClientInsuranceRef;
            this.OtherPartyName = OtherPartyName;
            this.OtherPartyRef = OtherPartyRef;
            this.BranchID = BranchID;
            this.Branch = Branch;
            this.UFN = UFN;

            this.Close = Close;
            this.ReOpen = ReOpen;
            this.FixedFeeCase=FixedFeeCase ;
    

        }
 

        public int ID { get; set; }

        public string ClientID { get; set; }

        public string Title { get; set; }
        public string Forename { get; set; }
        public string Surname { get; set; }

        public string HouseID { get; set; }
        public string Street1 { get; set; }

        public string Street2 { get; set; }
        public string District { get; set; }
        public string Town { get; set; }
        public string County  { get; set; }
        public string Country { get; set; }
        public string PostCode { get; set; }
        /// <summary>
        /// Nullable so a case with no recorded date can carry null instead of DateTime.MinValue;
        /// Incident, Close and ReOpen work the same way.
        /// </summary>
        public DateTime? Open { get; set; }

        public string FeeEarnerId { get; set; }
        public DateTime? Incident { get; set; }
        public string MiddleName { get; set; }
        public string EmailAddress { get; set; }
        public string HomePhone { get; set; }
        public string Mobile { get; set; }
        public string WorkPhone { get; set; }
        public string DefandantInsuranceName { get; set; }
        public string DefandantInsuranceRef { get; set; }
        public string ClientInsuranceName { get; set; }
        public string ClientInsuranceRef { get; set; }
        public string OtherPartyName { get; set; }
        public string OtherPartyRef { get; set; }
        /// <summary>
        /// BranchID is a plain int, so an absent branch cannot be null and holds whatever number
        /// the caller passes.
        /// </summary>
        public int BranchID { get; set; }
        public string Branch { get; set; }
        public string UFN { get; set; }

        public string Status { get; set; }
        public DateTime? Close { get; set; }
        public DateTime? ReOpen { get; set; }

        public bool FixedFeeCase { get; set; }
    }
}
