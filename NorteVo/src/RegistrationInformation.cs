/*
 * Builds, records and checks licence activation codes. An instance holds one installation's
 * details, and Activate or ActivateProduct turn them into a code through a GetActivationCode
 * overload, then insert the installation through a stored procedure inside a transaction. When
 * issuing a code, GetActivationCode first reads the licence row through GetLicenceDetails and
 * refuses if no licences remain or the licence has expired. The code mixes digits from the serial
 * number, the install date, the computer name and, in one overload, the MAC address;
 * HideDateInCode then splices the first nine digits of the expiry's tick count into it.
 * CheckLicence and CheckLicenceValid reverse this: GetDateFromCode pulls the date back out, the
 * code is rebuilt for the current machine without touching the database, and the two strings are
 * compared.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Security.Cryptography;
using System.Management;
using System.Windows.Forms;
using System.Data.SqlClient;
using System.Data;
using System.Configuration;
using NorteVo;
using Microsoft.Win32;

namespace NorteVo
{
    /// <summary>
    /// This class encapsulates the information required in order to create a licence for the user 
    /// </summary>
    public class RegistrationInformation
    {
        //*****************************************************************
        // Constructors
        //*****************************************************************

            public RegistrationInformation()
            { 
            }
        //*****************************************************************
        // Public methods
        //*****************************************************************
            /// <summary>
            /// Checks that the licence is still valid
            /// </summary>
            /// <returns></returns>
            public bool CheckAllStillOK()
            {
                // Starts true, so only an expired licence or an exception turns it false.
                bool result = true;
                try
                {
                    // Only the expiry date is tested here; the licence counts and start date are
                    // read but take no part in the result.
                    int lNoOfLicencesAllowed;
                    int lNoOfLicencesRemaining;
                    DateTime lStartDate;
                    DateTime lExpiryDate;

                    //Check that the licence is not expired
                    GetLicenceDetails(_clientName, _appName, _version, _serialNumber,
                                                    out lNoOfLicencesAllowed,out lNoOfLicencesRemaining,
                                                    out lStartDate, out lExpiryDate);

                    // GetLicenceDetails leaves the expiry at DateTime.MinValue when no row
                    // matches, so an unknown licence also gives false.
                    if (lExpiryDate < System.DateTime.Today)
                    {
                        result = false;
                    }

                }
                catch  (Exception) 
                { 
                    // A database or configuration failure, such as a missing connection string, is
                    // reported as an invalid licence instead of being thrown.
                    result = false;
                }
                return result;
            }


            /// <summary>
            /// Method to insert the information into the requried tables
            /// </summary>
            /// <seealso cref="RegistrationInformation.Activate"/>
            public RegistrationInformation Activate()
            {
                // Failures while opening the connection land in the outer catch; failures after
                // the transaction starts land in the inner one, which also rolls back. Either way
                // the outcome is left in _registrationSuccessful and _registrationMessage, and
                // nothing is thrown to the caller.
                try
                {
                    SqlConnection lConnection = new SqlConnection(ConnectionString);
                    using (lConnection)
                    {
                        lConnection.Open();
                        SqlCommand lCommand = lConnection.CreateCommand();
                        lCommand.CommandText = "uspInsertInstallation";
                        lCommand.CommandType = CommandType.StoredProcedure;
  
                        
                        // A read-committed transaction wraps the single insert, so a failure in
                        // ExecuteScalar leaves no partial row behind.
                        SqlTransaction lTransaction = lConnection.BeginTransaction(IsolationLevel.ReadCommitted);
                        // The connection must be open before BeginTransaction, and SqlClient
                        // rejects a command on a connection with a pending local transaction
                        // unless the command's Transaction is set.
                        lCommand.Transaction = lTransaction;

                        using (lTransaction)
                        {
                            //Insert the new record in the Installations table   
                            try
                            {
                                // Uses the overload that folds in the MAC address. With
                                // generateNew true it queries the licence on a separate connection
                                // and throws ApplicationException when no licences remain or the
                                // licence has expired; the inner catch then rolls back before
                                // anything is inserted.
                                _activationCode = GetActivationCode(_clientName,_appName,_version,_serialNumber,
                                                                    _macAddress,_computerName,_installDateTime,true,"");
                                // Parameters are bound by name. Their sizes fit the code's shape:
                                // a 16-character install date gives a 16-character base code, plus
                                // nine hidden date digits, 25 characters in all, the size of
                                // @ActivationCode.
                                SqlParameter[] lParams = new SqlParameter[11];
                                lParams[0] = new SqlParameter("@ClientName", SqlDbType.VarChar, 100);
                                lParams[0].Value = _clientName;

                                lParams[1] = new SqlParameter("@RegistrationCode", SqlDbType.Char, 16);
                                lParams[1].Value = _serialNumber;

                                lParams[2] = new SqlParameter("@ActivationCode", SqlDbType.VarChar, 25);
                                lParams[2].Value =_activationCode;

                                lParams[3] = new SqlParameter("@Domain", SqlDbType.VarChar, 100);
                                lParams[3].Value = _domain;

                                lParams[4] = new SqlParameter("@User", SqlDbType.VarChar, 100);
                                lParams[4].Value = _user;

                                lParams[5] = new SqlParameter("@ComputerName", SqlDbType.VarChar, 100);
                                lParams[5].Value = _computerName;

                                lParams[6] = new SqlParameter("@AppName", SqlDbType.VarChar, 100);
                                lParams[6].Value = _appName;

                                lParams[7] = new SqlParameter("@Version", SqlDbType.VarChar, 100);
                                lParams[7].Value = _version;

                                lParams[8] = new SqlParameter("@InstallDateTime", SqlDbType.Char, 16);
                                lParams[8].Value = _installDateTime;

                                lParams[9] = new SqlParameter("@IPAddress", SqlDbType.Char, 15);
                                lParams[9].Value = _ipAddress;

                                lParams[10] = new SqlParameter("@MACAddress", SqlDbType.Char, 17);
                                lParams[10].Value = _macAddress;

                                lCommand.Parameters.AddRange(lParams);
                                // The first column of the first row returned by the procedure
                                // becomes the installation id; an empty result gives null, which
                                // Convert.ToInt32 turns into 0.
                                _installationID = Convert.ToString(Convert.ToInt32(lCommand.ExecuteScalar()));

                                // Commit comes after the id is read, so the success flag below is
                                // set only once the insert is committed.
                                lTransaction.Commit();

                                _registrationSuccessful = true;
                                _registrationMessage = "Registration Successful";
                            }
                            catch (Exception ex)
                            {
                                // Rollback runs inside the transaction's using block, before the
                                // transaction is disposed.
                                lTransaction.Rollback();
                                _registrationSuccessful = false;
                                _registrationMessage = ex.Message;
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    _registrationSuccessful = false;
                    _registrationMessage = ex.Message;
                }

                // Returns the same instance so callers can read RegistrationSuccessful,
                // RegistrationMessage, ActivationCode and InstallationID straight off the result.
                return this;
            }

            public RegistrationInformation ActivateProduct()
            {
                try
                {
                    SqlConnection lConnection = new SqlConnection(ConnectionString);
                    using (lConnection)
                    {
                        lConnection.Open();
                        SqlCommand lCommand = lConnection.CreateCommand();
                        lCommand.CommandText = "uspInsertInstallation";
                        lCommand.CommandType = CommandType.StoredProcedure;


                        SqlTransaction lTransaction = lConnection.BeginTransaction(IsolationLevel.ReadCommitted);
                        lCommand.Transaction = lTransaction;

                        using (lTransaction)
                        {
                            //Insert the new record in the Installations table   
                            try
                            {
                                // generateNew true brings the same licence-count and expiry checks
                                // as in Activate; a refusal throws and is rolled back below.
                                _activationCode = GetActivationCode(_clientName, _appName, _version, _serialNumber,
                                                                    _computerName, _installDateTime, true, "");
                                SqlParameter[] lParams = new SqlParameter[11];
                                lParams[0] = new SqlParameter("@ClientName", SqlDbType.VarChar, 100);
                                lParams[0].Value = _clientName;

                                lParams[1] = new SqlParameter("@RegistrationCode", SqlDbType.Char, 16);
                                lParams[1].Value = _serialNumber;

                                lParams[2] = new SqlParameter("@ActivationCode", SqlDbType.VarChar, 25);
                                lParams[2].Value = _activationCode;

                                lParams[3] = new SqlParameter("@Domain", SqlDbType.VarChar, 100);
                                lParams[3].Value = _domain;

                                lParams[4] = new SqlParameter("@User", SqlDbType.VarChar, 100);
                                lParams[4].Value = _user;

                                lParams[5] = new SqlParameter("@ComputerName", SqlDbType.VarChar, 100);
                                lParams[5].Value = _computerName;

                                lParams[6] = new SqlParameter("@AppName", SqlDbType.VarChar, 100);
                                lParams[6].Value = _appName;

                                lParams[7] = new SqlParameter("@Version", SqlDbType.VarChar, 100);
                                lParams[7].Value = _version;

                                lParams[8] = new SqlParameter("@InstallDateTime", SqlDbType.Char, 16);
                                lParams[8].Value = _installDateTime;

                                lParams[9] = new SqlParameter("@IPAddress", SqlDbType.Char, 15);
                                lParams[9].Value = _ipAddress;

                                lParams[10] = new SqlParameter("@MACAddress", SqlDbType.Char, 17);
                                lParams[10].Value = _macAddress;

                                lCommand.Parameters.AddRange(lParams);
                                _installationID = Convert.ToString(Convert.ToInt32(lCommand.ExecuteScalar()));

                                lTransaction.Commit();

                                _registrationSuccessful = true;
                                _registrationMessage = "Registration Successful";
                            }
                            catch (Exception ex)
                            {
                                lTransaction.Rollback();
                                _registrationSuccessful = false;
                                _registrationMessage = ex.Message;
                            }
                        }
                    }
                }
                catch (Exception ex)
                {
                    _registrationSuccessful = false;
                    _registrationMessage = ex.Message;
                }

                return this;
            }
        //*****************************************************************
        // Public static methods
        //*****************************************************************
            public static string ConnectionString
            { 
                get
                {
                    // Read on every access from appSettings; a missing key yields null, and the
                    // connection built from it cannot open.
                    return ConfigurationManager.AppSettings["DBConnectionString"];
                }
            }

            /// <summary>
            /// This method gets the physical mac address of the local machine
            /// </summary>
            /// <returns>the mac address</returns>
            public static string GetMACAddress()
            {
                // Delegates to Network. CheckLicence feeds this value into the MAC overload of
                // GetActivationCode, so it must give the same address that was used when the code
                // was issued.
                return Network.GetMacAddress();
            }

            /// <summary>
            /// This method gets the external ip address of the local machine
            /// </summary>
            /// <returns>the ip address</returns>
            public static string GetIPAddress()
            {
                // Delegates to Network; the address is stored with the installation record but
                // takes no part in the activation code.
                return Network.GetExternalIP();
            }

            /// <summary>
            /// This method generates the activation code; if generateNew is true the expiry date is read from the licence details else the supplied existingExpiryDate is used
            /// </summary>
            /// <param name="appName"></param>
            /// <param name="version"></param>
            /// <param name="serialNumber"></param>
            /// <param name="computerName"></param>
            /// <param name="installDateTime"></param>
            /// <param name="generateNew"></param>
            /// <param name="existingExpiryDate"></param>
            /// <returns></returns>
            public static string GetActivationCode(string clientName, string appName, string version, 
                                                    string serialNumber, string computerName, string installDateTime,
                                                    bool generateNew, string existingExpiryDate)
            {
                // This is a static method, so this local is unrelated to the instance field of the
                // same name.
                string _activationCode = "";
                // Scratch value reused across phases; in phase 2 a non-digit character keeps
                // whatever value it held from the previous character.
                int lIndex = 0;

                string _newString = "";
                string lString = "";
                string lString1 = "";

                char lChar = ' ';


                // phase 1 - get the numeric units of the serial number
                for (int i = 0; i <= serialNumber.Length - 1; i++)
                {
                    lChar = Convert.ToChar(serialNumber.Substring(i, 1));

                    if (char.IsNumber(lChar))
                    {
                        // Uses the character code, not the digit's value: '5' (code 53) at
                        // position 2 gives 53*2+3 = 109, and only the last digit, 9, is kept.
                        // Letters are skipped, so the result holds one digit per digit of the
                        // serial number.
                        lIndex = Convert.ToInt32(lChar * i + 3);
                        _newString = _newString + lIndex.ToString().Substring((lIndex.ToString().Length - 1), 1);
                    }
                }

                // lString must be at least as long as the position of the last digit in
                // installDateTime, or Substring in phase 2 throws and the exception reaches the
                // caller.
                lString = _newString;

                // phase 2 - get the numeric unit of the date 
                for (int i = 0; i <= installDateTime.Length - 1; i++)
                {
                    lChar = Convert.ToChar(installDateTime.Substring(i, 1));

                    if (char.IsNumber(lChar))
                    {
                        lIndex = Convert.ToInt16(lString.Substring(i, 1));
                        // Again the character code: with serial digit 9 and '2' (code 50) at
                        // position 0, 9 - 50*1 = -41, and the last character of "-41" is 1. A
                        // negative result still ends in a digit, so every position yields one
                        // digit.
                        lIndex = lIndex - (Convert.ToInt16(lChar) * (i + 1));
                    }

                    // Runs for every character, so lString1 has exactly installDateTime's length;
                    // a separator repeats the previous position's digit.
                    lString1 = lString1 + lIndex.ToString().Substring((lIndex.ToString().Length - 1), 1);
                }

                // phase 4 - get the activation code from the computer name
                for (int i = 0; i <= computerName.Length - 1; i++)
                {
                    // Only the first 16 characters of the name count, each overwriting the digit
                    // at the same position in lString1; a name with more characters than lString1,
                    // within those 16, makes Substring throw.
                    if (i < 16)
                    {
                        lChar = Convert.ToChar(computerName.ToUpper().Substring(i, 1));
                        lIndex = lChar;

                        // The upper-case character code times the existing digit: 'A' (65) times 3
                        // is 195, so 5 replaces the digit. Upper-casing means the name's case does
                        // not affect the code.
                        lIndex = lIndex * Convert.ToInt16(lString1.Substring(i, 1));

                        lString = lIndex.ToString().Substring(lIndex.ToString().Length - 1, 1);
                        lString1 = lString1.Remove(i, 1);
                        lString1 = lString1.Insert(i, lString);
                    }
                }

                // Issuing a new code consults the database. Checking passes false together with
                // the date already taken from the code, so a check needs no database.
                if (generateNew)
                {
                    int lNoOfLicencesAllowed;
                    int lNoOfLicencesRemaining;
                    DateTime lStartDate;
                    DateTime lExpiryDate;
                    // One plain ApplicationException serves both refusals, so callers cannot tell
                    // an exhausted licence from an expired one by type or message.
                    Exception lex = new ApplicationException();

                    //Check that there is at least 1 licence remaining
                    //and it is not expired
                    GetLicenceDetails(clientName, appName, version, serialNumber,                                        
                                                    out lNoOfLicencesAllowed, out lNoOfLicencesRemaining,
                                                    out lStartDate, out lExpiryDate);

                    if (lNoOfLicencesRemaining < 1)
                    {
                        throw lex;
                    }

                    if (lExpiryDate < DateTime.Today)
                    {
                        throw lex;
                    }

                    // Tick counts for present-day dates have 18 digits. The first nine are kept,
                    // and the checkers restore the value by appending nine zeros, so the stored
                    // expiry is precise to 10^9 ticks, which is 100 seconds.
                    _activationCode = HideDateInCode(lString1, (lExpiryDate.Ticks.ToString().Substring(0, 9)));
                }
                else
                {
                    // existingExpiryDate must have at least nine characters for HideDateInCode;
                    // the checkers pass the nine digits they extracted.
                    _activationCode = HideDateInCode(lString1, existingExpiryDate);
                }

                return _activationCode;
            }

            /// <summary>
            /// This method generates the activation code including the mac address; if generateNew is true the expiry date is read from the licence details else the supplied existingExpiryDate is used
            /// </summary>
            /// <param name="appName"></param>
            /// <param name="version"></param>
            /// <param name="serialNumber"></param>
            /// <param name="macAddress"></param>
            /// <param name="computerName"></param>
            /// <param name="installDateTime"></param>
            /// <param name="generateNew"></param>
            /// <param name="existingExpiryDate"></param>
            /// <returns></returns>
            public static string GetActivationCode(string clientName, string appName, string version, 
                                                    string serialNumber, string macAddress, string computerName, string installDateTime,
                                                    bool generateNew, string existingExpiryDate)
            {
                string _activationCode = "";
                int lIndex = 0;

                string _newString = "";
                string lMacLetters = "";
                string lString = "";
                string lString1 = "";

                char lChar = ' ';


                // phase 1 - get the numeric units of the serial number
                for (int i = 0; i <= serialNumber.Length - 1; i++)
                {
                    lChar = Convert.ToChar(serialNumber.Substring(i, 1));

                    if (char.IsNumber(lChar))
                    {
                        lIndex = Convert.ToInt32(lChar * i + 3);
                        _newString = _newString + lIndex.ToString().Substring((lIndex.ToString().Length - 1), 1);
                    }
                }

                // With an empty MAC address the loop below does nothing, and the serial digits
                // pass through unchanged.
                if (macAddress.Length == 0)
                {
                    lMacLetters = _newString;
                }

                // At most 16 positions. Each position reads the MAC character one place ahead of
                // it, and _newString must hold a digit at every position used.
                for (int i = 0; ((i <= macAddress.Length - 1) & (i <= 15)); i++)
                {
                    lChar = Convert.ToChar(macAddress.Substring(i + 1, 1));
                    lIndex = Convert.ToInt16(_newString.Substring(i, 1));

                    if (char.IsNumber(lChar))
                    {
                        // Digits add their numeric value, parsed from the string unlike the
                        // character-code conversions elsewhere: 7 plus 5 is 12, and the first
                        // character, 1, is kept. Non-digits such as separators leave the serial
                        // digit as it is.
                        lIndex = lIndex + Convert.ToInt16(macAddress.Substring(i + 1, 1));
                    }

                    lMacLetters = lMacLetters + lIndex.ToString().Substring(0, 1);
                }

                // From here the steps match the overload without a MAC address, working on
                // lMacLetters instead of the raw serial digits.
                lString = lMacLetters;

                // phase 2 - get the numeric unit of the date 
                for (int i = 0; i <= installDateTime.Length - 1; i++)
                {
                    lChar = Convert.ToChar(installDateTime.Substring(i, 1));

                    if (char.IsNumber(lChar))
                    {
                        lIndex = Convert.ToInt16(lString.Substring(i, 1));
                        lIndex = lIndex - (Convert.ToInt16(lChar) * (i + 1));
                    }

                    lString1 = lString1 + lIndex.ToString().Substring((lIndex.ToString().Length - 1), 1);
                }

                // phase 4 - get the activation code from the computer name
                for (int i = 0; i <= computerName.Length - 1; i++)
                {
                    if (i < 16)
                    {
                        lChar = Convert.ToChar(computerName.ToUpper().Substring(i, 1));
                        lIndex = lChar;

                        lIndex = lIndex * Convert.ToInt16(lString1.Substring(i, 1));

                        lString = lIndex.ToString().Substring(lIndex.ToString().Length - 1, 1);
                        lString1 = lString1.Remove(i, 1);
                        lString1 = lString1.Insert(i, lString);
                    }
                }

                if (generateNew)
                {
                    int lNoOfLicencesAllowed;
                    int lNoOfLicencesRemaining;
                    DateTime lStartDate;
                    DateTime lExpiryDate;
                    Exception lex = new ApplicationException();

                    //Check that there is at least 1 licence remaining
                    //and it is not expired
                    GetLicenceDetails(clientName, appName, version, serialNumber,
                                                    out lNoOfLicencesAllowed, out lNoOfLicencesRemaining,
                                                    out lStartDate, out lExpiryDate);

                    if (lNoOfLicencesRemaining < 1)
                    {
                        throw lex;
                    }

                    if (lExpiryDate < DateTime.Today)
                    {
                        throw lex;
                    }

                    // Same truncation to the first nine tick digits as in the other overload, so
                    // both kinds of code carry the date in the same form.
                    _activationCode = HideDateInCode(lString1, (lExpiryDate.Ticks.ToString().Substring(0, 9)));
                }
                else
                {
                    _activationCode = HideDateInCode(lString1, existingExpiryDate);
                }

                return _activationCode;
            }

            /// <summary>
            /// This method hides the expiry date within the activation code
            /// </summary>
            /// <param name="activationCode">the base activation code that the date will be hidden in</param>
            /// <param name="expiryDate">the date to hide as a ticks value(first 9 digits)</param>
            /// <returns>a new activation code with the date hidden</returns>
            public static string HideDateInCode(string activationCode, string expiryDate)
            {
                string _activationCode = "";
                string lString = "";

                _activationCode = activationCode;
                // Insert order matters: the two digits placed at 5 are pushed to 7 by the insert
                // at 2, and the later inserts at 12 and 21 lie beyond both. That is exactly where
                // GetDateFromCode reads them back.
                lString = expiryDate.Substring(0, 2);
                _activationCode = _activationCode.Insert(5, lString);

                lString = expiryDate.Substring(2, 2);
                _activationCode = _activationCode.Insert(2, lString);

                lString = expiryDate.Substring(4, 3);
                _activationCode = _activationCode.Insert(12, lString);

                lString = expiryDate.Substring(7, 2);
                // Position 21 exists only if the base code had at least 14 characters, because
                // seven have been inserted before this point; a shorter base makes Insert throw.
                // expiryDate needs nine characters, or Substring throws.
                _activationCode = _activationCode.Insert(21, lString);

                // A 16-character base comes back as 25 characters.
                return _activationCode;
            }

            /// <summary>
            /// This method gets the date hidden in the activation code
            /// </summary>
            /// <param name="activationCode">the activation code to extract the date from</param>
            /// <returns>the date as a ticks string</returns>
            public static string GetDateFromCode(string activationCode)
            {
                string _date = "";

                // Reads positions 7-8, 2-3, 12-14 and 21-22 in that order, giving back the nine
                // digits HideDateInCode inserted; a code shorter than 23 characters throws.
                _date = activationCode.Substring(7, 2) +
                        activationCode.Substring(2, 2) +
                        activationCode.Substring(12, 3) +
                        activationCode.Substring(21, 2);

                return _date;
            }

            public static void SaveActivationCodeInRegistry(string installDateTime, string activationCode, string subKey1, string subKey2)
            {
                try
                {
                    // Each key under HKEY_LOCAL_MACHINE is opened for writing. A key that does not
                    // exist returns null and is skipped without notice, while lacking write rights
                    // makes OpenSubKey throw.
                    RegistryKey key = Registry.LocalMachine.OpenSubKey(subKey1, true);

                    if (key != null)
                    {
                        // The install date is saved together with the code because the checkers
                        // need both to rebuild and compare the code.
                        key.SetValue("dval", installDateTime);
                        key.Close();            
                    }
                    
                    key = Registry.LocalMachine.OpenSubKey(subKey2, true);

                    if (key != null)
                    {
                        key.SetValue("ActivationCode", activationCode);
                        key.Close();
                    }

                }
                catch (Exception ex)
                {
                    // Rethrows to the caller; nothing is swallowed here.
                    throw ex;
                }



            }

            public static void SaveActivationCodeInRegistry(string installDateTime, string activationCode)
            {
                // Supplies the default pair of subkeys: the first receives the install date, the
                // second the activation code.
                SaveActivationCodeInRegistry(installDateTime, activationCode, @"SOFTWARE\ODBC\OSQLCMS\5.4", @"SOFTWARE\CMANAGER");
            }

            /// <summary>
            /// Checks that the licence is the same as the current computer
            /// READS THE COMPUTER NAME - NO ARGUMENT REQUIRED
            /// </summary>
            /// <param name="appName"></param>
            /// <param name="version"></param>
            /// <param name="activationCode"></param>
            /// <param name="registrationCode"></param>
            /// <param name="installDateTime"></param>
            /// <returns></returns>
            public static bool CheckLicenceValid(string clientName, string appName, string version, string activationCode, 
                                            string registrationCode, string installDateTime)
            {
                bool _result = true;
                try
                {
                    // The computer name comes from the running machine, so a code issued for a
                    // different name fails the comparison below.
                    string lComputerName = SystemInformation.ComputerName;
                    string lLicenceString;
                    string lDate;
                    long lTicks;
                    DateTime lExpiryDate;

                    //get the hidden date from the activation code
                    lDate = GetDateFromCode(activationCode);
                    // Nine digits plus nine zeros make an 18-digit tick count, parsed through
                    // double. A non-numeric value, or one that is not a valid DateTime, throws and
                    // is reported as false.
                    lTicks = (long)Convert.ToDouble(lDate + "000000000");
                    lExpiryDate = new DateTime(lTicks);

                    //check the expiry date has not expired
                    if (lExpiryDate < System.DateTime.Today)
                    {
                        _result = false;
                    }
                    else
                    {
                        // generateNew false means no database call. lDate is hidden again at the
                        // same positions, so the comparison fails if any digit derived from the
                        // machine or the serial number differs.
                        lLicenceString = GetActivationCode(clientName, appName, version, 
                                                            registrationCode,
                                                            lComputerName, installDateTime, false, lDate);
                        // A plain, case-sensitive comparison of the supplied code with the rebuilt
                        // one.
                        _result = (activationCode == lLicenceString);
                    }
                }
                catch (Exception)
                {
                    // Any failure, including a short or malformed code, counts as invalid.
                    _result = false;
                }

                return _result;
            }

            /// <summary>
            /// Checks that the licence is the same as the current computer
            /// </summary>
            /// <param name="appName"></param>
            /// <param name="version"></param>
            /// <param name="activationCode"></param>
            /// <param name="registrationCode"></param>
            /// <param name="installDateTime"></param>
            /// <returns></returns>
            public static bool CheckLicence(string clientName, string appName, string version, string activationCode,
                                            string registrationCode, string installDateTime)
            {
                bool _result = true;

                try
                {
                    // Rebuilds with the MAC address, so it matches codes issued by Activate; codes
                    // issued by ActivateProduct are matched by CheckLicenceValid instead.
                    string lMACAddress = GetMACAddress();
                    string lComputerName = SystemInformation.ComputerName;
                    string lLicenceString;
                    string lDate;
                    long lTicks;
                    DateTime lExpiryDate;


                    //get the hidden date from the activation code
                    lDate = GetDateFromCode(activationCode);
                    lTicks = (long)Convert.ToDouble(lDate + "000000000");
                    lExpiryDate = new DateTime(lTicks);

                    //check the expiry date has not expired
                    if (lExpiryDate < System.DateTime.Today)
                    {
                        _result = false;
                    }
                    else
                    {
                        lLicenceString = GetActivationCode(clientName, appName, version, registrationCode, lMACAddress,
                                                            lComputerName, installDateTime, false, lDate);
                        _result = (activationCode == lLicenceString);
                    }
                }
                catch (Exception)
                {
                    _result = false;
                }

                return _result;
            }

            /// <summary>
            /// This method determines the number of licences assigned to the product based on the _serialNumber and
            /// returns the load date _startDate and the _expiryDate
            /// </summary>
            /// <param name="appName"></param>
            /// <param name="version"></param>
            /// <param name="serialNumber"></param>
            /// <param name="noOfLicencesAllowed"></param>
            /// <param name="noOfLicencesRemaining"></param>
            /// <param name="startDate"></param>
            /// <param name="expiryDate"></param>
            public static void GetLicenceDetails(string clientName, string appName, string version, string serialNumber,
                                                out int noOfLicencesAllowed,out int noOfLicencesRemaining, 
                                                out DateTime startDate, out DateTime expiryDate)
            {
                // These defaults are returned when no row matches: zero remaining licences makes
                // GetActivationCode refuse, and a MinValue expiry fails every expiry check.
                noOfLicencesAllowed = 0;
                noOfLicencesRemaining = 0;
                startDate = DateTime.MinValue;
                expiryDate = DateTime.MinValue;
                
                // Opens its own connection. Called from Activate, it runs alongside the connection
                // that holds the transaction and takes no part in that transaction.
                SqlConnection lConnection = new SqlConnection(ConnectionString);
                SqlParameter[] lParams = new SqlParameter[4];

                using (lConnection)
                {
                    lConnection.Open();
                    SqlCommand lCommand = lConnection.CreateCommand();
                    lCommand.CommandText = "uspGetLicenceDetails";
                    lCommand.CommandType = CommandType.StoredProcedure;

                    try
                    {
                        lParams[0] = new SqlParameter("@ClientName", SqlDbType.VarChar, 100);
                        lParams[0].Value = clientName;

                        lParams[1] = new SqlParameter("@AppName", SqlDbType.VarChar, 50);
                        lParams[1].Value = appName;

                        lParams[2] = new SqlParameter("@Version", SqlDbType.VarChar, 50);
                        lParams[2].Value = version;

                        lParams[3] = new SqlParameter("@LicenceKey", SqlDbType.Char, 16);
                        lParams[3].Value = serialNumber;

                        lCommand.Parameters.AddRange(lParams);

                        SqlDataReader dr = lCommand.ExecuteReader();

                        while (dr.Read())
                        {
                            // Columns are read by position, 4 to 7, so the procedure's column
                            // order is part of the contract; when several rows come back, the last
                            // one wins.
                            noOfLicencesAllowed = dr.GetInt32(4);
                            noOfLicencesRemaining = dr.GetInt32(5);
                            startDate = dr.GetDateTime(6);
                            expiryDate = dr.GetDateTime(7);
                        }
                    }
                    catch (SqlException ex)
                    {
                        // Only SqlException is caught and rethrown here; other failures propagate
                        // as well.
                        throw ex;
                    }







                }
            }

        //*****************************************************************
        // Private properties 
        //*****************************************************************
            #region Properties/fields

            /// <summary>
            /// The name of the client
            /// </summary>
            private string _clientName;

            /// <summary>
            /// The domain that the computer is in
            /// </summary>
            private string _domain;

            /// <summary>
            /// The user that is registering
            /// </summary>
            private string _user;

            /// <summary>
            /// the name of the computer
            /// </summary>
            private string _computerName;

            /// <summary>
            /// The name of the application
            /// </summary>
            private string _appName;

            /// <summary>
            /// The version of the application
            /// </summary>
            private string _version;

            /// <summary>
            /// the date that the application was installed
            /// </summary>
            private string _installDateTime;

            /// <summary>
            /// The ip address of the computer
            /// </summary>
            private string _ipAddress;

            /// <summary>
            /// the mac address of the computer
            /// </summary>
            private string _macAddress;

            /// <summary>
            /// indicates the registration was successful
            /// </summary>
            private bool _registrationSuccessful;

            /// <summary>
            /// the registration message
            /// </summary>
            private string _registrationMessage;

            /// <summary>
            /// the serial number that was issued
            /// </summary>
            private string _serialNumber;

            /// <summary>
            /// the activation code that was generated using the serial number, the computer name and the mac address
            /// </summary>
            private string _activationCode;

            /// <summary>
            /// the installationID is a 1:1 identifier for the installation
            /// </summary>
            private string _installationID;

        #endregion

        //*****************************************************************
        // Public properties 
        //*****************************************************************
            #region Properties/fields
         public string ClientName
            {
                get { return _clientName; }
                set { _clientName = value; }
            }

        public string Domain 
        { 
            set { _domain = value; } 
            get { return _domain;} 
        }
        public string User { set { _user = value; } get { return _user; } }
        public string ComputerName { 
            set { _computerName = value; } 
            get { return _computerName; } 
        }

        public string Version
        {
            set { _version = value; }
            get { return _version; }
        }

        public string AppName { set { _appName = value; } get { return _appName; } }

        public string InstallDateTime
        {
            set { _installDateTime = value; }
            get { return _installDateTime; }
        }

        public string IPAddress {
            set { _ipAddress = value; }
            get { return _ipAddress; }
        }

        public string MACAddress {
            set { _macAddress = value; }
            get { return _macAddress; }
        }

        public bool RegistrationSuccessful 
        {
            set { _registrationSuccessful = value; }
            get { return _registrationSuccessful; }
        }

        public string RegistrationMessage
        {
            set { _registrationMessage = value; }
            get { return _registrationMessage; }
        }

        public string SerialNumber
        {
            set { _serialNumber = value; }
            get { return _serialNumber; }
        }

        /// <summary>
        /// Set by Activate or ActivateProduct; it holds 25 characters when the install date has 16.
        /// </summary>
        public string ActivationCode
        {
            set { _activationCode = value; }
            get { return _activationCode; }
        }

        /// <summary>
        /// Set by Activate or ActivateProduct from the procedure's scalar result, written as a
        /// decimal string.
        /// </summary>
        public string InstallationID {
            set { _installationID = value; }
            get { return _installationID; }
        }
        #endregion
    }
}
