using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using NorteVo;
using SOLMELIN;
using Xunit;

namespace SOLMELIN.Tests
{
    /// <summary>
    /// The case database as the program joins it: System.Data.SqlClient to the SQL Server stand-in
    /// (database/run-db.sh start). CMANAGER_TEST_CONN overrides the connection string.
    /// </summary>
    public class DbFixture : IDisposable
    {
        public string Conn { get; } = Environment.GetEnvironmentVariable("CMANAGER_TEST_CONN")
            ?? "Server=127.0.0.1,14330;database=cmanager;uid=cmanager;pwd=cmanager";
        /// <summary>
        /// A new directory per fixture, so runs never share case folders; Dispose removes it.
        /// </summary>
        public string Folders { get; } = Path.Combine(Path.GetTempPath(), "cmanager-tests-" + Guid.NewGuid().ToString("N"));
        public User Batch { get; } = new User { ID = "BATCH" };
        /// <summary>
        /// The single case type "T" that test cases use; the lock test expects its "F" back as the
        /// access value, and an empty list stands for a user with no case types.
        /// </summary>
        public List<CodeList> CaseTypes { get; } = new List<CodeList> { new CodeList("T", "Test", 0, 0, "F") };

        public DbFixture()
        {
            // With false as the first flag no password is checked, unlike the password test; the
            // out value is not needed. This fills Batch with its stored details, which the user
            // test checks.
            Batch.GetDetails(Conn, false, false, 0, out int _);
        }

        /// <summary>A new test case (type T) of the batch user, with its folders under Folders.</summary>
        public Case NewCase()
        {
            Case c = new Case
            {
                CaseType = "T", CaseSubType = "A", Incident = new DateTime(2024, 5, 1), FeeEarnerID = "BATCH", SupervisorID = "BATCH",
                ProcessInd = 'N', CaseSource = "Test", BranchID = 1, Notes = "Opened by test", Description = "Test case"
            };
            // Add gives the case its ID and makes its folders, both under the fixture's temporary
            // directory.
            c.Add(Conn, "BATCH", Folders, Folders, false, new List<string>());
            return c;
        }

        /// <summary>Test set-up rows the library has no call for (users are kept elsewhere).</summary>
        public void Exec(string pSql, params object[] pValues) => Scalar(pSql, pValues);

        public object Scalar(string pSql, params object[] pValues)
        {
            using (SqlConnection conn = new SqlConnection(Conn))
            using (SqlCommand cmd = new SqlCommand(pSql, conn))
            {
                for (int i = 0; i < pValues.Length; i++) cmd.Parameters.AddWithValue("@p" + i, pValues[i]);
                conn.Open();
                return cmd.ExecuteScalar();
            }
        }

        public void Dispose()
        {
            // The directory is only there once some case has created folders, hence the check.
            if (Directory.Exists(Folders)) Directory.Delete(Folders, true);
        }
    }

    public class DatabaseTests : IClassFixture<DbFixture>
    {
        private readonly DbFixture db;
        public DatabaseTests(DbFixture pFixture) { db = pFixture; }

        /// <summary>
        /// Reads into a new Case that has only its ID set, so the assertions see what the database
        /// holds and not the fields of the object that did the writing.
        /// </summary>
        private static Case ReadCase(DbFixture db, int pID)
        {
            Case c = new Case { ID = pID };
            c.Read(db.Conn, "BATCH", db.Folders, db.Folders, false, 0, 0, new List<string>(), true, "1", "test", "127.0.0.1");
            return c;
        }

