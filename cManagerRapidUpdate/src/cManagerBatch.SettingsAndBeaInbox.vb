' Prepares the batch form's runtime configuration and then polls the beA inbox for each eligible
' user. readSettings fills the shared cManagerSettings globals from the assembly version and
' My.Settings, chooses one company database entry, builds the SQL connection string and then loads
' further settings through FormSubs.readDBSettings. ProcessBeaInboxMessages depends on gConn,
' which readSettings builds, and on the user list it loads from that connection. Both methods
' append progress and errors to txtStatus and report exceptions to NorteVo.ErrorHandler.
' readSettings rethrows its failures, while the inbox pass absorbs them per user and overall.
Imports HtmlAgilityPack
Imports RestSharp


Imports cManagerCommon
Imports System.Data.SqlClient
Imports System.Data.Common
Imports System.IO
Imports System.Web
Imports DevExpress.XtraEditors
Imports Xero.NetStandard.OAuth2.Authentication
Imports Xero.NetStandard.OAuth2.Token
Imports Xero.NetStandard.OAuth2.Config
Imports Xero.NetStandard.OAuth2.Client
Imports Xero.NetStandard.OAuth2.Api
Imports Xero.NetStandard.OAuth2.Model.Accounting
Imports SOLMELIN
Imports NorteVo

Partial Public Class cManagerBatch
    Inherits System.Windows.Forms.Form

