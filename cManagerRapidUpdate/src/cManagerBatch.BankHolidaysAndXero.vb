' Loads bank holidays from a JSON feed into the BankHolidays table, and turns Xero invoices and
' payments changed since the last successful run into transactions on cases. ProcessXeroData
' drives the Xero path: it reads the LastRun parameter, gets a token and the chart of accounts,
' then runs the invoice, payment and bank-transaction steps in that order, and advances LastRun
' only when all three return True. The token, the thisXeroApi client and the daily rate-limit flag
' are shared form state: the fetch steps read them, GetXeroInvoice renews the token on a 401 and
' sets the flag on a 429, and ProcessXeroData clears the client and token when it finishes.
' ProcessUKBankHolidays uses none of this state. Progress and errors are appended to txtStatus,
' and errors are also passed to ErrorHandler.
Imports DevExpress.XtraEditors.TextEdit
Imports SOLMELIN
Imports SOLMELIN.Xero
Imports NorteVo
Imports cManagerCommon
Imports cManagerCommon.cManagerSettings
Imports Newtonsoft.Json.Linq
Imports System.Globalization
Imports DevExpress.XtraEditors.Drawing
Imports System.Security.Cryptography
Imports Xero.NetStandard.OAuth2.Model.PayrollNz
Imports Xero.NetStandard.OAuth2.Model.Accounting
Imports Xero.NetStandard.OAuth2.Api
Imports Xero.NetStandard.OAuth2.Client
Imports Xero.NetStandard.OAuth2.Config
Imports Xero.NetStandard.OAuth2.Model.Assets


