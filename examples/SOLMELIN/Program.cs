// Example: a case through SOLMELIN's business objects on the database stand-in (database/run-db.sh start):
// open it, add a note, lock it, read it back, unlock it. Argument: the connection string.
using System;
using System.Collections.Generic;
using System.IO;
using SOLMELIN;

namespace SOLMELIN.Example
{
    class Program
    {
        static void Main(string[] args)
        {
            string conn = args.Length > 0 ? args[0] : "Server=127.0.0.1,14330;database=cmanager;uid=cmanager;pwd=cmanager";
            string folders = Path.Combine(Path.GetTempPath(), "cmanager-example");
            Case c = new Case
            {
                CaseType = "T", CaseSubType = "A", Incident = DateTime.Today, FeeEarnerID = "BATCH", SupervisorID = "BATCH",
                ProcessInd = 'N', CaseSource = "Example", BranchID = 1, Notes = "Opened by the example", Description = "Example case"
            };
            c.Add(conn, "BATCH", folders, folders, false, new List<string>());
            Console.WriteLine("Case.Add: case " + c.ID);

            c.AppendCaseNotes(conn, "A note added by the example");

            // The case types the user may open, with the access (F full, R read only), as User.AuthorisedCaseTypes holds them.
            List<CodeList> caseTypes = new List<CodeList> { new CodeList("T", "Example", 0, 0, "F") };
            string access = "";
            Console.WriteLine("Case.TryLock: " + c.TryLock(conn, "BATCH", caseTypes, ref access) + ", access " + access);

            Case read = new Case { ID = c.ID };
            read.Read(conn, "BATCH", folders, folders, false, 0, 0, new List<string>(), true, "1", Environment.MachineName, "127.0.0.1");
            Console.WriteLine("Case.Read: " + read.Description + ", " + read.Status + ", locked by " + read.LockUser);
            Console.WriteLine("Case.GetCaseNotes: " + read.GetCaseNotes(conn));

            Console.WriteLine("Case.UnLock: " + c.UnLock(conn));
        }
    }
}
