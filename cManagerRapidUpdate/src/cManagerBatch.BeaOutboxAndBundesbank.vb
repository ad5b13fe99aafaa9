' Runs two batch jobs for the form: one sends queued beA messages through a REST client and
' collects their confirmations user by user, the other reads a rate table from a web page and
' stores newly published DEINT rates. ProcessbeAOutboxMessages reads messages by status from the
' database, hands "Sending" records to the confirmation call, then hands "Outbox" records and
' retryable "Failed" records to the send call. Both phases filter the messages per user and share
' one RestClient, which is disposed at the end. Errors are written to txtStatus and passed to the
' error handler, and nothing is rethrown to the caller.
Imports System.Net.Http
Imports System.IO
Imports System.Globalization
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports Newtonsoft
Imports Newtonsoft.Json
Imports RestSharp
Imports RestSharp.Authenticators
Imports RestSharp.Serializers
Imports HtmlAgilityPack

Imports SOLMELIN
Imports NorteVo
Imports cManagerCommon
Imports cManagerCommon.cManagerSettings
Imports System
Imports System.CodeDom

Partial Public Class cManagerBatch
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns only the number of messages sent in the send phase. Confirmations are added up in
    ''' intTotalConfirmations but are not returned. Confirmations run before sending, and each phase
    ''' reads its own status set from the database.
    ''' </summary>
    Private Function ProcessbeAOutboxMessages() As Integer
        'New for BeA api messaging

        Dim strUserID As String = ""
        Dim beAMessaging As New bEA
        Dim intTotalMessagesSent As Integer = 0 'total for all users
        Dim intMessagesSent As Integer = 0 'user
        Dim intTotalConfirmations As Integer = 0
        Dim intConfirmations As Integer = 0
        Dim client As RestClient = Nothing
        Dim UNCPath As String = Nothing

        Try

            ' The UNC path comes from the parameter with Code 19 and ID "UNC". If no such
            ' parameter exists, the lookup throws and the error is logged. The run then continues
            ' with UNCPath left as Nothing, and that value is passed on to the send call.
            UNCPath = (From crtP As SOLMELIN.Parm In gParameters Where crtP.Code = 19 AndAlso crtP.ID = "UNC").FirstOrDefault.CharValue
        Catch ex As Exception
            txtStatus.Text += DateTime.Now.ToLongTimeString & "Error Processing UNC Parameters" & Environment.NewLine
            txtStatus.Text += ex.Message & Environment.NewLine
            txtStatus.Text += ex.StackTrace & Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Processing UNC Parameters", False, False, "BatchUser", gAppName, gAppVersionMajor + "." + gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))
        End Try

        ' Makes sure the secure mail folder exists before any message work starts. The folder is
        ' created only when it is missing.
        Dim di As New DirectoryInfo(gSecureMailPath)
        If Not di.Exists Then
            di.Create()
        End If


        ' A single client with this base URL and a 30-second timeout serves both phases and every
        ' user.
        Dim options = New RestClientOptions(gbeA_BaseURL) With {
            .Expect100Continue = True,
            .Timeout = TimeSpan.FromSeconds(30)
            }

        client = New RestClient(options)

        '**1 Process confirmations for all messages being sent
        Try
            ' Messages in status "Sending" are the candidates for confirmation. When there are
            ' none, the user loop is skipped entirely.
            Dim beAOutboxMessages = New beaMessage().ReadByStatus(gConn, "Sending", Nothing)

            If beAOutboxMessages.Count > 0 Then

                ' A user qualifies when not revoked, with a SecureID containing "DE.BRAK" and a
                ' certificate present. The send phase repeats the same filter.
                For Each crtUser As User In (From u As User In gAllUsers Where u.Revoked = "N" AndAlso Not String.IsNullOrWhiteSpace(u.SecureID) AndAlso u.SecureID.Contains("DE.BRAK") AndAlso Not u.Certificate Is Nothing).ToList

                    strUserID = crtUser.ID

                    ' Each user has a separate try, so one user's failure is logged and the loop
                    ' goes on to the next user.
                    Try
                        ' A message counts for confirmation only if it already has a beA message ID
                        ' and a non-blank sender ID. It is tied to the user through LastUpdatedUser.
                        Dim beaOutgoing As List(Of beaMessage) = beAOutboxMessages.Where(Function(m) m.LastUpdatedUser = crtUser.ID AndAlso Not String.IsNullOrEmpty(m.beAMessageID) AndAlso Not String.IsNullOrWhiteSpace(m.SenderID)).ToList

                        'bea Messages
                        If Not beaOutgoing Is Nothing AndAlso beaOutgoing.Count > 0 Then

                            txtStatus.Text += DateTime.Now.ToLongTimeString & " Processing beA message Confirmations for ..........." & gDefaultBranchID.ToString & " User : " & crtUser.ID & " " & crtUser.SecureID & Environment.NewLine
                            ' The returned count feeds the run total and decides whether an alert
                            ' is raised for this user.
                            intConfirmations = beAMessaging.GetMessageConfirmations(client, crtUser, txtStatus.Text, beaOutgoing)
                            intTotalConfirmations += intConfirmations

                            Try

                                If intConfirmations > 0 Then

                                    ' The alert is wrapped in its own empty catch, so a failed
                                    ' alert never stops the confirmation work already done for
                                    ' this user.
                                    FormSubs.AddAlertForFeeEarner(0, crtUser.ID, "bea Messages sent & confrimed", intConfirmations.ToString & " message(s) sent from Outbox at " & SystemTimeZoneNow.ToString("G"))

                                End If

                            Catch ex As Exception

                            End Try

                        End If

                    Catch ex As Exception
                        txtStatus.Text += DateTime.Now.ToLongTimeString & "Error Processing BeA Messages Confirmations " & strUserID & Environment.NewLine
                        txtStatus.Text += ex.Message & Environment.NewLine
                        txtStatus.Text += ex.StackTrace & Environment.NewLine
                        NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Processing User " & crtUser.ID, False, False, "BatchUser", gAppName, gAppVersionMajor + "." + gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))
                    End Try
                Next

            End If
        Catch ex As Exception
            ' This outer catch also covers a failed status read. In that case strUserID still
            ' holds the last user started, or stays empty if the failure came before the loop.
            txtStatus.Text += DateTime.Now.ToLongTimeString & "Error Processing BeA Message Confirmations" & strUserID & Environment.NewLine
            txtStatus.Text += ex.Message & Environment.NewLine
            txtStatus.Text += ex.StackTrace & Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Processing User " & strUserID, False, False, "BatchUser", gAppName, gAppVersionMajor + "." + gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))
        End Try

        '****************************************************
        '* Send messages
        '****************************************************
        Try
            Dim beaAll As New beaMessage
            ' The send set is every "Outbox" message plus each "Failed" message with RetryCount
            ' below 24 whose last update is more than 90 minutes old. For example, a failed
            ' message last updated at 10:00 with RetryCount 5 is picked up only by a run after
            ' 11:30. One at RetryCount 24 is never retried here.
            Dim beAOutboxMessages As List(Of beaMessage) = beaAll.ReadByStatus(gConn, "Outbox", Nothing)
            beAOutboxMessages.AddRange(beaAll.ReadByStatus(gConn, "Failed", Nothing).Where(Function(m) m.RetryCount < 24 And m.LastUpdatedTime.AddMinutes(90) < Now).ToList)

            If beAOutboxMessages.Count > 0 Then

                ' User must be a beA Safe User and have started sending files to beA (DeBrak currently)
                For Each crtUser As User In (From u As User In gAllUsers Where u.Revoked = "N" AndAlso Not String.IsNullOrWhiteSpace(u.SecureID) AndAlso u.SecureID.Contains("DE.BRAK") AndAlso Not u.Certificate Is Nothing).ToList

                    strUserID = crtUser.ID

                    Try
                        ' Unsent messages are those with an empty beA message ID whose sender ID
                        ' equals this user's SecureID. Messages with any other sender ID are never
                        ' sent under this user.
                        Dim selOutboxMessagesToSend As List(Of beaMessage) = beAOutboxMessages.Where(Function(m) m.LastUpdatedUser = crtUser.ID AndAlso String.IsNullOrEmpty(m.beAMessageID) AndAlso m.SenderID = crtUser.SecureID).ToList

                        ' A user whose filtered list is empty gets no status line, no send call
                        ' and no alert.
                        If selOutboxMessagesToSend IsNot Nothing AndAlso selOutboxMessagesToSend.Count > 0 Then
                            txtStatus.Text += DateTime.Now.ToLongTimeString & " Sending beA message for user : " & crtUser.ID & Environment.NewLine

                            ' The list returned here replaces the selection, so the send call
                            ' works on that result and not on the database rows as read.
                            selOutboxMessagesToSend = beAMessaging.CopyMultipleRecipientMessages(crtUser, txtStatus, selOutboxMessagesToSend)

                            ' The returned count is added to the run total, and only a count above
                            ' zero raises an alert.
                            intMessagesSent = beAMessaging.SendMessageFromOutboxForUser(client, True, crtUser, txtStatus, selOutboxMessagesToSend, UNCPath)
                            intTotalMessagesSent += intMessagesSent
                            Try
                                If intMessagesSent > 0 Then

                                    FormSubs.AddAlertForFeeEarner(0, crtUser.ID, "bea Messages sent", intMessagesSent.ToString & " message(s) sent from Outbox at " & SystemTimeZoneNow.ToString("G"))

                                End If

                            Catch ex As Exception

                            End Try

                        End If
                    Catch ex As Exception
                        ' A send failure for one user is logged under that user's ID, and the loop
                        ' continues with the remaining users.
                        txtStatus.Text += DateTime.Now.ToLongTimeString & "Error Sending BeA Messages " & strUserID & Environment.NewLine
                        txtStatus.Text += ex.Message & Environment.NewLine
                        txtStatus.Text += ex.StackTrace & Environment.NewLine
                        NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Sending Messages for user" & crtUser.ID, False, False, "BatchUser", gAppName, gAppVersionMajor + "." + gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))

                    End Try
                Next
            End If
        Catch ex As Exception
            txtStatus.Text += DateTime.Now.ToLongTimeString & "Error Sending BeA Messages " & strUserID & Environment.NewLine
            txtStatus.Text += ex.Message & Environment.NewLine
            txtStatus.Text += ex.StackTrace & Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Processing Message " & strUserID, False, False, "BatchUser", gAppName, gAppVersionMajor + "." + gAppVersionMinor, gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))

        End Try

        ' The client is disposed only here, after both phases have finished with it.
        beAMessaging = Nothing
        If client IsNot Nothing Then client.Dispose()
        client = Nothing

        Return intTotalMessagesSent

    End Function

    ''' <summary>
    ''' Converts the current local time into the zone named by gSystemTimeZoneID. An unknown zone ID
    ''' makes FindSystemTimeZoneById throw, which inside the alert blocks is swallowed by their
    ''' empty catches.
    ''' </summary>
    Private Function SystemTimeZoneNow() As DateTime

        Return TimeZoneInfo.ConvertTime(Date.Now, TimeZoneInfo.FindSystemTimeZoneById(gSystemTimeZoneID))

    End Function

    ''' <summary>
    ''' Uses the first stored DEINT rate as the baseline and compares each scraped row against it.
    ''' When no rate is stored, the baseline stays at zero and DateTime.MinValue, so every scraped
    ''' row counts as later. Any rate whose value differs from the baseline is then saved.
    ''' </summary>
    Private Sub UpdateBundesBankInterestRates(pConn As String, pUser As User, pBundesbankURL As String)
        Dim dblAverageRate As Decimal
        Dim datEffectiveFrom As DateTime


        Try

            Dim InterestRate As New Rate
            Dim latestRates As List(Of Rate) = InterestRate.GetAllRatesForType(pConn, "DEINT")
            If latestRates Is Nothing OrElse latestRates.Count = 0 Then
                Dim Debugmessage = "No exsiting rates the database"
                txtStatus.Text += Debugmessage + System.Environment.NewLine
            Else
                ' Only entry 0 is used; the other stored rates play no part in the comparison.
                dblAverageRate = latestRates(0).Rate1
                datEffectiveFrom = latestRates(0).EffectiveFrom
            End If

            Dim ratePage As String
            Using httpClient As New HttpClient
                ' Result blocks until the page is downloaded. A failed request surfaces as an
                ' exception that the outer catch logs, so no rates are read.
                ratePage = httpClient.GetStringAsync(pBundesbankURL).Result
            End Using


            If ratePage Is Nothing Then
                Dim Debugmessage = "Can't load interest rate webpage"
                txtStatus.Text += Debugmessage + System.Environment.NewLine
                Throw New Exception(Debugmessage)
            End If

            ' Create an instance of HtmlDocument
            Dim doc As New HtmlAgilityPack.HtmlDocument()
            doc.LoadHtml(ratePage)

            ' The XPath takes the first tbody of a table inside a div whose class is exactly
            ' "richtext". A changed page layout ends the update with an exception before anything
            ' is saved.
            Dim tableNode As HtmlAgilityPack.HtmlNode = doc.DocumentNode.SelectSingleNode("//div[@class='richtext']//table//tbody")
            If tableNode Is Nothing Then
                Throw New Exception("Can't find interest rate table on webpage")
            End If

            Dim newRates As New List(Of Rate)
            Dim dateFormats() As String = {"yyyy-MM-dd", "dd-MM-yyyy"}
            ' Skip(1) drops the first row of the body, so data is read from the second row onward.
            For Each rowNode As HtmlNode In tableNode.SelectNodes("tr").Skip(1)

                Dim rateCells As HtmlNodeCollection = rowNode.SelectNodes("td")
                ' Every row must have exactly two cells, the rate and then the date. A row of any
                ' other shape aborts the whole update, so nothing is written.
                If rateCells IsNot Nothing AndAlso rateCells.Count = 2 Then
                    Dim parsedRate As Decimal
                    ' For example, " 3,62 % " becomes "3.62" and parses as 3.62 under the
                    ' invariant culture. A text that still fails to parse stops the update.
                    Dim percent As String = rateCells(0).InnerText.Trim().Replace("%", "").Replace(",", ".").Trim()
                    Try
                        parsedRate = Decimal.Parse(percent, CultureInfo.InvariantCulture)
                    Catch ex As Exception
                        Throw New Exception("Unable to parse rate " & rateCells(0).InnerText)
                    End Try
                    Dim effectiveFrom As DateTime
                    ' we will replace any non numbers with "-" so "2024-03-01" and "2024.03.01" both work
                    Dim datetext = Regex.Replace(rateCells(1).InnerText.Trim(), "[^0-9]", "-")
                    ' For example, "01.03.2024" becomes "01-03-2024" and matches dd-MM-yyyy. A
                    ' date starting with the year matches yyyy-MM-dd.
                    If Not DateTime.TryParseExact(datetext, dateFormats, CultureInfo.InvariantCulture, DateTimeStyles.None, effectiveFrom) Then
                        'Effective from date had an unrecognized format
                        Throw New Exception("Unable to parse date " & rateCells(1).InnerText)
                    End If
                    newRates.Add(New Rate("DEINT", effectiveFrom, parsedRate))
                    ' Reading stops at the first row that equals the baseline in both date and
                    ' rate, so rows below it on the page are never read. That matching row is
                    ' still added, but the save loop skips it.
                    If effectiveFrom = datEffectiveFrom And parsedRate = dblAverageRate Then
                        Exit For ' no need to read any more rates, they are already known
                    End If
                Else
                    Throw New Exception("Can't find interest rate row cell in table on webpage")
                End If
            Next
            ' Sorting oldest first lets each save move the baseline forward before the next row is
            ' compared.
            newRates.Sort(Function(x, y) x.EffectiveFrom.CompareTo(y.EffectiveFrom))

            For Each newRate As Rate In newRates
                ' A row equal to the baseline is ignored. The same date with a different rate, or
                ' any date earlier than the baseline, throws and stops further saves.
                If newRate.Rate1 = dblAverageRate AndAlso newRate.EffectiveFrom = datEffectiveFrom Then
                    ' this is the latest rate and effective from date, combination already in database
                ElseIf newRate.Rate1 <> dblAverageRate AndAlso newRate.EffectiveFrom = datEffectiveFrom Then
                    '  the effective from dates match but the rates don't
                    Throw New Exception("Rate from web: " & newRate.Rate1.ToString & " for date " & datEffectiveFrom.ToString & " different to that in the database: " & dblAverageRate.ToString)
                ElseIf newRate.EffectiveFrom < datEffectiveFrom Then
                    ' this is an earlier rate than in the database, we should not be entering it
                    Throw New Exception("Effective from web: " & newRate.EffectiveFrom.ToString & " is before DB Effective from " & datEffectiveFrom.ToString)
                ElseIf newRate.EffectiveFrom > datEffectiveFrom Then
                    ' this is a later rate than in the database, we should enter it
                    If newRate.Rate1 <> dblAverageRate Then  ' if the rate has not changed since the most recent then there is nothing more to do
                        ' The one Rate object is reused for every save, so its ID is reset to 0
                        ' and Rate2 is cleared each time.
                        InterestRate.ID = 0
                        InterestRate.TypeOfRate = "DEINT"
                        InterestRate.EffectiveFrom = newRate.EffectiveFrom
                        InterestRate.Rate1 = newRate.Rate1
                        InterestRate.Rate2 = Nothing
                        InterestRate.AddUpdate(pConn, pUser.ID)
                        Dim dbmessage = "New Bundesbank Interest Rate added to database. Rate: " & newRate.Rate1.ToString & " Effective From: " & newRate.EffectiveFrom.ToString
                        txtStatus.Text += dbmessage + System.Environment.NewLine
                        ' Moving the baseline forward means the next, later row is compared with
                        ' the rate just saved and not the original one.
                        datEffectiveFrom = newRate.EffectiveFrom
                        dblAverageRate = newRate.Rate1
                    End If
                End If
            Next

        Catch ex As Exception
            txtStatus.Text += Now.ToString & " An Error has occurred while procesing BundesBank Interest Rates " & ex.Message & System.Environment.NewLine
            txtStatus.Text += ex.StackTrace & System.Environment.NewLine
            ' Rows saved before a failure stay in the database. The error is reported using gDebug
            ' and the system SMTP settings, and it is not rethrown.
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", gDebug, False, pUser.ID, gAppName, gAppVersionMajor + "." + gAppVersionMinor, gCompanyName, Nothing, gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, gSystemEmailUserName, gSystemEmailPassword)
        End Try


    End Sub


End Class
