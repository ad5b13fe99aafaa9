' Brings Xero bank transactions and invoice lines into the case accounting records, reporting
' progress and errors in txtStatus. ProcessXeroBankTransactions fetches authorised, reconciled
' bank transactions modified since a given date and re-reads each one by ID. It resolves a case
' number from the contact name or line description and, for spend-type transactions, searches that
' case's invoices from the previous 30 days to build a description before passing each line to
' AddBankTransaction. AddInvoiceTransaction turns one Xero invoice line into a billed
' SOLMELIN.Transaction with negated amounts. Each Xero call runs synchronously; a 401 refreshes
' the token and retries, and a 429 stops further processing.
Imports SOLMELIN

Imports NorteVo
Imports NorteVo.ErrorHandler

Imports cManagerCommon
Imports cManagerCommon.cManagerSettings

Imports System.Threading
Imports System.Threading.Tasks
Imports System.Linq
Imports System.Web

Imports RestSharp
Imports Newtonsoft.Json
Imports HtmlAgilityPack

Imports System.Data.SqlClient

Imports Xero.NetStandard.OAuth2.Api
Imports Xero.NetStandard.OAuth2.Client
Imports Xero.NetStandard.OAuth2.Token
Imports Xero.NetStandard.OAuth2.Model.Accounting
Imports Xero.NetStandard.OAuth2.Models
Imports DevExpress
Imports System.Security.Cryptography