        [Fact]
        public void Case_AddReadUpdateNotesAndDelete()
        {
            Case c = db.NewCase();
            Assert.True(c.ID > 0);
            Assert.True(c.CaseExists(db.Conn));

            Case r = ReadCase(db, c.ID);
            // "OPEN" was never set by the test, so Add gives a new case that status.
            Assert.Equal("OPEN", r.Status);
            Assert.Equal("T", r.CaseType);
            Assert.Equal("BATCH", r.FeeEarnerID);
            Assert.Equal(new DateTime(2024, 5, 1), r.Incident);

            r.OtherInfo = "updated";
            r.Update(db.Conn, db.Batch);
            Assert.Equal("updated", ReadCase(db, c.ID).OtherInfo);

            // The appended note and the Notes given when the case was added both appear in the
            // notes.
            r.AppendCaseNotes(db.Conn, "Second note");
            string notes = r.GetCaseNotes(db.Conn);
            Assert.Contains("Opened by test", notes);
            Assert.Contains("Second note", notes);

            r.Delete(db.Conn, "test", "BATCH", false, default(DateTime), true, default(DateTime), null);
            Assert.False(r.CaseExists(db.Conn));
        }

        [Fact]
        public void Case_DeleteRemovesItsRowsFromEveryTable()
        {
            // Puts one row into every table that hangs off the case. Tables with no CaseID column
            // get the case's ID in another column, which the rows list below names.
            Case c = db.NewCase();
            foreach (string insert in new[] {
                "INSERT INTO Insurance (CaseID) VALUES (@p0)", "INSERT INTO ClaimPacks (CaseID) VALUES (@p0)",
                "INSERT INTO ClaimPackDetails (ClaimPackID, ClaimType) SELECT ID, @p0 FROM ClaimPacks WHERE CaseID = @p0",
                "INSERT INTO ClaimPackJudgments (ClaimPackID, JudgmentIndex) SELECT ID, @p0 FROM ClaimPacks WHERE CaseID = @p0",
                "INSERT INTO ClaimPackJudgmentDetails (ClaimPackJudgmentID, Comments) SELECT ID, @p0 FROM ClaimPackJudgments WHERE JudgmentIndex = @p0",
                "INSERT INTO SettlementPacks (CaseID) VALUES (@p0)", "INSERT INTO InterimSettlementPacks (CaseID, PackID) VALUES (@p0, 1)",
                "INSERT INTO PackLosses (CaseID, PackType, Section) VALUES (@p0, 'S', 'S2')", "INSERT INTO PackDisbursements (CaseID) VALUES (@p0)",
                "INSERT INTO ClaimValuesHeader (CaseID) VALUES (@p0)",
                "INSERT INTO ClaimValuesTransactions (HeaderID, Section) SELECT ID, @p0 FROM ClaimValuesHeader WHERE CaseID = @p0",
                "INSERT INTO CorrespondancePendingReview (CaseID) VALUES (@p0)", "INSERT INTO DynamicFieldValues (CaseID) VALUES (@p0)",
                "INSERT INTO beaMessages (CaseID) VALUES (@p0)",
                "INSERT INTO beaMessageAttachments (MessageID, AttachmentFileName) SELECT ID, @p0 FROM beaMessages WHERE CaseID = @p0",
                "INSERT INTO beaMessageRecipients (MessageID, RecipientID) SELECT ID, @p0 FROM beaMessages WHERE CaseID = @p0" })
                db.Exec(insert, c.ID);
            // Each table with the column that holds the case's ID (the child rows of packs and messages carry it as a mark).
            string[] rows = { "Insurance.CaseID", "ClaimPacks.CaseID", "ClaimPackDetails.ClaimType", "ClaimPackJudgments.JudgmentIndex",
                "ClaimPackJudgmentDetails.Comments", "SettlementPacks.CaseID", "InterimSettlementPacks.CaseID", "PackLosses.CaseID",
                "PackDisbursements.CaseID", "ClaimValuesHeader.CaseID", "ClaimValuesTransactions.Section", "CorrespondancePendingReview.CaseID",
                "DynamicFieldValues.CaseID", "beaMessages.CaseID", "beaMessageAttachments.AttachmentFileName", "beaMessageRecipients.RecipientID" };
            // Turns "Table.Column" into a count query; for example, "Insurance.CaseID" becomes
            // "SELECT COUNT(*) FROM Insurance WHERE CaseID = @p0".
            Func<string, int> count = r => Convert.ToInt32(db.Scalar("SELECT COUNT(*) FROM " + r.Replace(".", " WHERE ") + " = @p0", c.ID));
            // Exactly one row per table before the delete shows the inserts took effect, so the
            // zero counts afterwards mean something.
            Assert.Empty(rows.Where(r => count(r) != 1));

            c.Delete(db.Conn, "test", "BATCH", false, default(DateTime), true, default(DateTime), null);
            Assert.Empty(rows.Where(r => count(r) != 0));
        }

