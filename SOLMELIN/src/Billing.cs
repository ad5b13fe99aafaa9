/*
 * Holds one time or cost entry on a case and saves it through SQL Server stored procedures, with
 * each call opening and closing its own connection from the string passed in. AddUpdate first
 * fills in derived values on the object itself (start time, elapsed seconds, unit count, cost). It
 * then inserts when ID is 0 or updates otherwise, stores the new identity back into ID, and can
 * post a linked financial transaction built from the saved values. Read loads a row by ID into the
 * properties, Delete removes it, and the two Retrieve methods return case-level lists as
 * DataTables.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Text;

namespace SOLMELIN
{
	public class Billing
	{
		public int ID { get; set; }
		public int CaseID { get; set; }
		public string FeeEarnerID { get; set; }
		public DateTime TimeStamp { get; set; }
		public int NoOfUnits { get; set; }
		public DateTime StartTime { get; set; }
		public DateTime EndTime { get; set; }
		public string Narrative { get; set; }
		public string TypeofEntry { get; set; }
		public decimal Cost { get; set; }
		public string FileName { get; set; }
		public int BranchID { get; set; }
		public decimal Quantity { get; set; }
		public decimal UnitCost { get; set; }

		public string CaseStatusAtTime { get; set; }
		public string SubFolder { get; set; }
		public int ActiveTimeSeconds { get; set; }
		public int ElapsedTimeSeconds { get; set; }
		public bool FixedFeeEntry { get; set; }
		public string TypeOfWork { get; set; }
		public string Category1 { get; set; }
		public string Category2 { get; set; }

		public bool beAMail { get; set; }
		public bool NonChargeable { get; set; }
		public string UnitType { get; set; }

		/// <summary>
		/// Returns the entry's ID, which after an insert is the newly generated one. The rate,
		/// minutes-per-unit and fee arguments only matter when NoOfUnits or Cost are left at 0, or
		/// when a linked transaction is requested. Derived values are written back to the
		/// properties, so a second call sends them as they now stand rather than recomputing them.
		/// </summary>
		public int AddUpdate(string pConn, string pUserID, string pClientID, decimal pUserCaseChargingRate = 0, decimal pUserCaseCorrespondenceRate = 0, int pMinutesPerUnit = 0,
			LAAFee? pPreparationLAAFee = null, LAAFee? pCorrespondenceLAAFee = null,
			VATRates pVATRates = null, bool pCreateLinkedFinancialTransaction = false)
		{
			// An entry with no start time is treated as instantaneous at EndTime, which also makes
			// the derived elapsed time 0. StartTime is therefore only sent as NULL when EndTime is
			// unset too.
			if (StartTime == DateTime.MinValue)
				StartTime = EndTime;
			// First do the billing update
			SqlConnection Conn = new SqlConnection(pConn);
			SqlCommand theSelectCommand = Conn.CreateCommand();
			// ID 0 marks a new record. The insert procedure takes no @ID and returns the identity
			// through @Identity, while the update procedure is keyed on @ID.
			if (this.ID == 0)
				theSelectCommand.CommandText = "uspInsertBilling";
			else
			{
				theSelectCommand.CommandText = "uspUpdateBilling";
				theSelectCommand.Parameters.Add("@ID", SqlDbType.Int).Value = ID;
			}
			theSelectCommand.CommandType = CommandType.StoredProcedure;
			theSelectCommand.Parameters.Add("@CaseID", SqlDbType.Int).Value = CaseID;
			theSelectCommand.Parameters.Add("@FeeEarnerID", SqlDbType.NVarChar, 50).Value = FeeEarnerID;
			if (StartTime == DateTime.MinValue)
				theSelectCommand.Parameters.Add("@StartTime", SqlDbType.DateTime).Value = DBNull.Value;
			else theSelectCommand.Parameters.Add("@StartTime", SqlDbType.DateTime).Value = StartTime;

			// DateTime.MinValue means "no value" throughout this class and is sent as a database
			// NULL, since SQL Server's DateTime type cannot hold a year-1 date.
			if (EndTime == DateTime.MinValue)
				theSelectCommand.Parameters.Add("@EndTime", SqlDbType.DateTime).Value = DBNull.Value;
			else theSelectCommand.Parameters.Add("@EndTime", SqlDbType.DateTime).Value = EndTime;

			theSelectCommand.Parameters.Add("@ActiveTimeSeconds", SqlDbType.Int).Value = ActiveTimeSeconds;
			// Only derived when the caller left it at 0; for example, 09:00:00 to 09:25:00 gives
			// 1500 seconds.
			if (ElapsedTimeSeconds == 0)
				ElapsedTimeSeconds = (int)(EndTime - StartTime).TotalSeconds;
			theSelectCommand.Parameters.Add("@ElapsedTimeSeconds", SqlDbType.Int).Value = ElapsedTimeSeconds;

			// For hourly (UnitType "H") entries with no unit count, active seconds are rounded up
			// to whole units. With 6 minutes per unit, 1000 seconds gives 1000 / 360 = 2.78, so 3
			// units. pMinutesPerUnit must be non-zero here, because decimal division by zero
			// throws DivideByZeroException.
			if (UnitType == "H" && NoOfUnits == 0)
				NoOfUnits = (int)Math.Ceiling(ActiveTimeSeconds / (pMinutesPerUnit * 60.0m));
			theSelectCommand.Parameters.Add("@NoOfUnits", SqlDbType.Int).Value = NoOfUnits;
			theSelectCommand.Parameters.Add("@TypeOfEntry", SqlDbType.Char, 1).Value = TypeofEntry;
			theSelectCommand.Parameters.Add("@Narrative", SqlDbType.NVarChar, 500).Value = Narrative;
			theSelectCommand.Parameters.Add("@FileName", SqlDbType.NVarChar, 250).Value = FileName;
			// A zero Cost means the entry is priced here. Hourly entries cost the per-unit charge,
			// rounded to two decimals first, times the units: a rate of 150 at 6 minutes per unit
			// is 15.00 per unit, so 3 units cost 45.00. Other entries cost the correspondence rate
			// times Quantity, with no rounding.
			if (Cost == 0.00m)
			{
				if (UnitType == "H")
					Cost = Math.Round(pUserCaseChargingRate * ((decimal)pMinutesPerUnit / 60), 2) * NoOfUnits;
				else Cost = (pUserCaseCorrespondenceRate * Quantity);
			}
			theSelectCommand.Parameters.Add("@Cost", SqlDbType.Money).Value = Cost;
			theSelectCommand.Parameters.Add("@BranchID", SqlDbType.Int).Value = BranchID;
			theSelectCommand.Parameters.Add("@Quantity", SqlDbType.Decimal).Value = Quantity;
			theSelectCommand.Parameters.Add("@UnitCost", SqlDbType.Money).Value = UnitCost;
			if (TimeStamp == DateTime.MinValue)
				theSelectCommand.Parameters.Add("@TimeStamp", SqlDbType.DateTime).Value = DBNull.Value;
			else theSelectCommand.Parameters.Add("@TimeStamp", SqlDbType.DateTime).Value = TimeStamp;
			// Blank or whitespace-only values in these optional text columns are stored as NULL
			// rather than as empty text.
			if (String.IsNullOrWhiteSpace(CaseStatusAtTime))
				theSelectCommand.Parameters.Add("@CaseStatusAtTime", SqlDbType.NVarChar, 50).Value = DBNull.Value;
			else theSelectCommand.Parameters.Add("@CaseStatusAtTime", SqlDbType.NVarChar, 50).Value = CaseStatusAtTime;
			if (String.IsNullOrWhiteSpace(SubFolder))
				theSelectCommand.Parameters.Add("@SubFolder", SqlDbType.NVarChar, 50).Value = DBNull.Value;
			else theSelectCommand.Parameters.Add("@SubFolder", SqlDbType.NVarChar, 50).Value = SubFolder;
			theSelectCommand.Parameters.Add("@FixedFeeEntry", SqlDbType.Bit).Value = FixedFeeEntry;

			if (String.IsNullOrWhiteSpace(TypeOfWork))
				theSelectCommand.Parameters.Add("@TypeOfWork", SqlDbType.NVarChar, 50).Value = DBNull.Value;
			else theSelectCommand.Parameters.Add("@TypeOfWork", SqlDbType.NVarChar, 50).Value = TypeOfWork;
			if (String.IsNullOrWhiteSpace(Category1))
				theSelectCommand.Parameters.Add("@Category1", SqlDbType.NVarChar, 250).Value = DBNull.Value;
			else theSelectCommand.Parameters.Add("@Category1", SqlDbType.NVarChar, 250).Value = Category1;
			if (String.IsNullOrWhiteSpace(Category2))
				theSelectCommand.Parameters.Add("@Category2", SqlDbType.NVarChar, 250).Value = DBNull.Value;
			else theSelectCommand.Parameters.Add("@Category2", SqlDbType.NVarChar, 250).Value = Category2;
			theSelectCommand.Parameters.Add("@beaMail", SqlDbType.Bit).Value = beAMail;
			theSelectCommand.Parameters.Add("@NonChargeable", SqlDbType.Bit).Value = NonChargeable;
			theSelectCommand.Parameters.Add("@UnitType", SqlDbType.Char, 1).Value = UnitType;
			// The output parameter is added only for inserts, matching the insert procedure's
			// extra argument.
			if (ID == 0)
			{
				SqlParameter p1 = theSelectCommand.Parameters.Add("@Identity", SqlDbType.Int);
				p1.Direction = ParameterDirection.Output;
			}
			// The catch only rethrows, so exceptions reach the caller while finally still closes
			// and disposes the connection and command.
			try
			{
				Conn.Open();
				theSelectCommand.ExecuteNonQuery();
				// Setting ID from the output value lets later Read, Delete or AddUpdate calls
				// address the inserted row.
				if (ID == 0)
					ID = Convert.ToInt32(theSelectCommand.Parameters["@Identity"].Value);
			}
			catch
			{
				throw;
			}
			finally
			{
				Conn.Close();
				Conn.Dispose();
				Conn = null;
				theSelectCommand.Dispose();
				theSelectCommand = null;
			}
			// Now deal with any linked financial transaction
			if (pCreateLinkedFinancialTransaction && Cost > 0.00m)
			{
				// Correspondence entries (TypeofEntry "C") use the correspondence fee when one
				// with a positive ID was supplied. Every other case, including a "C" entry without
				// that fee, falls back to the preparation fee, and if neither fee is usable
				// nothing is posted.
				if (TypeofEntry == 'C'.ToString() && pCorrespondenceLAAFee.HasValue && pCorrespondenceLAAFee.Value.ID > 0)
					CreateLinkedFinancialTransaction(pConn, pUserID, pClientID, pMinutesPerUnit, pCorrespondenceLAAFee.Value, pVATRates);
				else if (pPreparationLAAFee.HasValue && pPreparationLAAFee.Value.ID > 0)
					CreateLinkedFinancialTransaction(pConn, pUserID, pClientID, pMinutesPerUnit, pPreparationLAAFee.Value, pVATRates);
			}
			return ID;
		}

		/// <summary>
		/// Builds a Transaction that mirrors this billing entry and saves it through
		/// AddBillingLinkedTransaction. It must run after AddUpdate has set ID, since BillingID
		/// links the two records. pVATRates must be non-null, because its Standard rate is read
		/// unconditionally.
		/// </summary>
		private void CreateLinkedFinancialTransaction(string pConn, string pUserID, string pClientID, int pMinutesPerUnit,
			LAAFee pLAAFee, VATRates pVATRates)
		{
			Transaction tn = new Transaction();
			tn.BillingID = ID;
			tn.CaseID = CaseID;
			tn.Ref = Narrative;
			// Date with time!!
			tn.InvoiceDate = TimeStamp;
			tn.PersonOrgID = pClientID;
			tn.SourceTable = "C";   //( C - Time or Cost entry)
			tn.VATRate = pVATRates.Standard;
			tn.ECSupply = false;
			// Hourly entries bill their unit count and all other entries bill their Quantity, each
			// priced at UnitCost.
			if (!(UnitType == "H"))
			{
				tn.Quantity = Quantity;
			}
			else
			{
				tn.Quantity = NoOfUnits;
			}
			tn.Price = UnitCost;
			decimal vatAmount;
			// VAT is computed from Quantity times UnitCost at the standard rate and rounded half
			// away from zero: Quantity 3, UnitCost 12.50 and rate 20 give 37.50 * 20 / 100 = 7.50.
			// Non-VATable fees carry zero VAT and set the NonVAT flag.
			if (pLAAFee.VATable)
			{
				decimal vatValue = (Quantity * UnitCost * pVATRates.Standard) / 100;
				vatAmount = Math.Round(vatValue, 2, MidpointRounding.AwayFromZero);
				tn.ValueVAT = vatAmount;
				tn.NonVAT = false;
			}
			else
			{
				tn.NonVAT = true;
				tn.ValueVAT = 0;
			}
			// Net is the billed quantity times the price, and gross adds VAT, each rounded to two
			// decimals: 3 * 12.50 = 37.50 net plus 7.50 VAT gives 45.00 gross.
			decimal net;
			net = tn.Quantity * tn.Price;
			net = Math.Round(net, 2, MidpointRounding.AwayFromZero);
			tn.ValueNET = net;
			decimal gross;
			gross = tn.ValueNET + tn.ValueVAT;
			tn.ValueGross = Math.Round(gross, 2, MidpointRounding.AwayFromZero);
			tn.FeeEarner = pUserID;
			// The transaction takes its category codes from the fee rather than from the entry's
			// own Category1 and Category2, and stores the fee's ID as its code.
			tn.Category1 = pLAAFee.Category1Code;
			tn.Category2 = pLAAFee.Category2Code;
			tn.Code = pLAAFee.ID.ToString();
			tn.BranchID = BranchID;
			tn.NonChargeable = NonChargeable;
			tn.AdjustmentType = ' '.ToString();
			tn.AddBillingLinkedTransaction(pConn, pUserID, Narrative, CaseStatusAtTime, pMinutesPerUnit, FixedFeeEntry);
		}

		/// <summary>
		/// Loads the row whose ID matches this object's ID, reading by column position, so
		/// uspRetrieveBillingRecord's column order must match these ordinals. A NULL column leaves
		/// the current property value untouched, except beAMail and NonChargeable, which fall back
		/// to false. ID itself is not reloaded. If several rows come back the last one wins, and if
		/// none come back the object is unchanged.
		/// </summary>
		public void Read(string pConn, string pUserID)
		{
			SqlConnection Conn = new SqlConnection(pConn);
			SqlCommand theSelectCommand = Conn.CreateCommand();

			theSelectCommand.CommandText = "uspRetrieveBillingRecord";
			theSelectCommand.CommandType = CommandType.StoredProcedure;
			theSelectCommand.Parameters.Clear();
			theSelectCommand.Parameters.Add("@ID", SqlDbType.Int).Value = ID;

			try
			{
				Conn.Open();
				SqlDataReader Reader = theSelectCommand.ExecuteReader();
				while (Reader.Read())
				{
					if (!Reader.IsDBNull(1)) CaseID = Reader.GetInt32(1);
					if (!Reader.IsDBNull(2)) FeeEarnerID = Reader.GetString(2);
					if (!Reader.IsDBNull(3)) TimeStamp = Reader.GetDateTime(3);
					if (!Reader.IsDBNull(4)) NoOfUnits = Convert.ToInt16(Reader.GetInt32(4));
					if (!Reader.IsDBNull(5)) StartTime = Reader.GetDateTime(5);
					if (!Reader.IsDBNull(6)) EndTime = Reader.GetDateTime(6);
					if (!Reader.IsDBNull(7)) Narrative = Reader.GetString(7);
					if (!Reader.IsDBNull(8)) TypeofEntry = Reader.GetString(8);
					// Money columns are read as SqlMoney and converted to decimal.
					if (!Reader.IsDBNull(9)) Cost = Reader.GetSqlMoney(9).Value;
					if (!Reader.IsDBNull(10)) FileName = Reader.GetString(10);
					if (!Reader.IsDBNull(11)) BranchID = Reader.GetInt32(11);
					if (!Reader.IsDBNull(12)) Quantity = Reader.GetDecimal(12);
					if (!Reader.IsDBNull(13)) UnitCost = Reader.GetSqlMoney(13).Value;
					if (!Reader.IsDBNull(14)) CaseStatusAtTime = Reader.GetString(14);
					if (!Reader.IsDBNull(15)) SubFolder = Reader.GetString(15);
					if (!Reader.IsDBNull(16)) ActiveTimeSeconds = Reader.GetInt32(16);
					if (!Reader.IsDBNull(17)) ElapsedTimeSeconds = Reader.GetInt32(17);
					if (!Reader.IsDBNull(18)) FixedFeeEntry = Reader.GetBoolean(18);
					if (!Reader.IsDBNull(19)) TypeOfWork = Reader.GetString(19);
					if (!Reader.IsDBNull(20)) Category1 = Reader.GetString(20);
					if (!Reader.IsDBNull(21)) Category2 = Reader.GetString(21);
					if (!Reader.IsDBNull(22)) beAMail = Reader.GetBoolean(22); else beAMail = false;
					if (!Reader.IsDBNull(24)) NonChargeable = Reader.GetBoolean(24); else NonChargeable = false;
					if (!Reader.IsDBNull(25)) UnitType = Reader.GetString(25);
				}
				Reader.Close();
			}
			catch
			{
				throw;
			}
			finally
			{
				Conn.Close();
				Conn.Dispose();
				Conn = null;
				theSelectCommand.Dispose();
				theSelectCommand = null;
			}
		}

		/// <summary>
		/// Deletes the row with this object's ID; the object's properties are left as they were.
		/// </summary>
		public void Delete(string pConn, string pUserID)
		{
			SqlConnection Conn = new SqlConnection(pConn);
			SqlCommand theSelectCommand = Conn.CreateCommand();
			theSelectCommand.CommandText = "uspDeleteBilling";
			theSelectCommand.CommandType = CommandType.StoredProcedure;
			theSelectCommand.Parameters.Add("@ID", SqlDbType.Int).Value = ID;

			try
			{
				Conn.Open();
				theSelectCommand.ExecuteNonQuery();
			}
			catch
			{
				throw;
			}
			finally
			{
				Conn.Close();
				Conn.Dispose();
				Conn = null;
				theSelectCommand.Dispose();
				theSelectCommand = null;
			}
		}

		public DataTable RetrieveBillingByCaseID(string pConn, int pCaseID, DateTime pFromTime)
		{
			DataTable dt = new DataTable();
			SqlConnection Conn = new SqlConnection(pConn);
			SqlCommand theSelectCommand = Conn.CreateCommand();
			theSelectCommand.CommandText = "uspRetrieveBillingByCaseID";
			theSelectCommand.Parameters.Add("@CaseID", SqlDbType.Int).Value = pCaseID;
			if (pFromTime == DateTime.MinValue)
			{
				theSelectCommand.Parameters.Add("@FromTime", SqlDbType.DateTime).Value = DBNull.Value;
			}
			else
			{
				theSelectCommand.Parameters.Add("@FromTime", SqlDbType.DateTime).Value = pFromTime;
			}
			theSelectCommand.CommandType = CommandType.StoredProcedure;
			SqlDataAdapter da = new SqlDataAdapter(theSelectCommand);
			try
			{
				Conn.Open();
				da.Fill(dt);
			}
			catch
			{
				throw;
			}
			finally
			{
				Conn.Close();
				Conn.Dispose();
				Conn = null;
				da.Dispose();
				da = null;
				theSelectCommand.Dispose();
				theSelectCommand = null;
			}
			return dt;
		}

		/// <summary>
		/// Follows the same pattern as RetrieveBillingByCaseID but calls
		/// uspRetrieveBillingtoTransfer, so which rows come back is decided by that procedure.
		/// </summary>
		public DataTable RetrieveBillingtoTransfer(string pConn, int pCaseID, DateTime pFromTime)
		{
			DataTable dt = new DataTable();
			SqlConnection Conn = new SqlConnection(pConn);
			SqlCommand theSelectCommand = Conn.CreateCommand();
			theSelectCommand.CommandText = "uspRetrieveBillingtoTransfer";
			theSelectCommand.Parameters.Add("@CaseID", SqlDbType.Int).Value = pCaseID;
			if (pFromTime == DateTime.MinValue)
			{
				theSelectCommand.Parameters.Add("@FromTime", SqlDbType.DateTime).Value = DBNull.Value;
			}
			else
			{
				theSelectCommand.Parameters.Add("@FromTime", SqlDbType.DateTime).Value = pFromTime;
			}
			theSelectCommand.CommandType = CommandType.StoredProcedure;
			SqlDataAdapter da = new SqlDataAdapter(theSelectCommand);
			try
			{
				Conn.Open();
				da.Fill(dt);
			}
			catch
			{
				throw;
			}
			finally
			{
				Conn.Close();
				Conn.Dispose();
				Conn = null;
				da.Dispose();
				da = null;
				theSelectCommand.Dispose();
				theSelectCommand = null;
			}
			return dt;
		}
	}
}