#Region "BeA Inbox processing"
    ''' <summary>
    ''' Each step reads what an earlier step set, so the order matters: version globals, then the
    ''' settings upgrade and default entry, then server selection, then the connection string.
    ''' pCompanyToProcess picks an entry whose text starts with it, and pDisplaySettings forces the
    ''' settings dialog even when a server is already configured.
    ''' </summary>
    Private Sub readSettings(pCompanyToProcess As String, pDisplaySettings As Boolean)
        Try
            cManagerSettings.gAppName = System.Reflection.Assembly.GetExecutingAssembly.GetName.Name
            cManagerSettings.gAppVersionMajor = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Major.ToString
            ' Minor, Build and MinorRevision are joined as "Minor.Build.MinorRevision", so adding
            ' the major number gives the four dot-separated parts parsed below.
            cManagerSettings.gAppVersionMinor = System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Minor.ToString & "." & System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.Build.ToString & "." & System.Reflection.Assembly.GetExecutingAssembly.GetName.Version.MinorRevision.ToString
            Try
                Dim lVersions As String() = Split(cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, ".")

                cManagerSettings.gAppVersionNumber = (CInt(lVersions(0)) * 100000) + _
                                     (CInt(lVersions(1)) * 1000) + _
                                     (CInt(lVersions(2)) * 10) + _
                                     CInt(lVersions(3))
            Catch ex As Exception
                ' A non-numeric part or fewer than four parts ends up here, and the version number
                ' becomes 0 instead of stopping startup.
                cManagerSettings.gAppVersionNumber = 0
            End Try


            ' The standard Upgrade call brings user-scoped values forward, and clearing the flag
            ' makes later calls in this process skip it.
            If My.Settings.UpgradeSettings = True Then
                My.Settings.Upgrade()
                My.Settings.UpgradeSettings = False
            End If
            ' Seeds one default entry when no company list exists but a server name does. Entries
            ' have the form [Branch].[Server].[Database].[UserID].[Password].[Script], optionally
            ' followed by the ***Selected*** marker. The user ID and password slots hold encrypted
            ' text that is later passed to TDES.DecryptString.
            If (My.Settings.CompanyDatabaseList Is Nothing OrElse My.Settings.CompanyDatabaseList.Count = 0) And My.Settings.SQLServerName IsNot Nothing Then
                Dim DefaultValues As String = ""
                DefaultValues = "[Default Branch].[" & My.Settings.SQLServerName & "].[" & My.Settings.SQLDatabaseName & "].[MuX4VnDpLkeUXDhFMZ/WaA==].[TB/TizoUN2rhH+6M56WjwQ==].[None]" & "***Selected***"
                If My.Settings.CompanyDatabaseList Is Nothing Then
                    My.Settings.CompanyDatabaseList = New System.Collections.Specialized.StringCollection()
                End If
                My.Settings.CompanyDatabaseList.Add(DefaultValues)
            End If

            cManagerSettings.gActivationCode = My.Settings.ActivationCode
            cManagerSettings.gInstallDateTime = My.Settings.InstallDateTime

            cManagerSettings.gDebug = My.Settings.Debug
            cManagerSettings.gTestSystem = My.Settings.TestSystem
            ' With a debugger attached, debug and test behaviour are forced on whatever the stored
            ' settings say.
            If Debugger.IsAttached Then
                cManagerSettings.gDebug = True
                cManagerSettings.gTestSystem = True
            End If

            ' Training mode takes its server and database from dedicated settings and does not
            ' read the company list.
            If My.Settings.TrainingMode Then
                cManagerSettings.gSQLServerName = My.Settings.TrainingSQLServerName
                cManagerSettings.gSQLDatabaseName = My.Settings.TrainingSQLDatabaseName
                cManagerSettings.gTrnMode = True
            Else
                ' With no entries the server and database stay blank, which makes the settings
                ' dialog open further down.
                If My.Settings.CompanyDatabaseList Is Nothing OrElse My.Settings.CompanyDatabaseList.Count = 0 Then
                    My.Settings.CompanyDatabaseList = New Collections.Specialized.StringCollection
                    cManagerSettings.gSQLServerName = ""
                    cManagerSettings.gSQLDatabaseName = ""
                Else
                    Dim Selecteditem As String
                    Dim lField As String

                    ' A non-empty branch name is matched by prefix. With no name, the entry marked
                    ' as selected is used, and if none is marked the loop falls through to the
                    ' first-entry fallback.
                    For Each Selecteditem In My.Settings.CompanyDatabaseList
                        If pCompanyToProcess IsNot Nothing OrElse Selecteditem.Contains("***Selected***") Then


                            ' In VB, comparing a String with "= Nothing" is also true for an empty
                            ' string, so an empty branch name falls back to the entry marked as
                            ' selected.
                            If ((Not String.IsNullOrEmpty(pCompanyToProcess) AndAlso Selecteditem.StartsWith(pCompanyToProcess)) OrElse (pCompanyToProcess = Nothing AndAlso Selecteditem.Contains("***Selected***"))) Then

                                'Select value from between first set of []s
                                lField = Selecteditem.Substring(1, Selecteditem.IndexOf("]") - 1)
                                ' Each field is read between the leading "[" and the first "]".
                                ' Skipping the field length plus 3 drops "[", the field, "]" and
                                ' ".". For example "[Default Branch].[srv]..." has a 14-character
                                ' field, and Substring(17) leaves "[srv]...". A field value that
                                ' contains "]" would shift every later field.
                                Selecteditem = Selecteditem.Substring(lField.Length + 3)

                                lField = Selecteditem.Substring(1, Selecteditem.IndexOf("]") - 1)
                                cManagerSettings.gSQLServerName = lField
                                Selecteditem = Selecteditem.Substring(lField.Length + 3)

                                lField = Selecteditem.Substring(1, Selecteditem.IndexOf("]") - 1)
                                cManagerSettings.gSQLDatabaseName = lField
                                Selecteditem = Selecteditem.Substring(lField.Length + 3)

                                lField = Selecteditem.Substring(1, Selecteditem.IndexOf("]") - 1)
                                cManagerSettings.gSQLUserID = lField
                                Selecteditem = Selecteditem.Substring(lField.Length + 3)

                                lField = Selecteditem.Substring(1, Selecteditem.IndexOf("]") - 1)
                                cManagerSettings.gSQLPassword = lField
                                Selecteditem = Selecteditem.Substring(lField.Length + 3)

                                lField = Selecteditem.Substring(1, Selecteditem.IndexOf("]") - 1)
                                ' The script is the last field read; any ***Selected*** text after
                                ' it is ignored.
                                cManagerSettings.gStartupBatchScript = lField

                                ' The first match wins, so with "Main" given, an earlier "[Main
                                ' Office]" entry is used before a later "[Main]" entry.
                                Exit For
                            End If
                        End If

                    Next
                    ' If no entry matched, or the match left the server or database blank, the
                    ' first entry in the list is parsed the same way.
                    If String.IsNullOrEmpty(cManagerSettings.gSQLServerName) Or String.IsNullOrEmpty(cManagerSettings.gSQLDatabaseName) Then

                        Selecteditem = My.Settings.CompanyDatabaseList.Item(0)
                        lField = Selecteditem.Substring(1, Selecteditem.IndexOf("]") - 1)
                        Selecteditem = Selecteditem.Substring(lField.Length + 3)

                        lField = Selecteditem.Substring(1, Selecteditem.IndexOf("]") - 1)
                        cManagerSettings.gSQLServerName = lField
                        Selecteditem = Selecteditem.Substring(lField.Length + 3)

                        lField = Selecteditem.Substring(1, Selecteditem.IndexOf("]") - 1)
                        cManagerSettings.gSQLDatabaseName = lField
                        Selecteditem = Selecteditem.Substring(lField.Length + 3)

                        lField = Selecteditem.Substring(1, Selecteditem.IndexOf("]") - 1)
                        cManagerSettings.gSQLUserID = lField
                        Selecteditem = Selecteditem.Substring(lField.Length + 3)

                        lField = Selecteditem.Substring(1, Selecteditem.IndexOf("]") - 1)
                        cManagerSettings.gSQLPassword = lField
                        Selecteditem = Selecteditem.Substring(lField.Length + 3)

                        lField = Selecteditem.Substring(1, Selecteditem.IndexOf("]") - 1)
                        cManagerSettings.gStartupBatchScript = lField

                    End If

                End If

                cManagerSettings.gTrnMode = False
            End If
            cManagerSettings.gCaseDetailsAsMDI = My.Settings.CaseDetailsasMDI


            ' The user ID and password are decrypted only here, at the point where the connection
            ' string is built. The string is also copied to RuntimeSqlConnectionString.
            cManagerSettings.gConn = "packet size=4096;Trusted_Connection=no;uid=" & TDES.DecryptString(cManagerSettings.gSQLUserID) & ";pwd=" & TDES.DecryptString(cManagerSettings.gSQLPassword) & ";Server=" & cManagerSettings.gSQLServerName & ";database=" & cManagerSettings.gSQLDatabaseName & ";Application Name=cManagerBatch;Pooling=True"
            My.Settings.RuntimeSqlConnectionString = cManagerSettings.gConn
            ' The debug flag is read again from settings and forced on under a debugger;
            ' gTestSystem keeps the value set earlier.
            cManagerSettings.gDebug = My.Settings.Debug
            If Debugger.IsAttached Then
                cManagerSettings.gDebug = True
            End If
            cManagerSettings.gSpellCheckForPC = My.Settings.EnableSpellingCheckingForPC


            ' Reload refreshes My.Settings from storage after the dialog closes. The
            ' cManagerSettings values already set above are not rebuilt in this method.
            If cManagerSettings.gSQLServerName.Trim = "" Or cManagerSettings.gSQLDatabaseName.Trim = "" Or pDisplaySettings Then

                Dim lRegistry As New frmRegistry
                lRegistry.ShowDialog()
                lRegistry.Dispose()
                My.Settings.Reload()

            End If

            ' In test mode the gMay312021 date is set to 1 May 2021.
            If cManagerSettings.gTestSystem Then
                cManagerSettings.gMay312021 = New Date(2021, 5, 1)
            End If



            ' A failed IP lookup is reported but does not stop startup.
            Try
                cManagerSettings.gIPAddress = NorteVo.Network.GetExternalIP & "||" & NorteVo.Network.GetInternalIP
            Catch ex As Exception
                NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", False, False, "BatchUser", cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor + "." + cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))
            End Try

            cManagerSettings.gDeviceName = FormSubs.BuildDeviceName()
            ' A false result is turned into an exception so that the outer handler logs it and
            ' rethrows.
            If Not FormSubs.readDBSettings(True, txtStatus, True) Then Throw New Exception("Error reading DB Settings")


        Catch ex As Exception
            ' Logs the failure to the status box and the error handler, then rethrows so the
            ' caller knows the settings are unusable.
            txtStatus.Text &= "Error Reading Settings" & Environment.NewLine
            txtStatus.Text &= ex.Message & Environment.NewLine
            txtStatus.Text &= ex.StackTrace & Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "", False, False, "BatchUser", cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor + "." + cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Fetches new beA messages for every active user with a DE.BRAK secure ID and a certificate,
    ''' sharing one REST client across all users. A failure for one user is logged and the loop
    ''' moves on to the next user.
    ''' </summary>
    Private Sub ProcessBeaInboxMessages()

        Dim lCaseID As String = ""
        Dim lBeA As New bEA
        ' The configured client is created inside the Try.
        Dim lClient As RestClient = Nothing

        Try

            ' MaxTimeout is in milliseconds, so 600000 allows up to ten minutes per request.
            Dim options As RestClientOptions = New RestSharp.RestClientOptions(cManagerSettings.gbeA_BaseURL) With {
                .Expect100Continue = True,
                .MaxTimeout = 600000
            }
            lClient = New RestSharp.RestClient(
                options)
            Dim _secureMailDirectory As DirectoryInfo = New DirectoryInfo(cManagerSettings.gSecureMailPath)
            ' Creates the secure mail folder up front if it does not exist yet.
            If _secureMailDirectory.Exists = False Then _secureMailDirectory.Create()


            ' The user list is loaded once and cached in gAllUsers, so later runs in the same
            ' process reuse it.
            If cManagerSettings.gAllUsers Is Nothing Then
                cManagerSettings.gAllUsers = Utilities.GetUserList(cManagerSettings.gConn, False)
            End If


            ' ToList materialises the filtered users before the loop starts. Users whose Revoked
            ' flag is not "N", whose SecureID is blank or lacks "DE.BRAK", or who have no
            ' certificate are skipped.
            For Each vUser In cManagerSettings.gAllUsers.Where(Function(u) u.Revoked = "N" AndAlso Not String.IsNullOrWhiteSpace(u.SecureID) AndAlso u.SecureID.Contains("DE.BRAK") AndAlso u.Certificate IsNot Nothing).ToList


                ' This per-user Try keeps one user's failure from stopping the remaining users.
                Try
                    If cManagerSettings.gDebug Then txtStatus.Text &= DateTime.Now.ToLongTimeString & " Processing beA messages ..........." & cManagerSettings.gDefaultBranchID.ToString & " User : " & vUser.ID & " " & vUser.SecureID & Environment.NewLine
                    lBeA.GetNewMessages(lClient, vUser, txtStatus.Text)


                Catch ex As Exception

                    txtStatus.Text &= DateTime.Now.ToLongTimeString & " Error Processing BeA Messages " & lCaseID & Environment.NewLine
                    txtStatus.Text &= ex.Message & Environment.NewLine
                    txtStatus.Text &= ex.StackTrace & Environment.NewLine
                    NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Processing User " & vUser.ID, False, False, "BatchUser", cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor + "." + cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))

                End Try
            Next

        Catch ex As Exception

            ' Catches failures outside the user loop, such as creating the client, creating the
            ' mail folder or loading the user list.
            txtStatus.Text &= DateTime.Now.ToLongTimeString & "Error Processing BeA Messages " & lCaseID & Environment.NewLine
            txtStatus.Text &= ex.Message & Environment.NewLine
            txtStatus.Text &= ex.StackTrace & Environment.NewLine
            NorteVo.ErrorHandler.UnhandledExceptionHandler(ex, "Error Processing Case " & lCaseID, False, False, "BatchUser", cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor + "." + cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, Nothing, TDES.DecryptString(s), port, SecureSSL, TDES.DecryptString(u), TDES.DecryptString(p))

        End Try
        lBeA = Nothing
        ' lClient starts as Nothing, so if construction failed there is nothing to dispose;
        ' otherwise the shared client is released after all users are done.
        If lClient IsNot Nothing Then lClient.Dispose()
        lClient = Nothing
    End Sub
#End Region


End Class
