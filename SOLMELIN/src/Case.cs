/*
 * Keeps one case record in memory, moves it to and from SQL Server through stored procedures, and
 * manages the case's document folder on an open and a closed file share. Methods that reach the
 * database directly open their own connection from the string passed in. They send this object's
 * ID and other properties as parameters and copy outputs or reader columns back into properties.
 * Add, AddWithCaseID and Update write the main row first, then call private helpers for
 * alternative company, rehab, defendants and tags. Read maps several result sets by fixed column
 * position and then loads claim packs.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;
using System.Linq;
using System.IO;
using NorteVo;
using System.Xml.Serialization;
using System.Windows.Forms;
using System.Text;
using System.Net;
using System.Net.Http;
using RestSharp;
using System.Threading.Tasks;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using System.Web;
using System.Collections.Generic;
using System.Security;
using System.Web.Security;

namespace SOLMELIN
{
    #region class Case
    /// <summary>
    /// Class of type Case
    /// </summary>
    public class Case
    {
        public int ID { get; set; }
        public string CaseType { get; set; }
        public string CaseSubType { get; set; }
        /// <summary>
        /// Compared as exact, case-sensitive strings. "CLOSED" picks the closed share in
        /// CreateDirectory and DeleteCaseFolder and makes AddUpdateLimitationTask return early.
        /// "NEW" and "ClaimRejectedToCR" make Read replace ProcessVersion. Add and AddWithCaseID
        /// set it to "Initial" on this object only. CloseCase and ReOpenCase leave it unchanged, so
        /// a caller has to update it after either.
        /// </summary>
        public string Status { get; set; }
        /// <summary>
        /// A single character. Read converts the one-character column with Convert.ToChar, and
        /// Update sends it as Char(1). Left unset it is '\0', which Update sends as that character
        /// rather than as NULL.
        /// </summary>
        public Char IMA { get; set; }
        public string LOEDetails { get; set; }
        /// <summary>
        /// Claim and recovery amounts are single-precision floats. They are written as SQL Real and
        /// read with GetFloat, so the column must be real for the read to succeed. Amounts carry
        /// only about seven significant digits, so a value such as 12345678.9 loses its last
        /// digits.
        /// </summary>
        public float ClaimValue { get; set; }
        public float DamagesRecovered { get; set; }
        public float CostsRecovered { get; set; }
        public string Notes { get; set; }
        public string InjuryDetails { get; set; }
        public string LockUser { get; set; }
        public int CloseRef { get; set; }
        public string ClosedReason { get; set; }
        /// <summary>
        /// Filled only by Read from the main row; no method in this class sends it to the database.
        /// </summary>
        public DateTime LastUpdatedTime { get; set; }
        public string LastUpdatedUser { get; set; }
        public string ClientStatus { get; set; }
        public char DefIsDriver { get; set; }
        public string AlternativeID { get; set; }
        public string AlternativeStatus { get; set; }
        /// <summary>
        /// Sent as Char(1) by Add, AddWithCaseID and Update, and read back with Convert.ToChar. An
        /// unset value is '\0', which is sent as that character rather than NULL.
        /// </summary>
        public char ProcessInd { get; set; }
        public string CaseSource { get; set; }                 // from View 28/02/2017
        /// <summary>
        /// Read may overwrite the stored value with one of the two configured versions passed to
        /// it, and Update then writes whatever this holds. That way a replaced version reaches the
        /// database on the next save. The Decimal parameter has no precision or scale given, so
        /// both are taken from the value.
        /// </summary>
        public decimal ProcessVersion { get; set; }
        public bool Injury_SoftTissue { get; set; }
        public bool Injury_BoneInjury { get; set; }
        public bool Injury_Whiplash { get; set; }
        public bool Injury_Other { get; set; }
        public bool Injury_Respiratory { get; set; }
        public bool Injury_Deafness { get; set; }
        public bool Injury_VibrationInjury { get; set; }
        public bool Injury_Dermatitis { get; set; }
        public bool TimeOffWork { get; set; }
        /// <summary>
        /// Unlike the task dates, Update sends this with its time part when it is set, and sends
        /// NULL when it holds the default.
        /// </summary>
        public DateTime MedicalAttentionDate { get; set; }
        public bool MedicalAttentionSought { get; set; }
        public string UserField1 { get; set; }
        public string UserField2 { get; set; }
        public string OtherInfo { get; set; }
        public string ASKCUEPIReference { get; set; }
        public bool MedCoCase { get; set; }
        public string MedCoCaseID { get; set; }
        /// <summary>
        /// Checked for duplicates with UFNExists and produced by GetUFN, which returns the number
        /// without storing it here. On Read, a ten-character UFN whose first six characters parse
        /// as ddMMyy also sets UFNDate. Blank values are sent as NULL by Add, AddWithCaseID and
        /// Update.
        /// </summary>
        public string UFN { get; set; }
        public string MAATID { get; set; }
        public string DSCC { get; set; }
        public string CustodyNumber { get; set; }
        public string Description { get; set; }
        public bool DutySolicitor { get; set; }
        public bool ForcesPersonel { get; set; }
        public bool YouthCourt { get; set; }
        public string BillingStage { get; set; }
        public int NoOfSuspectsOrDefendants { get; set; }
        public bool FixedFeeCase { get; set; }
        public decimal FixedFeeNet { get; set; }
        public decimal FixedFeeVAT { get; set; }
        public decimal FixedFeeGross { get; set; }
        /// <summary>
        /// Sent as NChar(1). Read converts the one-character column back with Convert.ToChar, so
        /// the stored value must be exactly one character.
        /// </summary>
        public char ReferralSource { get; set; }
        public string ReferralCMCName { get; set; }
        public string ReferralMOJCMCAuthNo { get; set; }
        public string ReferralSourceWebsite { get; set; }
        public string ReferralSourceSource { get; set; }
        public string SecondaryID { get; set; }
        public bool PendingDelete { get; set; }
        public string OICReference { get; set; }
        public bool WhiplashExcepSevere { get; set; }
        public string WhiplashExcepSevereReason { get; set; }
        public bool ClientCircExcep { get; set; }
        public string ClientCircExcepReason { get; set; }
        public bool MedicalAttentionGP { get; set; }
        public string MedicalAttentionOther { get; set; }
        /// <summary>
        /// Sent as NVarChar(128) and as NULL when blank. Read stores the column as returned, and no
        /// other transformation of the value happens in this class.
        /// </summary>
        public string CasePassword { get; set; }
        /// <summary>
        /// Every DateTime property uses default(DateTime) to mean unset. Update turns that into
        /// NULL. Read leaves a property unchanged when its column is NULL, so an object reused for
        /// a second Read can keep a date from the first. Add and AddWithCaseID set Open to the
        /// local time once their insert succeeds.
        /// </summary>
        public DateTime Open { get; set; }                 // from Tasks 26/02/2017
        public DateTime Incident { get; set; }             // from Tasks
        public DateTime Limitation { get; set; }           // from Tasks
        public DateTime FEReview { get; set; }             // from Tasks
        public DateTime SupervisorReview { get; set; }     // from Tasks
        public DateTime ConflictChkDate { get; set; }      // from Tasks
        public DateTime CCLSent { get; set; }              // from Tasks
        public DateTime CCLRecd { get; set; }              // from Tasks
        public DateTime LOCSent { get; set; }              // from Tasks
        public DateTime LOCAck { get; set; }               // from Tasks
        public DateTime LiabilityAdmit { get; set; }       // from Tasks
        public DateTime PARReq { get; set; }               // from Tasks
        public DateTime PARRecd { get; set; }              // from Tasks
        public DateTime DVLAReq { get; set; }              // from Tasks
        public DateTime DVLARecd { get; set; }             // from Tasks
        public DateTime MedExpReq { get; set; }            // from Tasks
        public DateTime MedExpProposed { get; set; }       // from Tasks
        public DateTime MedExpAgreed { get; set; }         // from Tasks
        public DateTime GPNotesReq { get; set; }           // from Tasks
        public DateTime GPNotesRecd { get; set; }          // from Tasks
        public DateTime HospNotesReq { get; set; }         // from Tasks
        public DateTime HospNotesRecd { get; set; }        // from Tasks
        public DateTime MedRepInst { get; set; }           // from Tasks
        public DateTime MedRepRecd { get; set; }           // from Tasks
        public DateTime MedRepSub { get; set; }            // from Tasks
        public DateTime SpecialsReq { get; set; }          // from Tasks
        public DateTime SpecialsRecd { get; set; }         // from Tasks
        public DateTime SpecialsSub { get; set; }          // from Tasks
        public DateTime Part36Recd { get; set; }           // from Tasks
        public DateTime Part36InstrTaken { get; set; }     // from Tasks
        public DateTime Part36Reply { get; set; }          // from Tasks
        public DateTime SettlementAgreed { get; set; }     // from Tasks
        public DateTime ChqRecd { get; set; }              // from Tasks
        public DateTime CostsSub { get; set; }             // from Tasks
        public DateTime CostsAgreed { get; set; }          // from Tasks
        public DateTime CostsRecd { get; set; }            // from Tasks
        public DateTime InformCostsToClient { get; set; }  // from Tasks
        public DateTime PreCloseReview { get; set; }       // from Tasks
        /// <summary>
        /// Set to the local time by CloseCase after its procedure succeeds, and read back from the
        /// main row. CreateDirectory looks for the folder on either share during the four days
        /// after this date.
        /// </summary>
        public DateTime Close { get; set; }                // from Tasks
        public DateTime Portal_ClaimSubmitted { get; set; }                   // from Tasks   // from View 28/02/2017
        public DateTime raPIDTimeLimit { get; set; }       // from Tasks
        public DateTime InterimPaymentDateRequested { get; set; }             // from Tasks   // from View 28/02/2017
        public DateTime InterimPaymentDateReceived { get; set; }              // from Tasks   // from View 28/02/2017
        public DateTime InterimPaymentDateAccepted { get; set; }              // from Tasks   // from View 28/02/2017
        public DateTime InterimPaymentDateRejected { get; set; }              // from Tasks   // from View 28/02/2017
        public DateTime Portal_ClaimAccepted { get; set; }                    // from Tasks
        public DateTime Portal_LiabilityRejected { get; set; }                // from Tasks   // from View 28/02/2017
        public DateTime Portal_LiabilityAdmitted { get; set; }                // from Tasks   // from View 28/02/2017
        public DateTime Portal_LiabilityAdmittedWithNeg { get; set; }         // from Tasks   // from View 28/02/2017
        public DateTime Portal_S1_Payment { get; set; }                       // from Tasks   // from View 28/02/2017
        public DateTime Portal_S1_NoPayment { get; set; }                     // from Tasks   // from View 28/02/2017
        public DateTime Portal_S1_Complete { get; set; }                      // from Tasks   // from View 28/02/2017
        public DateTime Portal_S2_Start { get; set; }                         // from Tasks   // from View 28/02/2017
        public DateTime Portal_FraudStated { get; set; }                      // from Tasks   // from View 28/02/2017
        public DateTime Portal_ClaimRejected { get; set; }                    // from Tasks   // from View 28/02/2017
        public DateTime Portal_InterimSettlementPackSent { get; set; }        // from Tasks   // from View 28/02/2017
        public DateTime Portal_InterimPaymentPaid { get; set; }               // from Tasks   // from View 28/02/2017
        public DateTime Portal_S2_1_Payment { get; set; }                     // from Tasks   // from View 28/02/2017
        public DateTime Portal_S2_1_NoPayment { get; set; }                   // from Tasks   // from View 28/02/2017
        public DateTime Portal_S2_1_Complete { get; set; }                    // from Tasks   // from View 28/02/2017
        public DateTime Portal_S2_SettlementPackSent { get; set; }            // from Tasks   // from View 28/02/2017
        public DateTime Portal_S2_Repudiated { get; set; }                    // from Tasks   // from View 28/02/2017
        public DateTime Portal_S2_Confirmed { get; set; }                     // from Tasks   // from View 28/02/2017
        public DateTime Portal_S2_FirstCounterOfferReceived { get; set; }     // from Tasks   // from View 28/02/2017
        public DateTime Portal_S2_LastCounterOfferMade { get; set; }          // from Tasks   // from View 28/02/2017
        public DateTime Portal_S2_AcceptOffer { get; set; }                   // from Tasks   // from View 28/02/2017
        public DateTime Portal_S2_RejectOffer { get; set; }                   // from Tasks   // from View 28/02/2017
        public DateTime Portal_S3_CourtPackSent { get; set; }                 // from Tasks   // from View 28/02/2017
        public DateTime Portal_OutOfProcess { get; set; }                     // from Tasks   // from View 28/02/2017
        public DateTime Portal_EndOfClaim { get; set; }                       // from Tasks   // from View 28/02/2017
        public DateTime Portal_ExitProcessCR { get; set; }                    // from Tasks   // from View 28/02/2017
        public DateTime Portal_ExitProcessCOMP { get; set; }                  // from Tasks   // from View 28/02/2017
        public DateTime Portal_ResendRejectedClaim { get; set; }              // from Tasks   // from View 28/02/2017
        public DateTime Portal_ClaimReassigned { get; set; }                  // from Tasks   // from View 28/02/2017
        public DateTime Portal_Article75Applied { get; set; }                 // from Tasks   // from View 28/02/2017
        public DateTime Portal_LiabilityDecisionTimeout { get; set; }         // from Tasks   // from View 28/02/2017
        public DateTime Portal_S2_ExtendCounterOfferTimeout { get; set; }     // from Tasks   // from View 28/02/2017
        public DateTime Portal_S2_ExtendDecisionTimeout { get; set; }         // from Tasks   // from View 28/02/2017
        public DateTime Portal_S2_DecisionTimeout { get; set; }               // from Tasks   // from View 28/02/2017
        public DateTime Portal_S2_SettlementPackAgreed { get; set; }          // from Tasks   // from View 28/02/2017
        public DateTime Portal_InterimPaymentRequestRejected { get; set; }    // from Tasks   // from View 28/02/2017
        public DateTime Portal_InterimPaymentDecisionTimeout { get; set; }    // from Tasks   // from View 28/02/2017
        public DateTime Portal_LiabilityChildClaim { get; set; }              // from Tasks   // from View 28/02/2017
        public DateTime Portal_AcceptanceOfPartialInterimPayment { get; set; }// from Tasks   // from View 28/02/2017
        public DateTime Portal_S2SPAdditionalDamagesRequest { get; set; }     // from Tasks   // from View 28/02/2017
        public DateTime Portal_S2SPAdditionalDamagesTimeout { get; set; }     // from Tasks   // from View 28/02/2017
        public DateTime Portal_S2SPAdditionalAllDamagesAgreed { get; set; }   // from Tasks   // from View 28/02/2017
        public DateTime Portal_S2SPAdditionalDamagesAgreed { get; set; }      // from Tasks   // from View 28/02/2017
        public DateTime Portal_S2SPAdditionalDamagesNotAgreed { get; set; }   // from Tasks   // from View 28/02/2017
        /// <summary>
        /// For billing stage "PRO", GetDateRange uses this date in preference to UFNDate when it is
        /// set. Update sends it with its time part, and Read takes it from the main row.
        /// </summary>
        public DateTime RepresentationOrder { get; set; }  // from View 28/02/2017
        /// <summary>
        /// Set to the local time by ReOpenCase after the optional folder move, and read from the
        /// main row. Update sends only its date part. It opens the same four-day window in
        /// CreateDirectory as Close does.
        /// </summary>
        public DateTime ReOpen { get; set; }               // from Tasks    
        /// <summary>
        /// Read fills the two hire dates from the main row, but Add, AddWithCaseID and Update do
        /// not send them.
        /// </summary>
        public DateTime HireStartDate { get; set; }
        public DateTime HireEndDate { get; set; }
        /// <summary>
        /// Set by GetUFN to the date it was given and by Read from the UFN prefix. Read resets it
        /// to default on each main row before parsing. GetDateRange uses it when no representation
        /// order applies. No save method sends it.
        /// </summary>
        public DateTime UFNDate { get; set; }
        public string InternalInfo { get; set; }
        /// <summary>
        /// The resolved full folder path. CreateDirectory sets it to whichever share holds or
        /// receives the folder, and the two move methods set it to their destination path whether
        /// or not a move happened.
        /// </summary>
        public string Dir { get; set; }
        /// <summary>
        /// Blank values are sent as NULL by the save methods. ReadCaseHospitals filters by this
        /// value, and GetCaseFeeEarnerAndCaseID overwrites it from the procedure's output.
        /// </summary>
        public string ClientID { get; set; }
        public string FeeEarnerID { get; set; }
        public string SupervisorID { get; set; }
        public string RehabID { get; set; }
        public string RehabContactID { get; set; }
        public string RehabRef { get; set; }
        /// <summary>
        /// Unset rehab flags are '\0'. Add, AddWithCaseID and Update compare against that
        /// character, together with three null checks, to decide whether any rehab data exists to
        /// save.
        /// </summary>
        public char RehabRecommended { get; set; }
        public string RehabRecommendedDetails { get; set; }
        public char RehabNeeds { get; set; }
        public string RehabNeedsDetails { get; set; }
        /// <summary>
        /// A non-null value, even an empty string, makes each save method call AddAltCompany, and
        /// null skips it. Read sets it from the main row, so a case loaded with a company saves
        /// that link again on every Update.
        /// </summary>
        public string AltCompanyID { get; set; }
        public string AltCompanyContactID { get; set; }
        public string AltCompanyRef { get; set; }
        /// <summary>
        /// Read fills the three alternative vehicle provider fields from the main row; no method in
        /// this class writes them.
        /// </summary>
        public string AltVehProviderID { get; set; }
        public string AltVehProviderContactID { get; set; }
        public string AltVehProviderRef { get; set; }
        /// <summary>
        /// Filled from the third result set of Read and replaced by ReadCaseHospitals. Both build a
        /// new list and assign it only at the end.
        /// </summary>
        public List<CaseHospital> CaseHospitals { get; set; }
        /// <summary>
        /// Read replaces this with a new list on every call. Add and AddWithCaseID save each entry
        /// as it is. Update skips entries marked deleted and entries without a defendant ID.
        /// </summary>
        public List<DefendantInfo> Defendants { get; set; }
        /// <summary>
        /// Read builds one entry per row of the fourth result set, copying only PackID into each
        /// entry.
        /// </summary>
        public List<SettlementPackInfo> InterimSettlementPacksInfo { get; set; }
        /// <summary>
        /// LatestInterimPackID ends as the highest PackID Read sees, or 0 when there is none. Add,
        /// AddWithCaseID and Read reset the index to -1, and no method here sets the index to
        /// anything else.
        /// </summary>
        public int LatestInterimPackID { get; set; }
        public int LatestInterimPackIndex { get; set; }
        /// <summary>
        /// Read sets this from its fifth result set. GetLinkedCases replaces it with the number of
        /// rows it loads, so the two can differ if the procedures disagree.
        /// </summary>
        public int LinkedCaseCount { get; set; }
        /// <summary>
        /// Read sets this from its sixth result set; nothing else in this class changes it.
        /// </summary>
        public int CaseChargingRateCount { get; set; }
        /// <summary>
        /// Filled only by GetLinkedCases; Read leaves it as it was.
        /// </summary>
        public List<CaseInfoLine> LinkedCases { get; set; }
        /// <summary>
        /// Read appends tags from its last result set to this list, creating it only when a row
        /// arrives. The save methods delete tags marked Deleted, save those marked Updated, and
        /// build CaseTagsCopy from every tag not marked Deleted.
        /// </summary>
        public List<CaseTag> CaseTags { get; set; }
        /// <summary>
        /// Rebuilt by Add, AddWithCaseID and Update just before saving, so a value set on it
        /// directly is replaced. Read loads the stored copy, which is overwritten again at the next
        /// save.
        /// </summary>
        public string CaseTagsCopy { get; set; }
        /// <summary>
        /// When true, AddUpdateLimitationTask returns without reading or changing tasks. Update
        /// sends it as a bit, and Read reads it without a NULL check.
        /// </summary>
        public bool StopLimitationRemiders { get; set; }
        public string FeeCategoryCode { get; set; }
        /// <summary>
        /// Sent as SmallInt by Update and read with GetInt16, so it must fit in 16 bits, at most
        /// 32767. A NULL column reads as 0.
        /// </summary>
        public int PortalRetryCount { get; set; }
        /// <summary>
        /// Risk category and conflict check notes are sent only by Update, as they stand, with no
        /// blank-to-NULL mapping; Read loads both from the main row.
        /// </summary>
        public string RiskCategory { get; set; }
        public string ConflictCheckNotes { get; set; }
        /// <summary>
        /// Replaced by ReadCaseOffences. AddCaseOffence and DeleteCaseOffence write to the database
        /// but do not change this list, so it must be read again to see their effect.
        /// </summary>
        public List<OffenceDetails> CaseOffences { get; set; }
        /// <summary>
        /// Reset to an empty list by Add and by GetClaimPacksForCase, which Read calls as its last
        /// step.
        /// </summary>
        public List<ClaimPack> ClaimPacks { get; set; }
        public DynamicEntityDetails LAAPoliceStation { get; set; }
        public PoliceStationSchemeFees LAAPoliceStationSchemeFees { get; set; }
        public DynamicEntityDetails CaseLAACourt { get; set; } 
        /// <summary>
        /// Sent by Add, AddWithCaseID and Update, and read from the main row. ReOpenCase bills
        /// against the branch passed to it instead of this value.
        /// </summary>
        public int BranchID { get; set; }

        #region Constructor
        /// <summary>
        /// Constructor must have no parameters and must be empty.
        /// </summary>
        public Case()
        {
        }
        #endregion

        #region Methods

        #region CaseExists
        /// <summary>
        /// Determine whether the Case exists in the database
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <returns>Boolean</returns>
        public bool CaseExists(String pConn)
        {
            // Stays false unless the reader reports rows, so an empty result means the case is
            // absent.
            bool blnHasRows = false;
            // The using block disposes the connection however the method exits. The explicit Close
            // and Dispose calls below run before that, and disposing twice is allowed.
            using (SqlConnection conn = new SqlConnection(pConn))
            {
                try
                {
                    using (SqlCommand cmd = conn.CreateCommand())
                    {
                        // Calls uspCaseExists with this object's ID, so ID must be set first; a 0
                        // ID is sent as 0, not NULL.
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.CommandText = "uspCaseExists";
                        // 120 seconds, four times the ADO.NET default of 30 seconds.
                        cmd.CommandTimeout = 120;

                        cmd.Parameters.Add("@CaseID", SqlDbType.Int).Value = ID;

                        // The connection opens only after the command is fully built, so a failure
                        // while adding parameters opens nothing.
                        conn.Open();

                        using (SqlDataReader dr = cmd.ExecuteReader())
                        {
                            // Any returned row counts as existing. What the rows contain is not
                            // checked.
                            if (dr.HasRows)
                                blnHasRows = true;

                            dr.Close();
                        }
                    }

                    conn.Close();
                    // Dispose after Close releases the connection at once; the finally block then
                    // sees a closed state and does nothing more.
                    conn.Dispose();
                }
                catch (Exception)
                {
                    throw;
                }
                finally
                {
                    if (conn != null)
                    {
                        // A state other than Closed means the connection is still open.
                        if (conn.State != 0)
                        {
                            conn.Close();
                            conn.Dispose();
                        }
                    }
                }

                // Returned from inside the using block, which disposes the connection as the
                // method returns.
                return blnHasRows;
            }
        }
        #endregion

        #region GetUFN
        /// <summary>
        /// Get UFN
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pDate">Date of Representation order</param>
        /// <param name="pAlsoUpdate">Update Case Record with UFN</param>
        /// <returns>UFN</returns>
        public string GetUFN(string pConn, DateTime pDate, bool pAlsoUpdate)
        {
            // Stays empty if the procedure's output is NULL, because Convert.ToString turns DBNull
            // into an empty string.
            string strUFN = "";

            // The connection and command are not in using blocks here; the finally block closes
            // and disposes both on every path, including a failed Open.
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            // The date passed in is sent as @Date and is also the value later stored in UFNDate.
            cmd.Parameters.Add("@Date", System.Data.SqlDbType.DateTime).Value = pDate;
            // pAlsoUpdate is passed through to the procedure. UFNDate on this object is set
            // whether or not the database is updated.
            cmd.Parameters.Add("@AlsoUpdate", System.Data.SqlDbType.Bit).Value = pAlsoUpdate;

            // The UFN is returned through an output parameter of up to 10 characters.
            SqlParameter retVal = cmd.Parameters.Add("@UFN", System.Data.SqlDbType.VarChar, 10);
            retVal.Direction = ParameterDirection.Output;

            cmd.CommandText = "uspGetUFN";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                // Opening inside try means the finally block still runs if Open throws. Close on a
                // connection that never opened does nothing.
                cn.Open();
                cmd.ExecuteNonQuery();

                // A NULL output becomes an empty string through Convert.ToString.
                strUFN = Convert.ToString(cmd.Parameters["@UFN"].Value);

                // Only UFNDate changes on this object. The returned number is not stored in UFN,
                // so a caller that wants it kept must assign it, and then save the case for it to
                // be written.
                UFNDate = pDate;
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            // Return passed/failed result
            return strUFN;
        }
        #endregion

        #region UFNExists
        /// <summary>
        /// Determine if a given UFN already exists in the database
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pUFN">UFN</param>
        /// <param name="pCaseID">Reference returning the CaseID of the Case with the given UFN</param>
        /// <returns>Bool</returns>
        public bool UFNExists(string pConn, string pUFN, ref int pCaseID)
        {
            // Starts false, so no rows, or rows that only name this case, give false.
            bool blnUFNExists = false;

            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            cmd.CommandText = "uspUFNExists";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            // Sent as NVarChar(10). A longer string is cut to ten characters by the parameter size
            // before the lookup, so a caller should pass exactly the stored form.
            cmd.Parameters.Add("@UFN", System.Data.SqlDbType.NVarChar, 10).Value = pUFN;

            try
            {
                cn.Open();

                SqlDataReader returnData = cmd.ExecuteReader();

                // With several rows, any row from another case makes the result true.
                while (returnData.Read())
                {
                    if (!returnData.IsDBNull(0))
                    {
                        // Example: with this ID 50 and rows 50 then 72, the result is true and
                        // pCaseID ends as 72. With rows 72 then 50, the result is still true but
                        // pCaseID ends as 50, so the ID is only a hint when several rows come
                        // back.
                        pCaseID = returnData.GetInt32(0);
                        // Finding the UFN on this same case does not count as a duplicate. pCaseID
                        // is still set to the last non-null ID returned, even when it is this
                        // case.
                        if (pCaseID != this.ID)
                        {
                            blnUFNExists = true;
                        }
                    }
                }

                returnData.Close();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            // Return 
            return blnUFNExists;
        }
        #endregion

        #region GetDateRange
        /// <summary>
        /// Get Date Range
        /// </summary>
        /// <param name="pBillingStage">Billing Stage</param>
        /// <param name="pDateRangeType">Date Range Type</param>
        /// <param name="pDateRanges">Date Ranges List</param>
        /// <returns>DateRange Object</returns>
        public DateRange GetDateRange(String pBillingStage, int pDateRangeType, List<DateRange> pDateRanges)
        {
            // This placeholder is replaced by the query result, which can be null when nothing
            // matches.
            DateRange dr = new DateRange();

            // The date used to find the range is chosen in this order: the representation order
            // date for billing stage "PRO" when it is set, then the UFN date, then today. Only
            // date parts are compared, with both ends inclusive.
            if (pBillingStage == "PRO" && RepresentationOrder != default(DateTime))
            {
                // If ranges of the same type overlap, the first match in list order wins.
                dr = pDateRanges.Where(p => p.Type == pDateRangeType && (p.StartDate <= RepresentationOrder.Date && p.EndDate >= RepresentationOrder.Date)).FirstOrDefault();
            }
            else if (UFNDate != default(DateTime))
            {
                // Reached for any other billing stage, or for "PRO" without a representation
                // order, when a UFN date exists. Example: UFNDate at 15:45 is compared as that day
                // at 00:00, so a range whose EndDate is that day at 00:00 still matches.
                dr = pDateRanges.Where(p => p.Type == pDateRangeType && (p.StartDate <= UFNDate.Date && p.EndDate >= UFNDate.Date)).FirstOrDefault();
            }
            else if (UFNDate == default(DateTime))
            {
                // With neither date set, today's date is used, so the result for the same case can
                // change from one day to the next. Each branch calls Where on the list, so a null
                // list throws whichever branch is taken.
                dr = pDateRanges.Where(p => p.Type == pDateRangeType && (p.StartDate <= DateTime.Now.Date && p.EndDate >= DateTime.Now.Date)).FirstOrDefault();
            }

            // When no range matches, a new DateRange with ID 0 is returned instead of null, so
            // callers test ID == 0 and not null.
            if (dr == null)
            {
                dr = new DateRange();
                // The ID is set to 0 explicitly, so the no-match marker does not depend on how a
                // new DateRange is initialised.
                dr.ID = 0;
            }

            return dr;
        }
        #endregion

        #region Add
        /// <summary>
        /// Add a new Record to the Database
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pUserID">UserID</param>
        /// <param name="pCustomCaseFolders">String List of the sub-level case folders for eDocs</param>
        /// <param name="pCMSPathOpen">eDocs path for 'Open' cases</param>
        /// <param name="pCMSPathClosed">eDocs path for 'Closed' cases</param>
        /// <param name="pLockNewCase">Lock the new Case</param>
        /// <returns>DB Errorcode</returns>
        public int Add(string pConn, string pUserID, string pCMSPathOpen, string pCMSPathClosed, bool pLockNewCase, List<string> pCustomCaseFolders)
        {
            // Construct the Case Tags out of the Tag objects
            CaseTagsCopy = "";
            // The tag copy is each non-deleted tag followed by "|", e.g. tags "Urgent" and "VIP"
            // give "Urgent|VIP|". An empty result is sent as NULL. The parameter is sized to 250
            // characters.
            if (CaseTags != null)
                foreach (CaseTag ct in CaseTags)
                    if (!ct.Deleted)
                        CaseTagsCopy = CaseTagsCopy + ct.Tag + "|";

            // A new case has no interim pack: ID 0 and index -1.
            LatestInterimPackID = 0;
            LatestInterimPackIndex = -1;

            // Opened before the try block and shared by the ARITHABORT command and the insert, so
            // the setting applies to the insert's session.
            SqlConnection cn = new SqlConnection(pConn);
            cn.Open();

            // ARITHABORT is set on the same connection before the procedure runs. SQL Server
            // requires it ON to write to tables that have indexes on computed columns or indexed
            // views.
            SqlCommand arith = new SqlCommand("SET ARITHABORT ON", cn);
            arith.ExecuteNonQuery();

            SqlCommand cmd = cn.CreateCommand();

            // 120 seconds for the insert instead of the 30-second default.
            cmd.CommandTimeout = 120;

            // Blank or whitespace-only strings are sent as NULL throughout, so the database never
            // stores empty text for these columns.
            if (string.IsNullOrWhiteSpace(this.CaseType))
                cmd.Parameters.Add("@CaseType", System.Data.SqlDbType.Char, 1).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@CaseType", System.Data.SqlDbType.Char, 1).Value = this.CaseType;

            if (string.IsNullOrWhiteSpace(this.CaseSubType))
                cmd.Parameters.Add("@CaseSubType", System.Data.SqlDbType.VarChar, 2).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@CaseSubType", System.Data.SqlDbType.VarChar, 2).Value = this.CaseSubType;

            // An unset incident date goes in as NULL rather than the year-1 default, which SQL
            // Server's datetime type cannot hold because its range starts in 1753.
            if (this.Incident == default(DateTime))
                cmd.Parameters.Add("@Incident", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@Incident", System.Data.SqlDbType.DateTime).Value = this.Incident;

            // The user ID is sent as given, without blank-to-NULL mapping.
            cmd.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = pUserID;
            // Fee earner and supervisor are sent as the property values. A null C# value, unlike
            // DBNull.Value, leaves the parameter without a value. The procedure then falls back to
            // its default or rejects the call.
            cmd.Parameters.Add("@FeeEarnerID", System.Data.SqlDbType.NVarChar, 50).Value = FeeEarnerID;
            cmd.Parameters.Add("@SupervisorID", System.Data.SqlDbType.NVarChar, 50).Value = SupervisorID;

            if (string.IsNullOrWhiteSpace(ClientID))
                cmd.Parameters.Add("@ClientID", System.Data.SqlDbType.VarChar, 10).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@ClientID", System.Data.SqlDbType.VarChar, 10).Value = ClientID;

            if (string.IsNullOrWhiteSpace(ClientStatus))
                cmd.Parameters.Add("@ClientStatus", System.Data.SqlDbType.VarChar, 100).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@ClientStatus", System.Data.SqlDbType.VarChar, 100).Value = ClientStatus;

            // An unset indicator is '\0' and is sent as that character, not as NULL.
            cmd.Parameters.Add("@ProcessInd", System.Data.SqlDbType.Char, 1).Value = ProcessInd;
            cmd.Parameters.Add("@CaseSource", System.Data.SqlDbType.NVarChar, 50).Value = CaseSource;          // added 22/02/2018
            // BranchID 0 is sent as 0; integers get no NULL mapping here.
            cmd.Parameters.Add("@BranchID", System.Data.SqlDbType.Int).Value = BranchID;

            if (string.IsNullOrWhiteSpace(Notes))
                cmd.Parameters.Add("@Notes", System.Data.SqlDbType.NVarChar, -1).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@Notes", System.Data.SqlDbType.NVarChar, -1).Value = Notes;

            // Same ten-character size as the UFN that GetUFN returns.
            if (string.IsNullOrWhiteSpace(UFN))
                cmd.Parameters.Add("@UFN", System.Data.SqlDbType.VarChar, 10).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@UFN", System.Data.SqlDbType.VarChar, 10).Value = UFN;

            if (string.IsNullOrWhiteSpace(Description))
                cmd.Parameters.Add("@Description", System.Data.SqlDbType.NVarChar, -1).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@Description", System.Data.SqlDbType.NVarChar, -1).Value = Description;

            // Boolean flags go in as Bit and cannot be NULL, so an unset flag is stored as false.
            cmd.Parameters.Add("@DutySolicitor", System.Data.SqlDbType.Bit).Value = DutySolicitor;
            cmd.Parameters.Add("@ForcesPersonel", System.Data.SqlDbType.Bit).Value = ForcesPersonel;          // added 20/02/2018
            cmd.Parameters.Add("@YouthCourt", System.Data.SqlDbType.Bit).Value = YouthCourt;
            
            if (string.IsNullOrWhiteSpace(BillingStage))
                cmd.Parameters.Add("@BillingStage", System.Data.SqlDbType.VarChar, 10).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@BillingStage", System.Data.SqlDbType.VarChar, 10).Value = BillingStage;

            cmd.Parameters.Add("@NoOfSuspectsOrDefendants", System.Data.SqlDbType.Int).Value = NoOfSuspectsOrDefendants;
            // Passed through as a bit; whether the new case is locked, and for whom, is decided
            // inside uspInsertCase.
            cmd.Parameters.Add("@LockNewCase", System.Data.SqlDbType.Bit).Value = pLockNewCase;

            cmd.Parameters.Add("@FixedFeeCase", System.Data.SqlDbType.Bit).Value = FixedFeeCase;
            // No precision or scale is given for these Decimal parameters, so ADO.NET takes both
            // from each value.
            cmd.Parameters.Add("@FixedFeeNet", System.Data.SqlDbType.Decimal).Value = FixedFeeNet;
            cmd.Parameters.Add("@FixedFeeVAT", System.Data.SqlDbType.Decimal).Value = FixedFeeVAT;
            cmd.Parameters.Add("@FixedFeeGross", System.Data.SqlDbType.Decimal).Value = FixedFeeGross;
            // ReferralSource is a char; an unset '\0' is sent as that character.
            cmd.Parameters.Add("@ReferralSource", System.Data.SqlDbType.NChar, 1).Value = ReferralSource;
            cmd.Parameters.Add("@ReferralCMCName", System.Data.SqlDbType.NVarChar, 100).Value = ReferralCMCName;
            // The parameter size caps the authorisation number at seven characters. ADO.NET cuts
            // longer input strings to the parameter size, so an eight-character value arrives with
            // its last character dropped.
            cmd.Parameters.Add("@ReferralMOJCMCAuthNo", System.Data.SqlDbType.NVarChar, 7).Value = ReferralMOJCMCAuthNo;
            cmd.Parameters.Add("@ReferralSourceWebsite", System.Data.SqlDbType.NVarChar, 100).Value = ReferralSourceWebsite;
            cmd.Parameters.Add("@ReferralSourceSource", System.Data.SqlDbType.NVarChar, 100).Value = ReferralSourceSource;
            
            if (string.IsNullOrWhiteSpace(SecondaryID))
                cmd.Parameters.Add("@SecondaryID", System.Data.SqlDbType.NVarChar, 50).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@SecondaryID", System.Data.SqlDbType.NVarChar, 50).Value = SecondaryID;

            // VarChar(20) here, while AddWithCaseID and Update send the same reference as
            // NVarChar(20).
            if (string.IsNullOrWhiteSpace(OICReference))
                cmd.Parameters.Add("@OICReference", System.Data.SqlDbType.VarChar, 20).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@OICReference", System.Data.SqlDbType.VarChar, 20).Value = OICReference;

            cmd.Parameters.Add("@WhiplashExcepSevere", System.Data.SqlDbType.Bit).Value = WhiplashExcepSevere;
            // Reason texts are sent as given, even when the matching flag is false.
            cmd.Parameters.Add("@WhiplashExcepSevereReason", System.Data.SqlDbType.NVarChar, 500).Value = WhiplashExcepSevereReason;
            cmd.Parameters.Add("@ClientCircExcep", System.Data.SqlDbType.Bit).Value = ClientCircExcep;
            cmd.Parameters.Add("@ClientCircExcepReason", System.Data.SqlDbType.NVarChar, 500).Value = ClientCircExcepReason;
            cmd.Parameters.Add("@MedicalAttentionGP", System.Data.SqlDbType.Bit).Value = MedicalAttentionGP;

            // The NULL branch uses VarChar and the value branch NVarChar. The type does not matter
            // for a NULL value.
            if (string.IsNullOrWhiteSpace(MedicalAttentionOther))
                cmd.Parameters.Add("@MedicalAttentionOther", System.Data.SqlDbType.VarChar, 100).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@MedicalAttentionOther", System.Data.SqlDbType.NVarChar, 100).Value = MedicalAttentionOther;

            if (string.IsNullOrWhiteSpace(CasePassword))
                cmd.Parameters.Add("@CasePassword", System.Data.SqlDbType.NVarChar, 128).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@CasePassword", System.Data.SqlDbType.NVarChar, 128).Value = CasePassword;

            if (string.IsNullOrWhiteSpace(CaseTagsCopy))
                cmd.Parameters.Add("@CaseTagsCopy", System.Data.SqlDbType.NVarChar, 250).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@CaseTagsCopy", System.Data.SqlDbType.NVarChar, 250).Value = CaseTagsCopy;

            // The new case number comes back through this output parameter rather than a result
            // set.
            SqlParameter retVal = cmd.Parameters.Add("@Identity", System.Data.SqlDbType.Int);
            retVal.Direction = ParameterDirection.Output;

            cmd.CommandText = "uspInsertCase";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                // Runs on the connection opened above, after ARITHABORT was set on it.
                cmd.ExecuteNonQuery();

                // The identity comes back through the output parameter. Everything after this uses
                // it, so the alternative company, rehab, defendant and tag rows are all written
                // after the case row exists.
                ID = Convert.ToInt32(cmd.Parameters["@Identity"].Value);

                // Update object
                Status = "Initial";
                // Status and Open are set only on this object. They are the values the insert is
                // expected to produce, and they are not read back from the database.
                Open = DateTime.Now;
            }
            catch (Exception)
            {
                ID = 0; // Use this to indicate status in OIC e.g. case is invalid !
                throw;
            }
            finally
            {
                // The connection is closed here, before the follow-up writes, each of which opens
                // a connection of its own.
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            // Each follow-up write opens its own connection and is not in a transaction with the
            // insert. If one fails, the case row already exists.
            if (this.AltCompanyID != null)
                AddAltCompany(pConn, ID, this.AltCompanyID, this.AltCompanyRef, this.AltCompanyContactID);

            // A rehab row is written when any single rehab field is set. '\0' is the unset char.
            // The | operators evaluate every operand, which is harmless here because none has side
            // effects.
            if (this.RehabID != null | this.RehabRecommended != '\0' | this.RehabRecommendedDetails != null | this.RehabNeeds != '\0' | this.RehabNeedsDetails != null)
                AddRehab(pConn, ID, this.RehabID, this.RehabRef, this.RehabContactID, RehabRecommended, RehabRecommendedDetails, RehabNeeds, RehabNeedsDetails);

            // Create Case Folders
            CreateDirectory(pCMSPathOpen, pCMSPathClosed, pCustomCaseFolders);

            // Save Defendants
            if (this.Defendants != null)
                foreach (DefendantInfo defendant in this.Defendants)
                UpdateCaseDefendant(pConn, defendant);

            // Save Case Tags
            if (this.CaseTags != null)
                foreach (CaseTag ct in this.CaseTags)
                {
                    // Deleted tags are removed and changed tags are saved. Tags that are unchanged
                    // and not deleted cause no database call.
                    if (ct.Deleted)
                        ct.Delete(pConn);
                    else if (ct.Updated)
                        ct.AddUpdate(pConn, ID, pUserID);
                }

            // Initialise the list of claim packs
            ClaimPacks = new List<ClaimPack>();

            // Returns the identity read above. A NULL output would convert to 0, which is also the
            // value the failure path sets before rethrowing.
            return ID;
        }
        #endregion

        #region AddWithCaseID
        /// <summary>
        /// Add a new Case to the Database using a specified CaseID Number
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pUserID">UserID</param>
        /// <param name="pCaseID">CaseID</param>
        /// <param name="pCustomCaseFolders">String List of the sub-level case folders for eDocs</param>
        /// <param name="pCMSPathOpen">eDocs path for 'Open' cases</param>
        /// <param name="pCMSPathClosed">eDocs path for 'Closed' cases</param>
        /// <param name="pLockNewCase">Lock the new Case</param>
        /// <returns>DB Errorcode</returns>
        public int AddWithCaseID(string pConn, string pUserID, int pCaseID, string pCMSPathOpen, string pCMSPathClosed, bool pLockNewCase, List<string> pCustomCaseFolders)
        {
            // Same tag flattening as Add: each tag not marked Deleted, followed by "|".
            CaseTagsCopy = "";
            if (CaseTags != null)
                foreach (CaseTag ct in CaseTags)
                    if (!ct.Deleted)
                        CaseTagsCopy = CaseTagsCopy + ct.Tag + "|";

            // ID is set from the caller before the insert, because this procedure takes the case
            // number as input and returns no identity.
            ID = pCaseID;

            // No interim pack yet: ID 0 and index -1, as in Add.
            LatestInterimPackID = 0;
            LatestInterimPackIndex = -1;

            // Opened before the try block so the ARITHABORT setting and the insert share one
            // session.
            SqlConnection cn = new SqlConnection(pConn);
            cn.Open();

            SqlCommand arith = new SqlCommand("SET ARITHABORT ON", cn);
            arith.ExecuteNonQuery();

            SqlCommand cmd = cn.CreateCommand();

            // Same 120-second timeout as Add.
            cmd.CommandTimeout = 120;
            // The caller must supply a CaseID that is not already used; this method does not check
            // it.
            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = pCaseID;

            if (string.IsNullOrWhiteSpace(this.CaseType))
            {
                // No size is given for this Char parameter, unlike in Add, so the size is inferred
                // from the value.
                cmd.Parameters.Add("@CaseType", System.Data.SqlDbType.Char).Value = System.DBNull.Value;
            }
            else
            {
                cmd.Parameters.Add("@CaseType", System.Data.SqlDbType.Char).Value = this.CaseType;
            }

            if (string.IsNullOrWhiteSpace(this.CaseSubType))
            {
                cmd.Parameters.Add("@CaseSubType", System.Data.SqlDbType.VarChar, 2).Value = System.DBNull.Value;
            }
            else
            {
                cmd.Parameters.Add("@CaseSubType", System.Data.SqlDbType.VarChar, 2).Value = this.CaseSubType;
            }

            // An unset incident date becomes NULL, as in Add.
            if (this.Incident == default(DateTime))
            {
                cmd.Parameters.Add("@Incident", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
            }
            else
            {
                cmd.Parameters.Add("@Incident", System.Data.SqlDbType.DateTime).Value = this.Incident;
            }

            cmd.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = pUserID;
            cmd.Parameters.Add("@FeeEarnerID", System.Data.SqlDbType.NVarChar, 50).Value = FeeEarnerID;
            cmd.Parameters.Add("@SupervisorID", System.Data.SqlDbType.NVarChar, 50).Value = SupervisorID;
            if (string.IsNullOrWhiteSpace(ClientID))
            {
                cmd.Parameters.Add("@ClientID", System.Data.SqlDbType.VarChar, 10).Value = System.DBNull.Value;
            }
            else
            {
                cmd.Parameters.Add("@ClientID", System.Data.SqlDbType.VarChar, 10).Value = ClientID;
            }

            if (string.IsNullOrWhiteSpace(ClientStatus))
            {
                cmd.Parameters.Add("@ClientStatus", System.Data.SqlDbType.VarChar, 100).Value = System.DBNull.Value;
            }
            else
            {
                cmd.Parameters.Add("@ClientStatus", System.Data.SqlDbType.VarChar, 100).Value = ClientStatus;
            }

            cmd.Parameters.Add("@ProcessInd", System.Data.SqlDbType.Char, 1).Value = ProcessInd;
            cmd.Parameters.Add("@CaseSource", System.Data.SqlDbType.NVarChar, 50).Value = CaseSource;          // added 23/08/2018
            cmd.Parameters.Add("@BranchID", System.Data.SqlDbType.Int).Value = BranchID;

            if (string.IsNullOrWhiteSpace(Notes))
            {
                cmd.Parameters.Add("@Notes", System.Data.SqlDbType.NVarChar, -1).Value = System.DBNull.Value;
            }
            else
            {
                cmd.Parameters.Add("@Notes", System.Data.SqlDbType.NVarChar, -1).Value = Notes;
            }

            if (string.IsNullOrWhiteSpace(UFN))
            {
                cmd.Parameters.Add("@UFN", System.Data.SqlDbType.VarChar, 10).Value = System.DBNull.Value;
            }
            else
            {
                cmd.Parameters.Add("@UFN", System.Data.SqlDbType.VarChar, 10).Value = UFN;
            }

            if (string.IsNullOrWhiteSpace(Description))
            {
                cmd.Parameters.Add("@Description", System.Data.SqlDbType.NVarChar, -1).Value = System.DBNull.Value;
            }
            else
            {
                cmd.Parameters.Add("@Description", System.Data.SqlDbType.NVarChar, -1).Value = Description;
            }

            cmd.Parameters.Add("@DutySolicitor", System.Data.SqlDbType.Bit).Value = DutySolicitor;
            cmd.Parameters.Add("@ForcesPersonel", System.Data.SqlDbType.Bit).Value = ForcesPersonel;          // added 20/02/2018
            cmd.Parameters.Add("@YouthCourt", System.Data.SqlDbType.Bit).Value = YouthCourt;
            if (string.IsNullOrWhiteSpace(BillingStage))
            {
                cmd.Parameters.Add("@BillingStage", System.Data.SqlDbType.VarChar, 10).Value = System.DBNull.Value;
            }
            else
            {
                cmd.Parameters.Add("@BillingStage", System.Data.SqlDbType.VarChar, 10).Value = BillingStage;
            }

            cmd.Parameters.Add("@NoOfSuspectsOrDefendants", System.Data.SqlDbType.Int).Value = NoOfSuspectsOrDefendants;
            cmd.Parameters.Add("@LockNewCase", System.Data.SqlDbType.Bit).Value = pLockNewCase;

            cmd.Parameters.Add("@FixedFeeCase", System.Data.SqlDbType.Bit).Value = FixedFeeCase;
            cmd.Parameters.Add("@FixedFeeNet", System.Data.SqlDbType.Decimal).Value = FixedFeeNet;
            cmd.Parameters.Add("@FixedFeeVAT", System.Data.SqlDbType.Decimal).Value = FixedFeeVAT;
            cmd.Parameters.Add("@FixedFeeGross", System.Data.SqlDbType.Decimal).Value = FixedFeeGross;
            cmd.Parameters.Add("@ReferralSource", System.Data.SqlDbType.NChar, 1).Value = ReferralSource;
            cmd.Parameters.Add("@ReferralCMCName", System.Data.SqlDbType.NVarChar, 100).Value = ReferralCMCName;
            cmd.Parameters.Add("@ReferralMOJCMCAuthNo", System.Data.SqlDbType.NVarChar, 7).Value = ReferralMOJCMCAuthNo;
            cmd.Parameters.Add("@ReferralSourceWebsite", System.Data.SqlDbType.NVarChar, 100).Value = ReferralSourceWebsite;
            cmd.Parameters.Add("@ReferralSourceSource", System.Data.SqlDbType.NVarChar, 100).Value = ReferralSourceSource;

            if (string.IsNullOrWhiteSpace(SecondaryID))
                cmd.Parameters.Add("@SecondaryID", System.Data.SqlDbType.NVarChar, 50).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@SecondaryID", System.Data.SqlDbType.NVarChar, 50).Value = SecondaryID;

            // NVarChar(20) here, where Add uses VarChar(20) for the same reference.
            if (string.IsNullOrWhiteSpace(OICReference))
                cmd.Parameters.Add("@OICReference", System.Data.SqlDbType.NVarChar, 20).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@OICReference", System.Data.SqlDbType.NVarChar, 20).Value = OICReference;

            cmd.Parameters.Add("@WhiplashExcepSevere", System.Data.SqlDbType.Bit).Value = WhiplashExcepSevere;
            cmd.Parameters.Add("@WhiplashExcepSevereReason", System.Data.SqlDbType.NVarChar, 500).Value = WhiplashExcepSevereReason;
            cmd.Parameters.Add("@ClientCircExcep", System.Data.SqlDbType.Bit).Value = ClientCircExcep;
            cmd.Parameters.Add("@ClientCircExcepReason", System.Data.SqlDbType.NVarChar, 500).Value = ClientCircExcepReason;
            cmd.Parameters.Add("@MedicalAttentionGP", System.Data.SqlDbType.Bit).Value = MedicalAttentionGP;
            
            if (string.IsNullOrWhiteSpace(MedicalAttentionOther))
                cmd.Parameters.Add("@MedicalAttentionOther", System.Data.SqlDbType.VarChar, 100).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@MedicalAttentionOther", System.Data.SqlDbType.NVarChar, 100).Value = MedicalAttentionOther;

            if (string.IsNullOrWhiteSpace(CasePassword))
                cmd.Parameters.Add("@CasePassword", System.Data.SqlDbType.NVarChar, 128).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@CasePassword", System.Data.SqlDbType.NVarChar, 128).Value = CasePassword;

            if (string.IsNullOrWhiteSpace(CaseTagsCopy))
                cmd.Parameters.Add("@CaseTagsCopy", System.Data.SqlDbType.NVarChar, 250).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@CaseTagsCopy", System.Data.SqlDbType.NVarChar, 250).Value = CaseTagsCopy;

            // Unlike Add, this insert also sends FeeCategoryCode.
            if (string.IsNullOrWhiteSpace(FeeCategoryCode))
                cmd.Parameters.Add("@FeeCategoryCode", System.Data.SqlDbType.NVarChar, 10).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@FeeCategoryCode", System.Data.SqlDbType.NVarChar, 10).Value = FeeCategoryCode;

            // uspInsertCaseWithCaseID takes the case number as the @CaseID input, so this command
            // has no @Identity output.
            cmd.CommandText = "uspInsertCaseWithCaseID";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                // The ARITHABORT setting made on this connection above is in effect for this call.
                cmd.ExecuteNonQuery();

                // Update object
                Status = "Initial";
                // Status and Open are set only on success, matching Add.
                Open = DateTime.Now;

            }
            catch (Exception)
            {
                // Unlike Add, ID is not reset on failure, so it still holds the requested number
                // when the exception propagates.
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            // The follow-up writes run only after the insert succeeded. Each uses its own
            // connection, and a failure in one throws with the case row already in place.
            if (this.AltCompanyID != null)
            {
                AddAltCompany(pConn, ID, this.AltCompanyID, this.AltCompanyRef, this.AltCompanyContactID);
            }

            // Rehab is saved when any one of the five rehab fields differs from its unset value,
            // as in Add.
            if (this.RehabID != null | this.RehabRecommended != '\0' | this.RehabRecommendedDetails != null | this.RehabNeeds != '\0' | this.RehabNeedsDetails != null)
            {
                AddRehab(pConn, ID, this.RehabID, this.RehabRef, this.RehabContactID, RehabRecommended, RehabRecommendedDetails, RehabNeeds, RehabNeedsDetails);
            }

            // Create Case Folders
            CreateDirectory(pCMSPathOpen, pCMSPathClosed, pCustomCaseFolders);

            // Save Defendants
            if (this.Defendants != null)
                foreach (DefendantInfo defendant in Defendants)
                {
                    // Every defendant in the list is saved here, including ones marked deleted or
                    // without an ID, unlike Update.
                    UpdateCaseDefendant(pConn, defendant);
                }

            // Save Case Tags
            if (this.CaseTags != null)
                foreach (CaseTag ct in this.CaseTags)
                {
                    // Deleted tags are removed and updated tags saved. Unlike Add, ClaimPacks is
                    // not reset afterwards, so it keeps whatever this object held.
                    if (ct.Deleted)
                        ct.Delete(pConn);
                    else if (ct.Updated)
                        ct.AddUpdate(pConn, ID, pUserID);
                }

            // This returns the ID passed in. A failed insert throws instead of returning.
            return ID;
        }
        #endregion

        #region Copy
        /// <summary>
        /// Copy an existing Case Record
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pUserID">UserID</param>
        /// <param name="pCMSPathOpen">eDocs path for 'Open' cases</param>
        /// <param name="pCMSPathClosed">eDocs path for 'Closed' cases</param>
        /// <param name="pSameClient">Use Same Client</param>
        /// <param name="pSameDefendant">Use Same Defendant</param>
        /// <param name="pLinkCases">Link to Original Case</param>
        /// <param name="pCustomCaseFolders">String List of the sub-level case folders for eDocs</param>
        /// <returns>DB Errorcode</returns>
        public int Copy(string pConn, string pUserID, string pCMSPathOpen, string pCMSPathClosed, bool pSameClient, bool pSameDefendant, bool pLinkCases, List<string> pCustomCaseFolders)
        {
            // -1 is the result whenever no new ID was obtained. Folders are created only for a
            // positive new ID.
            int newID = -1;

            // Opened before the try block; the ARITHABORT command and uspCopyCase share it.
            SqlConnection cn = new SqlConnection(pConn);
            cn.Open();

            // SQL keywords are not case-sensitive, so this lower-case form sets the same option as
            // in Add.
            SqlCommand arith = new SqlCommand("Set ARITHABORT On", cn);
            arith.ExecuteNonQuery();

            SqlCommand cmd = cn.CreateCommand();

            // The source case is this object's ID; the copy itself is made inside the procedure.
            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;
            cmd.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = pUserID;
            // The three flags are passed through and decide, inside the procedure, what the copy
            // shares with the source and whether the two are linked.
            cmd.Parameters.Add("@SameClient", System.Data.SqlDbType.Bit).Value = pSameClient;
            cmd.Parameters.Add("@SameDefendant", System.Data.SqlDbType.Bit).Value = pSameDefendant;
            cmd.Parameters.Add("@LinkCases", System.Data.SqlDbType.Bit).Value = pLinkCases;

            // The new case's number comes back through this output.
            SqlParameter retVal = cmd.Parameters.Add("@NextCaseID", System.Data.SqlDbType.Int);
            retVal.Direction = ParameterDirection.Output;

            cmd.CommandText = "uspCopyCase";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cmd.ExecuteNonQuery();

                // The new case's ID is returned to the caller, and this object's ID is left as the
                // source case. Only Open is changed here.
                newID = Convert.ToInt32(cmd.Parameters["@NextCaseID"].Value);

                Open = DateTime.Now;

            }
            catch (Exception)
            {
                // Set before rethrowing, so the caller sees the exception rather than -1.
                newID = -1;
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            if (newID > 0)
            {
                // CreateDirectory builds its path from this object's ID and Status.
                CreateDirectory(pCMSPathOpen, pCMSPathClosed, pCustomCaseFolders);
            }

            // A NULL output converts to 0 and is returned as it is; only values above 0 start the
            // folder step.
            return newID;
        }
        #endregion

        #region Delete
        /// <summary>
        /// Delete the Case Record
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pUserID">UserID</param>
        /// <param name="pSoftDelete">Should the Soft Delete Features be used?</param>
        /// <param name="pDeleteDate">The Date to Delete the Case/Time Records</param>
        /// <param name="pDeleteComments">Reason for Deleting the Case</param>
        /// <param name="pConfirmDelete">Confirm the Case Deletion (or Cancel)?</param>
        /// <returns>DB Errorcode</returns>
        public int Delete(string pConn, string pDeleteComments, string pUserID, bool pSoftDelete, DateTime pDeleteDate, bool pConfirmDelete, DateTime pActionDate, string pActionComments)
        {
            // 0 means the procedure ran. Any failure throws, so -1 is never actually returned.
            int retVal = -1;

            // Opened before the try block so the ARITHABORT setting applies to uspDeleteCase in
            // the same session.
            SqlConnection cn = new SqlConnection(pConn);
            cn.Open();

            SqlCommand arith = new SqlCommand("SET ARITHABORT ON", cn);
            arith.ExecuteNonQuery();

            SqlCommand cmd = cn.CreateCommand();

            // This object's ID names the case to delete.
            cmd.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = ID;
            // Delete comments are sent as given, while action comments below are mapped to NULL
            // when blank.
            cmd.Parameters.Add("@DeleteComments", System.Data.SqlDbType.NVarChar, -1).Value = pDeleteComments;
            // VarChar(50) for the user here, where most other calls use NVarChar(50).
            cmd.Parameters.Add("@UserID", System.Data.SqlDbType.VarChar, 50).Value = pUserID;
            // Soft delete, confirm and the two dates are all passed through. Which combination
            // deletes, schedules or cancels is decided in the procedure.
            cmd.Parameters.Add("@SoftDelete", System.Data.SqlDbType.Bit).Value = pSoftDelete;

            // Default dates and whitespace-only comments are sent as NULL, leaving the procedure
            // to decide what to do without them.
            if (pDeleteDate == default(DateTime))
                cmd.Parameters.Add("@DeleteDate", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@DeleteDate", System.Data.SqlDbType.DateTime).Value = pDeleteDate;

            cmd.Parameters.Add("@ConfirmDelete", System.Data.SqlDbType.Bit).Value = pConfirmDelete;

            if (pActionDate == default(DateTime))
                cmd.Parameters.Add("@ActionDate", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@ActionDate", System.Data.SqlDbType.DateTime).Value = pActionDate;

            if (string.IsNullOrWhiteSpace(pActionComments))
                cmd.Parameters.Add("@ActionComments", System.Data.SqlDbType.NVarChar, -1).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@ActionComments", System.Data.SqlDbType.NVarChar, -1).Value = pActionComments;

            cmd.CommandText = "uspDeleteCase";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cmd.ExecuteNonQuery();

                // Reached only when the procedure ran without error.
                retVal = 0;
            }
            catch (Exception)
            {
                retVal = -1;
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            return retVal;
        }
        #endregion

        #region CancelDelete
        /// <summary>
        /// Cancel / Reset Case Delete
        /// </summary>
        /// <returns>Error Code</returns>
        public int CancelDelete(string pConn)
        {
            // Same pattern as Delete: 0 on success, otherwise an exception.
            int retVal = -1;

            // Same open-then-ARITHABORT sequence as Delete, on one connection.
            SqlConnection cn = new SqlConnection(pConn);
            cn.Open();

            SqlCommand arith = new SqlCommand("SET ARITHABORT ON", cn);
            arith.ExecuteNonQuery();

            SqlCommand cmd = cn.CreateCommand();

            // Only the case ID is sent; the reset itself happens in uspCancelCaseDelete.
            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;

            cmd.CommandText = "uspCancelCaseDelete";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cmd.ExecuteNonQuery();

                retVal = 0;
            }
            catch (Exception)
            {
                retVal = -1;
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            return retVal;
        }
        #endregion

        #region ConfirmPostponeCaseDelete
        /// <summary>
        /// Confirm or Reject Postponement or Confirmation of Case Delete
        /// </summary>
        /// <param name="pConn">DB Connection</param>
        /// <param name="pID">Action Details ID (Not CaseID)</param>
        /// <param name="pConfirmDelete">Confirm Delete</param>
        /// <param name="pPostponeDelete">Postpone Delete</param>
        /// <param name="pActionComments">Comments on the Action</param>
        /// <param name="pUserID">The Actioning User ID</param>
        /// <returns>Bool</returns>
        public bool ConfirmPostponeCaseDelete(string pConn, int pID, bool pConfirmDelete, bool pPostponeDelete, string pActionComments, string pUserID)
        {
            // Set to true only after the procedure runs. The failure path rethrows, so false is
            // never returned.
            bool blnSuccess = false;

            // Opened outside the try block.
            SqlConnection cn = new SqlConnection(pConn);
            cn.Open();

            // ARITHABORT is not set on this path, unlike Delete and CancelDelete.
            SqlCommand cmd = cn.CreateCommand();

            // pID identifies the delete action record. The case is identified separately by this
            // object's ID.
            cmd.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = pID;
            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;
            // Both flags are passed through as given; nothing here checks that only one of them is
            // set.
            cmd.Parameters.Add("@ConfirmDelete", System.Data.SqlDbType.Bit).Value = pConfirmDelete;
            cmd.Parameters.Add("@PostponeDelete", System.Data.SqlDbType.Bit).Value = pPostponeDelete;
            // Action comments are sent without blank-to-NULL mapping, unlike in Delete.
            cmd.Parameters.Add("@ActionComments", System.Data.SqlDbType.NVarChar, -1).Value = pActionComments;
            cmd.Parameters.Add("@UserID", System.Data.SqlDbType.VarChar, 50).Value = pUserID;

            cmd.CommandText = "uspConfirmPostponeCaseDelete";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cmd.ExecuteNonQuery();

                blnSuccess = true;
            }
            catch (Exception)
            {
                blnSuccess = false;
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            return blnSuccess;
        }
        #endregion

        #region RemoveClientFromCase
        /// <summary>
        /// Remove a Client (and their records) from the Case
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pClientID">ClientID</param>
        public void RemoveClientFromCase(string pConn, string pClientID)
        {
            // A single procedure call: the connection opens inside try and is closed and disposed
            // in finally.
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;
            // The client to remove is passed in. This object's ClientID is neither read nor
            // changed, so it may still name the removed client afterwards.
            cmd.Parameters.Add("@ClientID", System.Data.SqlDbType.VarChar, 10).Value = pClientID;

            cmd.CommandText = "uspRemoveClientFromCase";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }
        }
        #endregion

        #region UpdateCaseDefendant
        /// <summary>
        /// Update the Case Defendants
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pDefendant">DefendantInfo Object</param>
        private void UpdateCaseDefendant(string pConn, DefendantInfo pDefendant)
        {
            // Called by Add, AddWithCaseID and Update once per defendant to save, after the case
            // row exists.
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            // Uses this object's ID, which each caller has already set from the insert or the
            // existing case.
            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;
            cmd.Parameters.Add("@DefendantID", System.Data.SqlDbType.VarChar, 10).Value = pDefendant.DefendantID;
            // Uninsured is a single character sent as Char(1).
            cmd.Parameters.Add("@Uninsured", System.Data.SqlDbType.Char, 1).Value = pDefendant.Uninsured;
            cmd.Parameters.Add("@DefDescription", System.Data.SqlDbType.VarChar, 255).Value = pDefendant.Description;
            cmd.Parameters.Add("@DefApproxAge", System.Data.SqlDbType.Int).Value = pDefendant.ApproxAge;
            cmd.Parameters.Add("@DefHowDetailsObtained", System.Data.SqlDbType.VarChar, 255).Value = pDefendant.HowDetailsObtained;
            cmd.Parameters.Add("@PrimaryDefendant", System.Data.SqlDbType.Bit).Value = pDefendant.PrimaryDefendant;
            cmd.Parameters.Add("@Responsibility", System.Data.SqlDbType.Bit).Value = pDefendant.Responsibility;
            cmd.Parameters.Add("@WhyResponsible", System.Data.SqlDbType.VarChar, 500).Value = pDefendant.WhyResponsible;

            // Update calls this same procedure for defendants that already exist, so
            // uspAddCaseDefendant is called for both new and existing defendants.
            cmd.CommandText = "uspAddCaseDefendant";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }
        }
        #endregion

        #region DeleteCaseDefendant
        /// <summary>
        /// Delete a Defendant from a Case
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pDefendantID">DefendantID</param>
        public void DeleteCaseDefendant(string pConn, string pDefendantID)
        {
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            // The case ID and the defendant ID together identify the link to remove.
            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;
            cmd.Parameters.Add("@DefendantID", System.Data.SqlDbType.VarChar, 10).Value = pDefendantID;

            cmd.CommandText = "uspDeleteCaseDefendant";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }
        }
        #endregion

        #region DeleteCaseOffence
        /// <summary>
        /// Delete a entry in the Case Offences Table
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pOffenceID">OffenceID</param>
        public bool DeleteCaseOffence(string pConn, int pOffenceID)
        {
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            // Only the offence row ID is sent, not the case ID, so the call is not limited to
            // offences of this case.
            cmd.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = pOffenceID;

            cmd.CommandText = "uspDeleteCaseOffence";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            // Always true; a failure throws instead.
            return true;
        }
        #endregion

        #region AddAltCompany
        /// <summary>
        /// Add an Alternative Company to a Case
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pCaseID">CaseID</param>
        /// <param name="pAltCompanyID">AltCompanyID</param>
        /// <param name="pAltCompanyRef">Reference for AltCompanyID</param>
        /// <param name="pAltCompanyContactID">Contact ID at AltCompanyID</param>
        private void AddAltCompany(string pConn, int pCaseID, string pAltCompanyID, string pAltCompanyRef, string pAltCompanyContactID)
        {
            // Private helper called after the case row is written by Add, AddWithCaseID and
            // Update.
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            // The case ID comes in as an argument; every caller passes this object's ID.
            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = pCaseID;
            cmd.Parameters.Add("@AltCompanyID", System.Data.SqlDbType.VarChar, 10).Value = pAltCompanyID;
            // Only the contact ID gets null handling below; the reference is passed through as it
            // stands.
            cmd.Parameters.Add("@Ref", System.Data.SqlDbType.VarChar, 50).Value = pAltCompanyRef;

            // A null or empty contact ID is stored as NULL. A whitespace-only one is sent as
            // given.
            if (pAltCompanyContactID == null || pAltCompanyContactID == "")
            {
                cmd.Parameters.Add("@ContactID", System.Data.SqlDbType.VarChar, 10).Value = System.DBNull.Value;
            }
            else
            {
                cmd.Parameters.Add("@ContactID", System.Data.SqlDbType.VarChar, 10).Value = pAltCompanyContactID;
            }

            // Update calls this again on every save while AltCompanyID is set, so repeated calls
            // for one case reach the same procedure.
            cmd.CommandText = "uspAddCaseAltCompany";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }
        }
        #endregion

        #region AddRehab
        /// <summary>
        /// Add or Update a Rehab to a Case
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pCaseID">CaseID</param>
        /// <param name="pRehabID">RehabID</param>
        /// <param name="pRehabRef">Reference for RehabID</param>
        /// <param name="pRehabContactID">ContactID at RehabID</param>
        /// <param name="pRehabRecommended">Rehab Service Recommended</param>
        /// <param name="pRehabRecommendedDetails">Rehab Service Recommended Details</param>
        /// <param name="pRehabNeeds">Needs assessment Completed</param>
        /// <param name="pRehabNeedsDetails">Needs Assessment Details</param>
        private void AddRehab(string pConn, int pCaseID, string pRehabID, string pRehabRef, string pRehabContactID, Char pRehabRecommended, string pRehabRecommendedDetails, Char pRehabNeeds, string pRehabNeedsDetails)
        {
            // Called when any rehab field is set, so pRehabID itself can be null here.
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = pCaseID;
            cmd.Parameters.Add("@RehabID", System.Data.SqlDbType.VarChar, 10).Value = pRehabID;
            cmd.Parameters.Add("@Ref", System.Data.SqlDbType.VarChar, 50).Value = pRehabRef;

            // Same null and empty handling as AddAltCompany.
            if (pRehabContactID == null || pRehabContactID == "")
            {
                cmd.Parameters.Add("@ContactID", System.Data.SqlDbType.VarChar, 10).Value = System.DBNull.Value;
            }
            else
            {
                cmd.Parameters.Add("@ContactID", System.Data.SqlDbType.VarChar, 10).Value = pRehabContactID;
            }

            // Unset flags arrive as '\0' and are sent as that character.
            cmd.Parameters.Add("@RehabRecommended", System.Data.SqlDbType.Char, 1).Value = pRehabRecommended;
            // Detail texts use size -1, the MAX size, so they are not cut short.
            cmd.Parameters.Add("@RehabRecommendedDetails", System.Data.SqlDbType.NVarChar, -1).Value = pRehabRecommendedDetails;
            cmd.Parameters.Add("@RehabNeeds", System.Data.SqlDbType.Char, 1).Value = pRehabNeeds;
            cmd.Parameters.Add("@RehabNeedsDetails", System.Data.SqlDbType.NVarChar, -1).Value = pRehabNeedsDetails;

            cmd.CommandText = "uspAddCaseRehab";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }
        }
        #endregion

        #region AddCaseOffence
        /// <summary>
        /// Add a Case Offence to a Case
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pOffenceDetails">OffenceDetails Object</param>
        /// <param name="pUserID">UserID</param>
        /// <returns>OUTCaseOffenceID</returns>
        public int AddCaseOffence(string pConn, OffenceDetails pOffenceDetails, string pUserID)
        {
            // Becomes the ID reported by the procedure.
            int ReturnVal = 0;

            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            // The offence's own ID is passed in, so the same call covers both insert and update,
            // depending on the procedure.
            cmd.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = pOffenceDetails.ID;
            // Links the offence to this case.
            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;
            // Unset start and end dates are sent as NULL.
            if (pOffenceDetails.OffenceDateStart == default(DateTime))
                cmd.Parameters.Add("@OffenceDateStart", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@OffenceDateStart", System.Data.SqlDbType.DateTime).Value = pOffenceDetails.OffenceDateStart;
            if (pOffenceDetails.OffenceDateEnd == default(DateTime))
                cmd.Parameters.Add("@OffenceDateEnd", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@OffenceDateEnd", System.Data.SqlDbType.DateTime).Value = pOffenceDetails.OffenceDateEnd;
            cmd.Parameters.Add("@OffenceCodeID", System.Data.SqlDbType.Int).Value = pOffenceDetails.OffenceCodeID;
            // OffenceDescription is sent as @OffenceDetails, at the MAX size.
            cmd.Parameters.Add("@OffenceDetails", System.Data.SqlDbType.NVarChar, -1).Value = pOffenceDetails.OffenceDescription;
            cmd.Parameters.Add("@Plea", System.Data.SqlDbType.NVarChar, 50).Value = pOffenceDetails.Plea;
            cmd.Parameters.Add("@PleaComments", System.Data.SqlDbType.NVarChar, -1).Value = pOffenceDetails.PleaComments;
            cmd.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = pUserID;

            // @OutID carries back the offence row ID.
            SqlParameter returnData = cmd.Parameters.Add("@OutID", System.Data.SqlDbType.Int);
            returnData.Direction = ParameterDirection.Output;

            cmd.CommandText = "uspAddCaseOffence";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();
                cmd.ExecuteNonQuery();

                // The ID from the procedure is returned: the new or existing offence row. -1 is
                // set only on the exception path, which rethrows.
                ReturnVal = Convert.ToInt32(cmd.Parameters["@OutID"].Value);
            }
            catch (Exception)
            {
                ReturnVal = -1;
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            // A NULL @OutID converts to 0 and is returned as 0.
            return ReturnVal;
        }
        #endregion

        #region Update
        /// <summary>
        /// Update a new Record to the Database
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pUser">User Object</param>
        /// <returns>DB Errorcode</returns>
        public int Update(string pConn, User pUser)
        {
            // Construct the Case Tags out of the Tag objects
            CaseTagsCopy = "";
            // Rebuilt from CaseTags on every save, so the saved copy reflects the tags not marked
            // Deleted at save time.
            if (CaseTags != null)
                foreach (CaseTag ct in CaseTags)
                    if (!ct.Deleted)
                        CaseTagsCopy = CaseTagsCopy + ct.Tag + "|";

            // Created here but not opened until every parameter is built.
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();
            // 120 seconds for the large update.
            cmd.CommandTimeout = 120;
            // Holds the count that ExecuteNonQuery reports.
            int retVal = 0;

            try
            {
                cmd.CommandText = "uspUpdateCase";
                cmd.CommandType = System.Data.CommandType.StoredProcedure;
                cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;
                // Status, CaseType, CaseSubType and ClosedReason are sent as they stand, with no
                // blank-to-NULL mapping, unlike in Add.
                cmd.Parameters.Add("@Status", System.Data.SqlDbType.VarChar, 50).Value = Status;
                cmd.Parameters.Add("@CaseType", System.Data.SqlDbType.Char, 1).Value = CaseType;
                cmd.Parameters.Add("@CaseSubType", System.Data.SqlDbType.VarChar, 2).Value = CaseSubType;
                // CloseRef 0 is sent as 0.
                cmd.Parameters.Add("@CloseRef", System.Data.SqlDbType.Int).Value = CloseRef;
                // ClosedReason is a string sent as Char(1), so only its first character reaches
                // the database.
                cmd.Parameters.Add("@ClosedReason", System.Data.SqlDbType.Char, 1).Value = ClosedReason;
                // The float amounts go in as Real, the SQL type that matches single precision.
                cmd.Parameters.Add("@ClaimValue", System.Data.SqlDbType.Real).Value = ClaimValue;
                cmd.Parameters.Add("@DamagesRecovered", System.Data.SqlDbType.Real).Value = DamagesRecovered;
                cmd.Parameters.Add("@CostsRecovered", System.Data.SqlDbType.Real).Value = CostsRecovered;
                cmd.Parameters.Add("@IMA", System.Data.SqlDbType.Char, 1).Value = IMA;
                cmd.Parameters.Add("@LOEDetails", System.Data.SqlDbType.NVarChar, -1).Value = LOEDetails;
                cmd.Parameters.Add("@InjuryDetails", System.Data.SqlDbType.NVarChar, -1).Value = InjuryDetails;
                // The acting user is taken from the User object's ID.
                cmd.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = pUser.ID;
                cmd.Parameters.Add("@FeeEarnerID", System.Data.SqlDbType.NVarChar, 50).Value = FeeEarnerID;
                cmd.Parameters.Add("@SupervisorID", System.Data.SqlDbType.NVarChar, 50).Value = SupervisorID;
                // Risk category and conflict notes are sent only by this method; Add and
                // AddWithCaseID do not send them.
                cmd.Parameters.Add("@RiskCategory", System.Data.SqlDbType.VarChar, 10).Value = RiskCategory;
                cmd.Parameters.Add("@ConflictCheckNotes", System.Data.SqlDbType.NVarChar, 2048).Value = ConflictCheckNotes;

                if (string.IsNullOrWhiteSpace(ClientID))
                {
                    cmd.Parameters.Add("@ClientID", System.Data.SqlDbType.VarChar, 10).Value = System.DBNull.Value;
                }
                else
                {
                    cmd.Parameters.Add("@ClientID", System.Data.SqlDbType.VarChar, 10).Value = ClientID;
                }

                // Every date parameter starts as NULL and is overwritten below only when the field
                // is set. A default DateTime therefore clears the column instead of writing
                // 01/01/0001.
                cmd.Parameters.Add("@Open", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Incident", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Limitation", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@FEReview", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@SupervisorReview", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@ConflictChkDate", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@CCLSent", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@CCLRecd", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@LOCSent", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@LOCAck", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@LiabilityAdmit", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@PARReq", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@PARRecd", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@DVLAReq", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@DVLARecd", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@MedExpReq", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@MedExpProposed", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@MedExpAgreed", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@GPNotesReq", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@GPNotesRecd", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@HospNotesReq", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@HospNotesRecd", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@MedRepInst", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@MedRepRecd", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@MedRepSub", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@SpecialsReq", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@SpecialsRecd", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@SpecialsSub", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Part36Recd", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Part36InstrTaken", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Part36Reply", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@SettlementAgreed", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@ChqRecd", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@CostsSub", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@CostsAgreed", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@CostsRecd", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@InformCostsToClient", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@PreCloseReview", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Close", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Submitted", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value; // 26/02/2017
                cmd.Parameters.Add("@raPIDTimeLimit", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value; // raPID 26/04/2017
                // Four injury flags are added here and the other four after the portal dates. With
                // a stored procedure, each parameter is bound by name, so the order in the
                // collection does not matter.
                cmd.Parameters.Add("@Injury_SoftTissue", System.Data.SqlDbType.Bit).Value = Injury_SoftTissue;
                cmd.Parameters.Add("@Injury_BoneInjury", System.Data.SqlDbType.Bit).Value = Injury_BoneInjury;
                cmd.Parameters.Add("@Injury_Whiplash", System.Data.SqlDbType.Bit).Value = Injury_Whiplash;
                cmd.Parameters.Add("@Injury_Other", System.Data.SqlDbType.Bit).Value = Injury_Other;
                cmd.Parameters.Add("@TimeOffWork", System.Data.SqlDbType.Bit).Value = TimeOffWork;
                cmd.Parameters.Add("@MedicalAttentionDate", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;

                if (MedicalAttentionDate != default(DateTime))
                {
                    cmd.Parameters["@MedicalAttentionDate"].Value = MedicalAttentionDate;
                }

                // Only null maps to NULL here. An empty ClientStatus is written as an empty
                // string, unlike in Add.
                if (this.ClientStatus != null)
                {
                    cmd.Parameters.Add("@ClientStatus", System.Data.SqlDbType.VarChar, 100).Value = this.ClientStatus;
                }
                else
                {
                    cmd.Parameters.Add("@ClientStatus", System.Data.SqlDbType.VarChar, 100).Value = System.DBNull.Value;
                }

                // DefIsDriver is a char; an unset '\0' is sent as that character.
                cmd.Parameters.Add("@DefIsDriver", System.Data.SqlDbType.Char, 1).Value = DefIsDriver;
                cmd.Parameters.Add("@MedicalAttentionSought", System.Data.SqlDbType.Bit).Value = MedicalAttentionSought;
                // UserField1 and UserField2 are sent as the prefix and suffix parameters.
                cmd.Parameters.Add("@IDPrefix", System.Data.SqlDbType.VarChar, 50).Value = UserField1;
                cmd.Parameters.Add("@IDSuffix", System.Data.SqlDbType.VarChar, 50).Value = UserField2;
                cmd.Parameters.Add("@OtherInfo", System.Data.SqlDbType.NVarChar, -1).Value = OtherInfo;
                // Task dates are sent as date only, with the time part dropped. The portal and
                // interim payment dates below keep their time.
                if (Open.Date != default(DateTime))
                    cmd.Parameters["@Open"].Value = Open.Date;
                // Example: an incident at 14:30 on some day is sent as that day at 00:00.
                if (Incident.Date != default(DateTime))
                    cmd.Parameters["@Incident"].Value = Incident.Date;
                // The same Limitation value, with any time part, is passed to
                // AddUpdateLimitationTask once the update succeeds.
                if (Limitation.Date != default(DateTime))
                    cmd.Parameters["@Limitation"].Value = Limitation.Date;
                if (FEReview.Date != default(DateTime))
                    cmd.Parameters["@FEReview"].Value = FEReview.Date;
                if (SupervisorReview.Date != default(DateTime))
                    cmd.Parameters["@SupervisorReview"].Value = SupervisorReview.Date;
                if (ConflictChkDate.Date != default(DateTime))
                    cmd.Parameters["@ConflictChkDate"].Value = ConflictChkDate.Date;
                if (CCLSent.Date != default(DateTime))
                    cmd.Parameters["@CCLSent"].Value = CCLSent.Date;
                if (CCLRecd.Date != default(DateTime))
                    cmd.Parameters["@CCLRecd"].Value = CCLRecd.Date;
                if (LOCSent.Date != default(DateTime))
                    cmd.Parameters["@LOCSent"].Value = LOCSent.Date;
                if (LOCAck.Date != default(DateTime))
                    cmd.Parameters["@LOCAck"].Value = LOCAck.Date;
                if (LiabilityAdmit.Date != default(DateTime))
                    cmd.Parameters["@LiabilityAdmit"].Value = LiabilityAdmit.Date;
                if (PARReq.Date != default(DateTime))
                    cmd.Parameters["@PARReq"].Value = PARReq.Date;
                if (PARRecd.Date != default(DateTime))
                    cmd.Parameters["@PARRecd"].Value = PARRecd.Date;
                if (DVLAReq.Date != default(DateTime))
                    cmd.Parameters["@DVLAReq"].Value = DVLAReq.Date;
                if (DVLARecd.Date != default(DateTime))
                    cmd.Parameters["@DVLARecd"].Value = DVLARecd.Date;
                if (MedExpReq.Date != default(DateTime))
                    cmd.Parameters["@MedExpReq"].Value = MedExpReq.Date;
                if (MedExpProposed.Date != default(DateTime))
                    cmd.Parameters["@MedExpProposed"].Value = MedExpProposed.Date;
                if (MedExpAgreed.Date != default(DateTime))
                    cmd.Parameters["@MedExpAgreed"].Value = MedExpAgreed.Date;
                if (GPNotesReq.Date != default(DateTime))
                    cmd.Parameters["@GPNotesReq"].Value = GPNotesReq.Date;
                if (GPNotesRecd.Date != default(DateTime))
                    cmd.Parameters["@GPNotesRecd"].Value = GPNotesRecd.Date;
                if (HospNotesReq.Date != default(DateTime))
                    cmd.Parameters["@HospNotesReq"].Value = HospNotesReq.Date;
                if (HospNotesRecd.Date != default(DateTime))
                    cmd.Parameters["@HospNotesRecd"].Value = HospNotesRecd.Date;
                if (MedRepInst.Date != default(DateTime))
                    cmd.Parameters["@MedRepInst"].Value = MedRepInst.Date;
                if (MedRepRecd.Date != default(DateTime))
                    cmd.Parameters["@MedRepRecd"].Value = MedRepRecd.Date;
                if (MedRepSub.Date != default(DateTime))
                    cmd.Parameters["@MedRepSub"].Value = MedRepSub.Date;
                if (SpecialsReq.Date != default(DateTime))
                    cmd.Parameters["@SpecialsReq"].Value = SpecialsReq.Date;
                if (SpecialsRecd.Date != default(DateTime))
                    cmd.Parameters["@SpecialsRecd"].Value = SpecialsRecd.Date;
                if (SpecialsSub.Date != default(DateTime))
                    cmd.Parameters["@SpecialsSub"].Value = SpecialsSub.Date;
                if (Part36Recd.Date != default(DateTime))
                    cmd.Parameters["@Part36Recd"].Value = Part36Recd.Date;
                if (Part36InstrTaken.Date != default(DateTime))
                    cmd.Parameters["@Part36InstrTaken"].Value = Part36InstrTaken.Date;
                if (Part36Reply.Date != default(DateTime))
                    cmd.Parameters["@Part36Reply"].Value = Part36Reply.Date;
                if (SettlementAgreed.Date != default(DateTime))
                    cmd.Parameters["@SettlementAgreed"].Value = SettlementAgreed.Date;
                if (ChqRecd.Date != default(DateTime))
                    cmd.Parameters["@ChqRecd"].Value = ChqRecd.Date;
                if (CostsSub.Date != default(DateTime))
                    cmd.Parameters["@CostsSub"].Value = CostsSub.Date;
                if (CostsAgreed.Date != default(DateTime))
                    cmd.Parameters["@CostsAgreed"].Value = CostsAgreed.Date;
                if (CostsRecd.Date != default(DateTime))
                    cmd.Parameters["@CostsRecd"].Value = CostsRecd.Date;
                if (InformCostsToClient.Date != default(DateTime))
                    cmd.Parameters["@InformCostsToClient"].Value = InformCostsToClient.Date;
                if (PreCloseReview.Date != default(DateTime))
                    cmd.Parameters["@PreCloseReview"].Value = PreCloseReview.Date;
                // Close is sent date-only too, although CloseCase sets it with the current time.
                if (Close.Date != default(DateTime))
                    cmd.Parameters["@Close"].Value = Close.Date;

                // The submitted date is held in Portal_ClaimSubmitted but sent as @Submitted.
                if (Portal_ClaimSubmitted != default(DateTime))
                {
                    cmd.Parameters["@Submitted"].Value = Portal_ClaimSubmitted;
                }
                // The rapid time limit keeps its full time, unlike the task dates above.
                if (raPIDTimeLimit != default(DateTime))
                {
                    cmd.Parameters["@raPIDTimeLimit"].Value = raPIDTimeLimit;
                }
                cmd.Parameters.Add("@ProcessInd", System.Data.SqlDbType.Char, 1).Value = ProcessInd;
                // Two parameters share this line; @AlternativeID is added after @ProcessVersion.
                cmd.Parameters.Add("@ProcessVersion", System.Data.SqlDbType.Decimal).Value = ProcessVersion;                cmd.Parameters.Add("@AlternativeID", System.Data.SqlDbType.VarChar, 100).Value = AlternativeID;

                // Interim payment and portal dates follow the same NULL-then-fill pattern, but
                // each is tested and sent with its time part.
                cmd.Parameters.Add("@InterimPaymentDateRequested", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@InterimPaymentDateReceived", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@InterimPaymentDateAccepted", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@InterimPaymentDateRejected", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_ClaimAccepted", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_LiabilityRejected", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_LiabilityAdmitted", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_LiabilityAdmittedWithNeg", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S1_Payment", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S1_NoPayment", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S1_Complete", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S2_Start", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_FraudStated", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_ClaimRejected", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_InterimSettlementPackSent", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_InterimPaymentPaid", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S2_1_Payment", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S2_1_NoPayment", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S2_1_Complete", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S2_SettlementPackSent", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S2_Repudiated", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S2_Confirmed", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S2_FirstCounterOfferReceived", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S2_LastCounterOfferMade", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S2_AcceptOffer", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S2_RejectOffer", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S3_CourtPackSent", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_OutOfProcess", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_EndOfClaim", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_ExitProcessCR", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_ExitProcessCOMP", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_ResendRejectedClaim", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_ClaimReassigned", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_Article75Applied", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_LiabilityDecisionTimeout", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S2_ExtendCounterOfferTimeout", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S2_ExtendDecisionTimeout", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S2_DecisionTimeout", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S2_SettlementPackAgreed", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_InterimPaymentRequestRejected", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_InterimPaymentDecisionTimeout", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_LiabilityChildClaim", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_AcceptanceOfPartialInterimPayment", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S2SPAdditionalDamagesRequest", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S2SPAdditionalDamagesTimeout", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S2SPAdditionalAllDamagesAgreed", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S2SPAdditionalDamagesAgreed", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@Portal_S2SPAdditionalDamagesNotAgreed", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@RepresentationOrder", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;
                cmd.Parameters.Add("@ReOpen", System.Data.SqlDbType.DateTime).Value = System.DBNull.Value;

                if (InterimPaymentDateRequested != default(DateTime))
                {
                    cmd.Parameters["@InterimPaymentDateRequested"].Value = InterimPaymentDateRequested;
                }

                if (InterimPaymentDateReceived != default(DateTime))
                {
                    cmd.Parameters["@InterimPaymentDateReceived"].Value = InterimPaymentDateReceived;
                }

                if (InterimPaymentDateAccepted != default(DateTime))
                {
                    cmd.Parameters["@InterimPaymentDateAccepted"].Value = InterimPaymentDateAccepted;
                }

                if (InterimPaymentDateRejected != default(DateTime))
                {
                    cmd.Parameters["@InterimPaymentDateRejected"].Value = InterimPaymentDateRejected;
                }
                if (Portal_ClaimAccepted != default(DateTime))
                {
                    cmd.Parameters["@Portal_ClaimAccepted"].Value = Portal_ClaimAccepted;
                }
                if (Portal_LiabilityRejected != default(DateTime))
                {
                    cmd.Parameters["@Portal_LiabilityRejected"].Value = Portal_LiabilityRejected;
                }
                if (Portal_LiabilityAdmitted != default(DateTime))
                {
                    cmd.Parameters["@Portal_LiabilityAdmitted"].Value = Portal_LiabilityAdmitted;
                }
                if (Portal_LiabilityAdmittedWithNeg != default(DateTime))
                {
                    cmd.Parameters["@Portal_LiabilityAdmittedWithNeg"].Value = Portal_LiabilityAdmittedWithNeg;
                }
                if (Portal_S1_Payment != default(DateTime))
                {
                    cmd.Parameters["@Portal_S1_Payment"].Value = Portal_S1_Payment;
                }
                if (Portal_S1_NoPayment != default(DateTime))
                {
                    cmd.Parameters["@Portal_S1_NoPayment"].Value = Portal_S1_NoPayment;
                }
                if (Portal_S1_Complete != default(DateTime))
                {
                    cmd.Parameters["@Portal_S1_Complete"].Value = Portal_S1_Complete;
                }
                if (Portal_S2_Start != default(DateTime))
                {
                    cmd.Parameters["@Portal_S2_Start"].Value = Portal_S2_Start;
                }
                if (Portal_FraudStated != default(DateTime))
                {
                    cmd.Parameters["@Portal_FraudStated"].Value = Portal_FraudStated;
                }
                if (Portal_ClaimRejected != default(DateTime))
                {
                    cmd.Parameters["@Portal_ClaimRejected"].Value = Portal_ClaimRejected;
                }
                if (Portal_InterimSettlementPackSent != default(DateTime))
                {
                    cmd.Parameters["@Portal_InterimSettlementPackSent"].Value = Portal_InterimSettlementPackSent;
                }
                if (Portal_InterimPaymentPaid != default(DateTime))
                {
                    cmd.Parameters["@Portal_InterimPaymentPaid"].Value = Portal_InterimPaymentPaid;
                }
                if (Portal_S2_1_Payment != default(DateTime))
                {
                    cmd.Parameters["@Portal_S2_1_Payment"].Value = Portal_S2_1_Payment;
                }
                if (Portal_S2_1_NoPayment != default(DateTime))
                {
                    cmd.Parameters["@Portal_S2_1_NoPayment"].Value = Portal_S2_1_NoPayment;
                }
                if (Portal_S2_1_Complete != default(DateTime))
                {
                    cmd.Parameters["@Portal_S2_1_Complete"].Value = Portal_S2_1_Complete;
                }
                if (Portal_S2_SettlementPackSent != default(DateTime))
                {
                    cmd.Parameters["@Portal_S2_SettlementPackSent"].Value = Portal_S2_SettlementPackSent;
                }
                if (Portal_S2_Repudiated != default(DateTime))
                {
                    cmd.Parameters["@Portal_S2_Repudiated"].Value = Portal_S2_Repudiated;
                }
                if (Portal_S2_Confirmed != default(DateTime))
                {
                    cmd.Parameters["@Portal_S2_Confirmed"].Value = Portal_S2_Confirmed;
                }
                if (Portal_S2_FirstCounterOfferReceived != default(DateTime))
                {
                    cmd.Parameters["@Portal_S2_FirstCounterOfferReceived"].Value = Portal_S2_FirstCounterOfferReceived;
                }
                if (Portal_S2_LastCounterOfferMade != default(DateTime))
                {
                    cmd.Parameters["@Portal_S2_LastCounterOfferMade"].Value = Portal_S2_LastCounterOfferMade;
                }
                if (Portal_S2_AcceptOffer != default(DateTime))
                {
                    cmd.Parameters["@Portal_S2_AcceptOffer"].Value = Portal_S2_AcceptOffer;
                }
                if (Portal_S2_RejectOffer != default(DateTime))
                {
                    cmd.Parameters["@Portal_S2_RejectOffer"].Value = Portal_S2_RejectOffer;
                }
                if (Portal_S3_CourtPackSent != default(DateTime))
                {
                    cmd.Parameters["@Portal_S3_CourtPackSent"].Value = Portal_S3_CourtPackSent;
                }
                if (Portal_OutOfProcess != default(DateTime))
                {
                    cmd.Parameters["@Portal_OutOfProcess"].Value = Portal_OutOfProcess;
                }
                if (Portal_EndOfClaim != default(DateTime))
                {
                    cmd.Parameters["@Portal_EndOfClaim"].Value = Portal_EndOfClaim;
                }
                if (Portal_ExitProcessCR != default(DateTime))
                {
                    cmd.Parameters["@Portal_ExitProcessCR"].Value = Portal_ExitProcessCR;
                }
                if (Portal_ExitProcessCOMP != default(DateTime))
                {
                    cmd.Parameters["@Portal_ExitProcessCOMP"].Value = Portal_ExitProcessCOMP;
                }
                if (Portal_ResendRejectedClaim != default(DateTime))
                {
                    cmd.Parameters["@Portal_ResendRejectedClaim"].Value = Portal_ResendRejectedClaim;
                }
                if (Portal_ClaimReassigned != default(DateTime))
                {
                    cmd.Parameters["@Portal_ClaimReassigned"].Value = Portal_ClaimReassigned;
                }
                if (Portal_Article75Applied != default(DateTime))
                {
                    cmd.Parameters["@Portal_Article75Applied"].Value = Portal_Article75Applied;
                }
                if (Portal_LiabilityDecisionTimeout != default(DateTime))
                {
                    cmd.Parameters["@Portal_LiabilityDecisionTimeout"].Value = Portal_LiabilityDecisionTimeout;
                }
                if (Portal_S2_ExtendCounterOfferTimeout != default(DateTime))
                {
                    cmd.Parameters["@Portal_S2_ExtendCounterOfferTimeout"].Value = Portal_S2_ExtendCounterOfferTimeout;
                }
                if (Portal_S2_ExtendDecisionTimeout != default(DateTime))
                {
                    cmd.Parameters["@Portal_S2_ExtendDecisionTimeout"].Value = Portal_S2_ExtendDecisionTimeout;
                }
                if (Portal_S2_DecisionTimeout != default(DateTime))
                {
                    cmd.Parameters["@Portal_S2_DecisionTimeout"].Value = Portal_S2_DecisionTimeout;
                }
                if (Portal_S2_SettlementPackAgreed != default(DateTime))
                {
                    cmd.Parameters["@Portal_S2_SettlementPackAgreed"].Value = Portal_S2_SettlementPackAgreed;
                }
                if (Portal_InterimPaymentRequestRejected != default(DateTime))
                {
                    cmd.Parameters["@Portal_InterimPaymentRequestRejected"].Value = Portal_InterimPaymentRequestRejected;
                }
                if (Portal_InterimPaymentDecisionTimeout != default(DateTime))
                {
                    cmd.Parameters["@Portal_InterimPaymentDecisionTimeout"].Value = Portal_InterimPaymentDecisionTimeout;
                }
                if (Portal_LiabilityChildClaim != default(DateTime))
                {
                    cmd.Parameters["@Portal_LiabilityChildClaim"].Value = Portal_LiabilityChildClaim;
                }
                if (Portal_AcceptanceOfPartialInterimPayment != default(DateTime))
                {
                    cmd.Parameters["@Portal_AcceptanceOfPartialInterimPayment"].Value = Portal_AcceptanceOfPartialInterimPayment;
                }
                if (Portal_S2SPAdditionalDamagesRequest != default(DateTime))
                {
                    cmd.Parameters["@Portal_S2SPAdditionalDamagesRequest"].Value = Portal_S2SPAdditionalDamagesRequest;
                }
                if (Portal_S2SPAdditionalDamagesTimeout != default(DateTime))
                {
                    cmd.Parameters["@Portal_S2SPAdditionalDamagesTimeout"].Value = Portal_S2SPAdditionalDamagesTimeout;
                }
                if (Portal_S2SPAdditionalAllDamagesAgreed != default(DateTime))
                {
                    cmd.Parameters["@Portal_S2SPAdditionalAllDamagesAgreed"].Value = Portal_S2SPAdditionalAllDamagesAgreed;
                }
                if (Portal_S2SPAdditionalDamagesAgreed != default(DateTime))
                {
                    cmd.Parameters["@Portal_S2SPAdditionalDamagesAgreed"].Value = Portal_S2SPAdditionalDamagesAgreed;
                }
                if (Portal_S2SPAdditionalDamagesNotAgreed != default(DateTime))
                {
                    cmd.Parameters["@Portal_S2SPAdditionalDamagesNotAgreed"].Value = Portal_S2SPAdditionalDamagesNotAgreed;
                }
                // The representation order date is sent with its time.
                if (RepresentationOrder != default(DateTime))
                {
                    cmd.Parameters["@RepresentationOrder"].Value = RepresentationOrder;
                }
                // ReOpen goes back to date-only, like the task dates.
                if (ReOpen.Date != default(DateTime))
                    cmd.Parameters["@ReOpen"].Value = ReOpen.Date;

                // The other four injury flags.
                cmd.Parameters.Add("@Injury_Respiratory", System.Data.SqlDbType.Bit).Value = Injury_Respiratory;
                cmd.Parameters.Add("@Injury_Deafness", System.Data.SqlDbType.Bit).Value = Injury_Deafness;
                cmd.Parameters.Add("@Injury_VibrationInjury", System.Data.SqlDbType.Bit).Value = Injury_VibrationInjury;
                cmd.Parameters.Add("@Injury_Dermatitis", System.Data.SqlDbType.Bit).Value = Injury_Dermatitis;

                cmd.Parameters.Add("@InternalInfo", System.Data.SqlDbType.NVarChar, -1).Value = InternalInfo;
                cmd.Parameters.Add("@PortalRetryCount", System.Data.SqlDbType.SmallInt).Value = PortalRetryCount;
                cmd.Parameters.Add("@CaseSource", System.Data.SqlDbType.NVarChar, 50).Value = CaseSource;          // added 23/08/2018
                cmd.Parameters.Add("@ASKCUEPIReference", System.Data.SqlDbType.NVarChar, 25).Value = ASKCUEPIReference;
                cmd.Parameters.Add("@MedCoCase", System.Data.SqlDbType.Bit).Value = MedCoCase;
                cmd.Parameters.Add("@MedCoCaseID", System.Data.SqlDbType.NVarChar, 20).Value = MedCoCaseID;

                // NVarChar(10) here but VarChar(10) in Add and AddWithCaseID.
                if (string.IsNullOrWhiteSpace(UFN))
                    cmd.Parameters.Add("@UFN", System.Data.SqlDbType.NVarChar, 10).Value = System.DBNull.Value;
                else
                    cmd.Parameters.Add("@UFN", System.Data.SqlDbType.NVarChar, 10).Value = UFN;

                cmd.Parameters.Add("@MAATID", System.Data.SqlDbType.NVarChar, 10).Value = MAATID;
                cmd.Parameters.Add("@DSCC", System.Data.SqlDbType.NVarChar, 32).Value = DSCC;
                cmd.Parameters.Add("@CustodyNumber", System.Data.SqlDbType.NVarChar, 30).Value = CustodyNumber;
                // Description and the crime-case fields are sent as they stand; of these, only UFN
                // above is mapped from blank to NULL.
                cmd.Parameters.Add("@Description", System.Data.SqlDbType.NVarChar, -1).Value = Description;
                cmd.Parameters.Add("@DutySolicitor", System.Data.SqlDbType.Bit).Value = DutySolicitor;
                cmd.Parameters.Add("@ForcesPersonel", System.Data.SqlDbType.Bit).Value = ForcesPersonel;  // added 20/02/2018
                cmd.Parameters.Add("@YouthCourt", System.Data.SqlDbType.Bit).Value = YouthCourt;
                // BillingStage is NVarChar here with no NULL mapping, while Add sends it as
                // VarChar and maps blanks to NULL.
                cmd.Parameters.Add("@BillingStage", System.Data.SqlDbType.NVarChar, 10).Value = BillingStage;
                cmd.Parameters.Add("@NoOfSuspectsOrDefendants", System.Data.SqlDbType.Int).Value = NoOfSuspectsOrDefendants;
                cmd.Parameters.Add("@BranchID", System.Data.SqlDbType.Int).Value = BranchID;
                cmd.Parameters.Add("@FixedFeeCase", System.Data.SqlDbType.Bit).Value = FixedFeeCase;
                cmd.Parameters.Add("@FixedFeeNet", System.Data.SqlDbType.Decimal).Value = FixedFeeNet;
                cmd.Parameters.Add("@FixedFeeVAT", System.Data.SqlDbType.Decimal).Value = FixedFeeVAT;
                cmd.Parameters.Add("@FixedFeeGross", System.Data.SqlDbType.Decimal).Value = FixedFeeGross;
                cmd.Parameters.Add("@ReferralSource", System.Data.SqlDbType.NChar, 1).Value = ReferralSource;
                cmd.Parameters.Add("@ReferralCMCName", System.Data.SqlDbType.NVarChar, 100).Value = ReferralCMCName;
                // Two parameters share this line; @ReferralSourceWebsite follows
                // @ReferralMOJCMCAuthNo.
                cmd.Parameters.Add("@ReferralMOJCMCAuthNo", System.Data.SqlDbType.NVarChar, 7).Value = ReferralMOJCMCAuthNo;                cmd.Parameters.Add("@ReferralSourceWebsite", System.Data.SqlDbType.NVarChar, 100).Value = ReferralSourceWebsite;
                cmd.Parameters.Add("@ReferralSourceSource", System.Data.SqlDbType.NVarChar, 100).Value = ReferralSourceSource;

                if (string.IsNullOrWhiteSpace(SecondaryID))
                    cmd.Parameters.Add("@SecondaryID", System.Data.SqlDbType.NVarChar, 50).Value = System.DBNull.Value;
                else
                    cmd.Parameters.Add("@SecondaryID", System.Data.SqlDbType.NVarChar, 50).Value = SecondaryID;

                if (string.IsNullOrWhiteSpace(OICReference))
                    cmd.Parameters.Add("@OICReference", System.Data.SqlDbType.NVarChar, 20).Value = System.DBNull.Value;
                else
                    cmd.Parameters.Add("@OICReference", System.Data.SqlDbType.NVarChar, 20).Value = OICReference;

                cmd.Parameters.Add("@WhiplashExcepSevere", System.Data.SqlDbType.Bit).Value = WhiplashExcepSevere;
                cmd.Parameters.Add("@WhiplashExcepSevereReason", System.Data.SqlDbType.NVarChar, 500).Value = WhiplashExcepSevereReason;
                cmd.Parameters.Add("@ClientCircExcep", System.Data.SqlDbType.Bit).Value = ClientCircExcep;
                cmd.Parameters.Add("@ClientCircExcepReason", System.Data.SqlDbType.NVarChar, 500).Value = ClientCircExcepReason;
                cmd.Parameters.Add("@MedicalAttentionGP", System.Data.SqlDbType.Bit).Value = MedicalAttentionGP;

                if (string.IsNullOrWhiteSpace(MedicalAttentionOther))
                    cmd.Parameters.Add("@MedicalAttentionOther", System.Data.SqlDbType.VarChar, 100).Value = System.DBNull.Value;
                else
                    cmd.Parameters.Add("@MedicalAttentionOther", System.Data.SqlDbType.NVarChar       , 100).Value = MedicalAttentionOther;

                if (string.IsNullOrWhiteSpace(CasePassword))
                    cmd.Parameters.Add("@CasePassword", System.Data.SqlDbType.NVarChar, 128).Value = System.DBNull.Value;
                else
                    cmd.Parameters.Add("@CasePassword", System.Data.SqlDbType.NVarChar, 128).Value = CasePassword;

                if (string.IsNullOrWhiteSpace(CaseTagsCopy))
                    cmd.Parameters.Add("@CaseTagsCopy", System.Data.SqlDbType.NVarChar, 250).Value = System.DBNull.Value;
                else
                    cmd.Parameters.Add("@CaseTagsCopy", System.Data.SqlDbType.NVarChar, 250).Value = CaseTagsCopy;

                cmd.Parameters.Add("@StopLimitationRemiders", System.Data.SqlDbType.Bit).Value = StopLimitationRemiders;

                // Mapped from blank to NULL as in AddWithCaseID; Add does not send this field.
                if (string.IsNullOrWhiteSpace(FeeCategoryCode))
                    cmd.Parameters.Add("@FeeCategoryCode", System.Data.SqlDbType.NVarChar, 10).Value = System.DBNull.Value;
                else
                    cmd.Parameters.Add("@FeeCategoryCode", System.Data.SqlDbType.NVarChar, 10).Value = FeeCategoryCode;

                // The connection is opened only after all parameters are built, so a failure while
                // building them opens no connection.
                cn.Open();
                // ARITHABORT is set on this connection just before the update, as in Add.
                SqlCommand arith = new SqlCommand("Set ARITHABORT On", cn);
                arith.ExecuteNonQuery();


                // The return value is the rows-affected count reported by the procedure, and it is
                // returned to the caller as given.
                retVal = cmd.ExecuteNonQuery();

                // Add/Update Case Alternative Company
                if (this.AltCompanyID != null)
                {
                    // The follow-up writes run inside the try block while this connection is still
                    // open, each on a second connection of its own. A failure in any of them
                    // throws after the main update has already completed.
                    AddAltCompany(pConn, ID, this.AltCompanyID, this.AltCompanyRef, this.AltCompanyContactID);
                }

                // Add/Update Case Rehab
                if (this.RehabID != null | this.RehabRecommended != '\0' | this.RehabRecommendedDetails != null | this.RehabNeeds != '\0' | this.RehabNeedsDetails != null)
                {
                    AddRehab(pConn, ID, this.RehabID, this.RehabRef, this.RehabContactID, RehabRecommended, RehabRecommendedDetails, RehabNeeds, RehabNeedsDetails);
                }

                // Save Defendants
                if (this.Defendants != null)
                    foreach (DefendantInfo defendant in Defendants)
                    {
                        // Deleted defendants and defendants without an ID are skipped. Removing a
                        // defendant is done through DeleteCaseDefendant.
                        if (!defendant.DefendantDeleted && !string.IsNullOrEmpty(defendant.DefendantID))
                        {
                            UpdateCaseDefendant(pConn, defendant);
                        }
                    }

                // Save Case Tags
                if (this.CaseTags != null)
                    foreach (CaseTag ct in this.CaseTags)
                    {
                        // Tags follow the same rules as in Add, with pUser.ID as the saving user.
                        if (ct.Deleted)
                            ct.Delete(pConn);
                        else if (ct.Updated)
                            ct.AddUpdate(pConn, ID, pUser.ID);
                    }

                // Add the Limitation Date to the Task List - if needs be
                AddUpdateLimitationTask(pConn, pUser, Limitation);
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                // Close the DB
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            return retVal;
        }
        #endregion

        #region AddUpdateLimitationTask
        /// <summary>
        /// Add or Update the Task List entry with the Limitation - when Case is updated
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pUser">User Object</param>
        /// <param name="pDueDate">Due Date of the Task</param>
        private void AddUpdateLimitationTask(string pConn, User pUser, DateTime pDueDate)
        {
            // Nothing to do for closed cases, cases without a Limitation date or with reminders stopped
            if (Status == "CLOSED" || Limitation == default(DateTime) || StopLimitationRemiders)
                return;

            // The early return tests the Limitation property, while the task text and due date use
            // pDueDate; Update passes Limitation for both. This flag becomes true only when an
            // existing task of type 'L' is rewritten, and otherwise a new task is added at the
            // end.
            bool blnUpdated = false;
            // This empty list is replaced by the query result straight away.
            List<Task> limitList = new List<Task>();

            // Fetches only type 'L' tasks for this case.
            limitList = Utilities.GetTasks(pConn, ID, null, 'L', true);

            // First Update Any Existing Limitation Tasks
            if (limitList.Count > 0)
            {
                // False until the first task in the list has been handled.
                bool blnProcessedfirst = false;
                // The first task returned is the one kept and updated; every later one is deleted,
                // so at most one limitation task remains. Which one is first depends on the order
                // the query returns.
                foreach (Task t in limitList)
                {
                    // Every task after the first is deleted, whatever its type.
                    if (blnProcessedfirst)
                    {
                        // Second or more Limitation Task
                        t.DeleteTask(pConn, pUser.ID);
                    }
                    else
                    {
                        // First Limitation Task: Just Update
                        if (t.Type == 'L')
                        {
                            // A new Task object is filled and saved under t's ID, so no other
                            // field of t is carried over.
                            Task newTask = new Task();

                            newTask.ID = t.ID;
                            newTask.Status = 'N';
                            newTask.Type = 'L';
                            newTask.UserID = FeeEarnerID;
                            // The date uses the current culture's short format. Example: a due
                            // date of today, stored at 00:00, is already earlier than
                            // DateTime.Now, so the task reads "Expired!" on its own day.
                            newTask.TaskDetails = "Limitation Date (" + pDueDate.ToShortDateString() + ") ";
                            // The text says "Expired!" when the due date is already past at save
                            // time, otherwise "Approaching!". It is not refreshed later unless the
                            // case is saved again.
                            if (pDueDate < DateTime.Now)
                                newTask.TaskDetails += "Expired!";
                            else
                                newTask.TaskDetails += "Approaching!";
                            // TeamID 0 and high priority are set the same way on both paths, so
                            // updated and new tasks look alike.
                            newTask.TeamID = 0;
                            newTask.CaseID = ID;
                            newTask.Priority = 'H';
                            newTask.DueDate = pDueDate;
                            newTask.AutoReminder = true;

                            // Saved with the acting user's ID, while the task is assigned to the
                            // case's fee earner.
                            newTask.UpdateTask(pConn, pUser.ID);

                            blnUpdated = true;
                        }
                        // Set even when the first task's type was not 'L', so all later tasks are
                        // still deleted and a new one is then added.
                        blnProcessedfirst = true;
                    }
                }
            }

            // A task is created when there was none, or when the first one found was not of the
            // expected type.
            if (!blnUpdated)
            {
                // No Limitation Task to Update So Create One Here
                Task newTask = new Task();

                // Built with the same fields as the update path, plus ExpireOnOpen.
                newTask.Status = 'N';
                newTask.Type = 'L';
                newTask.TeamID = 0;
                newTask.UserID = FeeEarnerID;
                newTask.TaskDetails = "Limitation Date (" + pDueDate.ToShortDateString() + ") ";
                if (pDueDate < DateTime.Now)
                    newTask.TaskDetails += "Expired!";
                else
                    newTask.TaskDetails += "Approaching!";
                newTask.CaseID = ID;
                newTask.Priority = 'H';
                newTask.DueDate = pDueDate;
                newTask.AutoReminder = true;
                // New tasks are created with ExpireOnOpen off, so opening the case does not
                // complete them.
                newTask.ExpireOnOpen = false;

                // AddTask records the acting user's ID; the assignee is FeeEarnerID.
                newTask.AddTask(pConn, pUser.ID);
            }
        }
        #endregion

        #region AddPortalLimitTask
        /// <summary>
        /// Add or Update the Task List entry with the RAPID Portal Limit - when Case is updated
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pUser">User Object</param>
        /// <param name="pDueDate">Due Date of the Task</param>
        /// <param name="pCaseFE">The FE of the Case</param>
        public void AddPortalLimitTask(string pConn, User pUser, DateTime pDueDate, string pCaseFE)
        {
            // Becomes true only when an existing type 'X' task is rewritten.
            bool blnUpdated = false;
            List<Task> limitList = new List<Task>();

            // Same keep-first, delete-the-rest pattern as the limitation task, with type 'X'. The
            // assignee comes from pCaseFE and not from this object.
            limitList = Utilities.GetTasks(pConn, ID, null, 'X', true);

            // First Update Any Existing Portal Limitation Tasks
            if (limitList.Count > 0)
            {
                bool blnProcessedfirst = false;
                foreach (Task t in limitList)
                {
                    // Tasks after the first are deleted.
                    if (blnProcessedfirst)
                    {
                        // Second or more Portal Limitation Task
                        t.DeleteTask(pConn, pUser.ID);
                    }
                    else
                    {
                        // First Portal Limitation Task: Just Update
                        if (t.Type == 'X')
                        {
                            // As with the limitation task, only t.ID carries over into the
                            // rewritten task.
                            Task newTask = new Task();

                            newTask.ID = t.ID;
                            newTask.Status = 'N';
                            newTask.Type = 'X';
                            // Assigned to pCaseFE rather than this object's FeeEarnerID.
                            newTask.UserID = pCaseFE;
                            newTask.TeamID = 0;
                            newTask.CaseID = ID;
                            // This text always says "Approaching", even for a date that has
                            // passed.
                            newTask.TaskDetails = "Claims Portal Date Limit (" + pDueDate.ToShortDateString() + ") " + "Approaching";
                            // High priority, like the limitation task.
                            newTask.Priority = 'H';
                            newTask.DueDate = pDueDate;
                            newTask.AutoReminder = true;

                            newTask.UpdateTask(pConn, pUser.ID);

                            blnUpdated = true;
                        }
                        blnProcessedfirst = true;
                    }
                }
            }

            // There is no status or date check here, so a closed case or a default due date still
            // gets a task.
            if (!blnUpdated)
            {
                // No Portal Limitation Task to Update So Create One Here
                Task newTask = new Task();

                newTask.Status = 'N';
                newTask.Type = 'X';
                newTask.TeamID = 0;
                newTask.UserID = pCaseFE;
                newTask.CaseID = ID;
                newTask.TaskDetails = "Claims Portal Date Limit (" + pDueDate.ToShortDateString() + ") " + "Approaching";
                newTask.Priority = 'H';
                newTask.DueDate = pDueDate;
                newTask.AutoReminder = true;
                newTask.ExpireOnOpen = false;

                newTask.AddTask(pConn, pUser.ID);
            }
        }
        #endregion

        #region AddReviewTask
        /// <summary>
        /// Add or Update the Task List entry with the Review - when Case is updated
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pUser">User Object</param>
        /// <param name="pDueDate">Due Date of the Task</param>
        /// <param name="pReviewType">Review Type. 'R' = Fee Earner Review, 'V' = Supervisor Review</param>
        /// <param name="pReviewTaskText">The Text for the Review Task</param>
        /// <param name="pReviewUserID">The UserID of the Reviewer</param>
        public void AddReviewTask(string pConn, User pUser, DateTime pDueDate, char pReviewType, string pReviewTaskText, string pReviewUserID)
        {
            // Becomes true only when an existing task of pReviewType is rewritten.
            bool blnUpdated = false;
            List<Task> limitList = new List<Task>();

            // The review type is also the task type, so fee earner and supervisor reviews are kept
            // as separate single tasks.
            limitList = Utilities.GetTasks(pConn, ID, null, pReviewType, true);

            // First Update Any Existing Review Tasks
           if (limitList.Count > 0)
            {
                bool blnProcessedfirst = false;
                foreach (Task t in limitList)
                {
                    if (blnProcessedfirst)
                    {
                        // Second or more Review Tasks
                        t.DeleteTask(pConn, pUser.ID);
                    }
                    else
                    {
                        // First Review Task: Just Update
                        if (t.Type == pReviewType)
                        {
                            // Only the ID of the existing task is carried into the rewritten one.
                            Task newTask = new Task();

                            newTask.ID = t.ID;
                            newTask.Status = 'N';
                            newTask.Type = pReviewType;
                            // Assigned to the reviewer passed in, not to the case's fee earner.
                            newTask.UserID = pReviewUserID;
                            newTask.TeamID = 0;
                            newTask.CaseID = ID;
                            // The caller supplies the task text.
                            newTask.TaskDetails = pReviewTaskText;
                            // Review tasks are low priority, unlike limitation and portal tasks.
                            newTask.Priority = 'L';
                            newTask.DueDate = pDueDate;
                            newTask.AutoReminder = true;
                            // The deleted flags are cleared, so updating an existing review task
                            // also brings it back if it had been soft-deleted.
                            newTask.Deleted = false;
                            newTask.DeletedTime = default(DateTime);
                            newTask.DeletedUserID = null;

                            newTask.UpdateTask(pConn, pUser.ID);

                            blnUpdated = true;
                        }
                        blnProcessedfirst = true;
                    }
                }
            }

            // Created when no task exists, or when the first task returned had a different type.
            if (!blnUpdated)
            {
                // No Review Task to Update So Create One Here
                Task newTask = new Task();

                newTask.Status = 'N';
                newTask.Type = pReviewType;
                newTask.TeamID = 0;
                newTask.UserID = pReviewUserID;
                newTask.CaseID = ID;
                newTask.TaskDetails = pReviewTaskText;
                newTask.Priority = 'L';
                newTask.DueDate = pDueDate;
                newTask.AutoReminder = true;
                newTask.ExpireOnOpen = false;

                newTask.AddTask(pConn, pUser.ID);
            }
        }
        #endregion

        #region TryLock
        /// <summary>
        /// Try to lock a Case for editing
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pUserID">UserID</param>
        /// <param name="pAuthorisedCaseTypes">The Authorised Case Types List</param>
        /// <param name="pCaseAccessType">Reference returning the AccessType for the User WRT the Case Type</param>
        /// <returns>Errorcode</returns>
        public int TryLock(string pConn, string pUserID, List<CodeList> pAuthorisedCaseTypes, ref string pCaseAccessType)
        {
            // Stays -1 only when the call throws, and that path rethrows; otherwise it holds the
            // procedure's result or -8.
            int retVal = -1;

            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            cmd.CommandText = "uspLockCase";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;
            // No size is given, so the parameter size is inferred from the value.
            cmd.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar).Value = pUserID;

            // Outputs: the current lock holder, the case type, the fee earner and supervisor, and
            // a status code.
            SqlParameter returnData = cmd.Parameters.Add("@LockUser", System.Data.SqlDbType.NVarChar, 50);
            returnData.Direction = ParameterDirection.Output;

            SqlParameter returnData2 = cmd.Parameters.Add("@CaseType", System.Data.SqlDbType.Char, 1);
            returnData2.Direction = ParameterDirection.Output;

            SqlParameter returnData4 = cmd.Parameters.Add("@FeeEarner", System.Data.SqlDbType.NVarChar, 50);
            returnData4.Direction = ParameterDirection.Output;

            SqlParameter returnData5 = cmd.Parameters.Add("@Supervisor", System.Data.SqlDbType.NVarChar, 50);
            returnData5.Direction = ParameterDirection.Output;

            // @ReturnValue is an ordinary output parameter, not the procedure's RETURN value.
            SqlParameter returnData3 = cmd.Parameters.Add("@ReturnValue", System.Data.SqlDbType.Int);
            returnData3.Direction = ParameterDirection.Output;

            try
            {
                cn.Open();

                cmd.ExecuteNonQuery();

                // These output values overwrite CaseType, FeeEarnerID and SupervisorID on this
                // object before the authorisation check, which compares against the CaseType just
                // returned.
                LockUser = Convert.ToString(cmd.Parameters["@LockUser"].Value);
                CaseType = Convert.ToString(cmd.Parameters["@CaseType"].Value);
                FeeEarnerID = Convert.ToString(cmd.Parameters["@FeeEarner"].Value);
                SupervisorID = Convert.ToString(cmd.Parameters["@Supervisor"].Value);
                retVal = Convert.ToInt32(cmd.Parameters["@ReturnValue"].Value);

                // A negative return from the procedure is passed straight back and the case types
                // are not checked. On 0 or above, the locked case's type must be in the authorised
                // list with Tag1 "F" or "R".
                if (retVal >= 0)
                {
                    // An exact, case-sensitive match on Code; a null list throws.
                    CodeList ctList = pAuthorisedCaseTypes.Find(ct => ct.Code == CaseType);

                    // Example: CaseType "P" with an entry having Code "P" and Tag1 "R" gives
                    // access "R", unlocks, and returns the procedure's value. Tag1 "X", or no
                    // entry, unlocks and gives -8.
                    if (ctList != null && ctList.Code == CaseType && (ctList.Tag1 == "F" | ctList.Tag1 == "R"))
                    {
                        // "F" keeps the lock and grants full access. "R" reports read-only access
                        // and releases the lock straight away, so a read-only viewer never blocks
                        // another user.
                        pCaseAccessType = ctList.Tag1;

                        // Read-only access: release the lock again
                        if (pCaseAccessType == "R")
                        {
                            UnLock(pConn);
                        }
                    }
                    else
                    {
                        // A case type that is not authorised is unlocked again before returning
                        // -8, so a refused user holds no lock. pCaseAccessType is left unchanged
                        // in this branch.
                        UnLock(pConn);
                        retVal = -8;    // Custom error code incidating the Case Type is not Authorised
                    }
                }
            }
            catch (Exception)
            {
                retVal = -1;
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cn = null;
                cmd = null;
            }

            return retVal;
        }
        #endregion

        #region UnLock
        /// <summary>
        /// UnLock a Case
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <returns>Errorcode</returns>
        public int UnLock(string pConn)
        {
            int retVal = -1;

            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            cmd.CommandText = "uspUnlockCase";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            // Releases the lock on this object's case; the user is not checked here.
            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;

            try
            {
                cn.Open();
                // ExecuteNonQuery reports rows affected, or -1 when the procedure suppresses
                // counts, so -1 here does not by itself mean failure.
                retVal = cmd.ExecuteNonQuery();
            }
            catch (Exception)
            {
                retVal = -1;
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            return retVal;
        }
        #endregion

        #region AppendCaseNotes
        /// <summary>
        /// Append a Note to the Notes on the Case Record
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pNewNote">The New Note added to the Case</param>
        public void AppendCaseNotes(string pConn, string pNewNote)
        {
            // The append happens in the procedure; the Notes property on this object is not
            // changed.
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;
            // The new note is limited to 1024 characters by the parameter size.
            cmd.Parameters.Add("@NewNote", System.Data.SqlDbType.NVarChar, 1024).Value = pNewNote;

            cmd.CommandText = "uspAppendCaseNotes";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();
                int retVal = 0;
                retVal = cmd.ExecuteNonQuery();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }
        }
        #endregion

        #region CloseCase
        /// <summary>
        /// Close a Case
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pUser">User Object</param>
        /// <param name="pClosedReasonDescription">The Reason for Closure Description</param>
        /// <param name="pClosedComments">Comments for the Closure of the Case</param>
        /// <returns>Errorcode</returns>
        public int CloseCase(string pConn, User pUser, string pClosedReasonDescription, string pClosedComments)
        {
            // Receives the @Identity output; the method returns ID, not this value.
            int retVal = -1;

            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            cmd.CommandText = "uspCloseCase";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;
            // The command is new, so clearing its parameters has no effect here.
            cmd.Parameters.Clear();

            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;
            cmd.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = pUser.ID;
            // ClosedReason comes from this object, so it must be set before the call; it goes in
            // as Char(1).
            cmd.Parameters.Add("@ClosedReason", System.Data.SqlDbType.Char, 1).Value = ClosedReason;
            cmd.Parameters.Add("@ClosedReasonDescription", System.Data.SqlDbType.NVarChar, 100).Value = pClosedReasonDescription;
            // Comments are capped at 250 characters by the parameter size.
            cmd.Parameters.Add("@ClosedComments", System.Data.SqlDbType.NVarChar, 250).Value = pClosedComments;

            SqlParameter returnData = cmd.Parameters.Add("@Identity", System.Data.SqlDbType.Int);
            returnData.Direction = ParameterDirection.Output;

            try
            {
                cn.Open();

                // ARITHABORT is set inside the try block on the freshly opened connection, just
                // before the close procedure.
                SqlCommand arith = new SqlCommand("Set ARITHABORT On", cn);
                arith.ExecuteNonQuery();

                cmd.ExecuteNonQuery();

                // Both branches take the same value. Only a value other than -1 is stored as
                // CloseRef, so a -1 result leaves the previous CloseRef in place.
                if (Convert.ToInt32(cmd.Parameters["@Identity"].Value) == (-1))
                {
                    retVal = Convert.ToInt32(cmd.Parameters["@Identity"].Value);
                }
                else
                {
                    retVal = Convert.ToInt32(cmd.Parameters["@Identity"].Value);
                    CloseRef = retVal;
                }
            }
            catch (Exception)
            {
                // On failure the closure fields are cleared on the object before rethrowing, so a
                // failed close does not leave a half-closed state in memory.
                retVal = 0;
                CloseRef = 0;
                ClosedReason = null;

                throw;
            }
            finally
            {
                // After the finally block, Close is set to the current time and ID is returned.
                // Status is not changed and the folder is not moved here. The folder methods
                // therefore still pick the open share until Status becomes "CLOSED".
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            // Update the Case Object
            Close = DateTime.Now;

            // Return the CaseID to indicate Success!
            return ID;
        }
        #endregion

        #region ChangeFESupervisor
        /// <summary>
        /// Change the Fee Earner and/or Supervisor on a Case
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pUser">User Object</param>
        /// <param name="pBranchID">BranchID associated with User</param>
        /// <param name="pMinutesPerUnit">Minutes Per Billing Unit</param>
        /// <param name="pOldFeeFeeEarnerID">Old Fee Earner FeeEarnerID</param>
        /// <param name="pOldSupervisorID">Old Fee Earner SupervisorID</param>
        /// <param name="pNewFeeFeeEarnerID">New Fee Earner FeeEarnerID</param>
        /// <param name="pNewSupervisorID">New Fee Earner SupervisorID</param>
        public void ChangeFESupervisor(string pConn, User pUser, int pBranchID, int pMinutesPerUnit, string pOldFeeFeeEarnerID, string pOldSupervisorID, string pNewFeeFeeEarnerID, string pNewSupervisorID)
        {
            // A single procedure call; this object's FeeEarnerID and SupervisorID are not updated
            // by it.
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            cmd.CommandText = "uspChangeCaseFESupervisor";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;
            cmd.Parameters.Clear();

            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;
            // Old and new IDs are both sent, so the procedure receives both sides of the change.
            cmd.Parameters.Add("@OldFeeEarnerID", System.Data.SqlDbType.NVarChar, 50).Value = pOldFeeFeeEarnerID;
            cmd.Parameters.Add("@OldSupervisorID", System.Data.SqlDbType.NVarChar, 50).Value = pOldSupervisorID;
            cmd.Parameters.Add("@NewFeeEarnerID", System.Data.SqlDbType.NVarChar, 50).Value = pNewFeeFeeEarnerID;
            cmd.Parameters.Add("@NewSupervisorID", System.Data.SqlDbType.NVarChar, 50).Value = pNewSupervisorID;
            cmd.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = pUser.ID;

            try
            {
                cn.Open();

                cmd.ExecuteNonQuery();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }
        }
        #endregion

        #region ReOpenCase
        /// <summary>
        /// Reopen a Closed Case
        /// </summary>
        /// <param name="pMoveFolders">Do not Move the File Folders if NOT</param>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pUser">User Object</param>
        /// <param name="pNewStatus">New Case Status</param>
        /// <param name="pBranchID">BranchID associated with User</param>
        /// <param name="pMinutesPerUnit">Minutes Per Billing Unit</param>
        /// <param name="pCMSPathOpen">Path for Open Cases</param>
        /// <param name="pCMSPathClosed">Path for Closed Cases</param>
        /// <returns>0</returns>
        public int ReOpenCase(string pConn, User pUser, string pNewStatus, int pBranchID, int pMinutesPerUnit, string pCMSPathOpen, string pCMSPathClosed, bool pMoveFolders)
        {
            // Create a Re-Open Charge in the Billing Table
            Billing bl = new Billing();

            // The re-open is logged as a zero-unit, zero-cost entry of type 'A', so it records the
            // event in billing history without charging. This holds for fixed-fee cases too.
            bl.ID = 0;
            // Start and end are both the current time, giving a zero-length entry.
            bl.StartTime = DateTime.Now;
            bl.EndTime = DateTime.Now;
            bl.CaseID = ID;
            // The acting user is recorded as fee earner on the entry.
            bl.FeeEarnerID = pUser.ID;
            // Example: new status "Open" and CloseRef 12 give "Case Re-Opened - New Status Open
            // was CloseRef: 12".
            bl.Narrative = ("Case Re-Opened - New Status " + pNewStatus + " was CloseRef: " + CloseRef.ToString());
            bl.NoOfUnits = 0;               // Even if Fixed Fee Case
            bl.Quantity = 0;
            bl.UnitCost = 0;
            bl.BranchID = pBranchID;
            // 'A'.ToString() gives the one-character string "A".
            bl.TypeofEntry = 'A'.ToString();
            bl.ActiveTimeSeconds = 0;
            // Status is still the pre-reopen value here, so the entry records the status the case
            // had when it was closed.
            bl.CaseStatusAtTime = Status;   // Closed
            bl.FixedFeeEntry = this.FixedFeeCase;
            bl.NonChargeable = false;
            bl.UnitType = "U";

            // Saved first, before the archived billing and task rows are restored.
            bl.AddUpdate(pConn, pUser.ID, null, 0, 0, pMinutesPerUnit, null, null, null, false);
            bl = null;

            // Restore the Billing and Tasks History, i.e. Move 'Closed' Entries to the Main tables
            RestoreBillingArchive(pConn);
            // The task archive restore follows the billing restore.
            RestoreTaskListArchive(pConn);

            // With pMoveFolders false, the folder stays on the closed share, and CreateDirectory
            // can still find it there during the four days after ReOpen. Status on this object is
            // not set to pNewStatus here.
            if (pMoveFolders)
            {
                // Move the Case Folder to the OPEN Folders
                MoveCaseFolderToOpen(pCMSPathOpen, pCMSPathClosed);
            }

            // ReOpen is set after the move, and it starts CreateDirectory's four-day window in
            // which either share is accepted.
            ReOpen = DateTime.Now;

            // Always 0; any failure surfaces as an exception.
            return 0;
        }
        #endregion

        #region Read
        /// <summary>
        /// Read a Case from the DB
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pUserID">UserID</param>
        /// <param name="pCompleteExpireTasksOnOpen">Mark as Complete or Expiry any Expire On Open Tasks on Open Case are</param>
        /// <param name="pRapidProcessVersion">RAPID Process Version</param>
        /// <param name="pRapidProcessVersion_ELPL">ELPL Rapid Process Version</param>
        /// <param name="pCustomCaseFolders">Custom Case Folder List</param>
        /// <param name="pCMSPathOpen">eDocs path for 'Open' cases</param>
        /// <param name="pCMSPathClosed">eDocs path for 'Closed' cases</param>
        /// <param name="pContinueWithoutFolders">Continue Creating Directory if missing</param>
        /// <param name="pAppVersion">Application Version</param>
        /// <param name="pDeviceName">User Device Name</param>
        /// <param name="pIPAddress">User Device IP Address</param>
        public void Read(string pConn, string pUserID, string pCMSPathOpen, string pCMSPathClosed, bool pCompleteExpireTasksOnOpen, decimal pRapidProcessVersion, decimal pRapidProcessVersion_ELPL, List<string> pCustomCaseFolders, bool pContinueWithoutFolders, string pAppVersion, string pDeviceName, string pIPAddress)
        {
            // The pack markers are reset before reading: 0 means no interim pack, and -1 means no
            // index chosen.
            LatestInterimPackID = 0;
            LatestInterimPackIndex = -1;

            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;
            // Passed through to uspRetrieveCase, which decides what happens to expire-on-open
            // tasks.
            cmd.Parameters.Add("@CompleteExpireTasksOnOpen", System.Data.SqlDbType.Bit).Value = pCompleteExpireTasksOnOpen;

            // A null or empty user is sent as NULL rather than an empty string.
            if (string.IsNullOrEmpty(pUserID))
                cmd.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = pUserID;

            // App version, device name and address go with the read, the same three values that
            // RecordCaseAccess sends.
            cmd.Parameters.Add("@AppVersion", System.Data.SqlDbType.VarChar, 10).Value = pAppVersion;
            cmd.Parameters.Add("@DeviceName", System.Data.SqlDbType.VarChar, 250).Value = pDeviceName;
            cmd.Parameters.Add("@IPAddress", System.Data.SqlDbType.VarChar, 50).Value = pIPAddress;

            cmd.CommandText = "uspRetrieveCase";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();

                // Result sets come in a fixed order: main row, defendants, hospitals, interim
                // packs, linked case count, charging rate count and tags.
                SqlDataReader returnData = cmd.ExecuteReader();

                // If several main rows come back, later ones overwrite earlier values. With none,
                // the properties keep what they held and no folder is resolved.
                while (returnData.Read())
                {
                    if (!returnData.IsDBNull(0))
                    {
                        ID = returnData.GetInt32(0);
                    }

                    if (!returnData.IsDBNull(1))
                    {
                        CaseType = returnData.GetString(1);
                    }

                    if (!returnData.IsDBNull(2))
                    {
                        CaseSubType = returnData.GetString(2);
                    }

                    if (!returnData.IsDBNull(3))
                    {
                        Status = returnData.GetString(3);
                    }

                    if (!returnData.IsDBNull(4))
                    {
                        // Convert.ToChar on a string needs exactly one character; an empty or
                        // longer value throws.
                        IMA = System.Convert.ToChar(returnData.GetString(4));
                    }

                    if (!returnData.IsDBNull(5))
                    {
                        LOEDetails = returnData.GetString(5);
                    }

                    if (!returnData.IsDBNull(6))
                    {
                        // GetFloat needs a SQL real column; it does not convert other numeric
                        // types.
                        ClaimValue = returnData.GetFloat(6);
                    }

                    if (!returnData.IsDBNull(7))
                    {
                        DamagesRecovered = returnData.GetFloat(7);
                    }

                    if (!returnData.IsDBNull(8))
                    {
                        CostsRecovered = returnData.GetFloat(8);
                    }

                    if (!returnData.IsDBNull(9))
                    {
                        Notes = returnData.GetString(9);
                    }

                    if (!returnData.IsDBNull(10))
                    {
                        InjuryDetails = returnData.GetString(10);
                    }

                    if (!returnData.IsDBNull(11))
                    {
                        // The user currently holding the lock, as stored.
                        LockUser = returnData.GetString(11);
                    }

                    if (!returnData.IsDBNull(12))
                    {
                        CloseRef = returnData.GetInt32(12);
                    }

                    if (!returnData.IsDBNull(13))
                    {
                        LastUpdatedTime = returnData.GetDateTime(13);
                    }

                    if (!returnData.IsDBNull(14))
                    {
                        LastUpdatedUser = returnData.GetString(14);
                    }

                    // Column 15 is not read. The column positions below are fixed, so the
                    // procedure's column order must not change.
                    if (!returnData.IsDBNull(16))
                    {
                        // Dates are copied with their time; a NULL column leaves the property
                        // unchanged.
                        Open = returnData.GetDateTime(16);
                    }

                    if (!returnData.IsDBNull(17))
                    {
                        Incident = returnData.GetDateTime(17);
                    }

                    if (!returnData.IsDBNull(18))
                    {
                        Limitation = returnData.GetDateTime(18);
                    }

                    if (!returnData.IsDBNull(19))
                    {
                        FEReview = returnData.GetDateTime(19);
                    }

                    if (!returnData.IsDBNull(20))
                    {
                        SupervisorReview = returnData.GetDateTime(20);
                    }

                    if (!returnData.IsDBNull(21))
                    {
                        ConflictChkDate = returnData.GetDateTime(21);
                    }

                    if (!returnData.IsDBNull(22))
                    {
                        CCLSent = returnData.GetDateTime(22);
                    }

                    if (!returnData.IsDBNull(23))
                    {
                        CCLRecd = returnData.GetDateTime(23);
                    }

                    if (!returnData.IsDBNull(24))
                    {
                        LOCSent = returnData.GetDateTime(24);
                    }

                    if (!returnData.IsDBNull(25))
                    {
                        LOCAck = returnData.GetDateTime(25);
                    }

                    if (!returnData.IsDBNull(26))
                    {
                        LiabilityAdmit = returnData.GetDateTime(26);
                    }

                    if (!returnData.IsDBNull(27))
                    {
                        PARReq = returnData.GetDateTime(27);
                    }

                    if (!returnData.IsDBNull(28))
                    {
                        PARRecd = returnData.GetDateTime(28);
                    }

                    if (!returnData.IsDBNull(29))
                    {
                        DVLAReq = returnData.GetDateTime(29);
                    }

                    if (!returnData.IsDBNull(30))
                    {
                        DVLARecd = returnData.GetDateTime(30);
                    }

                    if (!returnData.IsDBNull(31))
                    {
                        MedExpReq = returnData.GetDateTime(31);
                    }

                    if (!returnData.IsDBNull(32))
                    {
                        MedExpProposed = returnData.GetDateTime(32);
                    }

                    if (!returnData.IsDBNull(33))
                    {
                        MedExpAgreed = returnData.GetDateTime(33);
                    }

                    if (!returnData.IsDBNull(34))
                    {
                        GPNotesReq = returnData.GetDateTime(34);
                    }

                    if (!returnData.IsDBNull(35))
                    {
                        GPNotesRecd = returnData.GetDateTime(35);
                    }

                    if (!returnData.IsDBNull(36))
                    {
                        HospNotesReq = returnData.GetDateTime(36);
                    }

                    if (!returnData.IsDBNull(37))
                    {
                        HospNotesRecd = returnData.GetDateTime(37);
                    }

                    if (!returnData.IsDBNull(38))
                    {
                        MedRepInst = returnData.GetDateTime(38);
                    }

                    if (!returnData.IsDBNull(39))
                    {
                        MedRepRecd = returnData.GetDateTime(39);
                    }

                    if (!returnData.IsDBNull(40))
                    {
                        MedRepSub = returnData.GetDateTime(40);
                    }

                    if (!returnData.IsDBNull(41))
                    {
                        SpecialsReq = returnData.GetDateTime(41);
                    }

                    if (!returnData.IsDBNull(42))
                    {
                        SpecialsRecd = returnData.GetDateTime(42);
                    }

                    if (!returnData.IsDBNull(43))
                    {
                        SpecialsSub = returnData.GetDateTime(43);
                    }

                    if (!returnData.IsDBNull(44))
                    {
                        Part36Recd = returnData.GetDateTime(44);
                    }

                    if (!returnData.IsDBNull(45))
                    {
                        Part36InstrTaken = returnData.GetDateTime(45);
                    }

                    if (!returnData.IsDBNull(46))
                    {
                        Part36Reply = returnData.GetDateTime(46);
                    }

                    if (!returnData.IsDBNull(47))
                    {
                        SettlementAgreed = returnData.GetDateTime(47);
                    }

                    if (!returnData.IsDBNull(48))
                    {
                        ChqRecd = returnData.GetDateTime(48);
                    }

                    if (!returnData.IsDBNull(49))
                    {
                        CostsSub = returnData.GetDateTime(49);
                    }

                    if (!returnData.IsDBNull(50))
                    {
                        CostsAgreed = returnData.GetDateTime(50);
                    }

                    if (!returnData.IsDBNull(51))
                    {
                        CostsRecd = returnData.GetDateTime(51);
                    }

                    if (!returnData.IsDBNull(52))
                    {
                        InformCostsToClient = returnData.GetDateTime(52);
                    }

                    if (!returnData.IsDBNull(53))
                    {
                        PreCloseReview = returnData.GetDateTime(53);
                    }

                    if (!returnData.IsDBNull(54))
                    {
                        Close = returnData.GetDateTime(54);
                    }

                    if (!returnData.IsDBNull(55))
                    {
                        ClientID = returnData.GetString(55);
                    }

                    if (!returnData.IsDBNull(56))
                    {
                        FeeEarnerID = returnData.GetString(56);
                    }

                    if (!returnData.IsDBNull(57))
                    {
                        SupervisorID = returnData.GetString(57);
                    }

                    if (!returnData.IsDBNull(58))
                    {
                        ClosedReason = returnData.GetString(58);
                    }

                    if (!returnData.IsDBNull(59))
                    {
                        // The injury flags are set to false on NULL, unlike most other columns,
                        // which keep their earlier value.
                        Injury_Respiratory = returnData.GetBoolean(59);
                    }
                    else
                    {
                        Injury_Respiratory = false;
                    }

                    if (!returnData.IsDBNull(60))
                    {
                        Injury_Deafness = returnData.GetBoolean(60);
                    }
                    else
                    {
                        Injury_Deafness = false;
                    }

                    if (!returnData.IsDBNull(61))
                    {
                        Injury_VibrationInjury = returnData.GetBoolean(61);
                    }
                    else
                    {
                        Injury_VibrationInjury = false;
                    }

                    if (!returnData.IsDBNull(62))
                    {
                        Injury_Dermatitis = returnData.GetBoolean(62);
                    }
                    else
                    {
                        Injury_Dermatitis = false;
                    }

                    if (!returnData.IsDBNull(63))
                    {
                        RehabID = returnData.GetString(63);
                    }

                    if (!returnData.IsDBNull(64))
                    {
                        RehabContactID = returnData.GetString(64);
                    }

                    if (!returnData.IsDBNull(65))
                    {
                        RehabRef = returnData.GetString(65);
                    }

                    if (!returnData.IsDBNull(66))
                    {
                        Injury_SoftTissue = returnData.GetBoolean(66);
                    }
                    else
                    {
                        Injury_SoftTissue = false;
                    }

                    if (!returnData.IsDBNull(67))
                    {
                        Injury_BoneInjury = returnData.GetBoolean(67);
                    }
                    else
                    {
                        Injury_BoneInjury = false;
                    }

                    if (!returnData.IsDBNull(68))
                    {
                        Injury_Whiplash = returnData.GetBoolean(68);
                    }
                    else
                    {
                        Injury_Whiplash = false;
                    }

                    if (!returnData.IsDBNull(69))
                    {
                        Injury_Other = returnData.GetBoolean(69);
                    }
                    else
                    {
                        Injury_Other = false;
                    }

                    if (!returnData.IsDBNull(70))
                    {
                        TimeOffWork = returnData.GetBoolean(70);
                    }
                    else
                    {
                        TimeOffWork = false;
                    }

                    if (!returnData.IsDBNull(71))
                    {
                        // Same one-character rule as IMA.
                        DefIsDriver = System.Convert.ToChar(returnData.GetString(71));
                    }

                    if (!returnData.IsDBNull(72))
                    {
                        MedicalAttentionDate = returnData.GetDateTime(72);
                    }

                    if (!returnData.IsDBNull(73))
                    {
                        ClientStatus = returnData.GetString(73);
                    }

                    if (!returnData.IsDBNull(74))
                    {
                        // A NULL here leaves MedicalAttentionSought as it was.
                        MedicalAttentionSought = returnData.GetBoolean(74);
                    }

                    if (!returnData.IsDBNull(75))
                    {
                        RehabRecommended = System.Convert.ToChar(returnData.GetString(75));
                    }

                    if (!returnData.IsDBNull(76))
                    {
                        RehabRecommendedDetails = returnData.GetString(76);
                    }

                    if (!returnData.IsDBNull(77))
                    {
                        RehabNeeds = System.Convert.ToChar(returnData.GetString(77));
                    }

                    if (!returnData.IsDBNull(78))
                    {
                        RehabNeedsDetails = returnData.GetString(78);
                    }

                    if (!returnData.IsDBNull(79))
                    {
                        // A non-null AltCompanyID loaded here makes the next save call
                        // AddAltCompany.
                        AltCompanyID = returnData.GetString(79);
                    }

                    if (!returnData.IsDBNull(80))
                    {
                        AltCompanyContactID = returnData.GetString(80);
                    }

                    if (!returnData.IsDBNull(81))
                    {
                        AltCompanyRef = returnData.GetString(81);
                    }

                    if (!returnData.IsDBNull(82))
                    {
                        UserField1 = returnData.GetString(82);
                    }

                    if (!returnData.IsDBNull(83))
                    {
                        UserField2 = returnData.GetString(83);
                    }

                    if (!returnData.IsDBNull(84))
                    {
                        OtherInfo = returnData.GetString(84);
                    }

                    if (!returnData.IsDBNull(85))
                    {
                        Portal_ClaimSubmitted = returnData.GetDateTime(85);
                    }

                    if (!returnData.IsDBNull(86))
                    {
                        AlternativeID = returnData.GetString(86);
                    }

                    if (!returnData.IsDBNull(87))
                    {
                        AlternativeStatus = returnData.GetString(87);
                    }

                    if (!returnData.IsDBNull(88))
                    {
                        ProcessInd = Convert.ToChar(returnData.GetString(88));
                    }

                    if (!returnData.IsDBNull(89))
                    {
                        raPIDTimeLimit = returnData.GetDateTime(89);
                    }

                    if (!returnData.IsDBNull(90))
                    {
                        InterimPaymentDateRequested = returnData.GetDateTime(90);
                    }

                    if (!returnData.IsDBNull(91))
                    {
                        InterimPaymentDateReceived = returnData.GetDateTime(91);
                    }

                    if (!returnData.IsDBNull(92))
                    {
                        InterimPaymentDateAccepted = returnData.GetDateTime(92);
                    }

                    if (!returnData.IsDBNull(93))
                    {
                        InterimPaymentDateRejected = returnData.GetDateTime(93);
                    }

                    // ProcessVersion is replaced with the configured version in three situations:
                    // the case status is "NEW" or "ClaimRejectedToCR", the stored version is 0, or
                    // (in the else branch) the stored value is null. Sub-type "A" takes
                    // pRapidProcessVersion; every other sub-type, including null, takes the ELPL
                    // version.
                    if (!returnData.IsDBNull(94))
                    {
                        // Example: stored 2.0, Status "NEW", sub-type "A" and pRapidProcessVersion
                        // 3.0 give 3.0. Stored 2.0 with Status "Open" stays 2.0.
                        ProcessVersion = returnData.GetDecimal(94);
                        // 28/09/2017 15:38 - For existing cases which were never submitted need to mirror the change in process (post submit)
                        if ((Status == "NEW" || Status == "ClaimRejectedToCR") || ProcessVersion == 0)
                        {
                            if (CaseSubType == "A")
                            {
                                ProcessVersion = pRapidProcessVersion;
                            }
                            else
                            {
                                ProcessVersion = pRapidProcessVersion_ELPL;
                            }
                        }
                    }
                    else
                    {
                        if (CaseSubType == "A")
                        {
                            ProcessVersion = pRapidProcessVersion;
                        }
                        else
                        {
                            ProcessVersion = pRapidProcessVersion_ELPL;
                        }
                    }

                    if (!returnData.IsDBNull(95))
                    {
                        // Portal dates follow the same rule: NULL keeps the earlier value.
                        Portal_ClaimAccepted = returnData.GetDateTime(95);
                    }

                    if (!returnData.IsDBNull(96))
                    {
                        Portal_LiabilityRejected = returnData.GetDateTime(96);
                    }

                    if (!returnData.IsDBNull(97))
                    {
                        Portal_LiabilityAdmitted = returnData.GetDateTime(97);
                    }

                    if (!returnData.IsDBNull(98))
                    {
                        Portal_LiabilityAdmittedWithNeg = returnData.GetDateTime(98);
                    }

                    if (!returnData.IsDBNull(99))
                    {
                        Portal_S1_Payment = returnData.GetDateTime(99);
                    }

                    if (!returnData.IsDBNull(100))
                    {
                        Portal_S1_NoPayment = returnData.GetDateTime(100);
                    }

                    if (!returnData.IsDBNull(101))
                    {
                        Portal_S1_Complete = returnData.GetDateTime(101);
                    }

                    if (!returnData.IsDBNull(102))
                    {
                        Portal_S2_Start = returnData.GetDateTime(102);
                    }

                    if (!returnData.IsDBNull(103))
                    {
                        Portal_FraudStated = returnData.GetDateTime(103);
                    }

                    if (!returnData.IsDBNull(104))
                    {
                        Portal_ClaimRejected = returnData.GetDateTime(104);
                    }

                    if (!returnData.IsDBNull(105))
                    {
                        Portal_InterimSettlementPackSent = returnData.GetDateTime(105);
                    }

                    if (!returnData.IsDBNull(106))
                    {
                        Portal_InterimPaymentPaid = returnData.GetDateTime(106);
                    }

                    if (!returnData.IsDBNull(107))
                    {
                        Portal_S2_1_Payment = returnData.GetDateTime(107);
                    }

                    if (!returnData.IsDBNull(108))
                    {
                        Portal_S2_1_NoPayment = returnData.GetDateTime(108);
                    }

                    if (!returnData.IsDBNull(109))
                    {
                        Portal_S2_1_Complete = returnData.GetDateTime(109);
                    }

                    if (!returnData.IsDBNull(110))
                    {
                        Portal_S2_SettlementPackSent = returnData.GetDateTime(110);
                    }

                    if (!returnData.IsDBNull(111))
                    {
                        Portal_S2_Repudiated = returnData.GetDateTime(111);
                    }

                    if (!returnData.IsDBNull(112))
                    {
                        Portal_S2_Confirmed = returnData.GetDateTime(112);
                    }

                    if (!returnData.IsDBNull(113))
                    {
                        Portal_S2_FirstCounterOfferReceived = returnData.GetDateTime(113);
                    }

                    if (!returnData.IsDBNull(114))
                    {
                        Portal_S2_LastCounterOfferMade = returnData.GetDateTime(114);
                    }

                    if (!returnData.IsDBNull(115))
                    {
                        Portal_S2_AcceptOffer = returnData.GetDateTime(115);
                    }

                    if (!returnData.IsDBNull(116))
                    {
                        Portal_S2_RejectOffer = returnData.GetDateTime(116);
                    }

                    if (!returnData.IsDBNull(117))
                    {
                        Portal_S3_CourtPackSent = returnData.GetDateTime(117);
                    }

                    if (!returnData.IsDBNull(118))
                    {
                        Portal_OutOfProcess = returnData.GetDateTime(118);
                    }

                    if (!returnData.IsDBNull(119))
                    {
                        Portal_EndOfClaim = returnData.GetDateTime(119);
                    }

                    if (!returnData.IsDBNull(120))
                    {
                        Portal_ExitProcessCR = returnData.GetDateTime(120);
                    }

                    if (!returnData.IsDBNull(121))
                    {
                        Portal_ExitProcessCOMP = returnData.GetDateTime(121);
                    }

                    if (!returnData.IsDBNull(122))
                    {
                        Portal_ResendRejectedClaim = returnData.GetDateTime(122);
                    }

                    if (!returnData.IsDBNull(123))
                    {
                        Portal_ClaimReassigned = returnData.GetDateTime(123);
                    }

                    if (!returnData.IsDBNull(124))
                    {
                        Portal_Article75Applied = returnData.GetDateTime(124);
                    }

                    if (!returnData.IsDBNull(125))
                    {
                        Portal_LiabilityDecisionTimeout = returnData.GetDateTime(125);
                    }

                    if (!returnData.IsDBNull(126))
                    {
                        Portal_S2_ExtendCounterOfferTimeout = returnData.GetDateTime(126);
                    }

                    if (!returnData.IsDBNull(127))
                    {
                        Portal_S2_ExtendDecisionTimeout = returnData.GetDateTime(127);
                    }

                    if (!returnData.IsDBNull(128))
                    {
                        Portal_S2_DecisionTimeout = returnData.GetDateTime(128);
                    }

                    if (!returnData.IsDBNull(129))
                    {
                        Portal_S2_SettlementPackAgreed = returnData.GetDateTime(129);
                    }

                    if (!returnData.IsDBNull(130))
                    {
                        Portal_InterimPaymentRequestRejected = returnData.GetDateTime(130);
                    }

                    if (!returnData.IsDBNull(131))
                    {
                        Portal_InterimPaymentDecisionTimeout = returnData.GetDateTime(131);
                    }

                    if (!returnData.IsDBNull(132))
                    {
                        Portal_LiabilityChildClaim = returnData.GetDateTime(132);
                    }

                    if (!returnData.IsDBNull(133))
                    {
                        Portal_AcceptanceOfPartialInterimPayment = returnData.GetDateTime(133);
                    }

                    if (!returnData.IsDBNull(134))
                    {
                        Portal_S2SPAdditionalDamagesRequest = returnData.GetDateTime(134);
                    }

                    if (!returnData.IsDBNull(135))
                    {
                        Portal_S2SPAdditionalDamagesTimeout = returnData.GetDateTime(135);
                    }

                    if (!returnData.IsDBNull(136))
                    {
                        Portal_S2SPAdditionalAllDamagesAgreed = returnData.GetDateTime(136);
                    }

                    if (!returnData.IsDBNull(137))
                    {
                        Portal_S2SPAdditionalDamagesAgreed = returnData.GetDateTime(137);
                    }

                    if (!returnData.IsDBNull(138))
                    {
                        Portal_S2SPAdditionalDamagesNotAgreed = returnData.GetDateTime(138);
                    }

                    if (!returnData.IsDBNull(139))
                    {
                        HireStartDate = returnData.GetDateTime(139);
                    }

                    if (!returnData.IsDBNull(140))
                    {
                        HireEndDate = returnData.GetDateTime(140);
                    }

                    if (!returnData.IsDBNull(141))
                    {
                        InternalInfo = returnData.GetString(141);
                    }

                    if (!returnData.IsDBNull(142))
                    {
                        // The column is read as a 16-bit value, matching the SmallInt that Update
                        // writes. Null becomes 0.
                        PortalRetryCount = returnData.GetInt16(142);
                    }
                    else
                    {
                        PortalRetryCount = 0;
                    }

                    if (!returnData.IsDBNull(143))
                    {
                        CaseSource = returnData.GetString(143);
                    }

                    if (!returnData.IsDBNull(144))
                    {
                        ASKCUEPIReference = returnData.GetString(144);
                    }

                    if (!returnData.IsDBNull(145))
                    {
                        MedCoCase = returnData.GetBoolean(145);
                    }

                    if (!returnData.IsDBNull(146))
                    {
                        MedCoCaseID = returnData.GetString(146);
                    }

                    // UFNDate is reset before the UFN is read, so a case whose UFN is null or not
                    // date-prefixed never keeps a date left over from an earlier Read on this
                    // object.
                    UFNDate = default(DateTime);
                    if (!returnData.IsDBNull(147))
                    {
                        // Example: a ten-character UFN starting 310299 fails to parse, because
                        // February has no day 31, so UFNDate stays default. A nine-character UFN
                        // is not parsed at all.
                        UFN = returnData.GetString(147);

                        // Extract UFN Date
                        if (UFN.Length == 10 && DateTime.TryParseExact(UFN.Substring(0, 6), "ddMMyy", System.Globalization.CultureInfo.InvariantCulture, DateTimeStyles.None, out DateTime dtUFNS))
                        {
                            UFNDate = dtUFNS;
                        }
                    }

                    if (!returnData.IsDBNull(148))
                    {
                        MAATID = returnData.GetString(148);
                    }
                    else
                    {
                        // A null MAATID becomes an empty string, so callers can use it without a
                        // null check.
                        MAATID = "";
                    }

                    if (!returnData.IsDBNull(149))
                    {
                        DSCC = returnData.GetString(149);
                    }

                    if (!returnData.IsDBNull(150))
                    {
                        CustodyNumber = returnData.GetString(150);
                    }

                    if (!returnData.IsDBNull(151))
                    {
                        Description = returnData.GetString(151);
                    }

                    if (!returnData.IsDBNull(152))
                    {
                        DutySolicitor = returnData.GetBoolean(152);
                    }

                    if (!returnData.IsDBNull(153))
                    {
                        ForcesPersonel = returnData.GetBoolean(153);
                    }

                    if (!returnData.IsDBNull(154))
                    {
                        RepresentationOrder = returnData.GetDateTime(154);
                    }

                    if (!returnData.IsDBNull(155))
                    {
                        YouthCourt = returnData.GetBoolean(155);
                    }

                    if (!returnData.IsDBNull(156))
                    {
                        BillingStage = returnData.GetString(156);
                    }

                    if (!returnData.IsDBNull(157))
                    {
                        NoOfSuspectsOrDefendants = returnData.GetInt32(157);
                    }

                    if (!returnData.IsDBNull(158))
                    {
                        BranchID = returnData.GetInt32(158);
                    }

                    if (!returnData.IsDBNull(159))
                    {
                        FixedFeeCase = returnData.GetBoolean(159);
                    }

                    if (!returnData.IsDBNull(160))
                    {
                        FixedFeeNet = returnData.GetDecimal(160);
                    }

                    if (!returnData.IsDBNull(161))
                    {
                        FixedFeeVAT = returnData.GetDecimal(161);
                    }

                    if (!returnData.IsDBNull(162))
                    {
                        FixedFeeGross = returnData.GetDecimal(162);
                    }

                    if (!returnData.IsDBNull(163))
                    {
                        ReferralSource = System.Convert.ToChar(returnData.GetString(163));
                    }

                    if (!returnData.IsDBNull(164))
                    {
                        ReferralCMCName = returnData.GetString(164);
                    }

                    if (!returnData.IsDBNull(165))
                    {
                        ReferralMOJCMCAuthNo = returnData.GetString(165);
                    }

                    if (!returnData.IsDBNull(166))
                    {
                        ReferralSourceWebsite = returnData.GetString(166);
                    }

                    if (!returnData.IsDBNull(167))
                    {
                        ReferralSourceSource = returnData.GetString(167);
                    }

                    if (!returnData.IsDBNull(168))
                    {
                        SecondaryID = returnData.GetString(168);
                    }

                    if (!returnData.IsDBNull(169))
                    {
                        PendingDelete = returnData.GetBoolean(169);
                    }
                    else
                    {
                        // A NULL pending-delete flag is treated as false.
                        PendingDelete = false;
                    }

                    if (!returnData.IsDBNull(170))
                    {
                        ReOpen = returnData.GetDateTime(170);
                    }

                    if (!returnData.IsDBNull(171))
                    {
                        OICReference = returnData.GetString(171);
                    }

                    if (!returnData.IsDBNull(172))
                    {
                        AltVehProviderID = returnData.GetString(172);
                    }

                    if (!returnData.IsDBNull(173))
                    {
                        AltVehProviderContactID = returnData.GetString(173);
                    }

                    if (!returnData.IsDBNull(174))
                    {
                        AltVehProviderRef = returnData.GetString(174);
                    }

                    if (!returnData.IsDBNull(175))
                    {
                        WhiplashExcepSevere = returnData.GetBoolean(175);
                    }

                    if (!returnData.IsDBNull(176))
                    {
                        WhiplashExcepSevereReason = returnData.GetString(176);
                    }

                    if (!returnData.IsDBNull(177))
                    {
                        ClientCircExcep = returnData.GetBoolean(177);
                    }

                    if (!returnData.IsDBNull(178))
                    {
                        ClientCircExcepReason = returnData.GetString(178);
                    }

                    if (!returnData.IsDBNull(179))
                    {
                        MedicalAttentionGP = returnData.GetBoolean(179);
                    }

                    if (!returnData.IsDBNull(180))
                    {
                        MedicalAttentionOther = returnData.GetString(180);
                    }

                    if (!returnData.IsDBNull(181))
                    {
                        CasePassword = returnData.GetString(181);
                    }

                    if (!returnData.IsDBNull(182))
                    {
                        // The stored tag copy is loaded here; the next save rebuilds it from
                        // CaseTags.
                        CaseTagsCopy = returnData.GetString(182);
                    }

                    // This column is read without a null check, so the procedure must return a
                    // non-null bit here or the read throws.
                    StopLimitationRemiders = returnData.GetBoolean(183);

                    if (!returnData.IsDBNull(184))
                    {
                        FeeCategoryCode = returnData.GetString(184);
                    }

                    if (!returnData.IsDBNull(185))
                    {
                        RiskCategory = returnData.GetString(185);
                    }

                    if (!returnData.IsDBNull(186))
                    {
                        // After this last column, the folder is resolved from the Status, Close
                        // and ReOpen just read, unless pContinueWithoutFolders is true.
                        ConflictCheckNotes = returnData.GetString(186);
                    }

                    // Reads case specific level folders
                    if (!pContinueWithoutFolders)
                        CreateDirectory(pCMSPathOpen, pCMSPathClosed, pCustomCaseFolders);
                }

                // Defendants
                returnData.NextResult();

                List<DefendantInfo> lstDefendants = new List<DefendantInfo>();
                while (returnData.Read())
                {
                    // Each defendant starts fresh; NULL columns leave its defaults.
                    DefendantInfo defendant = new DefendantInfo();

                    // Column 0 of the defendant result set is skipped, and the mapping starts at
                    // column 1.
                    if (!returnData.IsDBNull(1))
                    {
                        defendant.DefendantID = returnData.GetString(1);
                    }

                    if (!returnData.IsDBNull(2))
                    {
                        defendant.Uninsured = System.Convert.ToChar(returnData.GetString(2));
                    }

                    if (!returnData.IsDBNull(3))
                    {
                        defendant.Description = returnData.GetString(3);
                    }

                    if (!returnData.IsDBNull(4))
                    {
                        defendant.ApproxAge = returnData.GetInt32(4);
                    }

                    if (!returnData.IsDBNull(5))
                    {
                        defendant.HowDetailsObtained = returnData.GetString(5);
                    }

                    if (!returnData.IsDBNull(6))
                    {
                        defendant.PrimaryDefendant = returnData.GetBoolean(6);
                    }

                    if (!returnData.IsDBNull(7))
                    {
                        defendant.Responsibility = returnData.GetBoolean(7);
                    }

                    if (!returnData.IsDBNull(8))
                    {
                        defendant.WhyResponsible = returnData.GetString(8);
                    }

                    // Sub-objects are created empty, so callers never see null for them. Their
                    // details are not loaded here.
                    defendant.Defendant = new ThirdParty();
                    defendant.DNS = new ThirdParty();
                    defendant.DefendantVehicle = new CaseVehicle();
                    defendant.DefendantInsurance = new Insurance();

                    lstDefendants.Add(defendant);
                }

                // A case with exactly one defendant always has that defendant flagged as primary
                // and responsible, whatever the database holds. The element is copied out, changed
                // and written back into the list. That keeps the change in the list even if
                // DefendantInfo is a value type.
                if (lstDefendants.Count == 1)
                {
                    DefendantInfo temp = lstDefendants[0];
                    temp.PrimaryDefendant = true;
                    temp.Responsibility = true;
                    lstDefendants[0] = temp;
                }
                // The new list replaces whatever Defendants held, even when it is empty.
                Defendants = lstDefendants;

                // Case Hospitals
                returnData.NextResult();

                // One CaseHospital per row of the third result set.
                List<CaseHospital> lstCaseHospitals = new List<CaseHospital>();
                while (returnData.Read())
                {
                    CaseHospital ch = new CaseHospital();

                    if (!returnData.IsDBNull(0))
                    {
                        ch.CaseID = returnData.GetInt32(0);
                    }

                    if (!returnData.IsDBNull(1))
                    {
                        ch.ClientID = returnData.GetString(1);
                    }

                    if (!returnData.IsDBNull(2))
                    {
                        ch.HospitalID = returnData.GetString(2);
                    }

                    if (!returnData.IsDBNull(3))
                    {
                        ch.ContactID = returnData.GetString(3);
                    }

                    if (!returnData.IsDBNull(4))
                    {
                        ch.Ref = returnData.GetString(4);
                    }

                    if (!returnData.IsDBNull(5))
                    {
                        ch.DaysDetained = returnData.GetInt32(5);
                    }
                    lstCaseHospitals.Add(ch);
                }
                CaseHospitals = lstCaseHospitals;

                // Interm Settlement Pack Info
                returnData.NextResult();

                List<SettlementPackInfo> lstSettlementPacks = new List<SettlementPackInfo>();
                while (returnData.Read())
                {
                    SettlementPackInfo sp = new SettlementPackInfo();

                    if (!returnData.IsDBNull(0))
                    {
                        sp.PackID = returnData.GetInt32(0);
                        // LatestInterimPackID ends as the highest PackID seen, or stays 0 when
                        // there are no packs. LatestInterimPackIndex is not changed here and stays
                        // -1.
                        if (sp.PackID > LatestInterimPackID)
                        {
                            LatestInterimPackID = sp.PackID;
                        }
                    }

                    // A row with a NULL PackID is still added, with its PackID left at the
                    // default.
                    lstSettlementPacks.Add(sp);
                }
                InterimSettlementPacksInfo = lstSettlementPacks;

                // Linked Cases Count
                returnData.NextResult();

                // Only the last non-null value in this result set is kept.
                while (returnData.Read())
                {
                    if (!returnData.IsDBNull(0))
                    {
                        LinkedCaseCount = returnData.GetInt32(0);
                    }
                }

                // Charging Rates Count
                returnData.NextResult();
                // Same single-value pattern for the charging rate count.
                while (returnData.Read())
                {
                    if (!returnData.IsDBNull(0))
                    {
                        CaseChargingRateCount = returnData.GetInt32(0);
                    }
                }

                // Case Tags
                returnData.NextResult();
                while (returnData.Read())
                {
                    CaseTag ct = new CaseTag();
                    // ID and Tag are read without NULL checks, so both columns must be non-null.
                    ct.ID = returnData.GetInt32(0);
                    ct.Tag = returnData.GetString(1);
                    // Tags are appended to whatever list this object already holds. The list is
                    // created only when the first tag row arrives, so a case with no tags keeps
                    // CaseTags as it was.
                    if (CaseTags == null) CaseTags = new List<CaseTag>();
                    CaseTags.Add(ct);
                }

                returnData.Close();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                // Claim packs are loaded afterwards on a separate connection, and only when
                // everything above succeeded.
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            // Load the Claim Pack info
            GetClaimPacksForCase(pConn);
        }
        #endregion

        #region GetLinkedCases
        /// <summary>
        /// Get Linked Cases
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        public void GetLinkedCases(string pConn)
        {
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;

            cmd.CommandText = "uspRetrieveLinkedCases";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();

                SqlDataReader returnData = cmd.ExecuteReader();
                List<CaseInfoLine> ciList = new List<CaseInfoLine>();

                while (returnData.Read())
                {
                    // Each row gives a row ID, a type, a case ID and name parts.
                    CaseInfoLine ci = new CaseInfoLine();

                    if (!returnData.IsDBNull(0))
                    {
                        ci.ID = returnData.GetInt32(0);
                    }

                    if (!returnData.IsDBNull(1))
                    {
                        ci.Type = returnData.GetString(1);
                    }

                    if (!returnData.IsDBNull(2))
                    {
                        ci.CaseID = returnData.GetInt32(2);
                    }

                    if (!returnData.IsDBNull(3))
                    {
                        ci.Title = returnData.GetString(3);
                    }

                    if (!returnData.IsDBNull(4))
                    {
                        ci.Forename = returnData.GetString(4);
                    }

                    if (!returnData.IsDBNull(5))
                    {
                        ci.Middlename = returnData.GetString(5);
                    }

                    if (!returnData.IsDBNull(6))
                    {
                        ci.Surname = returnData.GetString(6);
                    }

                    ciList.Add(ci);
                }

                // The list is replaced only after every row is read, so on failure the earlier
                // list remains.
                LinkedCases = ciList;
                // This recomputes the count from the rows just loaded, replacing the value that
                // Read took from its own result set.
                LinkedCaseCount = LinkedCases.Count;

                returnData.Close();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }
        }
        #endregion

        #region CreateDirectory
        /// <summary>
        /// Create the CaseFolder structure
        /// </summary>
        /// <param name="pCMSPathOpen">Path for Open Cases</param>
        /// <param name="pCMSPathClosed">Path for Closed Cases</param>
        /// <param name="pCustomCaseFolders">Sub-level folders</param>
        public void CreateDirectory(string pCMSPathOpen, string pCMSPathClosed, List<string> pCustomCaseFolders)
        {
            // Locates the Case Folder
            // When Closed or Re-Opened we should first of all check if the other existed
            // In case the closed case is moved back and has not been manually sent back
            // Also the Re-Opened case might be sent through faster than synchronised
            string caseFolderPath = null;
            // Example: ID 123 with open root R gives R\Case 123; the closed path is built the same
            // way.
            string closedPath = pCMSPathClosed + @"\Case " + ID.ToString();
            string openPath = pCMSPathOpen + @"\Case " + ID.ToString();

            // Any status other than the exact string "CLOSED" maps to the open share.
            if (Status == "CLOSED")
                caseFolderPath = closedPath;
            else
                caseFolderPath = openPath;

            // DirectoryInfo.Create, used below, also creates any missing parent folders of the
            // path.
            DirectoryInfo caseFolder = new DirectoryInfo(caseFolderPath);

            // && binds tighter than ||, so this reads "closed within the window OR reopened within
            // the window". The window ends at midnight four days after the date. For example,
            // Close on 1 March keeps the fallback active until 5 March 00:00. Outside the window
            // only the status-chosen folder is used and is created if missing.
            if (Close.Date > default(DateTime).Date && Close.Date.AddDays(4) > DateTime.Now
                || ReOpen.Date > default(DateTime).Date && ReOpen.Date.AddDays(4) > DateTime.Now)
            {
                // Inside the window the folder may still sit on the other share. If the expected
                // folder is missing but the other one exists, that one is used rather than
                // creating an empty duplicate.
                if (!caseFolder.Exists)
                {
                    // FullName is compared with the raw closed path, so the test matches when the
                    // configured root is already a full, normalised path.
                    if (caseFolder.FullName == closedPath)
                    {
                        DirectoryInfo openTest = new DirectoryInfo(openPath);
                        if (openTest.Exists)
                            caseFolder = new DirectoryInfo(openPath);
                    }
                    else
                    {
                        DirectoryInfo closedTest = new DirectoryInfo(closedPath);
                        if (closedTest.Exists)
                            caseFolder = new DirectoryInfo(closedPath);
                    }
                }
            }

            // The folder is created only when neither the expected path nor the fallback exists.
            // After that, Dir always holds the resolved full path.
            if (!caseFolder.Exists)
                caseFolder.Create();

            // Defines the CaseFolder
            Dir = caseFolder.FullName;

            // Creates the custom folders
            if (pCustomCaseFolders != null)
            {
                // Custom sub-folders come from the list passed in; null skips this step.
                foreach (string cSubFolder in pCustomCaseFolders)
                {
                    // Each custom sub-folder is created under Dir, so it lands in whichever share
                    // was resolved above. Existing sub-folders are left untouched.
                    caseFolderPath = Dir + "\\" + cSubFolder;
                    caseFolder = new DirectoryInfo(caseFolderPath);
                    if (!caseFolder.Exists)
                        caseFolder.Create();
                }
            }
        }
        #endregion

        #region MoveCaseFolderToClosed
        /// <summary>
        /// Move the Case Folder on Close
        /// </summary>
        /// <param name="pCMSPathOpen">eDocs path for 'Open' cases</param>
        /// <param name="pCMSPathClosed">eDocs path for 'Closed' cases</param>
        public void MoveCaseFolderToClosed(string pCMSPathOpen, string pCMSPathClosed)
        {
            // Paths are built as in CreateDirectory, from this object's ID.
            string openPath = pCMSPathOpen + @"\Case " + ID.ToString();
            string closedPath = pCMSPathClosed + @"\Case " + ID.ToString();

            try
            {
                // The folder is moved only when the destination does not exist yet. If both exist,
                // the open copy stays where it is, but Dir still points at the closed path.
                if (!Directory.Exists(closedPath))
                    FileUtils.MoveDirectory(openPath, closedPath);

                Dir = closedPath;
            }
            catch (Exception)
            {
                throw;
            }
        }
        #endregion

        #region MoveCaseFolderToOpen
        /// <summary>
        /// Move the Case Folder on Re-Open
        /// </summary>
        /// <param name="pCMSPathOpen">eDocs path for 'Open' cases</param>
        /// <param name="pCMSPathClosed">eDocs path for 'Closed' cases</param>
        public void MoveCaseFolderToOpen(string pCMSPathOpen, string pCMSPathClosed)
        {
            // Called by ReOpenCase when pMoveFolders is true.
            string closedPath = pCMSPathClosed + @"\Case " + ID.ToString();
            string openPath = pCMSPathOpen + @"\Case " + ID.ToString();

            try
            {
                // Mirror of MoveCaseFolderToClosed: an existing open folder is kept, and Dir is
                // set to the open path either way.
                if (!Directory.Exists(openPath))
                    FileUtils.MoveDirectory(closedPath, openPath);

                Dir = openPath;
            }
            catch (Exception)
            {
                throw;
            }
        }
        #endregion

        #region DeleteCaseFolder
        /// <summary>
        /// Delete the Case Folder
        /// </summary>
        /// <param name="pCMSPathOpen">eDocs path for 'Open' cases</param>
        /// <param name="pCMSPathClosed">eDocs path for 'Closed' cases</param>
        public void DeleteCaseFolder(string pCMSPathOpen, string pCMSPathClosed)
        {
            string caseDir = null;
            string closedPath = pCMSPathClosed + @"\Case " + ID.ToString();
            string openPath = pCMSPathOpen + @"\Case " + ID.ToString();

            // Only the folder matching the current status is deleted. A copy left on the other
            // share stays.
            if (Status == "CLOSED")
                caseDir = closedPath;
            else
                caseDir = openPath;

            try
            {
                // A missing folder is not an error; nothing is deleted.
                if (Directory.Exists(caseDir))
                {
                    try
                    {
                        // A recursive delete removes the folder and its contents in one call.
                        Directory.Delete(caseDir, true);
                    }
                    catch (System.IO.IOException ex)
                    {
                        // When the recursive delete fails with these errors, the contents are
                        // removed one item at a time and then the emptied root folder is deleted.
                        // Any other IO error is rethrown.
                        if (ex.Message.Contains("Could not find a part of the path") || ex is System.IO.PathTooLongException)
                        {
                            // The message match depends on the runtime reporting that exact
                            // wording.
                            DeleteFilesAndFoldersRecursively(caseDir);
                            Directory.Delete(caseDir, false);
                        } else
                        {
                            throw;
                        }
                    } 
                    catch (UnauthorizedAccessException)
                    {
                        // A recursive delete is refused when a file is read-only. The helper
                        // clears each file's attributes to Normal before deleting it, and the
                        // emptied root is then removed.
                        DeleteFilesAndFoldersRecursively(caseDir);
                        Directory.Delete(caseDir, false);
                    }
                }
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Files are deleted first, then each sub-folder is emptied depth-first and removed without
        /// recursion, so every Directory.Delete call runs on an empty folder.
        /// </summary>
        private void DeleteFilesAndFoldersRecursively(string targetDir)
        {
            foreach (string file in Directory.GetFiles(targetDir))
            {
                // Read-only and other attributes are cleared so that File.Delete is not refused.
                File.SetAttributes(file, System.IO.FileAttributes.Normal);
                File.Delete(file);
            }

            foreach (string subDir in Directory.GetDirectories(targetDir))
            {
                DeleteFilesAndFoldersRecursively(subDir);
                Directory.Delete(subDir, false);
            }
        }
        #endregion

        #region CountBillingRecords
        /// <summary>
        /// Count the Number of Billing Records stored against a Case
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <returns>The no. of Billing Records</returns>
        public int CountBillingRecords(string pConn)
        {
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();
            // Accumulates the SUM; SUM returns one row, so the loop runs once.
            int i = 0;

            // This returns the total units across the case's billing rows, not a row count. With
            // no rows SUM gives NULL and the result is 0. The SUM must fit in Int32 for GetInt32.
            cmd.CommandText = "SELECT SUM(NoOfUnits) FROM Billing WHERE CaseID = @CaseID";
            // Plain SQL text with a parameter, not a stored procedure.
            cmd.CommandType = System.Data.CommandType.Text;
            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;

            try
            {
                cn.Open();

                SqlDataReader returnData = cmd.ExecuteReader();

                while (returnData.Read())
                {
                    if (!returnData.IsDBNull(0))
                    {
                        // Example: rows with 2, 3 and 5 units give 10.
                        i += returnData.GetInt32(0);
                    }
                }

                returnData.Close();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            return i;
        }
        #endregion

        #region ReadCaseHospitals
        /// <summary>
        /// Read Case Hospitals
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        public void ReadCaseHospitals(string pConn)
        {
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            cmd.CommandText = "uspGetCaseClientHospital";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;            // fixed 02/06/2015
            // Hospitals are filtered by this object's ClientID as well as the case, so ClientID
            // must be set first.
            cmd.Parameters.Add("@ClientID", System.Data.SqlDbType.VarChar, 10).Value = ClientID;

            try
            {
                // Built locally and assigned to CaseHospitals only after every row is read, so a
                // failure keeps the previous list.
                List<CaseHospital> ch = new List<CaseHospital>();

                cn.Open();

                SqlDataReader returnData = null;

                returnData = cmd.ExecuteReader();

                while (returnData.Read())
                {
                    CaseHospital caseHospital = new CaseHospital();

                    if (!returnData.IsDBNull(0))
                    {
                        caseHospital.CaseID = returnData.GetInt32(0);
                    }

                    if (!returnData.IsDBNull(1))
                    {
                        caseHospital.ClientID = returnData.GetString(1);
                    }

                    if (!returnData.IsDBNull(2))
                    {
                        caseHospital.HospitalID = returnData.GetString(2);
                    }

                    if (!returnData.IsDBNull(3))
                    {
                        caseHospital.ContactID = returnData.GetString(3);
                    }

                    if (!returnData.IsDBNull(4))
                    {
                        caseHospital.Ref = returnData.GetString(4);
                    }

                    if (!returnData.IsDBNull(5))
                    {
                        caseHospital.DaysDetained = returnData.GetInt32(5);
                    }

                    ch.Add(caseHospital);
                }

                returnData.Close();

                CaseHospitals = ch;
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }
        }
        #endregion

        #region GetCaseFeeEarnerAndCaseID
        /// <summary>
        /// Get the FeeEarner only even though it may not be on the case.
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        public void GetCaseFeeEarnerAndCaseID(string pConn)
        {
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            cmd.CommandText = "uspCaseOwner";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            // When ID is 0 the case ID is sent as NULL, so the procedure can find the case by
            // AlternativeID instead.
            if (ID == 0)
            {
                cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = System.DBNull.Value;               // added 18/05/2015
            }
            else
            {
                cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;               // added 18/05/2015
            }

            // With no AlternativeID, the key parameter is not added at all, leaving the
            // procedure's default.
            if (!string.IsNullOrEmpty(AlternativeID))
            {
                // Only the first 16 characters of AlternativeID are sent as the lookup key. For
                // example, a 20-character ID matches on its first 16.
                cmd.Parameters.Add("@AlternativeIDKey", System.Data.SqlDbType.VarChar, 100).Value = (AlternativeID.Length > 16 ? AlternativeID.Substring(0, 16) : AlternativeID);
            }

            // Three outputs: fee earner, case ID and client ID.
            SqlParameter returnData = cmd.Parameters.Add("@FeeEarnerID", System.Data.SqlDbType.NVarChar, 50);
            returnData.Direction = ParameterDirection.Output;

            SqlParameter returnData2 = cmd.Parameters.Add("@OUTCaseID", System.Data.SqlDbType.Int);
            returnData2.Direction = ParameterDirection.Output;

            SqlParameter returnData3 = cmd.Parameters.Add("@ClientID", System.Data.SqlDbType.VarChar, 10);
            returnData3.Direction = ParameterDirection.Output;

            try
            {
                cn.Open();

                cmd.ExecuteNonQuery();

                // A NULL output becomes an empty string through Convert.ToString.
                FeeEarnerID = Convert.ToString(cmd.Parameters["@FeeEarnerID"].Value);
                ClientID = Convert.ToString(cmd.Parameters["@ClientID"].Value);
                // ID, FeeEarnerID and ClientID on this object are overwritten with what the
                // procedure returns. A NULL case ID would make Convert.ToInt32 give 0.
                ID = Convert.ToInt32(cmd.Parameters["@OUTCaseID"].Value);               // added 18/05/2015
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }
        }
        #endregion

        #region GetCaseNotes
        /// <summary>
        /// Get the Case Notes only for the current CaseID
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <returns>Case Notes String</returns>
        public string GetCaseNotes(string pConn)
        {
            // Empty when no row, or only NULL notes, come back.
            string sRetnotes = "";

            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            // This procedure takes the case ID as @ID.
            cmd.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = ID;

            cmd.CommandText = "uspGetCaseNotes";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();

                SqlDataReader returnData = cmd.ExecuteReader();

                while (returnData.Read())
                {
                    if (!returnData.IsDBNull(0))
                    {
                        // If several rows come back, the last non-null one wins.
                        sRetnotes = returnData.GetString(0);
                    }
                }

                returnData.Close();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            return sRetnotes;
        }
        #endregion

        #region GetCaseIDFromAlternativeID
        /// <summary>
        /// Get the CaseID from an AlternativeID
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <returns>CaseID</returns>
        public int GetCaseIDFromAlternativeID(string pConn)
        {
            int intFoundCaseID = 0;

            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            // The full AlternativeID is sent, unlike the 16-character key in
            // GetCaseFeeEarnerAndCaseID.
            cmd.Parameters.Add("@AlternativeID", System.Data.SqlDbType.VarChar, 100).Value = AlternativeID;

            SqlParameter returnData = cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int);
            returnData.Direction = ParameterDirection.Output;

            cmd.CommandText = "uspGetCaseIDFromAlternativeID";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();

                cmd.ExecuteNonQuery();

                // A NULL output gives 0 through Convert.ToInt32, so 0 means no matching case.
                intFoundCaseID = Convert.ToInt32(cmd.Parameters["@CaseID"].Value);
            }
            catch (Exception)
            {
                intFoundCaseID = 0;
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            // ID on this object is not changed; the caller decides what to do with the result.
            return intFoundCaseID;
        }
        #endregion

        #region GetCaseIDFromSecondaryID
        /// <summary>
        /// Get the CaseID from an SecondaryID
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <returns>CaseID</returns>
        public int GetCaseIDFromSecondaryID(string pConn)
        {
            int intFoundCaseID = 0;

            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            // SecondaryID must be set on this object before the call.
            cmd.Parameters.Add("@SecondaryID", System.Data.SqlDbType.NVarChar, 50).Value = SecondaryID;

            SqlParameter returnData = cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int);
            returnData.Direction = ParameterDirection.Output;

            cmd.CommandText = "uspGetCaseIDFromSecondaryID";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();

                cmd.ExecuteNonQuery();

                // A NULL output converts to 0, meaning no case was found.
                intFoundCaseID = Convert.ToInt32(cmd.Parameters["@CaseID"].Value);
            }
            catch (Exception)
            {
                intFoundCaseID = 0;
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            return intFoundCaseID;
        }
        #endregion

        #region GetCaseContacts
        /// <summary>
        /// Get a List of Case Contacts that
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pOnlyReturnIfHasEmail">Only Return contacts that includes an email</param>
        /// <param name="pWithSecureIDsonly">Return only contacts with a SecureID</param>
        /// <returns>CaseContact List</returns>
        public List<CaseContact> GetCaseContacts(string pConn, bool pOnlyReturnIfHasEmail, bool pWithSecureIDsonly)
        {
            // Empty when the case has no contacts or none pass the email filter.
            List<CaseContact> ccList = new List<CaseContact>();

            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();
            
            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;
            // The SecureID filter runs in the procedure; the email filter runs in C# below.
            cmd.Parameters.Add("@WithSecureIDsonly", System.Data.SqlDbType.Bit).Value = pWithSecureIDsonly;

            cmd.CommandText = "uspCaseContacts";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();

                SqlDataReader returnData = cmd.ExecuteReader();

                while (returnData.Read())
                {
                    CaseContact cc = new CaseContact();

                    if (!returnData.IsDBNull(0))
                    {
                        cc.Type = returnData.GetString(0);
                    }

                    if (!returnData.IsDBNull(1))
                    {
                        cc.ID = returnData.GetString(1);
                    }

                    if (!returnData.IsDBNull(2))
                    {
                        cc.Name = returnData.GetString(2);
                    }

                    if (!returnData.IsDBNull(3))
                    {
                        cc.Recipient = returnData.GetString(3);
                    }

                    if (!returnData.IsDBNull(4))
                    {
                        cc.HomePhone = returnData.GetString(4);
                    }

                    if (!returnData.IsDBNull(5))
                    {
                        cc.WorkPhone = returnData.GetString(5);
                    }

                    if (!returnData.IsDBNull(6))
                    {
                        cc.WorkExt = returnData.GetString(6);
                    }

                    if (!returnData.IsDBNull(7))
                    {
                        cc.Mobile = returnData.GetString(7);
                    }

                    if (!returnData.IsDBNull(8))
                    {
                        cc.Fax = returnData.GetString(8);
                    }

                    if (!returnData.IsDBNull(9))
                    {
                        cc.Email = returnData.GetString(9);
                    }

                    if (!returnData.IsDBNull(10))
                    {
                        cc.TrueID = returnData.GetString(10);
                    }

                    if (!returnData.IsDBNull(11))
                    {
                        cc.SourceTable = returnData.GetString(11);
                    }

                    if (!returnData.IsDBNull(12))
                    {
                        cc.Ref = returnData.GetString(12);
                    }

                    if (!returnData.IsDBNull(13))
                    {
                        cc.SecureID = returnData.GetString(13);
                    }

                    // Column 14 is read without a null check, so it must always be non-null.
                    cc.DetailsIndex = returnData.GetInt32(14);

                    // When pOnlyReturnIfHasEmail is true, contacts with a null or empty email are
                    // dropped. Otherwise every contact is returned.
                    if (!pOnlyReturnIfHasEmail || (pOnlyReturnIfHasEmail && !string.IsNullOrEmpty(cc.Email)))
                        ccList.Add(cc);
                }

                returnData.Close();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            return ccList;
        }
        #endregion

        #region GetCaseDocuments
        /// <summary>
        /// Get a List of Case Documents based on the passed parameters
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pStatus">Document Status</param>
        /// <param name="pType">Document Type</param>
        /// <param name="pFeeEarnerID">Document Fee Earner</param>
        /// <param name="pRecipientID">Document Recipient</param>
        /// <returns>CaseDocument List</returns>
        public List<CaseDocument> GetCaseDocuments(string pConn, string pStatus, string pType, string pFeeEarnerID, string pRecipientID)
        {
            List<CaseDocument> cdList = new List<CaseDocument>();

            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            // ID 0 is sent as NULL so the procedure can return documents that are not tied to a
            // single case. Empty filters are sent as NULL as well.
            if (ID == 0) 
                cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = System.DBNull.Value; 
            else 
                cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;

            if (string.IsNullOrEmpty(pStatus)) 
                cmd.Parameters.Add("@Status", System.Data.SqlDbType.NVarChar, 10).Value = System.DBNull.Value; 
            else 
                cmd.Parameters.Add("@Status", System.Data.SqlDbType.NVarChar, 10).Value = pStatus;

            if (string.IsNullOrEmpty(pType)) 
                cmd.Parameters.Add("@Type", System.Data.SqlDbType.NVarChar, 10).Value = System.DBNull.Value; 
            else 
                cmd.Parameters.Add("@Type", System.Data.SqlDbType.NVarChar, 10).Value = pType;

            if (string.IsNullOrEmpty(pFeeEarnerID))
                cmd.Parameters.Add("@FeeEarnerID", System.Data.SqlDbType.NVarChar, 50).Value = System.DBNull.Value; 
            else 
                cmd.Parameters.Add("@FeeEarnerID", System.Data.SqlDbType.NVarChar, 50).Value = pFeeEarnerID;

            if (string.IsNullOrEmpty(pRecipientID)) 
                cmd.Parameters.Add("@RecipientID", System.Data.SqlDbType.NVarChar, 150).Value = System.DBNull.Value; 
            else 
                cmd.Parameters.Add("@RecipientID", System.Data.SqlDbType.NVarChar, 150).Value = pRecipientID;

            cmd.CommandText = "uspGetCaseDocuments";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();

                SqlDataReader returnData = cmd.ExecuteReader();

                while (returnData.Read())
                {
                    // Each row goes through the shared Utilities mapper, which
                    // RetrieveCaseDocuments also uses.
                    cdList.Add(Utilities.ProcessCaseDocumentReader(returnData));
                }

                returnData.Close();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            return cdList;
        }
        #endregion

        #region RetrieveCaseDocuments
        /// <summary>
        /// Retrieve a List of Case Documents based on the passed parameters
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pType">Document Type</param>
        /// <param name="pSubType">Document Subtype</param>
        /// <returns>Case Document List</returns>
        public List<CaseDocument> RetrieveCaseDocuments(string pConn, string pType, string pSubType)
        {
            List<CaseDocument> cdList = new List<CaseDocument>();

            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            // ID is sent as given here, even 0, unlike GetCaseDocuments.
            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;

            // Blank or whitespace-only filters become NULL; GetCaseDocuments maps only null or
            // empty ones.
            if (string.IsNullOrWhiteSpace(pType))
                cmd.Parameters.Add("@Type", System.Data.SqlDbType.NVarChar, 10).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@Type", System.Data.SqlDbType.NVarChar, 10).Value = pType;

            if (string.IsNullOrWhiteSpace(pSubType))
                cmd.Parameters.Add("@SubType", System.Data.SqlDbType.NVarChar, 50).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@SubType", System.Data.SqlDbType.NVarChar, 50).Value = pSubType;

            cmd.CommandText = "uspRetrieveCaseDocuments";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();

                SqlDataReader returnData = cmd.ExecuteReader();

                while (returnData.Read())
                {
                    cdList.Add(Utilities.ProcessCaseDocumentReader(returnData));
                }

                returnData.Close();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            return cdList;
        }
        #endregion

        #region ReadCaseOffences
        /// <summary>
        /// Read all Case Offences for a Case
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <returns>Boolean</returns>
        public bool ReadCaseOffences(string pConn)
        {
            // The list is replaced before querying, so a failed read leaves an empty list rather
            // than the previous offences.
            CaseOffences = new List<OffenceDetails>();
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;

            cmd.CommandText = "uspGetCaseOffences";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();

                SqlDataReader returnData = cmd.ExecuteReader();

                while (returnData.Read())
                {
                    OffenceDetails od = new OffenceDetails();

                    if (!returnData.IsDBNull(0))
                    {
                        od.ID = returnData.GetInt32(0);
                    }

                    if (!returnData.IsDBNull(1))
                    {
                        od.CaseID = returnData.GetInt32(1);
                    }

                    if (!returnData.IsDBNull(2))
                    {
                        od.OffenceDateStart = returnData.GetDateTime(2);
                    }

                    if (!returnData.IsDBNull(3))
                    {
                        od.OffenceDateEnd = returnData.GetDateTime(3);
                    }

                    if (!returnData.IsDBNull(4))
                    {
                        od.OffenceCodeID = returnData.GetInt32(4);
                    }

                    if (!returnData.IsDBNull(5))
                    {
                        // OffenceCode is read as an int separate from OffenceCodeID.
                        od.OffenceCode = returnData.GetInt32(5);
                    }

                    if (!returnData.IsDBNull(6))
                    {
                        od.OffenceDescription = returnData.GetString(6);
                    }

                    if (!returnData.IsDBNull(7))
                    {
                        od.Plea = returnData.GetString(7);
                    }

                    if (!returnData.IsDBNull(8))
                    {
                        od.PleaComments = returnData.GetString(8);
                    }

                    if (!returnData.IsDBNull(9))
                    {
                        od.LastUpdatedTime = returnData.GetDateTime(9);
                    }

                    if (!returnData.IsDBNull(10))
                    {
                        od.LastUpdatedUser = returnData.GetString(10);
                    }

                    CaseOffences.Add(od);
                }

                returnData.Close();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }

            // Always true; a failure throws instead.
            return true;
        }
        #endregion

        #region RestoreBillingArchive
        /// <summary>
        /// Restore the Records from the Billing Archive to the main Billing Table
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        private void RestoreBillingArchive(string pConn)
        {
            // Called by ReOpenCase after the re-open billing entry is added.
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;

            cmd.CommandText = "uspRestoreBillingArchive";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();

                cmd.ExecuteNonQuery();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }
        }
        #endregion

        #region RestoreTaskListArchive
        /// <summary>
        /// Restore the Records from the Tasks Archive to the main Tasks List
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        private void RestoreTaskListArchive(string pConn)
        {
            // Called by ReOpenCase straight after the billing restore.
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;

            cmd.CommandText = "uspRestoreTaskListArchive";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();

                cmd.ExecuteNonQuery();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }
        }
        #endregion

        #region AddLinkedCase
        /// <summary>
        /// Add a new Linked Case to a Case Record
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pGroup_ID">Linked Case GroupID</param>
        public void AddLinkedCase(string pConn, int pGroup_ID)
        {
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;
            // The group ID is supplied by the caller.
            cmd.Parameters.Add("@GroupID", System.Data.SqlDbType.Int).Value = pGroup_ID;

            // Links this case into the group given. Grouping itself is handled by the procedure.
            cmd.CommandText = "uspInsertLinkedCase";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }
        }
        #endregion

        #region DeleteLinkedCase
        /// <summary>
        /// Delete a Linked Case from a Case Record
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="ptblLinkedCases_ID">ID in tblLinkedCases</param>
        public void DeleteLinkedCase(string pConn, int ptblLinkedCases_ID)
        {
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            // Only the link row's ID is sent; this object's ID is not used.
            cmd.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = ptblLinkedCases_ID;

            cmd.CommandText = "uspDeleteLinkedCase";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }
        }
        #endregion

        #region RecordCaseAccess
        /// <summary>
        /// Case Access Record
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <param name="pUserID">UserID</param>
        /// <param name="pAppVersion">Application Version</param>
        /// <param name="pDeviceName">User Device Name</param>
        /// <param name="pIPAddress">User Device IP Address</param>
        public void RecordCaseAccess(string pConn, string pUserID, string pAppVersion, string pDeviceName, string pIPAddress)
        {
            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;

            // A null or empty user is sent as NULL, as in Read.
            if (string.IsNullOrEmpty(pUserID))
                cmd.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = System.DBNull.Value;
            else
                cmd.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = pUserID;

            cmd.Parameters.Add("@AppVersion", System.Data.SqlDbType.VarChar, 10).Value = pAppVersion;
            cmd.Parameters.Add("@DeviceName", System.Data.SqlDbType.VarChar, 250).Value = pDeviceName;
            cmd.Parameters.Add("@IPAddress", System.Data.SqlDbType.VarChar, 50).Value = pIPAddress;

            cmd.CommandText = "uspRecordCaseAccess";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                cn.Open();

                cmd.ExecuteNonQuery();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }
        }
        #endregion

        #region GetCaseWitnesses
        /// <summary>
        /// Get a List of the Case Witnesses
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <returns>List of WitnessDetails Objects</returns>
        public List<WitnessDetails> GetCaseWitnesses(string pConn)
        {
            // Returned empty, not null, when there are no witnesses.
            List<WitnessDetails> wdList = new List<WitnessDetails>();

            using (SqlConnection conn = new SqlConnection(pConn))
            {
                try
                {
                    // Same using-plus-finally pattern as CaseExists.
                    using (SqlCommand cmd = conn.CreateCommand())
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.CommandText = "uspGetCaseWitnesses";
                        cmd.CommandTimeout = 120;

                        cmd.Parameters.Add("@CaseID", SqlDbType.Int).Value = ID;

                        conn.Open();

                        using (SqlDataReader dr = cmd.ExecuteReader())
                        {
                            while (dr.Read())
                            {
                                WitnessDetails wd = new WitnessDetails();

                                if (!dr.IsDBNull(0))
                                    wd.ID = dr.GetString(0);
                                if (!dr.IsDBNull(1))
                                    wd.WitnessKnown = dr.GetString(1);
                                if (!dr.IsDBNull(2))
                                    wd.WitnessHowKnown = dr.GetString(2);

                                wdList.Add(wd);
                            }

                            dr.Close();
                        }
                    }

                    conn.Close();
                    conn.Dispose();
                }
                catch (Exception)
                {
                    throw;
                }
                finally
                {
                    if (conn != null)
                    {
                        if (conn.State != 0)
                        {
                            conn.Close();
                            conn.Dispose();
                        }
                    }
                }

                return wdList;
            }
        }
        #endregion

        #region GetCasePoliceDetails
        /// <summary>
        /// Get the Police Details on the Case
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        /// <returns>PoliceDetails Object</returns>
        public PoliceDetails GetCasePoliceDetails(string pConn)
        {
            // Returned even when no row comes back, with its fields left at their defaults.
            PoliceDetails pd = new PoliceDetails();

            using (SqlConnection conn = new SqlConnection(pConn))
            {
                try
                {
                    using (SqlCommand cmd = conn.CreateCommand())
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.CommandText = "uspGetCasePoliceDetails";
                        cmd.CommandTimeout = 120;

                        cmd.Parameters.Add("@CaseID", SqlDbType.Int).Value = ID;

                        conn.Open();

                        using (SqlDataReader dr = cmd.ExecuteReader())
                        {
                            while (dr.Read())
                            {
                                // If several rows come back, later rows overwrite earlier ones
                                // field by field. A null column keeps the earlier value.
                                if (!dr.IsDBNull(0))
                                    pd.PoliceStationID = dr.GetString(0);
                                if (!dr.IsDBNull(1))
                                    pd.PoliceRefNo = dr.GetString(1);
                                if (!dr.IsDBNull(2))
                                    pd.WhoCalledPolice = dr.GetString(2);
                                if (!dr.IsDBNull(3))
                                    pd.AttendingOfficerName = dr.GetString(3);
                                if (!dr.IsDBNull(4))
                                    pd.AttendingOfficerNumber = dr.GetString(4);
                            }

                            dr.Close();
                        }
                    }

                    conn.Close();
                    conn.Dispose();
                }
                catch (Exception)
                {
                    throw;
                }
                finally
                {
                    if (conn != null)
                    {
                        if (conn.State != 0)
                        {
                            conn.Close();
                            conn.Dispose();
                        }
                    }
                }

                return pd;
            }
        }
        #endregion

        #region GetClaimPacksForCase
        /// <summary>
        /// Get Claim Pack Info for the Selected Case
        /// </summary>
        /// <param name="pConn">DB Connection string</param>
        public void GetClaimPacksForCase(string pConn)
        {
            // ClaimPacks is reset before the query, so on failure it is empty and never stale.
            ClaimPacks = new List<ClaimPack>();

            SqlConnection cn = new SqlConnection(pConn);
            SqlCommand cmd = cn.CreateCommand();

            cmd.CommandText = "uspGetClaimPacksForCase";
            cmd.CommandType = System.Data.CommandType.StoredProcedure;

            cmd.Parameters.Add("@CaseID", System.Data.SqlDbType.Int).Value = ID;

            try
            {
                cn.Open();

                SqlDataReader returnData = cmd.ExecuteReader();

                while (returnData.Read())
                {
                    ClaimPack cp = new ClaimPack();

                    if (!returnData.IsDBNull(0))
                    {
                        cp.ID = returnData.GetInt32(0);
                    }

                    if (!returnData.IsDBNull(1))
                    {
                        cp.PackType = returnData.GetString(1);
                    }

                    if (!returnData.IsDBNull(2))
                    {
                        cp.CaseID = returnData.GetInt32(2);
                    }

                    if (!returnData.IsDBNull(3))
                    {
                        // ClaimIndex is copied as stored; nothing in this class reads it.
                        cp.ClaimIndex = returnData.GetInt32(3);
                    }

                    ClaimPacks.Add(cp);
                }

                returnData.Close();
            }
            catch (Exception)
            {
                throw;
            }
            finally
            {
                cn.Close();
                cn.Dispose();
                cn = null;
                cmd.Dispose();
                cmd = null;
            }
        }
        #endregion

        #region GetCaseOrgs
        /// <summary>
        /// Get a list of the organisations attached to a case
        /// </summary>
        /// <param name="pConn">DB Connection String</param>
        /// <param name="pTypeOfOrganisation">Type of Organisation</param>
        /// <returns>List of CaseOgr objects</returns>
        public List<CaseOrg> GetCaseOrgs(string pConn, string pTypeOfOrganisation)
        {
            // Empty when no organisations match.
            List<CaseOrg> OrgDetails = new List<CaseOrg>();

            using (SqlConnection conn = new SqlConnection(pConn))
            {
                try
                {
                    using (SqlCommand cmd = conn.CreateCommand())
                    {
                        cmd.CommandType = CommandType.StoredProcedure;
                        cmd.CommandText = "uspGetCaseOrgs";
                        cmd.CommandTimeout = 120;

                        cmd.Parameters.Add("@CaseID", SqlDbType.Int).Value = ID;
                        // A blank organisation type is sent as NULL, so it does not filter by
                        // type.
                        if (string.IsNullOrWhiteSpace(pTypeOfOrganisation))
                            cmd.Parameters.Add("@TypeOfOrganisation", SqlDbType.VarChar, 10).Value = System.DBNull.Value;
                        else
                            cmd.Parameters.Add("@TypeOfOrganisation", SqlDbType.VarChar, 10).Value = pTypeOfOrganisation;

                        conn.Open();

                        using (SqlDataReader dr = cmd.ExecuteReader())
                        {
                            while (dr.Read())
                            {
                                CaseOrg od = new CaseOrg();

                                if (!dr.IsDBNull(0))
                                    od.ID = dr.GetInt32(0);
                                if (!dr.IsDBNull(1))
                                    od.OrgID = dr.GetString(1);
                                if (!dr.IsDBNull(2))
                                    od.Name = dr.GetString(2);
                                if (!dr.IsDBNull(3))
                                    od.ContactID = dr.GetString(3);
                                if (!dr.IsDBNull(4))
                                    od.Ref = dr.GetString(4);
                                if (!dr.IsDBNull(5))
                                    od.DetailsIndex = dr.GetInt32(5);
                                if (!dr.IsDBNull(6))
                                    od.DisplayEntityName = dr.GetString(6);

                                // Each row is added even when some of its columns are NULL.
                                OrgDetails.Add(od);
                            }

                            dr.Close();
                        }
                    }

                    conn.Close();
                    conn.Dispose();
                }
                catch (Exception)
                {
                    throw;
                }
                finally
                {
                    if (conn != null)
                    {
                        if (conn.State != 0)
                        {
                            conn.Close();
                            conn.Dispose();
                        }
                    }
                }

                return OrgDetails;
            }
        }
        #endregion

        #endregion
    }
    #endregion
}
