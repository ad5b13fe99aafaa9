/*
 * Loads and saves the settlement packs of a case: the Stage 2 pack, with its court proceedings
 * losses and disbursements, and the numbered interim packs with their own loss lists. Each Read
 * runs one stored procedure; its first result set fills the pack's scalar fields and its later
 * result sets are turned by PackLosses into LossDetails and Disbursement lists, so the procedure
 * must return them in that order. Each Update opens one connection and one transaction, saves the
 * pack row, then adds each current loss (and, for the Stage 2 pack, each disbursement) through
 * separate procedure calls, and only then commits. Losses of both pack kinds share one procedure
 * and are told apart by pack type, pack number and section name.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace SOLMELIN
{
    /// <summary>
    /// One head of loss in a settlement pack (claimed, offered or agreed).
    /// </summary>
    public class LossDetails
    {
        /// <summary>
        /// Free text of up to 10 characters when saved (VarChar 10 in SaveLosses). It is distinct
        /// from LossType, which allows 100.
        /// </summary>
        public string Type { get; set; }
        public string LossType { get; set; }
        public string EvidenceFilename { get; set; }
        public decimal GrossValue { get; set; }
        public decimal PercContribNegDeductions { get; set; }
        public decimal GrossValueAfterContrib { get; set; }
        public string Comments { get; set; }
        public bool Agreed { get; set; }
        public decimal AmountInDispute { get; set; }
        public decimal Interest { get; set; }
        public decimal PercInterestRate { get; set; }
        public int TariffType { get; set; }
        public int InjuryDuration { get; set; }
        public bool ExcepCircUplift { get; set; }
        public int ExcepCircUpliftPercent { get; set; }
        public string ExcepCircUpliftReason { get; set; }
        public bool added { get; set; }
        /// <summary>
        /// SaveLosses skips a loss with this flag set. Because the pack's rows are written afresh
        /// on each Update, this is what drops a loss for good.
        /// </summary>
        public bool deleted { get; set; }
    }

    /// <summary>
    /// A disbursement claimed in a pack, and what the defendant paid of it.
    /// </summary>
    public class Disbursement
    {
        /// <summary>
        /// Kept as a string and sent as VarChar(50). Disbursements are saved per case only, without
        /// a pack type or number.
        /// </summary>
        public string DisbursementID { get; set; }
        public string Type { get; set; }
        public string DocumentID { get; set; }
        public string DisbursementDetails { get; set; }
        public decimal AmountClaimed { get; set; }
        public decimal AmountPaid { get; set; }
        public string ReasonNotPaid { get; set; }
    }

    /// <summary>
    /// The Stage 2 settlement pack of a case and its court proceedings pack data. The loss lists
    /// and disbursements are stored with the pack and replaced as a whole by Update.
    /// </summary>
    public class SettlementPack
    {
        /// <summary>
        /// The only key of a Stage 2 pack. Read, Update and the loss and disbursement rows all use
        /// just this case ID, so a case has at most one such pack as far as this code addresses it.
        /// </summary>
        public int CaseID { get; set; }
        public decimal InterimPaymentReceived { get; set; }
        public decimal CRUDeductions { get; set; }
        public string CRUReference { get; set; }
        public string CRUComments { get; set; }
        public decimal NetValueOfferToDate { get; set; }
        public decimal LossesOfferedToDate { get; set; }
        public decimal DefendantFinalOffer { get; set; }
        public decimal ClaimantFinalOffer { get; set; }
        public bool AgreementReached { get; set; }
        public decimal AgreedNetAmount { get; set; }
        public decimal AgreedGrossAmount { get; set; }
        public DateTime DateOfAgreement { get; set; }
        public string S2OfferComments { get; set; }
        public decimal S2InterimPaymentAmount { get; set; }
        public string S2LossComments { get; set; }
        public bool DisbursementsAgreedAndPaid { get; set; }
        public decimal CRUBenefitsReceived { get; set; }
        public string CRUBenefitsComments { get; set; }
        public bool UpToDateCRUCertificate { get; set; }
        public string CRUCertificateComments { get; set; }
        public bool Stage1CostsPaid { get; set; }
        public bool Stage2CostsPaid { get; set; }
        /// <summary>
        /// The lists start empty rather than null, so callers can add to them at once. Read
        /// replaces them with new lists when a pack is found.
        /// </summary>
        public List<LossDetails> S2Losses { get; set; } = new List<LossDetails>();
        public List<LossDetails> S2Offer { get; set; } = new List<LossDetails>();
        public List<LossDetails> CPLosses { get; set; } = new List<LossDetails>();
        public List<LossDetails> CPOffer { get; set; } = new List<LossDetails>();
        public List<Disbursement> Disbursements { get; set; } = new List<Disbursement>();

        /// <summary>
        /// Reads the pack of CaseID; returns false (fields unchanged) when the case has none.
        /// </summary>
        public bool Read(string pConn)
        {
            // Stays false when the first result set has no row. Then neither the scalar fields nor
            // the lists are touched, and any earlier values remain.
            bool found = false;
            using (SqlConnection conn = new SqlConnection(pConn))
            using (SqlCommand cmd = conn.CreateCommand())
            {
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "uspGetSettlementPack";
                cmd.Parameters.Add("@CaseID", SqlDbType.Int).Value = CaseID;
                conn.Open();
                using (SqlDataReader dr = cmd.ExecuteReader())
                {
                    // Only the first row of the first result set is used. Its 22 columns are read
                    // by position, so the procedure's column order must match indexes 0 to 21.
                    if (dr.Read())
                    {
                        found = true;
                        // A NULL column leaves the field as it was instead of setting it to zero
                        // or false, so reading into a used object can keep stale values.
                        if (!dr.IsDBNull(0)) InterimPaymentReceived = dr.GetDecimal(0);
                        if (!dr.IsDBNull(1)) CRUDeductions = dr.GetDecimal(1);
                        if (!dr.IsDBNull(2)) CRUReference = dr.GetString(2);
                        if (!dr.IsDBNull(3)) CRUComments = dr.GetString(3);
                        if (!dr.IsDBNull(4)) NetValueOfferToDate = dr.GetDecimal(4);
                        if (!dr.IsDBNull(5)) LossesOfferedToDate = dr.GetDecimal(5);
                        if (!dr.IsDBNull(6)) DefendantFinalOffer = dr.GetDecimal(6);
                        if (!dr.IsDBNull(7)) ClaimantFinalOffer = dr.GetDecimal(7);
                        if (!dr.IsDBNull(8)) AgreementReached = dr.GetBoolean(8);
                        if (!dr.IsDBNull(9)) AgreedNetAmount = dr.GetDecimal(9);
                        if (!dr.IsDBNull(10)) AgreedGrossAmount = dr.GetDecimal(10);
                        if (!dr.IsDBNull(11)) DateOfAgreement = dr.GetDateTime(11);
                        if (!dr.IsDBNull(12)) S2OfferComments = dr.GetString(12);
                        if (!dr.IsDBNull(13)) S2InterimPaymentAmount = dr.GetDecimal(13);
                        if (!dr.IsDBNull(14)) S2LossComments = dr.GetString(14);
                        if (!dr.IsDBNull(15)) DisbursementsAgreedAndPaid = dr.GetBoolean(15);
                        if (!dr.IsDBNull(16)) CRUBenefitsReceived = dr.GetDecimal(16);
                        if (!dr.IsDBNull(17)) CRUBenefitsComments = dr.GetString(17);
                        if (!dr.IsDBNull(18)) UpToDateCRUCertificate = dr.GetBoolean(18);
                        if (!dr.IsDBNull(19)) CRUCertificateComments = dr.GetString(19);
                        if (!dr.IsDBNull(20)) Stage1CostsPaid = dr.GetBoolean(20);
                        if (!dr.IsDBNull(21)) Stage2CostsPaid = dr.GetBoolean(21);
                    }
                    // The extra result sets are read only for a found pack. This keeps a missing
                    // pack from clearing lists the caller already holds.
                    if (found)
                    {
                        // New lists are made before ReadLosses runs, because the lambda below
                        // returns these very objects and ReadLosses adds to them. Reusing the old
                        // lists would append the stored rows to whatever was already in them.
                        S2Losses = new List<LossDetails>(); S2Offer = new List<LossDetails>();
                        CPLosses = new List<LossDetails>(); CPOffer = new List<LossDetails>();
                        // Maps the section name in column 0 of each loss row to one of the four
                        // lists. For example, a row with section "CPOffer" is added to CPOffer,
                        // and a row with any other name gets null and is skipped.
                        PackLosses.ReadLosses(dr, s => s == "S2Losses" ? S2Losses : s == "S2Offer" ? S2Offer : s == "CPLosses" ? CPLosses : s == "CPOffer" ? CPOffer : null);
                        // Must come after ReadLosses, since each helper moves the reader on by one
                        // result set. Swapping the two would read the loss rows as disbursements.
                        Disbursements = PackLosses.ReadDisbursements(dr);
                    }
                }
            }
            // True only when the first result set had a row. The loss and disbursement sets may be
            // empty even then.
            return found;
        }

        /// <summary>
        /// Saves the pack of CaseID with its loss lists and disbursements.
        /// </summary>
        public void Update(string pConn, User pUser)
        {
            using (SqlConnection conn = new SqlConnection(pConn))
            {
                conn.Open();
                // All the writes below share this transaction. If any call throws, the using block
                // disposes it without Commit and everything done so far is rolled back.
                using (SqlTransaction tr = conn.BeginTransaction())
                {
                    // The command must be given the transaction, because SqlClient refuses
                    // commands on a connection that has an open transaction unless that
                    // transaction is attached.
                    SqlCommand cmd = new SqlCommand("uspUpdateSettlementPack", conn, tr);
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.Add("@CaseID", SqlDbType.Int).Value = CaseID;
                    cmd.Parameters.Add("@InterimPaymentReceived", SqlDbType.Money).Value = InterimPaymentReceived;
                    cmd.Parameters.Add("@CRUDeductions", SqlDbType.Money).Value = CRUDeductions;
                    cmd.Parameters.Add("@CRUReference", SqlDbType.VarChar, 50).Value = Utilities.DbValue(CRUReference);
                    cmd.Parameters.Add("@CRUComments", SqlDbType.NVarChar, -1).Value = Utilities.DbValue(CRUComments);
                    cmd.Parameters.Add("@NetValueOfferToDate", SqlDbType.Money).Value = NetValueOfferToDate;
                    cmd.Parameters.Add("@LossesOfferedToDate", SqlDbType.Money).Value = LossesOfferedToDate;
                    cmd.Parameters.Add("@DefendantFinalOffer", SqlDbType.Money).Value = DefendantFinalOffer;
                    cmd.Parameters.Add("@ClaimantFinalOffer", SqlDbType.Money).Value = ClaimantFinalOffer;
                    cmd.Parameters.Add("@AgreementReached", SqlDbType.Bit).Value = AgreementReached;
                    cmd.Parameters.Add("@AgreedNetAmount", SqlDbType.Money).Value = AgreedNetAmount;
                    cmd.Parameters.Add("@AgreedGrossAmount", SqlDbType.Money).Value = AgreedGrossAmount;
                    // DateOfAgreement is a non-nullable DateTime, so an unset date is MinValue. It
                    // is handed to Utilities.DbValue rather than sent as it is.
                    cmd.Parameters.Add("@DateOfAgreement", SqlDbType.DateTime).Value = Utilities.DbValue(DateOfAgreement);
                    cmd.Parameters.Add("@S2OfferComments", SqlDbType.NVarChar, -1).Value = Utilities.DbValue(S2OfferComments);
                    cmd.Parameters.Add("@S2InterimPaymentAmount", SqlDbType.Money).Value = S2InterimPaymentAmount;
                    cmd.Parameters.Add("@S2LossComments", SqlDbType.NVarChar, -1).Value = Utilities.DbValue(S2LossComments);
                    cmd.Parameters.Add("@DisbursementsAgreedAndPaid", SqlDbType.Bit).Value = DisbursementsAgreedAndPaid;
                    cmd.Parameters.Add("@CRUBenefitsReceived", SqlDbType.Money).Value = CRUBenefitsReceived;
                    cmd.Parameters.Add("@CRUBenefitsComments", SqlDbType.NVarChar, -1).Value = Utilities.DbValue(CRUBenefitsComments);
                    cmd.Parameters.Add("@UpToDateCRUCertificate", SqlDbType.Bit).Value = UpToDateCRUCertificate;
                    cmd.Parameters.Add("@CRUCertificateComments", SqlDbType.NVarChar, -1).Value = Utilities.DbValue(CRUCertificateComments);
                    cmd.Parameters.Add("@Stage1CostsPaid", SqlDbType.Bit).Value = Stage1CostsPaid;
                    cmd.Parameters.Add("@Stage2CostsPaid", SqlDbType.Bit).Value = Stage2CostsPaid;
                    // pUser must not be null, since its ID is read here. The loss and disbursement
                    // calls do not send a user.
                    cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = pUser.ID;
                    cmd.ExecuteNonQuery();

                    // The header is saved first, then all four lists with pack type "S2" and pack
                    // number 0. The section name (S2Losses, S2Offer, CPLosses, CPOffer) is the
                    // only thing that tells the four sets of rows apart, and it must match the
                    // names Read maps back.
                    PackLosses.SaveLosses(conn, tr, CaseID, "S2", 0, "S2Losses", S2Losses);
                    PackLosses.SaveLosses(conn, tr, CaseID, "S2", 0, "S2Offer", S2Offer);
                    PackLosses.SaveLosses(conn, tr, CaseID, "S2", 0, "CPLosses", CPLosses);
                    PackLosses.SaveLosses(conn, tr, CaseID, "S2", 0, "CPOffer", CPOffer);
                    // Every disbursement in the list is added. Unlike losses there is no deleted
                    // flag, so removing one means taking it out of the list.
                    PackLosses.SaveDisbursements(conn, tr, CaseID, Disbursements);
                    // Committed only after every loss and disbursement call has succeeded, so the
                    // pack and its rows are saved together or not at all.
                    tr.Commit();
                }
            }
        }
    }

    /// <summary>
    /// An interim settlement pack (request for an interim payment) of a case, numbered PackID.
    /// </summary>
    public class InterimSettlementPack
    {
        public int CaseID { get; set; }
        /// <summary>
        /// Together with CaseID, this names the interim pack. It is sent to both procedures and, as
        /// the pack number, with each of its loss rows.
        /// </summary>
        public int PackID { get; set; }
        public DateTime DateOfRequest { get; set; }
        public DateTime DateOfResponse { get; set; }
        public decimal ValueOfInterimRequest { get; set; }
        public string ReasonsForInterimPaymentRequest { get; set; }
        public decimal ValueOfInterimPaymentAgreed { get; set; }
        public string ResponseToInterimPaymentRequest { get; set; }
        public decimal CRUDeductions { get; set; }
        public string CRUReference { get; set; }
        public string CRUComments { get; set; }
        public decimal LossesOffered { get; set; }
        public decimal LossesOfferedToDate { get; set; }
        public decimal NetValueOfOfferToDate { get; set; }
        public decimal TotalHeadsOfNetDamages { get; set; }
        public List<LossDetails> InterimLosses { get; set; } = new List<LossDetails>();
        public List<LossDetails> InterimOffer { get; set; } = new List<LossDetails>();

        /// <summary>
        /// Reads pack PackID of CaseID; returns false (fields unchanged) when there is none.
        /// </summary>
        public bool Read(string pConn)
        {
            // As in the Stage 2 pack, false leaves both the scalar fields and the two loss lists
            // unchanged.
            bool found = false;
            using (SqlConnection conn = new SqlConnection(pConn))
            using (SqlCommand cmd = conn.CreateCommand())
            {
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "uspGetInterimSettlementPack";
                cmd.Parameters.Add("@CaseID", SqlDbType.Int).Value = CaseID;
                cmd.Parameters.Add("@PackID", SqlDbType.Int).Value = PackID;
                conn.Open();
                using (SqlDataReader dr = cmd.ExecuteReader())
                {
                    // Only the first row is read, by position for columns 0 to 12. The interim
                    // pack has no disbursement result set, so nothing is read after the losses.
                    if (dr.Read())
                    {
                        found = true;
                        if (!dr.IsDBNull(0)) DateOfRequest = dr.GetDateTime(0);
                        if (!dr.IsDBNull(1)) DateOfResponse = dr.GetDateTime(1);
                        if (!dr.IsDBNull(2)) ValueOfInterimRequest = dr.GetDecimal(2);
                        if (!dr.IsDBNull(3)) ReasonsForInterimPaymentRequest = dr.GetString(3);
                        if (!dr.IsDBNull(4)) ValueOfInterimPaymentAgreed = dr.GetDecimal(4);
                        if (!dr.IsDBNull(5)) ResponseToInterimPaymentRequest = dr.GetString(5);
                        if (!dr.IsDBNull(6)) CRUDeductions = dr.GetDecimal(6);
                        if (!dr.IsDBNull(7)) CRUReference = dr.GetString(7);
                        if (!dr.IsDBNull(8)) CRUComments = dr.GetString(8);
                        if (!dr.IsDBNull(9)) LossesOffered = dr.GetDecimal(9);
                        if (!dr.IsDBNull(10)) LossesOfferedToDate = dr.GetDecimal(10);
                        if (!dr.IsDBNull(11)) NetValueOfOfferToDate = dr.GetDecimal(11);
                        if (!dr.IsDBNull(12)) TotalHeadsOfNetDamages = dr.GetDecimal(12);
                    }
                    if (found)
                    {
                        // Fresh lists are made for the same reason as in the Stage 2 pack: the
                        // lambda hands these objects to ReadLosses to fill.
                        InterimLosses = new List<LossDetails>(); InterimOffer = new List<LossDetails>();
                        // Only the sections "InterimLosses" and "InterimOffer" are kept. Rows with
                        // any other section are skipped.
                        PackLosses.ReadLosses(dr, s => s == "InterimLosses" ? InterimLosses : s == "InterimOffer" ? InterimOffer : null);
                    }
                }
            }
            return found;
        }

        /// <summary>
        /// Saves pack PackID of CaseID with its loss lists.
        /// </summary>
        public void Update(string pConn, User pUser)
        {
            using (SqlConnection conn = new SqlConnection(pConn))
            {
                conn.Open();
                using (SqlTransaction tr = conn.BeginTransaction())
                {
                    // Same transaction pattern as the Stage 2 pack: header, then losses, then
                    // commit, and a rollback on dispose if anything throws first.
                    SqlCommand cmd = new SqlCommand("uspUpdateInterimSettlementPack", conn, tr);
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.Parameters.Add("@CaseID", SqlDbType.Int).Value = CaseID;
                    cmd.Parameters.Add("@PackID", SqlDbType.Int).Value = PackID;
                    // Both dates are non-nullable DateTimes passed through Utilities.DbValue, so
                    // an unset date goes to that helper as MinValue.
                    cmd.Parameters.Add("@DateOfRequest", SqlDbType.DateTime).Value = Utilities.DbValue(DateOfRequest);
                    cmd.Parameters.Add("@DateOfResponse", SqlDbType.DateTime).Value = Utilities.DbValue(DateOfResponse);
                    cmd.Parameters.Add("@ValueOfInterimRequest", SqlDbType.Money).Value = ValueOfInterimRequest;
                    cmd.Parameters.Add("@ReasonsForInterimPaymentRequest", SqlDbType.NVarChar, -1).Value = Utilities.DbValue(ReasonsForInterimPaymentRequest);
                    cmd.Parameters.Add("@ValueOfInterimPaymentAgreed", SqlDbType.Money).Value = ValueOfInterimPaymentAgreed;
                    cmd.Parameters.Add("@ResponseToInterimPaymentRequest", SqlDbType.NVarChar, -1).Value = Utilities.DbValue(ResponseToInterimPaymentRequest);
                    cmd.Parameters.Add("@CRUDeductions", SqlDbType.Money).Value = CRUDeductions;
                    cmd.Parameters.Add("@CRUReference", SqlDbType.VarChar, 50).Value = Utilities.DbValue(CRUReference);
                    cmd.Parameters.Add("@CRUComments", SqlDbType.NVarChar, -1).Value = Utilities.DbValue(CRUComments);
                    cmd.Parameters.Add("@LossesOffered", SqlDbType.Money).Value = LossesOffered;
                    cmd.Parameters.Add("@LossesOfferedToDate", SqlDbType.Money).Value = LossesOfferedToDate;
                    cmd.Parameters.Add("@NetValueOfOfferToDate", SqlDbType.Money).Value = NetValueOfOfferToDate;
                    cmd.Parameters.Add("@TotalHeadsOfNetDamages", SqlDbType.Money).Value = TotalHeadsOfNetDamages;
                    cmd.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = pUser.ID;
                    cmd.ExecuteNonQuery();

                    // Losses are tagged "ISP" with this pack's number. Rows of different interim
                    // packs of one case therefore stay apart, and they do not mix with the "S2"
                    // rows of pack number 0.
                    PackLosses.SaveLosses(conn, tr, CaseID, "ISP", PackID, "InterimLosses", InterimLosses);
                    PackLosses.SaveLosses(conn, tr, CaseID, "ISP", PackID, "InterimOffer", InterimOffer);
                    // No disbursements are saved for an interim pack.
                    tr.Commit();
                }
            }
        }
    }

    /// <summary>
    /// Loss and disbursement rows shared by both pack kinds. A pack's update procedure clears its
    /// old rows; these add the current ones (deleted losses are left out).
    /// </summary>
    internal static class PackLosses
    {
        /// <summary>
        /// Next result set: Section, Type, LossType, EvidenceFilename, GrossValue,
        /// PercContribNegDeductions, GrossValueAfterContrib, Comments, Agreed, AmountInDispute,
        /// Interest, PercInterestRate, TariffType, InjuryDuration, ExcepCircUplift,
        /// ExcepCircUpliftPercent, ExcepCircUpliftReason.
        /// </summary>
        internal static void ReadLosses(SqlDataReader dr, Func<string, List<LossDetails>> pListFor)
        {
            // Moves to the next result set first. When the procedure returned no further set, the
            // lists stay as they are and nothing is read.
            if (!dr.NextResult()) return;
            while (dr.Read())
            {
                // Column 0 holds the section name and must not be NULL, because GetString is
                // called on it without a check.
                List<LossDetails> list = pListFor(dr.GetString(0));
                // A null from the caller's mapping means the section is not wanted here, so the
                // row is skipped before any LossDetails is built.
                if (list == null) continue;
                LossDetails l = new LossDetails();
                if (!dr.IsDBNull(1)) l.Type = dr.GetString(1);
                if (!dr.IsDBNull(2)) l.LossType = dr.GetString(2);
                if (!dr.IsDBNull(3)) l.EvidenceFilename = dr.GetString(3);
                if (!dr.IsDBNull(4)) l.GrossValue = dr.GetDecimal(4);
                if (!dr.IsDBNull(5)) l.PercContribNegDeductions = dr.GetDecimal(5);
                if (!dr.IsDBNull(6)) l.GrossValueAfterContrib = dr.GetDecimal(6);
                if (!dr.IsDBNull(7)) l.Comments = dr.GetString(7);
                if (!dr.IsDBNull(8)) l.Agreed = dr.GetBoolean(8);
                if (!dr.IsDBNull(9)) l.AmountInDispute = dr.GetDecimal(9);
                if (!dr.IsDBNull(10)) l.Interest = dr.GetDecimal(10);
                if (!dr.IsDBNull(11)) l.PercInterestRate = dr.GetDecimal(11);
                if (!dr.IsDBNull(12)) l.TariffType = dr.GetInt32(12);
                if (!dr.IsDBNull(13)) l.InjuryDuration = dr.GetInt32(13);
                if (!dr.IsDBNull(14)) l.ExcepCircUplift = dr.GetBoolean(14);
                if (!dr.IsDBNull(15)) l.ExcepCircUpliftPercent = dr.GetInt32(15);
                if (!dr.IsDBNull(16)) l.ExcepCircUpliftReason = dr.GetString(16);
                // Rows are appended in the order the reader returns them, so list order follows
                // the procedure's ordering.
                list.Add(l);
            }
        }

        /// <summary>
        /// Next result set: DisbursementID, Type, DocumentID, DisbursementDetails, AmountClaimed,
        /// AmountPaid, ReasonNotPaid.
        /// </summary>
        internal static List<Disbursement> ReadDisbursements(SqlDataReader dr)
        {
            // Created before the NextResult check, so the caller gets an empty list, never null,
            // when there is no disbursement result set.
            List<Disbursement> list = new List<Disbursement>();
            // The disbursement set is the one after the loss set. Calling this before ReadLosses
            // would take the wrong set.
            if (!dr.NextResult()) return list;
            while (dr.Read())
            {
                Disbursement d = new Disbursement();
                if (!dr.IsDBNull(0)) d.DisbursementID = dr.GetString(0);
                if (!dr.IsDBNull(1)) d.Type = dr.GetString(1);
                if (!dr.IsDBNull(2)) d.DocumentID = dr.GetString(2);
                if (!dr.IsDBNull(3)) d.DisbursementDetails = dr.GetString(3);
                if (!dr.IsDBNull(4)) d.AmountClaimed = dr.GetDecimal(4);
                if (!dr.IsDBNull(5)) d.AmountPaid = dr.GetDecimal(5);
                if (!dr.IsDBNull(6)) d.ReasonNotPaid = dr.GetString(6);
                list.Add(d);
            }
            return list;
        }

        internal static void SaveLosses(SqlConnection conn, SqlTransaction tr, int pCaseID, string pPackType, int pPackID, string pSection, List<LossDetails> pLosses)
        {
            // A null list is treated like an empty one: nothing is written for that section.
            if (pLosses == null) return;
            foreach (LossDetails l in pLosses)
            {
                // Deleted losses are not written. Losses not marked deleted are written whatever
                // their added flag says.
                if (l.deleted) continue;
                // Each loss gets its own command within the caller's transaction. A failure on any
                // row therefore aborts the whole Update when the transaction is left uncommitted.
                SqlCommand cmd = new SqlCommand("uspAddPackLoss", conn, tr);
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.Parameters.Add("@CaseID", SqlDbType.Int).Value = pCaseID;
                cmd.Parameters.Add("@PackType", SqlDbType.VarChar, 10).Value = pPackType;
                // 0 for the Stage 2 pack and the interim pack's PackID for "ISP", so pack type,
                // number and section together place the row.
                cmd.Parameters.Add("@PackID", SqlDbType.Int).Value = pPackID;
                cmd.Parameters.Add("@Section", SqlDbType.VarChar, 20).Value = pSection;
                cmd.Parameters.Add("@Type", SqlDbType.VarChar, 10).Value = Utilities.DbValue(l.Type);
                cmd.Parameters.Add("@LossType", SqlDbType.VarChar, 100).Value = Utilities.DbValue(l.LossType);
                cmd.Parameters.Add("@EvidenceFilename", SqlDbType.NVarChar, 500).Value = Utilities.DbValue(l.EvidenceFilename);
                cmd.Parameters.Add("@GrossValue", SqlDbType.Money).Value = l.GrossValue;
                // The two percentage fields are sent as SqlDbType.Decimal with no precision or
                // scale set here, unlike the money fields, which use Money.
                cmd.Parameters.Add("@PercContribNegDeductions", SqlDbType.Decimal).Value = l.PercContribNegDeductions;
                cmd.Parameters.Add("@GrossValueAfterContrib", SqlDbType.Money).Value = l.GrossValueAfterContrib;
                cmd.Parameters.Add("@Comments", SqlDbType.NVarChar, -1).Value = Utilities.DbValue(l.Comments);
                cmd.Parameters.Add("@Agreed", SqlDbType.Bit).Value = l.Agreed;
                cmd.Parameters.Add("@AmountInDispute", SqlDbType.Money).Value = l.AmountInDispute;
                cmd.Parameters.Add("@Interest", SqlDbType.Money).Value = l.Interest;
                cmd.Parameters.Add("@PercInterestRate", SqlDbType.Decimal).Value = l.PercInterestRate;
                cmd.Parameters.Add("@TariffType", SqlDbType.Int).Value = l.TariffType;
                cmd.Parameters.Add("@InjuryDuration", SqlDbType.Int).Value = l.InjuryDuration;
                cmd.Parameters.Add("@ExcepCircUplift", SqlDbType.Bit).Value = l.ExcepCircUplift;
                cmd.Parameters.Add("@ExcepCircUpliftPercent", SqlDbType.Int).Value = l.ExcepCircUpliftPercent;
                cmd.Parameters.Add("@ExcepCircUpliftReason", SqlDbType.NVarChar, -1).Value = Utilities.DbValue(l.ExcepCircUpliftReason);
                cmd.ExecuteNonQuery();
            }
        }

        internal static void SaveDisbursements(SqlConnection conn, SqlTransaction tr, int pCaseID, List<Disbursement> pDisbursements)
        {
            // As with losses, a null list writes nothing. An empty list also writes nothing, so
            // after the pack's update procedure the case keeps no disbursement rows from this
            // call.
            if (pDisbursements == null) return;
            foreach (Disbursement d in pDisbursements)
            {
                SqlCommand cmd = new SqlCommand("uspAddPackDisbursement", conn, tr);
                cmd.CommandType = CommandType.StoredProcedure;
                // Disbursement rows carry only the case ID, not a pack type or number, so they
                // belong to the case's Stage 2 pack as a whole.
                cmd.Parameters.Add("@CaseID", SqlDbType.Int).Value = pCaseID;
                cmd.Parameters.Add("@DisbursementID", SqlDbType.VarChar, 50).Value = Utilities.DbValue(d.DisbursementID);
                cmd.Parameters.Add("@Type", SqlDbType.VarChar, 20).Value = Utilities.DbValue(d.Type);
                cmd.Parameters.Add("@DocumentID", SqlDbType.VarChar, 100).Value = Utilities.DbValue(d.DocumentID);
                cmd.Parameters.Add("@DisbursementDetails", SqlDbType.NVarChar, -1).Value = Utilities.DbValue(d.DisbursementDetails);
                cmd.Parameters.Add("@AmountClaimed", SqlDbType.Money).Value = d.AmountClaimed;
                cmd.Parameters.Add("@AmountPaid", SqlDbType.Money).Value = d.AmountPaid;
                cmd.Parameters.Add("@ReasonNotPaid", SqlDbType.NVarChar, -1).Value = Utilities.DbValue(d.ReasonNotPaid);
                cmd.ExecuteNonQuery();
            }
        }
    }
}