        [Fact]
        public void Case_LockRefusesASecondUserUntilUnlocked()
        {
            Case c = db.NewCase();
            string access = "";
            // 0 means the lock was taken; access comes back as the "F" from the fixture's case
            // type.
            Assert.Equal(0, c.TryLock(db.Conn, "BATCH", db.CaseTypes, ref access));
            Assert.Equal("F", access);
            // The lock is held in the database, so a new Case object for another user with the
            // same ID is refused with -9.
            Assert.Equal(-9, new Case { ID = c.ID }.TryLock(db.Conn, "OTHER", db.CaseTypes, ref access));

            c.UnLock(db.Conn);
            Assert.Equal(0, new Case { ID = c.ID }.TryLock(db.Conn, "OTHER", db.CaseTypes, ref access));
            // Releases the OTHER user's lock, so the -8 attempt starts on an unlocked case.
            c.UnLock(db.Conn);

            // A case type the user is not authorised for is refused and left unlocked.
            Assert.Equal(-8, c.TryLock(db.Conn, "BATCH", new List<CodeList>(), ref access));
            Assert.Equal(0, new Case { ID = c.ID }.TryLock(db.Conn, "OTHER", db.CaseTypes, ref access));
        }

        [Fact]
        public void Case_MissingCaseReadsAsNotFound()
        {
            // No case has int.MaxValue as its ID, so the existence check, the lock (-1) and the
            // read (null Status) all see a missing case.
            Case c = new Case { ID = int.MaxValue };
            string access = "";
            Assert.False(c.CaseExists(db.Conn));
            Assert.Equal(-1, c.TryLock(db.Conn, "BATCH", db.CaseTypes, ref access));
            Assert.Null(ReadCase(db, int.MaxValue).Status);
        }

        [Fact]
        public void User_DetailsAndPasswordChange()
        {
            // The values stored for the BATCH user that the fixture loaded.
            Assert.Equal("Batch", db.Batch.Surname);
            Assert.Equal(1, db.Batch.OwnBranchID);

            // "T" plus eight hex digits gives a new user ID on each run.
            string id = "T" + Guid.NewGuid().ToString("N").Substring(0, 8);
            db.Exec("INSERT INTO Users (ID, Surname, Revoked) VALUES (@p0, 'Tester', 'N')", id);
            User u = new User { ID = id };
            string hash = TDES.SHA512_Unicode("SECRET");
            // The new user has no password yet, so null is accepted as the old one and the change
            // reports 1; a wrong old password gives 0.
            Assert.Equal(1, u.ChangeUserPassword(db.Conn, null, hash));
            Assert.Equal(0, u.ChangeUserPassword(db.Conn, "wrong", hash));

            // With true the password is checked: "secret" matches the hash made from "SECRET", so
            // lower-case input is accepted, while a different word gives -1.
            Assert.Equal(0, new User { ID = id, Password = "secret" }.GetDetails(db.Conn, true, false, 0, out int _));
            Assert.Equal(-1, new User { ID = id, Password = "other" }.GetDetails(db.Conn, true, false, 0, out int _));
        }

