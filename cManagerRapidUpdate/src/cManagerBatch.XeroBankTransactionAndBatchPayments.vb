' Turns Xero accounting data into ledger Transactions on cases. AddBankTransaction maps one line
' item of a Xero bank transaction onto a paid, reconciled Transaction for a case the caller has
' already read. ProcessXeroBatchPaymentsNOTNEEDED fetches batch payments from Xero, looks up each
' payment and its invoice, finds the case from the invoice number or reference, and writes one
' Transaction per invoice line. Both write through the shared form globals such as gConn and
' gUser. Both append failures to txtStatus and pass them to the shared error handler.
Imports cManagerCommon
Imports SOLMELIN
Imports Xero.NetStandard.OAuth2.Model.Accounting

Partial Public Class cManagerBatch
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds and saves one Transaction from a bank-transaction line item. COAdt is the chart of
    ''' accounts used to pick the transaction type. Returns True once AddUpdate completes; any
    ''' exception is logged and returns False, so the caller can carry on with other lines.
    ''' </summary>
    Private Function AddBankTransaction(COAdt As DataTable, pUser As SOLMELIN.User, pCase As SOLMELIN.Case, pBankTransaction As BankTransaction, pLineItem As LineItem, pMatchingInvoiceRef As String, pSource As String) As Boolean

        Try
            Dim ContactNames As String = ""

            ' The note reference joins the line description and the transaction type, plus the
            ' contact name when there is one, e.g. description "Fee", type RECEIVE and contact
            ' "Smith" give "Xero:Fee RECEIVE (Smith)".
            Dim NoteRef As String = "Xero:" & pLineItem.Description & " " & pBankTransaction.Type.ToString

            If pBankTransaction.Contact IsNot Nothing Then
                ContactNames &= " " & pBankTransaction.Contact.Name
                NoteRef &= " (" & pBankTransaction.Contact.Name & ")"
            End If

            Dim XeroType As String = ""
            ' Only the first tracking entry is looked at, and only when it is named "Type"; any
            ' other first entry leaves XeroType empty.
            If pLineItem.Tracking IsNot Nothing Then
                For Each lti As LineItemTracking In pLineItem.Tracking
                    If lti.Name <> "Type" Then Exit For
                    XeroType = lti.Option.ToLower.Trim
                    Exit For
                Next
            End If

            Dim pTransaction As New Transaction

            pTransaction.CaseID = pCase.ID
            pTransaction.FeeEarner = pCase.FeeEarnerID
            pTransaction.BranchID = pCase.BranchID

            ' A non-numeric or empty account code leaves AccountNumber at 0, because TryParse sets
            ' 0 when it fails.
            Integer.TryParse(pLineItem.AccountCode, pTransaction.AccountNumber)
            pTransaction.TransactionTypeID = 2
            If Not String.IsNullOrWhiteSpace(pLineItem.AccountCode) AndAlso Integer.TryParse(pLineItem.AccountCode, Nothing) Then
                ' The account code goes into the filter without quotes, so only a numeric code is
                ' looked up; any other code keeps the default type.
                Dim drArray() As DataRow = COAdt.Select("AccountNumber = " & pLineItem.AccountCode)
                ' The chart-of-accounts type replaces the default 2 only when exactly one row
                ' matches; zero or several matches keep 2.
                If drArray IsNot Nothing And drArray.Length = 1 Then
                    pTransaction.TransactionTypeID = drArray(0)("TransactionTypeID").ToString
                End If

            End If

            pTransaction.Billed = True
            ' The billed, invoice and payment dates all take the bank transaction's date, because
            ' the money has already moved; a missing date throws and the method returns False.
            pTransaction.BilledDate = pBankTransaction.Date.Value
            pTransaction.InvoiceDate = pBankTransaction.Date.Value
            pTransaction.PaymentDate = pBankTransaction.Date.Value
            pTransaction.PaymentStatus = "P"
            pTransaction.Ref = pLineItem.Description
            ' Ref2 links the line to the matched invoice when the caller supplies one, and falls
            ' back to the bank transaction type name otherwise.
            If String.IsNullOrEmpty(pMatchingInvoiceRef) Then
                pTransaction.Ref2 = pBankTransaction.Type.ToString

            Else
                pTransaction.Ref2 = pMatchingInvoiceRef
            End If
            pTransaction.Quantity = pLineItem.Quantity.Value
            ' Spend-type transactions are stored as negative values, e.g. a SPEND line of 100 with
            ' tax 20 gives NET -100, VAT -20 and Gross -120, while a receive-type line gives +120.
            If pBankTransaction.Type = BankTransaction.TypeEnum.SPEND Or pBankTransaction.Type = BankTransaction.TypeEnum.SPENDOVERPAYMENT Or pBankTransaction.Type = BankTransaction.TypeEnum.SPENDPREPAYMENT Or pBankTransaction.Type = BankTransaction.TypeEnum.SPENDTRANSFER Then
                pTransaction.ValueNET = pLineItem.LineAmount.Value * -1
                pTransaction.ValueVAT = pLineItem.TaxAmount.Value * -1
            Else
                pTransaction.ValueNET = pLineItem.LineAmount.Value
                pTransaction.ValueVAT = pLineItem.TaxAmount.Value
            End If
            pTransaction.ValueGross = pTransaction.ValueNET + pTransaction.ValueVAT
            pTransaction.Reconciled = True
            pTransaction.NonChargeable = False
            pTransaction.NonVAT = False
            pTransaction.ECSupply = False
            pTransaction.Flag = Nothing
            pTransaction.AdjustmentType = " "

            pTransaction.SourceTable = "X"
            pTransaction.CodeUnitType = "U"
            ' The bank transaction ID and the line item ID are joined with "::", so each line of
            ' each bank transaction gets its own SourceID.
            pTransaction.SourceID = pBankTransaction.BankTransactionID.Value.ToString & "::" & pLineItem.LineItemID.Value.ToString
            pTransaction.Notes = Nothing
            ' Unlike the batch-payment path, this passes the note reference, 0 and the case's
            ' fixed-fee flag to AddUpdate.
            pTransaction.AddUpdate(gConn, gUser.ID, NoteRef, pCase.Status, 0, pCase.FixedFeeCase)

            Return True
        Catch ex As Exception
            txtStatus.Text &= Now.ToString & " An Error has occurred while adding/updating " & pSource & " Xero Transaction. " & System.Environment.NewLine & ex.Message & System.Environment.NewLine
            txtStatus.Text &= ex.StackTrace & System.Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", gDebug, False, pUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
            Return False
        End Try

    End Function
    Private Function ProcessXeroBatchPaymentsNOTNEEDED(pUser As SOLMELIN.User, authToken As String) As Boolean


        Try

            Dim dt As DateTime = DateTime.Parse("2025-03-01T12:17:43.202-08:00")

            Dim SourceXeroApi As New SOLMELIN.Xero.XeroAPI()

            ' Task.Run keeps the async Xero call off the form's thread while that thread blocks on
            ' Wait, so the awaited work does not need to resume on the blocked thread.
            Dim batchPayments1Task As System.Threading.Tasks.Task(Of BatchPayments) =
               System.Threading.Tasks.Task.Run(Function() SourceXeroApi.GetBatchPaymentsAsync(authToken, dt).GetAwaiter().GetResult())
            batchPayments1Task.Wait()
            Dim batchPayments1 As BatchPayments = batchPayments1Task.Result

            For Each batchPayment In batchPayments1._BatchPayments
                ' Deleted batches are skipped; every other status is processed.
                If batchPayment.Status = BatchPayment.StatusEnum.DELETED Then
                    'not interested

                Else
                    For Each _payment As Payment In batchPayment.Payments


                        Dim SourcePayment As Payment = Nothing

                        ' A failed lookup, including an empty result where index 0 throws, leaves
                        ' SourcePayment as Nothing, so that payment is skipped and the loop goes
                        ' on.
                        Try
                            Dim SourcePaymentTask As System.Threading.Tasks.Task(Of Payments) =
                            System.Threading.Tasks.Task.Run(Function() SourceXeroApi.GetPaymentAsync(authToken, _payment.PaymentID.Value).GetAwaiter().GetResult())
                            SourcePaymentTask.Wait()
                            SourcePayment = SourcePaymentTask.Result._Payments(0)

                        Catch ex As Exception
                            'carry on

                        End Try
                        If SourcePayment IsNot Nothing AndAlso SourcePayment.Invoice IsNot Nothing Then

                            Dim InvoiceIDString As String = SourcePayment.Invoice.InvoiceID.ToString
                            Dim InvoiceNumberString As String = SourcePayment.Invoice.InvoiceNumber
                            Dim InvoiceTypeString As String = SourcePayment.Invoice.Type.ToString

                            ' The case ID comes from the invoice number first. If that gives -1,
                            ' the reference is tried, but only when it is non-blank and differs
                            ' from the number, which avoids parsing the same text twice.
                            Dim thisCaseID As Integer = FormSubs.ExtractCaseIDfromXeroRef(SourcePayment.Invoice.InvoiceNumber)
                            If thisCaseID = -1 And SourcePayment.Invoice.InvoiceNumber <> SourcePayment.Invoice.Reference And Not String.IsNullOrWhiteSpace(SourcePayment.Invoice.Reference) Then
                                thisCaseID = FormSubs.ExtractCaseIDfromXeroRef(SourcePayment.Invoice.Reference)
                            End If
                            ' Any non-negative ID is accepted, so 0 counts as a case.
                            If thisCaseID >= 0 Then

                                Dim pcase As New SOLMELIN.Case
                                pcase.ID = thisCaseID
                                ' The case is read to supply the fee earner, branch and status
                                ' used for every line written below.
                                pcase.Read(gConn, gUser.ID, gCMSPathOpen, gCMSPathClosed, False, gRapidProcessVersion, gRapidProcessVersion_ELPL, Nothing, gContinueWithoutFolders, gAppVersionMajor & "." & gAppVersionMinor, gDeviceName, gIPAddress)

                                Dim PaymentIDString As String = SourcePayment.PaymentID.ToString
                                Dim Amount As Decimal
                                ' When Xero gives no amount or date, Amount keeps 0 and
                                ' PaymentDate keeps DateTime.MinValue.
                                If SourcePayment.Amount.HasValue Then
                                    Amount = SourcePayment.Amount.Value
                                End If
                                Dim PaymentDate As DateTime
                                If SourcePayment.Date.HasValue Then
                                    PaymentDate = SourcePayment.Date.Value
                                End If
                                Dim PaymentStatusString As String = SourcePayment.Status.ToString
                                ' IsReconciled is read without a HasValue check, so a missing
                                ' value throws into the outer Catch and ends the whole run.
                                Dim IsReconciledBool As Boolean = SourcePayment.IsReconciled.Value
                                Dim SourceInvoiceIDString As String = SourcePayment.Invoice.InvoiceID.Value.ToString


                                Dim thisInvoice As Invoice = GetXeroInvoice(SourcePayment.Invoice.InvoiceID)
                                ' Reaching the daily rate limit leaves the function at once, so no
                                ' remaining payments or batches are processed.
                                If thisXeroDailyRateLimitHit Then Exit Function


                                If thisInvoice.LineItems IsNot Nothing Then

                                    For Each line In thisInvoice.LineItems

                                        Dim pTransaction As New Transaction

                                        pTransaction.CaseID = thisCaseID
                                        pTransaction.FeeEarner = pcase.FeeEarnerID
                                        pTransaction.BranchID = pcase.BranchID

                                        Integer.TryParse(line.AccountCode, pTransaction.AccountNumber)
                                        pTransaction.TransactionTypeID = 2
                                        pTransaction.Billed = True
                                        pTransaction.BilledDate = thisInvoice.Date.Value
                                        pTransaction.InvoiceDate = thisInvoice.Date.Value
                                        ' A fully paid invoice is marked "P" with its paid-on
                                        ' date. Otherwise the line is marked "O" and PaymentDate
                                        ' is left unset.
                                        If thisInvoice.FullyPaidOnDate.HasValue Then
                                            pTransaction.PaymentDate = thisInvoice.FullyPaidOnDate.Value
                                            pTransaction.PaymentStatus = "P"
                                        Else
                                            pTransaction.PaymentStatus = "O"
                                        End If

                                        pTransaction.Ref = line.Description
                                        pTransaction.Ref2 = thisInvoice.InvoiceNumber.ToString
                                        pTransaction.Quantity = line.Quantity.Value
                                        ' Invoice amounts are stored as given, without the sign
                                        ' flip used for spend bank transactions.
                                        pTransaction.ValueNET = line.LineAmount.Value
                                        pTransaction.ValueVAT = line.TaxAmount.Value
                                        pTransaction.ValueGross = pTransaction.ValueNET + pTransaction.ValueVAT
                                        pTransaction.Reconciled = False
                                        pTransaction.NonChargeable = False
                                        pTransaction.NonVAT = False
                                        pTransaction.ECSupply = False
                                        pTransaction.Flag = Nothing
                                        pTransaction.AdjustmentType = " "
                                        pTransaction.Category1 = "1001"
                                        pTransaction.Category2 = "20001"
                                        ' Here SourceID is the line item ID alone, with no
                                        ' bank-transaction prefix.
                                        pTransaction.SourceID = line.LineItemID.Value.ToString
                                        pTransaction.CodeUnitType = "U"


                                        pTransaction.Notes = "BatchPayments"
                                        pTransaction.AddUpdate(gConn, gUser.ID, "", pcase.Status, gMinutesPerUnit, False)

                                        ' Pauses after each saved line before the next write.
                                        FormSubs.WaitABit(gTestSystem, 2, 3)

                                    Next

                                End If

                            End If


                        End If

                    Next _payment

                End If
            Next batchPayment

        Catch ex As Exception
            ' Any exception outside the per-payment lookup is logged to txtStatus and reported,
            ' and it ends processing of every remaining batch.
            txtStatus.Text &= Now.ToString & " An Error has occurred while procesing UK Bank Holidays " & ex.Message & System.Environment.NewLine
            txtStatus.Text &= ex.StackTrace & System.Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", gDebug, False, pUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, gCompanyName, Nothing, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)

        End Try

    End Function

End Class