Partial Public Class cManagerBatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaced with a fresh access token whenever a Xero call fails with 401 inside the retry
    ''' loops below.
    ''' </summary>
    Private thisXeroAuthToken As String
    ''' <summary>
    ''' Form-level rate-limit flag read after GetXeroInvoice to decide whether to abandon the whole
    ''' run; separate from the local XeroDailyRateLimitHit used by the retry loops.
    ''' </summary>
    Private thisXeroDailyRateLimitHit As Boolean

    ''' <summary>
    ''' Writes one SOLMELIN.Transaction for a single Xero invoice line, but only when the line's
    ''' account code is listed in the "InvoicesACs" parameter. Returns True when it writes the line
    ''' and also when it skips a non-listed line. Returns False only after an exception has been
    ''' logged to txtStatus and the error handler.
    ''' </summary>
    Private Function AddInvoiceTransaction(COAdt As DataTable, pUser As SOLMELIN.User, pCase As [Case], pInvoice As Invoice, pLineItem As LineItem, pPayment As Xero.NetStandard.OAuth2.Model.Accounting.Payment, pSource As String) As Boolean

        Try

            Dim strNotes As String = ""

            Dim strDesc As String

            ' The description prefix marks the record as coming from Xero; the contact name is
            ' appended in brackets when present.
            strDesc = "Xero:" & pLineItem.Description

            If pInvoice.Contact IsNot Nothing Then
                strDesc &= " (" & pInvoice.Contact.Name & ")"
            End If

            Dim strType As String = ""

            ' The first tracking category named exactly "Type" supplies strType, lower-cased and
            ' trimmed.
            If pLineItem.Tracking IsNot Nothing Then
                For Each t As LineItemTracking In pLineItem.Tracking
                    If t.Name = "Type" Then
                        strType = t.Option.ToLower.Trim
                        Exit For
                    End If
                Next
            End If

            ' Parameter 200054/"InvoicesACs" holds the account codes to import as text.
            Dim strACs As String = gParameters.FirstOrDefault(Function(p) p.Code = 200054 AndAlso p.ID = "InvoicesACs").CharValue

            ' Contains is a substring test on that text, so a code matches wherever its characters
            ' appear in it, e.g. "41" inside "410".
            If pLineItem.AccountCode IsNot Nothing AndAlso strACs.Contains(pLineItem.AccountCode) Then

                pInvoice.InvoiceNumber.ToString
                ' Calling .Value on these nullable invoice fields throws when Xero left them
                ' empty. That sends control to the Catch, and the method returns False without
                ' writing anything.
                Dim decAmountDue As Decimal = pInvoice.AmountDue.Value
                Dim decAmountPaid As Decimal
                If pInvoice.AmountPaid.HasValue Then decAmountPaid = pInvoice.AmountPaid.Value
                pInvoice.CurrencyCode.ToString()
                pInvoice.Status.ToString()
                Dim decTotal As Decimal = pInvoice.Total.Value
                Dim decSubTotal As Decimal = pInvoice.SubTotal.Value
                Dim decTotalTax As Decimal = pInvoice.TotalTax.Value
                pInvoice.Type.ToString()
                Dim strReference As String = pInvoice.Reference
                Dim dInvoiceDate As Date = pInvoice.Date.Value
                Dim dDueDate As Date = pInvoice.DueDate.Value
                Dim dFullyPaidOnDate As Date
                If pInvoice.FullyPaidOnDate.HasValue Then dFullyPaidOnDate = pInvoice.FullyPaidOnDate.Value

                If pInvoice.Contact IsNot Nothing Then

                    pInvoice.Contact.ContactID.ToString()
                    pInvoice.Contact.Name.ToString()

                End If

                ' When a payment is supplied its fields are only read, so a missing IsReconciled
                ' throws through .Value. The notes stay empty either way.
                If pPayment IsNot Nothing Then

                    pPayment.Invoice.InvoiceID.ToString()
                    pPayment.Invoice.InvoiceNumber.ToString()
                    pPayment.Invoice.Type.ToString()
                    pPayment.PaymentID.ToString()
                    Dim decPaymentAmount As Decimal
                    If pPayment.Amount.HasValue Then decPaymentAmount = pPayment.Amount.Value
                    Dim dPaymentDate As Date
                    If pPayment.Date.HasValue Then dPaymentDate = pPayment.Date.Value
                    pPayment.Status.ToString()
                    Dim bPaymentReconciled As Boolean = pPayment.IsReconciled.Value

                    strNotes = ""

                End If

                Dim lTransaction As SOLMELIN.Transaction = New SOLMELIN.Transaction

                lTransaction.CaseID = pCase.ID
                lTransaction.FeeEarner = pCase.FeeEarnerID
                lTransaction.BranchID = pCase.BranchID
                ' TryParse sets AccountNumber to 0 when the code is not an integer.
                Integer.TryParse(pLineItem.AccountCode, lTransaction.AccountNumber)
                ' Type 2 is the default; the chart-of-accounts lookup below may override it.
                lTransaction.TransactionTypeID = 2 'Disbursement

                ' The numeric check keeps the DataTable filter well formed, e.g. code 410 gives
                ' "AccountNumber = 410".
                If Not String.IsNullOrWhiteSpace(pLineItem.AccountCode) AndAlso Integer.TryParse(pLineItem.AccountCode, Nothing) Then

                    Dim rows() As DataRow = COAdt.Select("AccountNumber = " & pLineItem.AccountCode)

                    ' Only an exact single match overrides the default type; no match or several
                    ' matches keep 2.
                    If rows IsNot Nothing And rows.Count = 1 Then
                        lTransaction.TransactionTypeID = rows(0)("TransactionTypeID").ToString
                    End If
                End If

                ' Invoice lines are always recorded as billed on the invoice date. The payment
                ' status is "P" with a payment date once Xero reports the invoice fully paid,
                ' otherwise "O".
                lTransaction.Billed = True
                lTransaction.BilledDate = pInvoice.Date.Value
                lTransaction.InvoiceDate = pInvoice.Date.Value
                If pInvoice.FullyPaidOnDate.HasValue Then
                    lTransaction.PaymentDate = pInvoice.FullyPaidOnDate.Value
                    lTransaction.PaymentStatus = "P"
                Else
                    lTransaction.PaymentStatus = "O"
                End If
                lTransaction.Ref = pLineItem.Description
                lTransaction.Ref2 = pInvoice.InvoiceNumber.ToString
                If pInvoice.Contact IsNot Nothing Then lTransaction.Ref2 &= " (" & pInvoice.Contact.Name & ")"
                lTransaction.Quantity = pLineItem.Quantity.Value
                ' Signs are reversed: a line of 100 net and 20 tax gives ValueNET -100, ValueVAT
                ' -20 and ValueGross -120.
                lTransaction.ValueNET = pLineItem.LineAmount.Value * -1
                lTransaction.ValueVAT = pLineItem.TaxAmount.Value * -1
                lTransaction.ValueGross = lTransaction.ValueNET + lTransaction.ValueVAT
                lTransaction.Reconciled = False
                lTransaction.NonChargeable = False
                lTransaction.NonVAT = False
                lTransaction.ECSupply = False
                lTransaction.Flag = Nothing
                lTransaction.AdjustmentType = " "
                lTransaction.SourceTable = "X"
                lTransaction.CodeUnitType = "U"
                ' SourceTable "X" and this invoice-GUID::line-GUID pair identify the Xero line the
                ' row came from.
                lTransaction.SourceID = pInvoice.InvoiceID.Value.ToString & "::" & pLineItem.LineItemID.Value.ToString
                lTransaction.Notes = strNotes ' Memo

                ' Writes the record through gConn, using the Xero description built above and the
                ' case's status and fixed-fee flag.
                lTransaction.AddUpdate(gConn, gUser.ID, strDesc, pCase.Status, 0, pCase.FixedFeeCase)

            End If

        Catch ex As Exception

            ' Log Error and carry on 

            txtStatus.Text &= Now.ToString & " An Error has occurred while adding/updating " & pSource & " Xero Transaction. " & Environment.NewLine & ex.Message & Environment.NewLine

            ' The stack trace goes to the status box as well, so the failing line can be found
            ' without the error handler.
            txtStatus.Text &= ex.StackTrace & Environment.NewLine

            ' No extra context text is passed here, unlike the bank-transaction handler, which
            ' passes strNotes.
            ErrorHandler.UnhandledExceptionHandler(ex, "", gDebug, False, pUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)

            Return False

        End Try

        Return True

    End Function


    ''' <summary>
    ''' Imports bank transactions whose line account codes are listed in the "BankTransACs"
    ''' parameter, for those modified since pifModifiedSince. Returns True when the loop finishes or
    ''' stops early on the rate limit in the outer loop. Returns False after a logged exception or
    ''' when the invoice lookup hits the form-level rate-limit flag.
    ''' </summary>
    Private Function ProcessXeroBankTransactions(pUser As SOLMELIN.User, COAdt As DataTable, pifModifiedSince As Date) As Boolean

        Dim dToDate As Date

        Dim strNotes As String = ""

        ' Same substring matching as in AddInvoiceTransaction, against the "BankTransACs"
        ' parameter.
        Dim strACs As String = gParameters.FirstOrDefault(Function(p) p.Code = 200054 AndAlso p.ID = "BankTransACs").CharValue

        Dim XeroDailyRateLimitHit As Boolean = False

        Try

            Dim lappXero As SOLMELIN.Xero.XeroAPI

            ' 1. Get New Xero Bank Transactions

            Dim oBankTransactions As BankTransactions

            lappXero = New SOLMELIN.Xero.XeroAPI

            ' Task.Run followed by Wait blocks the form thread until the call finishes. Wait wraps
            ' any failure in an AggregateException, which is why the handlers below inspect
            ' InnerException.
            Dim task = System.Threading.Tasks.Task.Run(Function() lappXero.BankTransactions_GetFiltered(True, strACs, pifModifiedSince))
            task.Wait()


            ' Only authorised transactions whose IsReconciled is true or absent
            ' (GetValueOrDefault(True)) go on to be fetched in full.
            oBankTransactions = task.Result

            ' Processing

            For Each oBankTrans As BankTransaction In oBankTransactions._BankTransactions

                ' Authorised & not marked as unreconciled only
                If oBankTrans.IsReconciled.GetValueOrDefault(True) AndAlso oBankTrans.Status = BankTransaction.StatusEnum.AUTHORISED Then

                    'Get the bank trans into a single memory structure
                    Dim _BankTrans As BankTransaction = Nothing

                    ' Retries the by-ID fetch until it succeeds or fails in a way other than 401.
                    ' A 401 refreshes the token and loops again; every other failure leaves
                    ' _BankTrans as Nothing.
                    Do
                        Try
                            Dim task2 = System.Threading.Tasks.Task.Run(Function() lappXero.BankTransaction_GetById(oBankTrans.BankTransactionID))
                            task2.Wait()


                            ' An empty result makes index 0 throw. That is not an ApiException, so
                            ' the loop exits and the transaction is skipped by the IsNot Nothing
                            ' test below.
                            _BankTrans = task2.Result._BankTransactions(0)


                            FormSubs.WaitABit(False, 2, 3)

                            Exit Do 'drop out of Get bank trans loop


                        Catch ex As Exception
                            txtStatus.Text &= Now.ToString & " GetBankTransactions error " & ex.Message & Environment.NewLine

                            If ex.InnerException IsNot Nothing AndAlso TypeOf ex.InnerException Is Xero.NetStandard.OAuth2.Client.ApiException Then

                                Dim ae As Xero.NetStandard.OAuth2.Client.ApiException = ex.InnerException

                                ' A 401 has no Exit Do, so the same call is repeated after the
                                ' token is renewed.
                                If ae.ErrorCode = 401 Then
                                    Dim tokenDetails As SOLMELIN.oAuth.tokenResponse = FormSubs.GetXeroToken()

                                    thisXeroAuthToken = tokenDetails.access_token

                                    ' and try again

                                ElseIf ae.ErrorCode = 429 Then
                                    ' Setting the flag makes the check after the loop leave the
                                    ' outer For Each, and the function then returns True.
                                    XeroDailyRateLimitHit = True
                                    txtStatus.Text &= Environment.NewLine & Now.ToString & " " & gDeviceName & " Xero API Rate Limit Hit. Process XERO Bank Transactions. BankTrans: " & oBankTrans.BankTransactionID.Value.ToString & Environment.NewLine

                                    Exit Do 'drop out of Get bank trans loop

                                Else
                                    ' 26/05/2020 - We hit an Xero Error at this point - on every case and Bank Trans!

                                    Exit Do 'drop out of Get bank trans loop

                                End If

                            Else

                                Exit Do 'drop out of Get bank trans loop

                            End If

                        End Try
                    Loop

                    ' If we hit the Xero Rate Limt stop processing!
                    If XeroDailyRateLimitHit Then
                        ' Any bank transactions not yet reached are left for a later run.
                        Exit For 'For Each oBankTrans
                    End If

                    ' strDesc is declared once per bank transaction, so within it a line item can
                    ' inherit text built for an earlier line.
                    Dim strDesc As String = ""

                    Dim _case_id As Integer

                    ' Ok. So we now have the detail - but already for the parent ListItem!
                    ' However, need to cope with a singla bank trans (not reconciled) with multiple lines for a single case.
                    '------------------
                    ' Lets loop through the bank transaction line items pulling in both the case number and
                    ' whether the lineitem is a single (no children) or there are multiple child lines

                    If _BankTrans IsNot Nothing AndAlso _BankTrans.IsReconciled AndAlso _BankTrans.LineItems IsNot Nothing AndAlso _BankTrans.LineItems.Count > 0 Then

                        ' strNotes carries context for the error handler. It is overwritten per
                        ' line item, so a failure reports the last line item reached.
                        strNotes = _BankTrans.BankTransactionID.Value.ToString

                        For Each _lineitem As LineItem In _BankTrans.LineItems

                            strNotes = "LineItem:" & _lineitem.LineItemID.Value.ToString

                            If _lineitem.AccountCode IsNot Nothing AndAlso strACs.Contains(_lineitem.AccountCode) Then

                                ' The reset to -1 stops a case found for a previous line from
                                ' carrying over.
                                _case_id = -1

                                ' Priority on Contact.name
                                If _BankTrans.Contact IsNot Nothing AndAlso Not String.IsNullOrWhiteSpace(_BankTrans.Contact.Name) Then
                                    ' The contact name is tried first; a result of zero or less
                                    ' means no case number was found.
                                    _case_id = FormSubs.ExtractCaseIDfromXeroRef(_BankTrans.Contact.Name)
                                End If

                                ' Try Bank Description - more likely to be wrong
                                If _case_id <= 0 Then
                                    ' The line description is only tried when the contact name
                                    ' gave nothing.
                                    _case_id = FormSubs.ExtractCaseIDfromXeroRef(_lineitem.Description)
                                End If

                                ' Unresolved lines are only noted in the status box; nothing is
                                ' passed to AddBankTransaction for them.
                                If _case_id <= 0 Then

                                    ' Suspense 

                                    txtStatus.Text &= Now.ToString & " Add to suspense " & _lineitem.Description & " " & _lineitem.LineAmount.Value.ToString & Environment.NewLine

                                Else
                                    ' Get the case
                                    Dim _case As SOLMELIN.Case
                                    _case = New SOLMELIN.Case
                                    _case.ID = _case_id
                                    ' Loads the case record for this ID so its details can be used
                                    ' by the invoice search and AddBankTransaction.
                                    _case.Read(gConn, gUser.ID, gCMSPathOpen, gCMSPathClosed, False, gRapidProcessVersion, gRapidProcessVersion_ELPL, Nothing, gContinueWithoutFolders, gAppVersionMajor & "." & gAppVersionMinor, gDeviceName, gIPAddress)

                                    ' Process bank trans data here !!!

                                    If _BankTrans.Type = BankTransaction.TypeEnum.SPEND Or _BankTrans.Type = BankTransaction.TypeEnum.SPENDOVERPAYMENT Or _BankTrans.Type = BankTransaction.TypeEnum.SPENDPREPAYMENT Or _BankTrans.Type = BankTransaction.TypeEnum.SPENDTRANSFER Then

                                        ' Find the related xero invoice or credit note

                                        ' 26/05/2020

                                        ' we can only pass in 30 OR statements in the where statement
                                        ' so have o breakup this bulk into single searches for grouped ORs

                                        Dim sWhere2 As String = "Contact.Name.StartsWith(""" & _case.ID.ToString & """)"

                                        ' Stays Nothing when the invoice lookup fails, which skips
                                        ' the matching loop below.
                                        Dim oInvoices As List(Of Invoice) = Nothing

                                        ' a) Payment on bills

                                        ' pick up all the CASES transactions
                                        Dim dFrom30Date As Date = _BankTrans.Date.Value.AddDays(-30)

                                        Do
                                            Try
                                                ' Searches invoices whose contact name starts with
                                                ' the case ID, e.g. case 1234 gives
                                                ' Contact.Name.StartsWith("1234"). The search starts
                                                ' 30 days before the bank date, e.g. 15 March gives
                                                ' 14 February.
                                                Dim task2 = System.Threading.Tasks.Task.Run(Function() lappXero.Invoices_GetFiltered(True, sWhere2, "", Nothing, dFrom30Date, dToDate))
                                                task2.Wait()


                                                oInvoices = task2.Result._Invoices

                                                FormSubs.WaitABit(False, 2, 3)

                                                Exit Do ' get invoice do loop


                                            Catch ex As Exception
                                                txtStatus.Text &= Now.ToString & " GetInvoices error " & ex.Message & Environment.NewLine

                                                If ex.InnerException IsNot Nothing AndAlso TypeOf ex.InnerException Is Xero.NetStandard.OAuth2.Client.ApiException Then

                                                    Dim ae As Xero.NetStandard.OAuth2.Client.ApiException = ex.InnerException

                                                    ' The same retry rule as the bank-transaction fetch:
                                                    ' 401 renews the token and loops, and 429 or any
                                                    ' other error ends the loop.
                                                    If ae.ErrorCode = 401 Then
                                                        Dim tokenDetails As SOLMELIN.oAuth.tokenResponse = FormSubs.GetXeroToken()
                                                        thisXeroAuthToken = tokenDetails.access_token

                                                        ' and try again


                                                    ElseIf ae.ErrorCode = 429 Then
                                                        XeroDailyRateLimitHit = True
                                                        txtStatus.Text &= Environment.NewLine & Now.ToString & " " & gDeviceName & " Xero API Rate Limit Hit. Get Invoice. Where Clause: " & sWhere2 & Environment.NewLine

                                                        Exit Do 'drop out of Get invoice Loop

                                                    Else
                                                        ' 26/05/2020 - We hit an Xero Error at this point - on every case!

                                                        Exit Do 'drop out of Get invoice Loop


                                                    End If

                                                Else

                                                    Exit Do 'drop out of Get invoice Loop


                                                End If

                                            End Try
                                        Loop

                                        ' If we hit the Xero Rate Limt stop processing!
                                        If XeroDailyRateLimitHit Then
                                            ' This leaves only the line-item loop, so the current
                                            ' line is not recorded. The flag stays set, so the
                                            ' outer loop fetches the next bank transaction once
                                            ' more and then stops at the check after that fetch.
                                            Exit For 'For Each _lineitem
                                        End If

                                        If oInvoices IsNot Nothing AndAlso oInvoices.Count > 0 Then

                                            For Each _invoice In oInvoices

                                                'If the VALUE of the bank transaction EQUALS the VALUE of the invoice AMOUNT PAID
                                                If _invoice.AmountPaid IsNot Nothing AndAlso _invoice.AmountPaid.Value = _lineitem.LineAmount.Value Then

                                                    strDesc = _invoice.InvoiceNumber
                                                    ' Re-reads the invoice in full so its line items are
                                                    ' available for the description.
                                                    Dim oXeroInvoice As Invoice = GetXeroInvoice(_invoice.InvoiceID)

                                                    If thisXeroDailyRateLimitHit Then
                                                        txtStatus.Text &= Environment.NewLine & Now.ToString & " " & gDeviceName & " Xero API Rate Limit Hit. Get Invoice for Bank Trans. Inv: " & _invoice.InvoiceID.ToString & Environment.NewLine

                                                        ' Exit Function in this Boolean function returns
                                                        ' False and abandons all remaining lines and
                                                        ' transactions.
                                                        Exit Function

                                                    Else


                                                        For Each _invitem In oXeroInvoice.LineItems
                                                            ' Appends each invoice line as " description:gross",
                                                            ' e.g. 100 net plus 20 tax adds ":120". If either
                                                            ' amount is empty the nullable sum is Nothing and
                                                            ' prints as nothing.
                                                            strDesc = strDesc & " " & _invitem.Description & ":" & (_invitem.LineAmount + _invitem.TaxAmount).ToString
                                                        Next


                                                    End If

                                                Else
                                                    txtStatus.Text &= Environment.NewLine & Now.ToString & " " & gDeviceName & " Process Xero Bank Trans. Value of Paid <> Line Item " & " Inv:" & _invoice.InvoiceID.ToString & "inv.AmountPaid.Value:" & _invoice.AmountPaid.ToString & " _lineitem.LineAmount.Value:" & _lineitem.LineAmount.Value.ToString & Environment.NewLine
                                                End If

                                            Next
                                        End If

                                    End If

                                    ' Every line with a resolved case is passed on, whether or not
                                    ' an invoice matched. For non-spend types strDesc keeps
                                    ' whatever this bank transaction already built, which is empty
                                    ' at first.
                                    AddBankTransaction(COAdt, pUser, _case, _BankTrans, _lineitem, strDesc, "BankTransactions")

                                End If

                            End If
                        Next

                    End If

                End If

            Next

        Catch ex As Exception

            ' Log Error and carry on 

            txtStatus.Text &= Now.ToString & " An Error has occurred while procesing Xero Bank Transactions " & ex.Message & Environment.NewLine

            txtStatus.Text &= ex.StackTrace & Environment.NewLine

            ' strNotes gives the handler the bank transaction or line item being processed when
            ' the failure happened.
            ErrorHandler.UnhandledExceptionHandler(ex, strNotes, gDebug, False, pUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)

            ' Any exception ends the whole run; transactions already passed to AddBankTransaction
            ' stay recorded.
            Return False

        End Try

        Return True

    End Function


End Class
