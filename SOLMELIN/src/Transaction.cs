/*
 * Holds one financial transaction record and moves it to and from SQL Server through stored
 * procedures. GetFinancialTransactionsByCase and GetFinancialTransactions both run
 * uspReadTransactions: the first maps each row by column ordinal into a list of Transaction
 * objects, and the second returns the raw rows as a DataTable. Read fills the current instance by
 * ID from uspReadTransaction. AddUpdate, TransferBillingToTransaction and
 * AddBillingLinkedTransaction each turn the instance's properties into parameters through
 * PopulateParameters, run their own procedure, and copy the @Identity output back into ID when ID
 * was 0. Every database method opens its own connection and closes it in a finally block, so no
 * connection state is shared between calls.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Collections.Generic;

namespace SOLMELIN
{
	/// <summary>
	/// When values are written, a zero int, an empty string or a default DateTime usually means
	/// "not set" and is sent as NULL. When values are read, a NULL column leaves the property at
	/// its current or default value unless the reader substitutes one explicitly.
	/// </summary>
	public class Transaction
	{
		#region Properties

		public int ID { get; set; }
		public int AccountNumber { get; set; }
		public string AccountName { get; set; }
		public int TransactionTypeID { get; set; }
		public string TransactionType { get; set; }
		public string Ref { get; set; }
		public string Ref2 { get; set; }
		/// <summary>
		/// Zero is written as NULL by PopulateParameters, so an unset invoice number and a real
		/// number 0 cannot be told apart.
		/// </summary>
		public int InvoiceNumber { get; set; }
		/// <summary>
		/// A default DateTime (0001-01-01) is treated as unset and written as NULL, because SQL
		/// datetime cannot hold that value.
		/// </summary>
		public DateTime InvoiceDate { get; set; }
		public string PersonOrgID { get; set; }
		public string Name { get; set; }
		public string PersonOrgRef { get; set; }
		public string Notes { get; set; }
		public string VATNumber { get; set; }
		public decimal VATRate { get; set; }
		/// <summary>
		/// Stored in the database as the text "Y" or "N"; reading sets true only for an exact "Y",
		/// so "y", "N" or NULL all give false.
		/// </summary>
		public bool NonVAT { get; set; }
		/// <summary>
		/// Uses the same "Y"/"N" text mapping as NonVAT, both when reading and when writing.
		/// </summary>
		public bool ECSupply { get; set; }
		public decimal ValueNET { get; set; }
		public decimal ValueVAT { get; set; }
		public decimal ValueGross { get; set; }
		public DateTime PaymentDate { get; set; }
		public string PaymentStatus { get; set; }
		/// <summary>
		/// Read from a one-character text column; the list reader puts (char)0 here when the column
		/// is NULL.
		/// </summary>
		public char PaymentMethod { get; set; }
		public string PaymentRef { get; set; }
		public string Flag { get; set; }
		/// <summary>
		/// When the column is NULL, both readers set this to a single space, not to null or an
		/// empty string.
		/// </summary>
		public string AdjustmentType { get; set; }
		public bool Reconciled { get; set; }
		public DateTime ReconciledDate { get; set; }
		public string ReconciledUser { get; set; }
		public string ReconciledComments { get; set; }
		/// <summary>
		/// Read sets this to the caller's user ID, TryLock sets it to the value returned by the
		/// lock call, and UnLock clears it to null.
		/// </summary>
		public string LockUser { get; set; }
		public DateTime DateAdded { get; set; }
		public DateTime LastUpdatedTime { get; set; }
		public string LastUpdatedUser { get; set; }
		public int CaseID { get; set; }
		/// <summary>
		/// Written as a Char(1) parameter, so only the first character fits the declared size.
		/// </summary>
		public String SourceTable { get; set; }
		public bool Billed { get; set; }
		public DateTime BilledDate { get; set; }
		public int BilledBatchNumber { get; set; }
		public string FileName { get; set; }
		public string FeeEarner { get; set; }
		public string FeeEarnerName { get; set; }
		public decimal Quantity { get; set; }
		public decimal Price { get; set; }
		public string Category1 { get; set; }
		public string Category2 { get; set; }
		public string Code { get; set; }
		public string Category1Description { get; set; }
		public string Category2Description { get; set; }
		public string CodeDescription { get; set; }
		public string CodeUnitType { get; set; }
		public int CaseBilledStageID { get; set; }
		public string CodeUnitOfWorkType { get; set; }
		public string ClaimCodeRule { get; set; }
		public string CanBeReportedAsClaimCodeRule { get; set; }
		public string PersonAttending { get; set; }
		public string HearingCode { get; set; }
		public bool UnassignedCounsel { get; set; }
		public string CrownCourtBand { get; set; }
		public string BillingStage { get; set; }
		public int BranchID { get; set; }
		public int BillingID { get; set; }
		public bool EnhancedRate { get; set; }
		public bool LAAPriorAuthorityGranted { get; set; }
		public bool LAAPaymentOnAccount { get; set; }
		public bool NonChargeable { get; set; }
		public string SourceID { get; set; }

		#endregion

		#region Public Methods

		public List<Transaction> GetFinancialTransactionsByCase(string pConn, int pCaseID, int pCaseBilledStageID, bool pIncludeBilled, int pOnlyTransactionTypeID, int pExcludeTransactionTypeID, bool pExlcudeClosedCases, string pMode)
		{
			List<Transaction> arrTransaction = new List<Transaction>();

			SqlConnection myConnection = new SqlConnection(pConn);

			SqlCommand myCommand = myConnection.CreateCommand();

			myCommand.CommandType = CommandType.StoredProcedure;
			myCommand.CommandText = "uspReadTransactions";

			// The case ID is passed even when it is 0; GetFinancialTransactions turns a 0 case ID
			// into NULL instead.
			myCommand.Parameters.Add("@CaseID", SqlDbType.Int).Value = pCaseID;
			// Sent as 0 rather than NULL. The other query method sends NULL for a zero batch
			// number, so the two methods may filter differently.
			myCommand.Parameters.Add("@BilledBatchNumber", SqlDbType.Int).Value = 0;
			myCommand.Parameters.Add("@CaseBilledStageID", SqlDbType.Int).Value = pCaseBilledStageID;
			myCommand.Parameters.Add("@IncludeBilled", SqlDbType.Bit).Value = pIncludeBilled;
			myCommand.Parameters.Add("@OnlyTransactionTypeID", SqlDbType.Int).Value = pOnlyTransactionTypeID;
			myCommand.Parameters.Add("@ExcludeTransactionTypeID", SqlDbType.Int).Value = pExcludeTransactionTypeID;
			myCommand.Parameters.Add("@OnlyUnconcluded", SqlDbType.Bit).Value = 0;
            myCommand.Parameters.Add("@ExlcudeClosedCases", SqlDbType.Bit).Value = pExlcudeClosedCases;
            myCommand.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = DBNull.Value;
			// 1753-01-01 is the earliest date a SQL Server datetime accepts. Together with
			// DateTime.MaxValue, this asks for the date range to be as wide as possible.
			myCommand.Parameters.Add("@StartDate", SqlDbType.DateTime).Value = new DateTime(1753, 01, 01);
			myCommand.Parameters.Add("@EndDate", SqlDbType.DateTime).Value = DateTime.MaxValue;
			// The comparison is exact and case-sensitive: only the string "Xero" sets the bit to
			// 1, while "xero", null or any other mode gives 0.
			if (pMode == "Xero") myCommand.Parameters.Add("@XeroTrans", SqlDbType.Bit).Value = 1; else myCommand.Parameters.Add("@XeroTrans", SqlDbType.Bit).Value = 0;

			try
			{
				myConnection.Open();

				// Columns are read by fixed ordinal below, so the procedure's output column order
				// must stay in step with these indexes. Ordinals 66 and 67 are not read, and
				// SourceID comes from 68.
				SqlDataReader myReader = myCommand.ExecuteReader();

				while (myReader.Read())
				{
					Transaction objTransaction = new Transaction();

					// Each column is checked for NULL first; for most fields a NULL leaves the new
					// object's default (0, false, null or DateTime default) in place.
					if (!myReader.IsDBNull(0)) { objTransaction.ID = myReader.GetInt32(0); }
					if (!myReader.IsDBNull(1)) { objTransaction.AccountNumber = myReader.GetInt32(1); }
					if (!myReader.IsDBNull(2)) { objTransaction.AccountName = myReader.GetString(2); }
					if (!myReader.IsDBNull(3)) { objTransaction.TransactionTypeID = myReader.GetInt32(3); }
					if (!myReader.IsDBNull(4)) { objTransaction.TransactionType = myReader.GetString(4); }
					if (!myReader.IsDBNull(5)) { objTransaction.Ref = myReader.GetString(5); }
					if (!myReader.IsDBNull(6)) { objTransaction.InvoiceNumber = myReader.GetInt32(6); }
					if (!myReader.IsDBNull(7)) { objTransaction.InvoiceDate = myReader.GetDateTime(7); }
					if (!myReader.IsDBNull(8)) { objTransaction.PersonOrgID = myReader.GetString(8); }
					if (!myReader.IsDBNull(9)) { objTransaction.Name = myReader.GetString(9); }
					if (!myReader.IsDBNull(10)) { objTransaction.PersonOrgRef = myReader.GetString(10); }
					if (!myReader.IsDBNull(11)) { objTransaction.Notes = myReader.GetString(11); }
					// A NULL VAT number becomes an empty string, so callers see "" rather than
					// null for this field.
					if (!myReader.IsDBNull(12))
					{
						objTransaction.VATNumber = myReader.GetString(12);
					}
					else
					{
						objTransaction.VATNumber = "";
					}
					if (!myReader.IsDBNull(13))
					{
						objTransaction.VATRate = myReader.GetDecimal(13);
					}
					else
					{
						objTransaction.VATRate = 0;
					}
					if (!myReader.IsDBNull(14))
					{
						// An exact "Y" gives true; any other text, such as "N", gives false.
						if (myReader.GetString(14) == "Y") objTransaction.NonVAT = true; else objTransaction.NonVAT = false;
					}
					else
					{
						objTransaction.NonVAT = false;
					}
					if (!myReader.IsDBNull(15))
					{
						if (myReader.GetString(15) == "Y") objTransaction.ECSupply = true; else objTransaction.ECSupply = false;
					}
					else
					{
						objTransaction.ECSupply = false;
					}
					if (!myReader.IsDBNull(16))
					{
						// Money columns are read through GetSqlMoney and unwrapped to decimal; a
						// NULL amount is set to 0 explicitly.
						objTransaction.ValueNET = myReader.GetSqlMoney(16).Value;
					}
					else
					{
						objTransaction.ValueNET = 0;
					}
					if (!myReader.IsDBNull(17))
					{
						objTransaction.ValueVAT = myReader.GetSqlMoney(17).Value;
					}
					else
					{
						objTransaction.ValueVAT = 0;
					}
					if (!myReader.IsDBNull(18))
					{
						objTransaction.ValueGross = myReader.GetSqlMoney(18).Value;
					}
					else
					{
						objTransaction.ValueGross = 0;
					}
					// A NULL payment date leaves the default DateTime, which PopulateParameters
					// would later write back as NULL.
					if (!myReader.IsDBNull(19)) { objTransaction.PaymentDate = myReader.GetDateTime(19); }
					if (!myReader.IsDBNull(20))
					{
						objTransaction.PaymentStatus = myReader.GetString(20);
					}
					else
					{
						objTransaction.PaymentStatus = null;
					}
					// Convert.ToChar(string) throws unless the string has exactly one character,
					// so an empty or longer value in this column makes the whole read fail. A NULL
					// column gives (char)0 instead.
					if (!myReader.IsDBNull(21)) { objTransaction.PaymentMethod = Convert.ToChar(myReader.GetString(21)); } else { objTransaction.PaymentMethod = (char)0; };
					if (!myReader.IsDBNull(22)) { objTransaction.PaymentRef = myReader.GetString(22); }
					if (!myReader.IsDBNull(23))
					{
						objTransaction.Flag = myReader.GetString(23);
					}
					else
					{
						objTransaction.Flag = null;
					}
					if (!myReader.IsDBNull(24))
					{
						objTransaction.AdjustmentType = myReader.GetString(24);
					}
					else
					{
						// ' '.ToString() gives a one-space string, which is the default used when
						// the column is NULL.
						objTransaction.AdjustmentType = ' '.ToString();
					}
					if (!myReader.IsDBNull(25)) { objTransaction.Reconciled = myReader.GetBoolean(25); }
					if (!myReader.IsDBNull(26)) { objTransaction.ReconciledDate = myReader.GetDateTime(26); }
					if (!myReader.IsDBNull(27)) { objTransaction.ReconciledUser = myReader.GetString(27); }
					if (!myReader.IsDBNull(28)) { objTransaction.ReconciledComments = myReader.GetString(28); }
					if (!myReader.IsDBNull(29)) { objTransaction.LockUser = myReader.GetString(29); }
					if (!myReader.IsDBNull(30)) { objTransaction.DateAdded = myReader.GetDateTime(30); }
					if (!myReader.IsDBNull(31)) { objTransaction.LastUpdatedTime = myReader.GetDateTime(31); }
					if (!myReader.IsDBNull(32)) { objTransaction.LastUpdatedUser = myReader.GetString(32); }
					if (!myReader.IsDBNull(33)) { objTransaction.CaseID = myReader.GetInt32(33); }
					if (!myReader.IsDBNull(34)) { objTransaction.SourceTable = myReader.GetString(34); }
					if (!myReader.IsDBNull(35)) { objTransaction.Billed = myReader.GetBoolean(35); }
					if (!myReader.IsDBNull(36)) { objTransaction.BilledDate = myReader.GetDateTime(36); }
					if (!myReader.IsDBNull(37)) { objTransaction.BilledBatchNumber = myReader.GetInt32(37); }
					if (!myReader.IsDBNull(38)) { objTransaction.FileName = myReader.GetString(38); }
					if (!myReader.IsDBNull(39)) { objTransaction.FeeEarner = myReader.GetString(39); }
					if (!myReader.IsDBNull(40)) { objTransaction.FeeEarnerName = myReader.GetString(40); }
					if (!myReader.IsDBNull(41)) { objTransaction.Quantity = myReader.GetDecimal(41); }
					// Price is a money column here, read through GetSqlMoney; Quantity just above
					// is read as a plain decimal.
					if (!myReader.IsDBNull(42)) { objTransaction.Price = myReader.GetSqlMoney(42).Value; }
					if (!myReader.IsDBNull(43)) { objTransaction.Category1 = myReader.GetString(43); }
					if (!myReader.IsDBNull(44)) { objTransaction.Category2 = myReader.GetString(44); }
					if (!myReader.IsDBNull(45)) { objTransaction.Code = myReader.GetString(45); }
					if (!myReader.IsDBNull(46)) { objTransaction.Category1Description = myReader.GetString(46); }
					if (!myReader.IsDBNull(47)) { objTransaction.Category2Description = myReader.GetString(47); }
					if (!myReader.IsDBNull(48)) { objTransaction.CodeDescription = myReader.GetString(48); }
					if (!myReader.IsDBNull(49)) { objTransaction.CodeUnitType = myReader.GetString(49); }
					if (!myReader.IsDBNull(50)) { objTransaction.CodeUnitOfWorkType = myReader.GetString(50); }
					if (!myReader.IsDBNull(51)) { objTransaction.ClaimCodeRule = myReader.GetString(51); }
					if (!myReader.IsDBNull(52)) { objTransaction.CanBeReportedAsClaimCodeRule = myReader.GetString(52); }
					if (!myReader.IsDBNull(53)) { objTransaction.CaseBilledStageID = myReader.GetInt32(53); }
					if (!myReader.IsDBNull(54)) { objTransaction.PersonAttending = myReader.GetString(54); }
					if (!myReader.IsDBNull(55)) { objTransaction.HearingCode = myReader.GetString(55); }
					if (!myReader.IsDBNull(56)) { objTransaction.UnassignedCounsel = myReader.GetBoolean(56); }
					if (!myReader.IsDBNull(57)) { objTransaction.CrownCourtBand = myReader.GetString(57); }
					if (!myReader.IsDBNull(58)) { objTransaction.BillingStage = myReader.GetString(58); }
					if (!myReader.IsDBNull(59)) { objTransaction.BranchID = myReader.GetInt32(59); }
					if (!myReader.IsDBNull(60)) { objTransaction.BillingID = myReader.GetInt32(60); }
					if (!myReader.IsDBNull(61)) { objTransaction.EnhancedRate = myReader.GetBoolean(61); }
					if (!myReader.IsDBNull(62)) { objTransaction.Ref2 = myReader.GetString(62); }
					if (!myReader.IsDBNull(63)) { objTransaction.LAAPriorAuthorityGranted = myReader.GetBoolean(63); }
					if (!myReader.IsDBNull(64)) { objTransaction.LAAPaymentOnAccount = myReader.GetBoolean(64); }
					if (!myReader.IsDBNull(65)) { objTransaction.NonChargeable = myReader.GetBoolean(65); }
					// Ordinal 68 is read directly, with 66 and 67 skipped, so adding or reordering
					// result columns shifts this index.
					if (!myReader.IsDBNull(68)) { objTransaction.SourceID = myReader.GetString(68); }

					// One object is created per row, so duplicate rows from the procedure appear
					// as duplicate list entries.
					arrTransaction.Add(objTransaction);
				}
				myReader.Close();
				myReader = null;
			}
			catch
			{
				// The exception is rethrown unchanged; the finally block below still runs and
				// releases the connection and command.
				throw;
			}
			finally
			{
				myConnection.Close();
				myConnection.Dispose();
				myConnection = null;
				myCommand.Dispose();
				myCommand = null;
			}
			// Returns an empty list, never null, when the procedure returns no rows.
			return arrTransaction;
		}

        public DataTable GetFinancialTransactions(string pConn, int pOnlyTransactionTypeID, int pExcludeTransactionTypeID, string pUserID, int pCaseID, bool pOnlyUnconcluded, bool pIncludeBilled, int pBilledBatchNumber, int pCaseBilledStageID, DateTime pStartDate, DateTime pEndDate, bool pExlcudeClosedCases, string pMode)
		{

			DataTable dtTransactions = new DataTable();

			SqlConnection myConnection = new SqlConnection(pConn);

			SqlCommand myCommand = myConnection.CreateCommand();

			myCommand.CommandText = "uspReadTransactions";

			// A 0 case ID means "all cases" here and is sent as NULL; the same rule is applied to
			// batch number, billed stage and both transaction type filters below.
			if (pCaseID == 0)
			{
				myCommand.Parameters.Add("@CaseID", SqlDbType.Int).Value = DBNull.Value;
			}
			else
			{
				myCommand.Parameters.Add("@CaseID", SqlDbType.Int).Value = pCaseID;
			}
			if (pBilledBatchNumber == 0)
			{
				myCommand.Parameters.Add("@BilledBatchNumber", SqlDbType.Int).Value = DBNull.Value;
			}
			else
			{
				myCommand.Parameters.Add("@BilledBatchNumber", SqlDbType.Int).Value = pBilledBatchNumber;
			}

			if (pCaseBilledStageID == 0)
			{
				myCommand.Parameters.Add("@CaseBilledStageID", SqlDbType.Int).Value = DBNull.Value;
			}
			else
			{
				myCommand.Parameters.Add("@CaseBilledStageID", SqlDbType.Int).Value = pCaseBilledStageID;
			}

			// These two flags are sent as given, with no NULL substitution.
			myCommand.Parameters.Add("@OnlyUnconcluded", SqlDbType.Bit).Value = pOnlyUnconcluded;
			myCommand.Parameters.Add("@IncludeBilled", SqlDbType.Bit).Value = pIncludeBilled;

			if (pOnlyTransactionTypeID == 0)
			{
				myCommand.Parameters.Add("@OnlyTransactionTypeID", SqlDbType.Int).Value = DBNull.Value;
			}
			else
			{
				myCommand.Parameters.Add("@OnlyTransactionTypeID", SqlDbType.Int).Value = pOnlyTransactionTypeID;
			}

			if (pExcludeTransactionTypeID == 0)
			{
				myCommand.Parameters.Add("@ExcludeTransactionTypeID", SqlDbType.Int).Value = DBNull.Value;
			}
			else
			{
				myCommand.Parameters.Add("@ExcludeTransactionTypeID", SqlDbType.Int).Value = pExcludeTransactionTypeID;
			}

            myCommand.Parameters.Add("@ExlcudeClosedCases", SqlDbType.Bit).Value = pExlcudeClosedCases;


            // Both null and "" are sent as NULL, so an empty user ID cannot be used as a filter
            // value.
            if (string.IsNullOrEmpty(pUserID))
			{
				myCommand.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = DBNull.Value;
			}
			else
			{
				myCommand.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = pUserID;
			}

			// The default DateTime (0001-01-01) cannot be stored in SQL datetime, so it is
			// replaced with 1753-01-01, the lowest value the type accepts.
			if (pStartDate == new DateTime())
			{
				myCommand.Parameters.Add("@StartDate", SqlDbType.DateTime).Value = new DateTime(1753, 01, 01);
			}
			else
			{
				myCommand.Parameters.Add("@StartDate", SqlDbType.DateTime).Value = pStartDate;
			}

			// A default end date means there is no upper bound, and DateTime.MaxValue is sent
			// instead.
			if (pEndDate == new DateTime())
			{
				myCommand.Parameters.Add("@EndDate", SqlDbType.DateTime).Value = DateTime.MaxValue;
			}
			else
			{
				myCommand.Parameters.Add("@EndDate", SqlDbType.DateTime).Value = pEndDate;
			}
			if (pMode == "Xero") myCommand.Parameters.Add("@XeroTrans", SqlDbType.Bit).Value = 1; else myCommand.Parameters.Add("@XeroTrans", SqlDbType.Bit).Value = 0;
			// The command type only has to be set before Fill runs; setting it after the
			// parameters are added has no effect on them.
			myCommand.CommandType = CommandType.StoredProcedure;
			SqlDataAdapter myAdapter = new SqlDataAdapter(myCommand);

			try
			{
				myConnection.Open();
				// Because the connection is already open, Fill leaves it open, and the finally
				// block closes it. The table's columns come straight from the procedure's result
				// set, with no per-column mapping.
				myAdapter.Fill(dtTransactions);
			}
			catch
			{
				throw;
			}
			finally
			{
				myConnection.Close();
				myConnection.Dispose();
				myConnection = null;
				myAdapter.Dispose();
				myAdapter = null;
				myCommand.Dispose();
				myCommand = null;
			}
			return dtTransactions;
		}

		public int AddUpdate(string pConn, string pUserID, string pBillingRef, string pCaseStatus, int pMinutesPerUnit, bool pFixedFeeEntry)
		{
			SqlConnection myConnection = new SqlConnection(pConn);

			SqlCommand myCommand = myConnection.CreateCommand();

			myCommand.CommandType = CommandType.StoredProcedure;

			myCommand.CommandText = "uspUpdateTransaction";

			// PopulateParameters adds parameters to the same command object and returns it, so
			// this assignment keeps the same command.
			myCommand = PopulateParameters(myCommand, pUserID, pBillingRef, pCaseStatus, pMinutesPerUnit, pFixedFeeEntry);

			try
			{
				myConnection.Open();

				myCommand.ExecuteNonQuery();

				// If @Identity comes back NULL while ID is 0, Convert.ToInt32 throws on
				// DBNull.Value and the exception reaches the caller.
				if (this.ID == 0)
				{
					this.ID = Convert.ToInt32(myCommand.Parameters["@Identity"].Value);
				}

			}
			catch
			{
				throw;
			}
			finally
			{
				myConnection.Close();
				myConnection.Dispose();
				myConnection = null;
				myCommand.Dispose();
				myCommand = null;
			}
			return this.ID;
		}

		public int TransferBillingToTransaction(string pConn, string pUserID, string pBillingRef, string pCaseStatus, int pMinutesPerUnit, bool pFixedFeeEntry)
		{
			SqlConnection myConnection = new SqlConnection(pConn);

			SqlCommand myCommand = myConnection.CreateCommand();

			myCommand.CommandType = CommandType.StoredProcedure;

			myCommand.CommandText = "uspTransferBillingTransaction";

			myCommand = PopulateParameters(myCommand, pUserID, pBillingRef, pCaseStatus, pMinutesPerUnit, pFixedFeeEntry);

			try
			{
				myConnection.Open();

				myCommand.ExecuteNonQuery();

				if (this.ID == 0)
				{
					this.ID = Convert.ToInt32(myCommand.Parameters["@Identity"].Value);
				}

			}
			catch
			{
				throw;
			}
			finally
			{
				myConnection.Close();
				myConnection.Dispose();
				myConnection = null;
				myCommand.Dispose();
				myCommand = null;
			}
			return this.ID;
		}

		public int AddBillingLinkedTransaction(string pConn, string pUserID, string pBillingRef, string pCaseStatus, int pMinutesPerUnit, bool pFixedFeeEntry)
		{
			SqlConnection myConnection = new SqlConnection(pConn);

			SqlCommand myCommand = myConnection.CreateCommand();

			myCommand.CommandType = CommandType.StoredProcedure;

			myCommand.CommandText = "uspAddBillingLinkedTransaction";

			myCommand = PopulateParameters(myCommand, pUserID, pBillingRef, pCaseStatus, pMinutesPerUnit, pFixedFeeEntry);

			try
			{
				myConnection.Open();

				myCommand.ExecuteNonQuery();

				if (this.ID == 0)
				{
					this.ID = Convert.ToInt32(myCommand.Parameters["@Identity"].Value);
				}

			}
			catch
			{
				throw;
			}
			finally
			{
				myConnection.Close();
				myConnection.Dispose();
				myConnection = null;
				myCommand.Dispose();
				myCommand = null;
			}
			return this.ID;
		}

        private SqlCommand PopulateParameters(SqlCommand myCommand, string pUserID, string pBillingRef, string pCaseStatus, int pMinutesPerUnit, bool pFixedFeeEntry)
        {
            myCommand.Parameters.Add("@ID", SqlDbType.Int).Value = ID;
            myCommand.Parameters.Add("@AccountNumber", SqlDbType.Int).Value = AccountNumber;
            myCommand.Parameters.Add("@CaseID", SqlDbType.Int).Value = this.CaseID;
            myCommand.Parameters.Add("@TransactionTypeID", SqlDbType.Int).Value = TransactionTypeID;
            myCommand.Parameters.Add("@Ref", SqlDbType.NVarChar, 1024).Value = this.Ref;
            // Ref2 is sent as NULL when it is empty, whereas Ref above is sent as it is, even when
            // empty.
            if (string.IsNullOrEmpty(this.Ref2))
                myCommand.Parameters.Add("@Ref2", SqlDbType.NVarChar, 1024).Value = DBNull.Value;
            else
                myCommand.Parameters.Add("@Ref2", SqlDbType.NVarChar, 1024).Value = this.Ref2;
            if (InvoiceNumber == 0)
                myCommand.Parameters.Add("@InvoiceNumber", SqlDbType.Int).Value = DBNull.Value;
            else
                myCommand.Parameters.Add("@InvoiceNumber", SqlDbType.Int).Value = InvoiceNumber;
            // The parameter is first added as NULL and then overwritten only when a real date is
            // set. PaymentDate, ReconciledDate and BilledDate follow the same pattern.
            myCommand.Parameters.Add("@InvoiceDate", SqlDbType.DateTime).Value = DBNull.Value;
            if (InvoiceDate != new DateTime())
            {
                myCommand.Parameters["@InvoiceDate"].Value = InvoiceDate;
            }
            myCommand.Parameters.Add("@PersonOrgID", SqlDbType.NVarChar, 10).Value = this.PersonOrgID;
            myCommand.Parameters.Add("@PersonOrgRef", SqlDbType.NVarChar, 50).Value = this.PersonOrgRef;
            myCommand.Parameters.Add("@SourceTable", SqlDbType.Char, 1).Value = this.SourceTable;
            myCommand.Parameters.Add("@Notes", SqlDbType.NVarChar, 2048).Value = this.Notes;
            myCommand.Parameters.Add("@VATNumber", SqlDbType.NVarChar, 15).Value = this.VATNumber;
            myCommand.Parameters.Add("@VATRate", SqlDbType.Decimal).Value = this.VATRate;
            // The booleans are converted back to the "Y"/"N" text that the readers expect, so a
            // value read and saved again keeps its meaning.
            if (NonVAT == true) { myCommand.Parameters.Add("@NonVAT", SqlDbType.NChar, 1).Value = "Y"; } else { myCommand.Parameters.Add("@NonVAT", SqlDbType.NChar, 1).Value = "N"; }
            if (ECSupply == true) { myCommand.Parameters.Add("@ECSupply", SqlDbType.NChar, 1).Value = "Y"; } else { myCommand.Parameters.Add("@ECSupply", SqlDbType.NChar, 1).Value = "N"; }
            myCommand.Parameters.Add("@ValueNet", SqlDbType.Money).Value = this.ValueNET;
            myCommand.Parameters.Add("@ValueVAT", SqlDbType.Money).Value = this.ValueVAT;
            myCommand.Parameters.Add("@ValueGross", SqlDbType.Money).Value = this.ValueGross;
            myCommand.Parameters.Add("@PaymentDate", SqlDbType.DateTime).Value = DBNull.Value;
            if (PaymentDate != new DateTime()) myCommand.Parameters["@PaymentDate"].Value = PaymentDate;
            myCommand.Parameters.Add("@PaymentStatus", SqlDbType.NChar, 1).Value = PaymentStatus;
            myCommand.Parameters.Add("@PaymentMethod", SqlDbType.NChar, 1).Value = PaymentMethod;
            myCommand.Parameters.Add("@PaymentRef", SqlDbType.NVarChar, 50).Value = PaymentRef;
            myCommand.Parameters.Add("@Flag", SqlDbType.NChar, 1).Value = this.Flag;
            myCommand.Parameters.Add("@AdjustmentType", SqlDbType.NChar, 1).Value = this.AdjustmentType;
            myCommand.Parameters.Add("@Reconciled", SqlDbType.Bit).Value = this.Reconciled;
            myCommand.Parameters.Add("@ReconciledDate", SqlDbType.DateTime).Value = DBNull.Value;
            if (ReconciledDate != new DateTime()) myCommand.Parameters["@ReconciledDate"].Value = ReconciledDate;
            myCommand.Parameters.Add("@ReconciledUser", SqlDbType.NVarChar, 50).Value = ReconciledUser;
            myCommand.Parameters.Add("@ReconciledComments", SqlDbType.NVarChar, 100).Value = ReconciledComments;
            myCommand.Parameters.Add("@Billed", SqlDbType.Bit).Value = Billed;
            // The parameter name is "@Lockuser", with a lowercase u, and must match the
            // procedure's parameter name.
            myCommand.Parameters.Add("@Lockuser", SqlDbType.NVarChar, 50).Value = LockUser;
            myCommand.Parameters.Add("@FeeEarner", SqlDbType.NVarChar, 10).Value = FeeEarner;
            myCommand.Parameters.Add("@UserID", SqlDbType.NVarChar, 50).Value = pUserID;
            myCommand.Parameters.Add("@BilledDate", SqlDbType.DateTime).Value = DBNull.Value;
            if (BilledDate != new DateTime()) myCommand.Parameters["@BilledDate"].Value = BilledDate;
            if (BilledBatchNumber == 0) myCommand.Parameters.Add("@BilledBatchNumber", SqlDbType.Int).Value = DBNull.Value; else myCommand.Parameters.Add("@BilledBatchNumber", SqlDbType.Int).Value = BilledBatchNumber;
            if (string.IsNullOrEmpty(FileName)) myCommand.Parameters.Add("@Filename", SqlDbType.NVarChar, 250).Value = DBNull.Value; else myCommand.Parameters.Add("@Filename", SqlDbType.NVarChar, 250).Value = FileName;
            myCommand.Parameters.Add("@Quantity", SqlDbType.Decimal).Value = Quantity;
            myCommand.Parameters.Add("@Price", SqlDbType.Money).Value = Price;
            if (string.IsNullOrEmpty(Category1)) myCommand.Parameters.Add("@Category1", SqlDbType.NVarChar, 10).Value = DBNull.Value; else myCommand.Parameters.Add("@Category1", SqlDbType.NVarChar, 10).Value = Category1;
            if (string.IsNullOrEmpty(Category1Description)) myCommand.Parameters.Add("@Category1Description", SqlDbType.NVarChar, 500).Value = DBNull.Value; else myCommand.Parameters.Add("@Category1Description", SqlDbType.NVarChar, 500).Value = Category1Description;
            if (string.IsNullOrEmpty(Category2)) myCommand.Parameters.Add("@Category2", SqlDbType.NVarChar, 10).Value = DBNull.Value; else myCommand.Parameters.Add("@Category2", SqlDbType.NVarChar, 10).Value = Category2;
            if (string.IsNullOrEmpty(Category2Description)) myCommand.Parameters.Add("@Category2Description", SqlDbType.NVarChar, 500).Value = DBNull.Value; else myCommand.Parameters.Add("@Category2Description", SqlDbType.NVarChar, 500).Value = Category2Description;
            if (string.IsNullOrEmpty(Code)) myCommand.Parameters.Add("@Code", SqlDbType.NVarChar, 10).Value = DBNull.Value; else myCommand.Parameters.Add("@Code", SqlDbType.NVarChar, 10).Value = Code;
            if (string.IsNullOrEmpty(CodeDescription)) myCommand.Parameters.Add("@CodeDescription", SqlDbType.NVarChar, 500).Value = DBNull.Value; else myCommand.Parameters.Add("@CodeDescription", SqlDbType.NVarChar, 500).Value = CodeDescription;
            if (CaseBilledStageID == 0) myCommand.Parameters.Add("@CaseBilledStageID", SqlDbType.Int).Value = DBNull.Value; else myCommand.Parameters.Add("@CaseBilledStageID", SqlDbType.Int).Value = CaseBilledStageID;
            if (string.IsNullOrEmpty(PersonAttending)) myCommand.Parameters.Add("@PersonAttending", SqlDbType.NVarChar, 10).Value = DBNull.Value; else myCommand.Parameters.Add("@PersonAttending", SqlDbType.NVarChar, 10).Value = PersonAttending;
            if (string.IsNullOrEmpty(HearingCode)) myCommand.Parameters.Add("@HearingCode", SqlDbType.NVarChar, 10).Value = DBNull.Value; else myCommand.Parameters.Add("@HearingCode", SqlDbType.NVarChar, 10).Value = HearingCode;
            myCommand.Parameters.Add("@UnassignedCounsel", SqlDbType.Bit).Value = UnassignedCounsel;
            if (string.IsNullOrEmpty(CrownCourtBand)) myCommand.Parameters.Add("@CrownCourtBand", SqlDbType.NVarChar, 10).Value = DBNull.Value; else myCommand.Parameters.Add("@CrownCourtBand", SqlDbType.NVarChar, 10).Value = CrownCourtBand;
            myCommand.Parameters.Add("@BranchID", SqlDbType.Int).Value = BranchID;
            if (BillingID == 0) myCommand.Parameters.Add("@BillingID", SqlDbType.Int).Value = DBNull.Value; else myCommand.Parameters.Add("@BillingID", SqlDbType.Int).Value = BillingID;
            // The caller's billing reference and case status are passed through here and are not
            // stored on the instance.
            myCommand.Parameters.Add("@BillingRef", SqlDbType.NVarChar, 500).Value = pBillingRef;
            myCommand.Parameters.Add("@UnitType", SqlDbType.Char, 1).Value = CodeUnitType;
            myCommand.Parameters.Add("@LAAPriorAuthorityGranted", SqlDbType.Bit).Value = LAAPriorAuthorityGranted;
            myCommand.Parameters.Add("@LAAPaymentOnAccount", SqlDbType.Bit).Value = LAAPaymentOnAccount;
            myCommand.Parameters.Add("@CaseStatus", SqlDbType.NVarChar, 50).Value = pCaseStatus;
            // Active time in seconds is Quantity × minutes per unit × 60. For example, Quantity
            // 1.5 with 6 minutes per unit gives 1.5 × 6 × 60 = 540. The result is a decimal, sent
            // through an Int parameter.
            myCommand.Parameters.Add("@ActiveTimeSeconds", SqlDbType.Int).Value = Quantity * pMinutesPerUnit * 60;
            myCommand.Parameters.Add("@FixedFeeEntry", SqlDbType.Bit).Value = pFixedFeeEntry;
            myCommand.Parameters.Add("@NonChargeable", SqlDbType.Bit).Value = NonChargeable;
            if (string.IsNullOrEmpty(SourceID)) myCommand.Parameters.Add("@SourceID", SqlDbType.NVarChar, 100).Value = DBNull.Value; else myCommand.Parameters.Add("@SourceID", SqlDbType.NVarChar, 100).Value = SourceID;

            // The write methods read this output parameter after ExecuteNonQuery to learn the new
            // record's ID; removing it would break that lookup.
            SqlParameter p = myCommand.Parameters.Add("@Identity", SqlDbType.Int);
            p.Direction = ParameterDirection.Output;
            return myCommand;
        }

        /// <summary>
        /// Fills this instance from uspReadTransaction, using ID as the key. Its column ordinals
        /// differ from those in the list reader; for example, CaseID is at 30 and SourceTable at
        /// 31, and ordinal 26 is not read. If no row comes back, the instance is left unchanged,
        /// LockUser included.
        /// </summary>
        public void Read(string pConn, string pUserID)
		{
			SqlConnection myConnection = new SqlConnection(pConn);

			SqlCommand myCommand = myConnection.CreateCommand();

			myCommand.Parameters.Add("@ID", SqlDbType.Int).Value = this.ID;
			myCommand.CommandText = "uspReadTransaction";
			myCommand.CommandType = CommandType.StoredProcedure;

			try
			{
				myConnection.Open();

				SqlDataReader myReader = myCommand.ExecuteReader();

				// Each row overwrites the same instance, so if the procedure returns more than one
				// row, the last row wins.
				while (myReader.Read())
				{
					// Columns are read in this order, not in ordinal order; CaseID (30) and
					// SourceTable (31) are read early, but only the indexes matter.
					if (!myReader.IsDBNull(1)) { this.AccountNumber = myReader.GetInt32(1); }
					if (!myReader.IsDBNull(30)) { this.CaseID = myReader.GetInt32(30); }
					if (!myReader.IsDBNull(2)) { this.TransactionTypeID = myReader.GetInt32(2); }
					if (!myReader.IsDBNull(3)) { this.Ref = myReader.GetString(3); }
					if (!myReader.IsDBNull(4)) { this.InvoiceNumber = myReader.GetInt32(4); }
					if (!myReader.IsDBNull(5)) { this.InvoiceDate = myReader.GetDateTime(5); }
					if (!myReader.IsDBNull(6)) { this.PersonOrgID = myReader.GetString(6); }
					if (!myReader.IsDBNull(7)) { this.PersonOrgRef = myReader.GetString(7); }
					if (!myReader.IsDBNull(31)) { this.SourceTable = myReader.GetString(31); }
					if (!myReader.IsDBNull(8)) { this.Notes = myReader.GetString(8); }
					if (!myReader.IsDBNull(9))
					{
						this.VATNumber = myReader.GetString(9);
					}
					else
					{
						this.VATNumber = "";
					}
					if (!myReader.IsDBNull(10))
					{
						this.VATRate = myReader.GetDecimal(10);
					}
					else
					{
						this.VATRate = 0;
					}
					if (!myReader.IsDBNull(11))
					{
						if (myReader.GetString(11) == "Y") this.NonVAT = true; else this.NonVAT = false;
					}
					else
					{
						this.NonVAT = false;
					}
					if (!myReader.IsDBNull(12))
					{
						if (myReader.GetString(12) == "Y") this.ECSupply = true; else this.ECSupply = false;
					}
					else
					{
						this.ECSupply = false;
					}
					// Unlike the list reader, these money fields have no else branch. A NULL
					// amount keeps whatever value the instance already held instead of resetting
					// it to 0.
					if (!myReader.IsDBNull(13))
					{
						this.ValueNET = myReader.GetSqlMoney(13).Value;
					}
					if (!myReader.IsDBNull(14))
					{
						this.ValueVAT = myReader.GetSqlMoney(14).Value;
					}
					if (!myReader.IsDBNull(15))
					{
						this.ValueGross = myReader.GetSqlMoney(15).Value;
					}
					if (!myReader.IsDBNull(16)) { this.PaymentDate = myReader.GetDateTime(16); }
					if (!myReader.IsDBNull(17))
					{
						this.PaymentStatus = myReader.GetString(17);
					}
					else
					{
						this.PaymentStatus = null;
					}
					// Convert.ToChar throws unless the text has exactly one character; a NULL
					// column keeps the current PaymentMethod.
					if (!myReader.IsDBNull(18)) { this.PaymentMethod = Convert.ToChar(myReader.GetString(18)); }
					if (!myReader.IsDBNull(19)) { this.PaymentRef = myReader.GetString(19); }
					// A NULL Flag keeps the instance's previous value here, whereas the list
					// reader sets it to null.
					if (!myReader.IsDBNull(20))
					{
						this.Flag = myReader.GetString(20);
					}
					if (!myReader.IsDBNull(21))
					{
						this.AdjustmentType = myReader.GetString(21);
					}
					else
					{
						this.AdjustmentType = ' '.ToString();
					}
					if (!myReader.IsDBNull(22)) { this.Reconciled = myReader.GetBoolean(22); }
					if (!myReader.IsDBNull(23)) { this.ReconciledDate = myReader.GetDateTime(23); }
					if (!myReader.IsDBNull(24)) { this.ReconciledUser = myReader.GetString(24); }
					if (!myReader.IsDBNull(25)) { this.ReconciledComments = myReader.GetString(25); }
					if (!myReader.IsDBNull(27)) { this.DateAdded = myReader.GetDateTime(27); }
					if (!myReader.IsDBNull(28)) { this.LastUpdatedTime = myReader.GetDateTime(28); }
					if (!myReader.IsDBNull(29)) { this.LastUpdatedUser = myReader.GetString(29); }
					if (!myReader.IsDBNull(32)) { this.Billed = myReader.GetBoolean(32); }
					if (!myReader.IsDBNull(33)) { this.BilledDate = myReader.GetDateTime(33); }
					if (!myReader.IsDBNull(34)) { this.FileName = myReader.GetString(34); }
					if (!myReader.IsDBNull(35)) { this.Quantity = myReader.GetDecimal(35); }
					// Price is read with GetDecimal here, whereas the list reader uses
					// GetSqlMoney.
					if (!myReader.IsDBNull(36)) { this.Price = myReader.GetDecimal(36); }
					if (!myReader.IsDBNull(37)) { this.Category1 = myReader.GetString(37); }
					if (!myReader.IsDBNull(38)) { this.Category2 = myReader.GetString(38); }
					if (!myReader.IsDBNull(39)) { this.Code = myReader.GetString(39); }
					if (!myReader.IsDBNull(40)) { this.BilledBatchNumber = myReader.GetInt32(40); }
					if (!myReader.IsDBNull(41)) { this.CaseBilledStageID = myReader.GetInt32(41); }
					if (!myReader.IsDBNull(42)) { this.FeeEarner = myReader.GetString(42); }
					if (!myReader.IsDBNull(43)) { this.PersonAttending = myReader.GetString(43); }
					if (!myReader.IsDBNull(44)) { this.HearingCode = myReader.GetString(44); }
					if (!myReader.IsDBNull(45)) { this.UnassignedCounsel = myReader.GetBoolean(45); }
					if (!myReader.IsDBNull(46)) { this.CrownCourtBand = myReader.GetString(46); }
					if (!myReader.IsDBNull(47)) { this.BillingStage = myReader.GetString(47); }
					if (!myReader.IsDBNull(48)) { this.BranchID = myReader.GetInt32(48); }
					if (!myReader.IsDBNull(49)) { this.BillingID = myReader.GetInt32(49); }
					if (!myReader.IsDBNull(50)) { this.Ref2 = myReader.GetString(50); }
					if (!myReader.IsDBNull(51)) { this.LAAPriorAuthorityGranted = myReader.GetBoolean(51); }
					if (!myReader.IsDBNull(52)) { this.LAAPaymentOnAccount = myReader.GetBoolean(52); }
					if (!myReader.IsDBNull(53)) { this.NonChargeable = myReader.GetBoolean(53); }
					if (!myReader.IsDBNull(54)) { this.SourceID = myReader.GetString(54); }

					// LockUser is not read from the row; it is set to the calling user's ID for
					// every row read.
					this.LockUser = pUserID;

				}

				myReader.Close();

			}
			catch
			{
				throw;
			}
			finally
			{
				myConnection.Close();
				myConnection.Dispose();
				myConnection = null;
				myCommand.Dispose();
				myCommand = null;
			}
		}

		/// <summary>
		/// Runs uspDeleteTransaction with only this instance's ID; no other property is sent, and
		/// ID is not reset afterward.
		/// </summary>
		public void Delete(string pConn)
		{
			SqlConnection myConnection = new SqlConnection(pConn);

			SqlCommand myCommand = myConnection.CreateCommand();

			myCommand.CommandType = CommandType.StoredProcedure;

			myCommand.CommandText = "uspDeleteTransaction";

			myCommand.Parameters.Add("@ID", SqlDbType.Int).Value = this.ID;

			try
			{
				myConnection.Open();

				myCommand.ExecuteNonQuery();
			}
			catch
			{
				throw;
			}
			finally
			{
				myConnection.Close();
				myConnection.Dispose();
				myConnection = null;
				myCommand.Dispose();
				myCommand = null;
			}
		}

		/// <summary>
		/// Makes sure a directory exists and returns its absolute path; it uses none of the
		/// transaction's fields. A null or empty path returns null without touching the file
		/// system, and an existing directory is left as it is.
		/// </summary>
		public string CreateDirectory(string pCMSPathReceipts)
		{
			if (string.IsNullOrEmpty(pCMSPathReceipts))
			{
				return null;
			}
			else
			{
				DirectoryInfo CMSDir = new DirectoryInfo(pCMSPathReceipts);

				if (!CMSDir.Exists)
				{
					CMSDir.Create();
				}
				// FullName resolves a relative input against the process's current directory. For
				// example, "Receipts" comes back as a full path under that directory.
				return CMSDir.FullName;
			}
		}

		/// <summary>
		/// Delegates to Utilities.LockEntityRecord, passing this ID and the entity name
		/// "Transaction". It stores the second value returned in LockUser and returns the first
		/// value, a count, to the caller.
		/// </summary>
		public int TryLock(string pConn, string pUserID)
		{
			int intLockUserCount = 0;
			(int, string) myresult = Utilities.LockEntityRecord(pConn, pUserID, this.ID, "Transaction");
			intLockUserCount = myresult.Item1;
			this.LockUser = myresult.Item2;

			return intLockUserCount;
		}

		/// <summary>
		/// Delegates to Utilities.UnLockLockEntityRecord for this ID and entity "Transaction", and
		/// returns the count it gives back. LockUser is cleared to null whatever that count is.
		/// </summary>
		public int UnLock(string pConn)
		{
			int intUnLockUserCount = 0;

			intUnLockUserCount = Utilities.UnLockLockEntityRecord(pConn, this.ID, "Transaction");
			this.LockUser = null;

			return intUnLockUserCount;
		}

		#endregion
	}
}