        [Fact]
        public void Task_AddReadUpdateCompleteDelete()
        {
            Case c = db.NewCase();
            Task t = new Task { Type = 'G', Status = 'O', UserID = "BATCH", CaseID = c.ID, TaskDetails = "Call client", Priority = 'N', StartDate = DateTime.Today, DueDate = DateTime.Today.AddDays(7) };
            // AddTask returns a positive ID and sets it on t, which the read below uses.
            Assert.True(t.AddTask(db.Conn, "BATCH") > 0);

            Task r = new Task { ID = t.ID };
            Assert.Equal(1, r.Read(db.Conn));
            Assert.Equal("Call client", r.TaskDetails);
            r.TaskDetails = "Call client again";
            r.UpdateTask(db.Conn, "BATCH");
            Assert.Equal("Call client again", Utilities.GetTasks(db.Conn, c.ID, null, '\0', true).Single().TaskDetails);

            // Completing the task records the user given here, not the task's own UserID.
            r.CompleteTask(db.Conn, "JSMITH");
            Task done = new Task { ID = t.ID };
            done.Read(db.Conn);
            Assert.Equal("JSMITH", done.CompletedUserID);
            // With true as the last flag only tasks not yet completed are listed; with false the
            // completed one is listed too.
            Assert.Empty(Utilities.GetTasks(db.Conn, c.ID, null, '\0', true));
            Assert.Single(Utilities.GetTasks(db.Conn, c.ID, null, '\0', false));

            r.DeleteTask(db.Conn, "BATCH");
            Assert.Empty(Utilities.GetTasks(db.Conn, c.ID, null, '\0', true));
        }

        [Fact]
        public void Billing_AddAndRead()
        {
            Case c = db.NewCase();
            DateTime end = new DateTime(2025, 1, 6, 10, 7, 30);
            // The time entry runs 450 seconds, 7.5 minutes, ending at the given time.
            Billing b = new Billing { CaseID = c.ID, FeeEarnerID = "BATCH", StartTime = end.AddSeconds(-450), EndTime = end, ActiveTimeSeconds = 450, TypeofEntry = "T", Narrative = "Phone call", UnitType = "H", BranchID = 1 };
            // The asserted 2 units and 35.00 fit 6-minute units rounded up at 175 an hour: 7.5
            // minutes needs 2 units of 17.50.
            b.AddUpdate(db.Conn, "BATCH", "P1", 175m, 0m, 6);
            Assert.True(b.ID > 0);

            Billing r = new Billing { ID = b.ID };
            r.Read(db.Conn, "BATCH");
            Assert.Equal(2, r.NoOfUnits);
            Assert.Equal(35.00m, r.Cost);
            Assert.Equal("Phone call", r.Narrative);
            Assert.Equal(2, c.CountBillingRecords(db.Conn));   // the units on the case
        }

        [Fact]
        public void Transaction_AddReadAndRecordLock()
        {
            Case c = db.NewCase();
            Transaction t = new Transaction { CaseID = c.ID, AccountNumber = 1200, TransactionTypeID = 1, Ref = "Court fee", ValueNET = 100m, ValueVAT = 20m, ValueGross = 120m, VATRate = 20m, PaymentMethod = 'B', InvoiceDate = new DateTime(2025, 2, 1) };
            // A positive result is the new transaction's ID, which is also set on t.
            Assert.True(t.AddUpdate(db.Conn, "BATCH", null, "OPEN", 6, false) > 0);

            Transaction r = new Transaction { ID = t.ID };
            r.Read(db.Conn, "BATCH");
            Assert.Equal("Court fee", r.Ref);
            Assert.Equal(120m, r.ValueGross);
            Assert.Equal(c.ID, r.CaseID);

            Assert.Equal(0, r.TryLock(db.Conn, "BATCH"));
            // While BATCH holds the lock, any other user gets a negative result.
            Assert.True(new Transaction { ID = t.ID }.TryLock(db.Conn, "OTHER") < 0);
            r.UnLock(db.Conn);
            Assert.Equal(0, new Transaction { ID = t.ID }.TryLock(db.Conn, "OTHER"));
        }