Partial Public Class cManagerBatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Xero client shared by the fetch methods below. It is created in ProcessXeroData and set to
    ''' Nothing in its Finally, so those methods may only run inside that call.
    ''' </summary>
    Private thisXeroApi As SOLMELIN.Xero.XeroAPI

    ''' <summary>
    ''' Adds each holiday from the feed whose date is not yet stored, one INSERT per holiday on a
    ''' single open connection. Errors are reported rather than thrown, so the caller carries on.
    ''' </summary>
    Public Sub ProcessUKBankHolidays(pUser As SOLMELIN.User)

        ' Only the feed keys in this list are read. Add a key here to import another region's
        ' holidays.
        Dim Countries As New List(Of String)
        Countries.Add("england-and-wales")

        ' Holidays from this key keep their plain title. Holidays from any other key in Countries
        ' get the key appended, e.g. "Boxing Day" from a "scotland" key would be stored as "Boxing
        ' Day (scotland)".
        Dim CountryToProcess As String = "england-and-wales"
        ' The feed is read as a JSON object keyed by region, each holding an "events" array of
        ' objects with "date" and "title".
        Dim apiUrl As String = My.Settings.BankHolidaysURL

        Try
            ' Fetch and parse JSON
            Dim jsonData As String
            Using httpClient As New Net.Http.HttpClient()
                ' .Result blocks until the download finishes. A network or HTTP failure arrives as
                ' an AggregateException and is handled by the Catch below.
                jsonData = httpClient.GetStringAsync(apiUrl).Result
            End Using

            ' Collect the holidays of each country into a set of (date, name, country)
            Dim allHolidays As New HashSet(Of Tuple(Of Date, String, String))
            Dim jsonObject As JObject = JObject.Parse(jsonData)

            For Each countryName As String In Countries
                ' A region missing from the feed is skipped without an error.
                If jsonObject.ContainsKey(countryName) Then
                    For Each holiday In jsonObject(countryName)("events")
                        Dim holidayDate As Date = DateTime.Parse(holiday("date").ToString())
                        Dim holidayName As String = holiday("title").ToString()
                        ' Tuples compare by value, so a holiday repeated in the feed with the same
                        ' date, title and region is added to the set only once.
                        allHolidays.Add(New Tuple(Of DateTime, String, String)(holidayDate, holidayName, countryName))
                    Next
                End If
            Next

            ' Get existing bank holidays from the database
            Dim existingHolidays As List(Of DateTime) = Utilities.GetBankHolidays(gConn, False)

            ' Insert holidays that are not in the database
            Using connection As New SqlClient.SqlConnection(gConn)
                connection.Open()

                For Each holiday In allHolidays
                    ' Only the date is compared, so a date already in the table is not inserted
                    ' again, even under a different name.
                    If Not existingHolidays.Contains(holiday.Item1) Then
                        ' The date and name are passed as parameters, not built into the SQL text.
                        Dim insertQuery As String = "INSERT INTO BankHolidays (HolidayDate, Name) VALUES (@Date, @Name)"

                        Dim insertCommand As New SqlClient.SqlCommand(insertQuery, connection)
                        insertCommand.Parameters.AddWithValue("@Date", holiday.Item1)

                        If holiday.Item3 = CountryToProcess Then
                            insertCommand.Parameters.AddWithValue("@Name", holiday.Item2)
                        Else
                            insertCommand.Parameters.AddWithValue("@Name", $"{holiday.Item2} ({holiday.Item3})")
                        End If

                        insertCommand.ExecuteNonQuery()
                    End If
                Next

            End Using

        Catch ex As Exception
            ' The error goes to the status box and to ErrorHandler with the system mail settings.
            ' Holidays inserted before the failure stay in the table.
            txtStatus.Text += Now.ToString & " An Error has occurred while procesing UK Bank Holidays " & ex.Message & Environment.NewLine
            txtStatus.Text += ex.StackTrace & Environment.NewLine
            ErrorHandler.UnhandledExceptionHandler(ex, "", gDebug, False, pUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)

        End Try

    End Sub

    ''' <summary>
    ''' Processes the Xero Data 
    ''' </summary>
    ''' <param name="pUser">Current User for auditing</param>
    Private Sub ProcessXeroData(pUser As SOLMELIN.User)

        Try
            Dim lLastRun As String
            ' The parameter with code 200054 and ID "LastRun" holds the timestamp of the last
            ' fully successful Xero run, in the format parsed below.
            lLastRun = gParameters.FirstOrDefault(Function(p) p.Code = 200054 AndAlso p.ID = "LastRun").CharValue

            If String.IsNullOrWhiteSpace(lLastRun) Then
                ' With no stored LastRun, the run starts from this fixed point.
                lLastRun = "2024-01-01T00:00:00.000-08:00"
            End If

            txtStatus.Text += Now.ToString & " Processing Xero Data from " & lLastRun & Environment.NewLine

            ' The "zzz" part reads an offset such as "-08:00". ParseExact then gives the instant
            ' in local time, which each fetch uses as its modified-since filter.
            Dim lifModifiedSince As DateTime = DateTime.ParseExact(lLastRun, "yyyy-MM-ddTHH:mm:ss.fffzzz", CultureInfo.InvariantCulture)
            ' The new LastRun is captured before any fetch, so records changed while this run is
            ' working are picked up again next time.
            Dim lUpdateLastRun As String = Date.Now.ToString("yyyy-MM-ddTHH:mm:ss.fffzzz", CultureInfo.InvariantCulture)

            ' The chart of accounts is read once and handed to every transaction that is added.
            Dim COAdt As DataTable = Utilities.GetDataTable(gConn, "uspGetChartOfAccounts", Nothing, 300)

            Try
                ' Set the Xero token
                Dim lXeroToken As oAuth.tokenResponse = FormSubs.GetXeroToken()
                ' Every Xero call reads this shared token. GetXeroInvoice may replace it on a 401
                ' partway through the run.
                thisXeroAuthToken = lXeroToken.access_token
                thisXeroApi = New XeroAPI

                ' AndAlso short-circuits: if the invoice step returns False, the payment and
                ' bank-transaction steps do not run. LastRun then stays unchanged, so the whole
                ' window is fetched again on the next run.
                If ProcessXeroInvoices(pUser, COAdt, lifModifiedSince) AndAlso
                    ProcessXeroPayments(pUser, COAdt, lifModifiedSince) AndAlso
                    ProcessXeroBankTransactions(pUser, COAdt, lifModifiedSince) Then

                    Dim lParm As New Parm
                    lParm.Code = 200054
                    lParm.ID = "LastRun"
                    ' The LastRun record is saved under the running user's own branch.
                    lParm.SubID = pUser.OwnBranchID.ToString
                    lParm.CharValue = lUpdateLastRun
                    lParm.UpdateParmRecord(gConn, gParameters, pUser.ID, True)
                    txtStatus.Text += Now.ToString & " Updated Xero Last Run to " & lUpdateLastRun & Environment.NewLine


                End If

            Catch ex As Exception

                txtStatus.Text += Environment.NewLine & Now.ToString & " An Error has occurred " & ex.Message & Environment.NewLine
                txtStatus.Text += ex.StackTrace & Environment.NewLine
                ErrorHandler.UnhandledExceptionHandler(ex, "", False, False, pUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))
            End Try



        Catch ex As Exception
            txtStatus.Text += Now.ToString & " An Error has occurred while procesing UK Bank Holidays " & ex.Message & Environment.NewLine
            txtStatus.Text += ex.StackTrace & Environment.NewLine
            ErrorHandler.UnhandledExceptionHandler(ex, "", gDebug, False, pUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)

        Finally
            ' Clearing the token and client means nothing from this run is reused, and the fetch
            ' methods cannot run again until ProcessXeroData sets them up afresh.
            thisXeroAuthToken = Nothing
            thisXeroApi = Nothing
        End Try

    End Sub


    ''' <summary>
    ''' ProcessXeroInvoices uses the Xero API to retrieve the XERO Invoices modified
    ''' since the last time the process ran.
    ''' </summary>
    ''' <param name="pUser">current user</param>
    ''' <param name="pifModifiedSince">Modified Since</param>
    ''' <returns>boolean value where True means everything processed ok, false means an error occured</returns>
    Private Function ProcessXeroInvoices(pUser As SOLMELIN.User, COAdt As DataTable, pifModifiedSince As DateTime) As Boolean

        'Keep a note of the last object processed incase of an eror.

        Dim lxOBJNum As String = ""

        Try

            ' Task.Run with Wait makes the async call synchronous. Any failure is rethrown wrapped
            ' in an AggregateException and caught below, which returns False.
            Dim xIV As Task(Of Invoices) = System.Threading.Tasks.Task.Run(Function() thisXeroApi.GetInvoicesAsync(thisXeroAuthToken, gXeroTenantID, pifModifiedSince))
            xIV.Wait()
            For Each lInvoice In xIV.Result._Invoices 'list of Invoices modified since last run

                ' Invoice numbers containing "/office" in any letter case, e.g. "123/Office", are
                ' skipped, as are invoices with no number.
                If lInvoice.InvoiceNumber IsNot Nothing AndAlso Not lInvoice.InvoiceNumber.ToLower.Contains("/office") Then

                    Dim lCaseID As Integer = FormSubs.ExtractCaseIDfromXeroRef(lInvoice.InvoiceNumber)

                    ' Only a positive case ID extracted from the invoice number counts as a case
                    ' reference; anything else is ignored.
                    If lCaseID > 0 Then
                        Dim lCase As New [Case]
                        lCase.ID = lCaseID
                        lCase.Read(gConn, gUser.ID, gCMSPathOpen, gCMSPathClosed, False, gRapidProcessVersion, gRapidProcessVersion_ELPL, Nothing, gContinueWithoutFolders, gAppVersionMajor & "." & gAppVersionMinor, gDeviceName, gIPAddress)

                        ' lxOBJNum records what was being processed, so the error handler can be
                        ' told which invoice or line item failed.
                        lxOBJNum = "Inv:" & lInvoice.InvoiceID.Value.ToString
                        'Get Invoice
                        Dim lXeroInvoice As Invoice = GetXeroInvoice(lInvoice.InvoiceID)

                        If thisXeroDailyRateLimitHit Then
                            txtStatus.Text += Environment.NewLine & Now.ToString & " " & gDeviceName & " Xero API Rate Limit Hit. Process XERO Invoice. Inv: " & lInvoice.InvoiceID.Value.ToString & Environment.NewLine
                            ' Exit Function leaves the Boolean result at its default of False, so
                            ' ProcessXeroData does not advance LastRun once the daily limit is
                            ' reached.
                            Exit Function
                        Else
                            If lXeroInvoice.LineItems IsNot Nothing Then
                                If lXeroInvoice.LineItems IsNot Nothing Then
                                    For Each li As LineItem In lXeroInvoice.LineItems
                                        lxOBJNum = "LineItem:" & li.LineItemID.Value.ToString
                                        ' Each line item becomes a case transaction with no
                                        ' payment attached, tagged "Invoices".
                                        AddInvoiceTransaction(COAdt, pUser, lCase, lXeroInvoice, li, Nothing, "Invoices")
                                    Next
                                End If

                            End If

                        End If
                    End If

                End If
            Next
        Catch ex As Exception
            txtStatus.Text += Now.ToString & " An Error has occurred While procesing Xero Invoices " & ex.Message & Environment.NewLine
            txtStatus.Text += ex.StackTrace & Environment.NewLine
            ErrorHandler.UnhandledExceptionHandler(ex, lxOBJNum, gDebug, False, pUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' ProcessXeroPayments retrieves the payments modified since the last run.
    ''' Payments whose invoice number is an /Office invoice or credit note are ignored.
    ''' If a case reference is extracted from the invoice number, the invoice is retrieved
    ''' from Xero and each of its lines is added to the case as a transaction.
    ''' </summary>
    ''' <param name="pUser">current user</param>
    ''' <param name="pifModifiedSince">Modified Since</param>
    ''' <returns>boolean value where True means everything processed ok, false means an error occured</returns>
    Private Function ProcessXeroPayments(pUser As SOLMELIN.User, COAdt As DataTable, pifModifiedSince As DateTime) As Boolean

        'Hold note of current obj num incase of error

        Dim lxOBJNum As String = ""

        Try

            Dim lXPay As Task(Of Payments) = System.Threading.Tasks.Task.Run(Function() thisXeroApi.GetPaymentsAsync(thisXeroAuthToken, gXeroTenantID, pifModifiedSince))
            lXPay.Wait()
            For Each lPayment In lXPay.Result._Payments

                ' Payments not linked to an invoice cannot be tied to a case, so they are only
                ' logged.
                If lPayment.Invoice Is Nothing Then
                    txtStatus.Text += Environment.NewLine & Now.ToString & " " & gDeviceName & " Process Xero Payments. Payment with no invoice" & lPayment.PaymentID.ToString & Environment.NewLine
                ElseIf lPayment.Invoice.InvoiceNumber Is Nothing OrElse Not lPayment.Invoice.InvoiceNumber.ToLower.Contains("/office") Then
                    'Office invoices and credit notes are ignored
                    If Not lPayment.IsReconciled Then
                        'Unreconciled payments are skipped
                    ElseIf lPayment.Status = Payment.StatusEnum.AUTHORISED Then
                        Dim lCaseID As Integer = FormSubs.ExtractCaseIDfromXeroRef(lPayment.Invoice.InvoiceNumber)
                        If lCaseID > 0 Then
                            Dim lCase As New [Case]
                            lCase.ID = lCaseID
                            lCase.Read(gConn, gUser.ID, gCMSPathOpen, gCMSPathClosed, False, gRapidProcessVersion, gRapidProcessVersion_ELPL, Nothing, gContinueWithoutFolders, gAppVersionMajor & "." & gAppVersionMinor, gDeviceName, gIPAddress)

                            lxOBJNum = lPayment.Invoice.InvoiceID.Value.ToString
                            'Potential case reference, get the invoice for this payment record
                            Dim lXeroInvoice As Invoice = GetXeroInvoice(lPayment.Invoice.InvoiceID)
                            If thisXeroDailyRateLimitHit Then
                                txtStatus.Text += Environment.NewLine & Now.ToString & " " & gDeviceName & " Xero API Rate Limit Hit. Process XERO Payments. Inv: " & lPayment.Invoice.InvoiceID.Value.ToString & Environment.NewLine
                                ' As in the invoice step, Exit Function returns False here, so
                                ' LastRun is kept.
                                Exit Function
                            Else
                                ' GetXeroInvoice returns a blank Invoice after a 404 or 429, so
                                ' both the invoice and its line items are checked before posting.
                                If lXeroInvoice IsNot Nothing AndAlso lXeroInvoice.LineItems IsNot Nothing Then
                                    For Each li As LineItem In lXeroInvoice.LineItems
                                        lxOBJNum = "LineItem:" & li.LineItemID.Value.ToString
                                        ' The same line items are posted again, this time with the
                                        ' payment attached and tagged "Payments".
                                        AddInvoiceTransaction(COAdt, pUser, lCase, lXeroInvoice, li, lPayment, "Payments")
                                    Next
                                End If

                            End If

                        End If
                    End If
                End If

            Next
        Catch ex As Exception
            txtStatus.Text += Now.ToString & " An Error has occurred while procesing Xero Payments " & ex.Message & Environment.NewLine
            txtStatus.Text += ex.StackTrace & Environment.NewLine
            ErrorHandler.UnhandledExceptionHandler(ex, lxOBJNum, gDebug, False, pUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Fetches one invoice by ID, retrying after a token renewal. It returns the fetched invoice,
    ''' or the blank Invoice created below when Xero answers 404 or 429.
    ''' </summary>
    Private Function GetXeroInvoice(pInvoiceID As Guid?) As Invoice

        ' This blank Invoice is what the caller receives whenever the loop is left without a
        ' successful fetch.
        Dim lXeroInvoice As New Invoice
        While True
            Try
                ' The lambda reads thisXeroAuthToken each time it runs, so a retry after a 401
                ' uses the renewed token.
                Dim lXIV As Task(Of Invoices) = System.Threading.Tasks.Task.Run(Function() thisXeroApi.GetInvoiceAsync(thisXeroAuthToken, gXeroTenantID, pInvoiceID))
                lXIV.Wait()
                ' Only the first invoice in the result is used. An empty list throws here and is
                ' rethrown by the final Else below.
                lXeroInvoice = lXIV.Result._Invoices(0)

                ' This runs only after a successful fetch, just before the loop is left.
                FormSubs.WaitABit(False, 2, 3)
                Exit While
            Catch ex As Exception
                txtStatus.Text += Now.ToString & " GetXeroPayments error " & ex.Message & Environment.NewLine
                ' Wait wraps failures in an AggregateException, so the Xero ApiException carrying
                ' the HTTP status is found in InnerException.
                If ex.InnerException IsNot Nothing AndAlso TypeOf ex.InnerException Is ApiException Then

                    Dim lApiEx As ApiException
                    lApiEx = ex.InnerException

                    ' After a 401 the token is refreshed and the While loop repeats the same
                    ' request with the new token. A 429 or a 404 (Xero holds no such invoice, so
                    ' there is nothing to post) leaves the loop with the blank Invoice; any other
                    ' error is passed on, so the caller returns False and LastRun is kept.
                    If lApiEx.ErrorCode = 401 Then
                        Dim lXeroToken As oAuth.tokenResponse = FormSubs.GetXeroToken()
                        thisXeroAuthToken = lXeroToken.access_token
                    ElseIf lApiEx.ErrorCode = 429 Then
                        'Daily Limit hit. Cannot process any further Xero calls until tomorrow
                        thisXeroDailyRateLimitHit = True
                        txtStatus.Text += Environment.NewLine & Now.ToString & " " & gDeviceName & " Xero API Rate Limit Hit. Get XERO Invoice. Inv: " & pInvoiceID.Value.ToString & Environment.NewLine
                        Exit While
                    ElseIf lApiEx.ErrorCode = 404 Then
                        Exit While
                    Else
                        ' Throw with no operand rethrows the caught exception with its original
                        ' stack trace.
                        Throw
                    End If
                Else
                    ' On any other error, including an empty result at _Invoices(0), the
                    ' exception is passed on to the caller.
                    Throw
                End If


            End Try
        End While

        ' Reached only by Exit While: after a successful fetch, or after a 429 or 404 with the
        ' blank Invoice.
        Return lXeroInvoice

    End Function
End Class