        [Fact]
        public void CaseDocument_AddReadLockDelete()
        {
            Case c = db.NewCase();
            // The DocumentID is a new GUID, so AddUpdateByDocumentID adds a new row rather than
            // updating one, and the read by case and DocumentID finds only this document.
            string docID = Guid.NewGuid().ToString();
            CaseDocument d = new CaseDocument { CaseID = c.ID, DocumentID = docID, Type = "E", Title = "Letter", Filename = "letter.pdf", Status = "N" };
            d.AddUpdateByDocumentID(db.Conn);

            CaseDocument r = new CaseDocument { CaseID = c.ID, DocumentID = docID };
            Assert.True(r.Read(db.Conn));
            Assert.Equal("Letter", r.Title);
            Assert.Single(c.GetCaseDocuments(db.Conn, null, null, null, null));

            Assert.Equal(0, r.TryLock(db.Conn, "BATCH"));
            CaseDocument other = new CaseDocument { ID = r.ID };
            // A refused lock fills LockUser with the user who holds it.
            Assert.True(other.TryLock(db.Conn, "OTHER") < 0);
            Assert.Equal("BATCH", other.LockUser);
            r.UnLock(db.Conn);

            r.Delete(db.Conn);
            // After Delete, reading by the same case and DocumentID gives false.
            Assert.False(new CaseDocument { CaseID = c.ID, DocumentID = docID }.Read(db.Conn));
        }

        [Fact]
        public void BeaMessage_SaveReadByStatusAndMarkSent()
        {
            Case c = db.NewCase();
            // The subject carries a GUID, and the message is found by ID in ReadByStatus, which is
            // not limited to this case and may return messages from earlier runs.
            beaMessage m = new beaMessage
            {
                OutgoingMessage = true, CaseID = c.ID, Status = "O", SenderID = "DE.BRAK.1", UserID = "BATCH", MessageTime = DateTime.Now,
                MessageType = "ALLGEMEINE_NACHRICHT", Subject = "Klage " + Guid.NewGuid().ToString("N"), MessageBody = "Text",
                Recipients = new List<beAMessageRecipient> { new beAMessageRecipient { RecipientName = "Gericht", RecipientID = "DE.Justiz.1", RecipientType = "TO" } },
                Attachments = new List<beAMessageAttachment>()
            };
            m.AddUpdate(db.Conn, "BATCH");
            Assert.True(m.ID > 0);

            beaMessage r = new beaMessage { ID = m.ID };
            r.Read(db.Conn);
            Assert.Equal(m.Subject, r.Subject);
            Assert.Equal("DE.Justiz.1", r.Recipients.Single().RecipientID);
            Assert.Contains(new beaMessage().ReadByStatus(db.Conn, "O", null), x => x.ID == m.ID);

            Assert.Equal(0, r.TryLock(db.Conn, "BATCH"));
            Assert.True(new beaMessage { ID = m.ID }.TryLock(db.Conn, "OTHER") < 0);
            r.UnLock(db.Conn);

            // Marking the message as sending stores the beA message ID "4711" and moves the
            // message out of status "O", as the two checks after it show.
            r.MarkAsSending(db.Conn, "BATCH", "4711", 6);
            beaMessage s = new beaMessage { ID = m.ID };
            s.Read(db.Conn);
            Assert.Equal("4711", s.beAMessageID);
            Assert.DoesNotContain(new beaMessage().ReadByStatus(db.Conn, "O", null), x => x.ID == m.ID);
        }

        [Fact]
        public void Rates_SaveAndFindTheApplicableRate()
        {
            // A random type name from T1000 to T9999, so rates saved by earlier runs under other
            // names don't join this list.
            string type = "T" + new Random().Next(1000, 9999);
            new Rate(type, new DateTime(2024, 1, 1), 3.62m).AddUpdate(db.Conn, "BATCH");
            new Rate(type, new DateTime(2024, 7, 1), 3.37m).AddUpdate(db.Conn, "BATCH");

            List<Rate> rates = new Rate().GetAllRatesForType(db.Conn, type);
            Assert.Equal(2, rates.Count);
            // Each lookup takes the latest rate that starts on or before the date: March 2024 gets
            // the January rate 3.62 and March 2025 the July rate 3.37.
            Assert.Equal(3.62m, new Rate().FindApplicableRate(new DateTime(2024, 3, 1), rates));
            Assert.Equal(3.37m, new Rate().FindApplicableRate(new DateTime(2025, 3, 1), rates));

            new Rate(type, new DateTime(2024, 10, 1), 3.12m).AddUpdate(db.Conn, "BATCH");
            rates = new Rate().GetAllRatesForType(db.Conn, type);
            // From 15 March 2024 the next change is the July start, the first one after the date,
            // and not the October one.
            Assert.Equal(new DateTime(2024, 7, 1), new Rate().FindNextRateChangeDate(new DateTime(2024, 3, 15), rates));
        }

        [Fact]
        public void SettlementPacks_SaveAndReadWithLossesAndDisbursements()
        {
            Case c = db.NewCase();
            // A case with no settlement pack reads as false.
            Assert.False(new SettlementPack { CaseID = c.ID }.Read(db.Conn));

            SettlementPack p = new SettlementPack { CaseID = c.ID, CRUReference = "CRU1", AgreedGrossAmount = 2500.50m, AgreementReached = true, DateOfAgreement = new DateTime(2025, 3, 1) };
            p.S2Losses.Add(new LossDetails { Type = "A", LossType = "Repairs", GrossValue = 1000m, PercContribNegDeductions = 10m, TariffType = 2 });
            p.S2Offer.Add(new LossDetails { Type = "A", LossType = "Repairs", GrossValue = 900m, Agreed = true });
            p.Disbursements.Add(new Disbursement { DisbursementID = "D1", Type = "MED", AmountClaimed = 180m, AmountPaid = 150m });
            p.Update(db.Conn, db.Batch);
            // Clearing S2Losses and saving again leaves none stored, so Update replaces the stored
            // losses instead of adding to them; the offer and the disbursement survive the second
            // save.
            p.S2Losses.Clear();
            p.Update(db.Conn, db.Batch);

            SettlementPack r = new SettlementPack { CaseID = c.ID };
            Assert.True(r.Read(db.Conn));
            Assert.Equal(2500.50m, r.AgreedGrossAmount);
            Assert.True(r.AgreementReached);
            Assert.Empty(r.S2Losses);
            Assert.Equal(900m, r.S2Offer.Single().GrossValue);
            Assert.Equal(150m, r.Disbursements.Single().AmountPaid);

            InterimSettlementPack i = new InterimSettlementPack { CaseID = c.ID, PackID = 1, ValueOfInterimRequest = 500m, DateOfRequest = new DateTime(2025, 2, 1) };
            i.InterimLosses.Add(new LossDetails { Type = "B", LossType = "Care", GrossValue = 500m, InjuryDuration = 3 });
            i.Update(db.Conn, db.Batch);
            InterimSettlementPack ri = new InterimSettlementPack { CaseID = c.ID, PackID = 1 };
            Assert.True(ri.Read(db.Conn));
            Assert.Equal(500m, ri.ValueOfInterimRequest);
            Assert.Equal(3, ri.InterimLosses.Single().InjuryDuration);
            // Interim packs are kept per PackID, so pack 2 of the same case is not found.
            Assert.False(new InterimSettlementPack { CaseID = c.ID, PackID = 2 }.Read(db.Conn));
        }

        [Fact]
        public void CasesList_FindsACaseByNumberAndDateRange()
        {
            Case c = db.NewCase();
            // Searches by the case number as text with a date window ending a minute from now;
            // every other filter is blank or zero.
            List<CaseSearchResult> found = Utilities.GetCasesList(db.Conn, c.ID.ToString(), "", "", "", "", "", "", "", "", "", "",
                DateTime.Now.AddYears(-2), DateTime.Now.AddMinutes(1), 0, "", 0, "", "", false, 0);
            Assert.Equal(c.ID, found.Single().ID);
            Assert.Equal("OPEN", found.Single().Status);
            // The same number with a window from four to two years ago returns nothing, so the
            // date range narrows the result.
            Assert.Empty(Utilities.GetCasesList(db.Conn, c.ID.ToString(), "", "", "", "", "", "", "", "", "", "",
                DateTime.Now.AddYears(-4), DateTime.Now.AddYears(-2), 0, "", 0, "", "", false, 0));
        }
    }
}
