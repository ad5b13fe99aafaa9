' Runs the settings dialog. It shows per-user values from My.Settings and, when a company database
' is configured, company-wide values taken from cManagerSettings. It then validates, saves and
' applies them. Load fills the controls. The save handler validates both tabs, writes user values
' to My.Settings, writes company records through SOLMELIN.Parm, then rebuilds the connection
' string from the line marked ***Selected*** and refreshes the cManagerSettings globals and the
' DevExpress look, so changes apply without a restart. The UserSettingsOnly flag, set during load,
' is the shared state that decides whether the company tab is validated, written and copied back
' to memory.
Imports SOLMELIN
Imports NorteVo
Imports cManagerCommon

Public Class frmRegistry
    ''' <summary>
    ''' Set once in Load when My.Settings.SQLDatabaseName is blank. While True, the save handler
    ''' skips company-tab validation, every SOLMELIN.Parm write and the copy of company values into
    ''' cManagerSettings.
    ''' </summary>
    Dim UserSettingsOnly As Boolean = False
    ''' <summary>
    ''' Fills both tabs from stored values. Any exception goes to ErrorHandler under the name
    ''' ReadSettings, and the form still opens with whatever controls were filled before the
    ''' failure.
    ''' </summary>
    Private Sub frmRegistry_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' A null list leaves the box empty, so the save handler then demands at least one line
            ' before it will save.
            If My.Settings.CompanyDatabaseList IsNot Nothing Then
                For Each CompanyDatabase As String In My.Settings.CompanyDatabaseList
                    ' Each entry gets its own trailing newline, so the box ends with a blank line.
                    ' Blank lines are dropped again when saving.
                    rchCompanyDatabase.AppendText(CompanyDatabase & System.Environment.NewLine)
                Next
            End If
            ' The training server and database names are used for the connection only when
            ' training mode is checked at save time.
            txtTrainingSQLServerName.Text = My.Settings.TrainingSQLServerName
            txtTrainingSQLDatabaseName.Text = My.Settings.TrainingSQLDatabaseName
            chkCaseDetailsasMDI.Checked = My.Settings.CaseDetailsasMDI
            chkTraining.Checked = My.Settings.TrainingMode
            chkDisableVisualEffects.Checked = My.Settings.DisableVisualStyles
            chkEnableSpellCheckingForPC.Checked = My.Settings.EnableSpellingCheckingForPC
            chkDebug.Checked = My.Settings.Debug
            chkTestSystem.Checked = My.Settings.TestSystem
            ' Shown as text so the save handler can test it with IsNumeric and convert it back
            ' with CType.
            txtAlerts.Text = My.Settings.AlertsFrequencyMinutes.ToString
            ' A blank database name means no company database is configured. The company tab is
            ' then removed from the TabControl rather than hidden, and its controls are never
            ' filled.
            If My.Settings.SQLDatabaseName = "" Then
                TabControl1.TabPages.Remove(tabApplicationSettings)
                UserSettingsOnly = True
            Else
                Dim blnShowError As Boolean = False
                ' The values copied into the controls below are read from cManagerSettings after
                ' this call returns.
                FormSubs.readDBSettings(blnShowError, Nothing, False)
                txtCompanyName.Text = cManagerSettings.gCompanyName
                txtSerialNumber.Text = cManagerSettings.gSerialNumber
                txtMinutesPerUnit.Text = cManagerSettings.gMinutesPerUnit.ToString
                txtAutoLoadLetterCode.Text = cManagerSettings.gAutoLoadLetterCode
                txtBCCEmailAddress.Text = cManagerSettings.gBCCEmailAddress
                txtSystemSMTPServer.Text = cManagerSettings.gSystemSMTPServer
                txtSystemSMTPServerPort.Text = cManagerSettings.gSystemSMTPServerPort.ToString
                chkSystemSMTPServerUseSSL.Checked = cManagerSettings.gSystemSMTPServerUseSSL
                chkSMTPLogging.Checked = cManagerSettings.gSMTPLoggingEnabled
                txtSystemSMTPUserID.Text = cManagerSettings.gSystemEmailUserName
                txtSystemSMTPPassword.Text = cManagerSettings.gSystemEmailPassword
                txtUserSMTPServer.Text = cManagerSettings.gUserSMTPServer
                txtUserSMTPServerPort.Text = cManagerSettings.gUserSMTPServerPort.ToString
                chkUserSMTPServerUseSSL.Checked = cManagerSettings.gUserSMTPServerUseSSL
                cboSMSProvider.Text = cManagerSettings.gSMSProvider
                txtSMSUser.Text = cManagerSettings.gSMSUserName
                txtSMSPassword.Text = cManagerSettings.gSMSPasswordToken
                txtSMSOriginator.Text = cManagerSettings.gSMSOriginator
                txtNoOfCopies.Text = cManagerSettings.gNoOfCopies.ToString
                chkAutoLoadLetterEvent.Checked = cManagerSettings.gAutoLetterEvent
                chkViewInWord.Checked = cManagerSettings.gViewInWord
                chkUseAddressingService.Checked = cManagerSettings.gUseAddressingService
                chkUseExtendedSkins.Checked = cManagerSettings.gUseExtendedSkins
                chkSkipLetterConfirmation.Checked = cManagerSettings.gSkipLetterConfirmation
                chkUseCustomCaseRef.Checked = cManagerSettings.gUseCustomCaseRef
                chkUseMailForSettlementPackDefaultFolder.Checked = cManagerSettings.gUseMailForSettlementPackDefaultFolder
                chkMoveDocsToCaseFolder.Checked = cManagerSettings.gMoveDocsToCaseFolder
            End If
        Catch ex As Exception
            ErrorHandler.UnhandledExceptionHandler(ex, "ReadSettings", cManagerSettings.gDebug, True, cManagerSettings.gUser.ID, cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, Nothing, cManagerSettings.gSystemSMTPServer, cManagerSettings.gSystemSMTPServerPort, cManagerSettings.gSystemSMTPServerUseSSL, cManagerSettings.gSystemEmailUserName, cManagerSettings.gSystemEmailPassword)
        End Try
    End Sub
    ''' <summary>
    ''' Bound to the cancel buttons on both tabs. Nothing typed is kept, and My.Settings, the
    ''' database and the globals are left as they were. Close is followed by an explicit Dispose of
    ''' the form.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click, btnUserCancel.Click
        Me.Close()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Bound to the save buttons on both tabs, so either button validates and saves every setting
    ''' the form holds. Validation runs first and exits with a beep at the first failing tab. Only a
    ''' fully valid form reaches the save block, which ends by closing the form.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click, btnUserSave.Click
        Dim blnInvalidTab1 As Boolean = False
        Dim blnInvalidTab2 As Boolean = False
        ' Company-tab checks run only when that tab exists. Each check sets or clears its own
        ' ErrorProvider message, so a corrected field loses its icon on the next save.
        If UserSettingsOnly = False Then
            'Need Validation on Tab2
            If IsNumeric(txtMinutesPerUnit.Text) Then
                ErrorProvider1.SetError(txtMinutesPerUnit, "")
            Else
                ErrorProvider1.SetError(txtMinutesPerUnit, "Please Enter a numeric value")
                blnInvalidTab2 = True
            End If
            If IsNumeric(txtNoOfCopies.Text) Then
                ErrorProvider1.SetError(txtNoOfCopies, "")
            Else
                ErrorProvider1.SetError(txtNoOfCopies, "Please Enter a numeric value")
                blnInvalidTab2 = True
            End If
            ' A blank BCC address is allowed. Only non-blank text must pass
            ' Validation.IsEmailAddress.
            If txtBCCEmailAddress.Text.Trim > "" AndAlso Validation.IsEmailAddress(txtBCCEmailAddress.Text) = False Then
                ErrorProvider1.SetError(txtBCCEmailAddress, "Please Enter a valid email address")
                blnInvalidTab2 = True
            Else
                ErrorProvider1.SetError(txtBCCEmailAddress, "")
            End If
        End If
        'Need Validation on Tab1
        If String.IsNullOrEmpty(rchCompanyDatabase.Text) Then
            ErrorProvider1.SetError(rchCompanyDatabase, "Please Enter at least one the Company Database Settings (one per line) ")
            blnInvalidTab1 = True
        Else
            Dim blnDBFound As Boolean = False
            Dim blnSelectedFound As Boolean = False
            ' Blank lines are ignored. More than one line may contain ***Selected***, and the
            ' save below uses the first.
            For Each line As String In rchCompanyDatabase.Lines
                If Not String.IsNullOrEmpty(line) Then
                    blnDBFound = True
                    If line.Contains("***Selected***") Then
                        blnSelectedFound = True
                    End If
                End If
            Next
            ' Cleared first, so that only the outcome of the checks below decides which message
            ' stays on the box.
            ErrorProvider1.SetError(rchCompanyDatabase, "")
            If blnDBFound = False Then
                ErrorProvider1.SetError(rchCompanyDatabase, "Please Enter at least one the Company Database Settings (one per line) ")
                blnInvalidTab1 = True
            ElseIf blnSelectedFound = False Then
                ErrorProvider1.SetError(rchCompanyDatabase, "Please select a company by ending the selected line with ***Selected***")
                blnInvalidTab1 = True
            Else
                ' Every non-blank line is checked, not just the selected one. The first exception
                ' from Substring marks the box invalid and stops the loop, so only one bad line is
                ' reported per save.
                For Each line As String In rchCompanyDatabase.Lines
                    If Not String.IsNullOrEmpty(line) Then
                        'Check the format
                        Try
                            ' Worked example: for [A].[S].[D].[U].[P].[B], IndexOf("]") is 2, so
                            ' Substring(1, 1) gives A. Substring(1 + 3) then drops the brackets
                            ' and the following separator, leaving [S].[D].[U].[P].[B]. A missing
                            ' ] makes IndexOf return -1 and the length -2, which throws.
                            Dim sParameter As String = line
                            ' The first character is skipped whatever it is, and the character
                            ' after ] is not checked. So [A]x[S] parses the same as [A].[S].
                            sParameter = line.Substring(1, line.IndexOf("]") - 1)
                            line = line.Substring(sParameter.Length + 3)
                            sParameter = line.Substring(1, line.IndexOf("]") - 1)
                            line = line.Substring(sParameter.Length + 3)
                            sParameter = line.Substring(1, line.IndexOf("]") - 1)
                            line = line.Substring(sParameter.Length + 3)
                            sParameter = line.Substring(1, line.IndexOf("]") - 1)
                            line = line.Substring(sParameter.Length + 3)
                            sParameter = line.Substring(1, line.IndexOf("]") - 1)
                            line = line.Substring(sParameter.Length + 3)
                            ' Six bracketed fields are read here. The sixth is the one that the
                            ' save below stores as gStartupBatchScript. Text after the sixth "]", such as
                            ' ***Selected***, is not examined.
                            sParameter = line.Substring(1, line.IndexOf("]") - 1)
                        Catch ex As Exception
                            ErrorProvider1.SetError(rchCompanyDatabase, "Company Database Settings format incorrect. Please use the format [Company Name].[Server].[Database Name].[DBUserName].[DBPassword] eg. [Example Company].[SQLSERVER01].[CaseDatabase].[Case_User].[Password]")
                            blnInvalidTab1 = True
                            Exit For
                        End Try
                    End If
                Next
            End If
        End If
        ' Checked on every save because the alerts box is on the user tab, which stays present
        ' when the company tab is removed.
        If Not IsNumeric(txtAlerts.Text) Then
            ErrorProvider1.SetError(txtAlerts, "Please Enter a number")
            blnInvalidTab1 = True
        Else
            ErrorProvider1.SetError(txtAlerts, "")
        End If
        'if any value in Tab2 Is empty Or Not numeric
        If ErrorProvider1.GetError(txtAutoLoadLetterCode) <> "" Or ErrorProvider1.GetError(txtMinutesPerUnit) <> "" Or ErrorProvider1.GetError(txtBCCEmailAddress) <> "" Then
            blnInvalidTab2 = True
        End If
        'if any value in Tab1 Is empty
        If ErrorProvider1.GetError(rchCompanyDatabase) <> "" Or ErrorProvider1.GetError(txtTrainingSQLServerName) <> "" Or ErrorProvider1.GetError(txtTrainingSQLDatabaseName) <> "" Or ErrorProvider1.GetError(txtAlerts) <> "" Then
            blnInvalidTab1 = True
        End If

        ' The user tab takes priority when both tabs have errors, so company-tab errors are shown
        ' only once the user-tab ones are cleared.
        If blnInvalidTab1 Then
            If TabControl1.SelectedTab IsNot tabUserSettings Then
                TabControl1.SelectedTab = tabUserSettings
            End If
            System.Media.SystemSounds.Beep.Play()
            Exit Sub
        ElseIf blnInvalidTab2 Then
            If TabControl1.SelectedTab IsNot tabApplicationSettings Then
                TabControl1.SelectedTab = tabApplicationSettings
            End If
            System.Media.SystemSounds.Beep.Play()
            Exit Sub
        End If

        ' From here on, any exception goes to ErrorHandler under UpdateSettings. Steps completed
        ' before the failure, such as My.Settings.Save or earlier Parm writes, stay completed.
        Try
            If My.Settings.CompanyDatabaseList Is Nothing Then
                My.Settings.CompanyDatabaseList = New System.Collections.Specialized.StringCollection
            End If
            ' The list is rebuilt from the box rather than merged. Lines deleted in the box are
            ' dropped, and the stored order matches the order shown.
            My.Settings.CompanyDatabaseList.Clear()
            For Each line As String In rchCompanyDatabase.Lines
                If Not String.IsNullOrEmpty(line) Then
                    My.Settings.CompanyDatabaseList.Add(line)
                End If
            Next
            My.Settings.TrainingSQLServerName = txtTrainingSQLServerName.Text
            My.Settings.TrainingSQLDatabaseName = txtTrainingSQLDatabaseName.Text
            My.Settings.CaseDetailsasMDI = chkCaseDetailsasMDI.Checked
            My.Settings.Debug = chkDebug.Checked
            My.Settings.TestSystem = chkTestSystem.Checked
            My.Settings.TrainingMode = chkTraining.Checked
            My.Settings.DisableVisualStyles = chkDisableVisualEffects.Checked
            My.Settings.EnableSpellingCheckingForPC = chkEnableSpellCheckingForPC.Checked
            ' Converts the already checked text. For example, 15.5 is stored as 16 by VB rounding.
            My.Settings.AlertsFrequencyMinutes = CType(txtAlerts.Text, Integer)

            ' Saved before the company records and globals. A later exception therefore leaves the
            ' user values on disk while the in-memory state is only partly updated.
            My.Settings.Save()

            ' Company-wide records are written only when both name and serial number are
            ' non-blank. Otherwise they are skipped without a message, but the in-memory values
            ' below are still replaced.
            If UserSettingsOnly = False And txtCompanyName.Text.Trim <> "" And txtSerialNumber.Text.Trim <> "" Then
                ' One Parm object is reused for every record. gConn here is still the connection
                ' in use before this save; it is rebuilt from the selected line further down.
                ' These records therefore go to the database that was connected when the form
                ' opened.
                Dim Parm As New SOLMELIN.Parm
                Parm.Code = 9000
                Parm.ID = "CompanyName"
                Parm.CharValue = txtCompanyName.Text
                'We have to persist the data incategory 9000
                Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Parm.Code = 9000
                Parm.ID = "SerialNumber"
                Parm.CharValue = txtSerialNumber.Text
                Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                ' Initialise runs only before some records. Any field not set for a record keeps
                ' whatever the shared object last held. Reordering these blocks, or removing an
                ' Initialise call, changes what is written alongside a record.
                Parm.Initialise()
                Parm.Code = 9000
                Parm.ID = "MinutesPerUnit"
                ' The number goes into IntValue, with a fixed description in CharValue.
                Parm.IntValue = CType(txtMinutesPerUnit.Text, Integer)
                Parm.CharValue = "Minutes per unit used to calculate fees"
                Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Parm.Initialise()
                Parm.Code = 9000
                Parm.ID = "AutoLoadLetterCode"
                Parm.CharValue = txtAutoLoadLetterCode.Text
                Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Parm.Code = 9000
                Parm.ID = "NoOfCopies"
                ' NoOfCopies is written as text in CharValue, while the port records below use
                ' IntValue.
                Parm.CharValue = txtNoOfCopies.Text
                Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                'SMTP Server Settings
                If txtBCCEmailAddress.Text.Trim.Length > 0 Then
                    Parm.Code = 9000
                    Parm.ID = "BCCEmailAddress"
                    Parm.CharValue = TDES.EncryptString(txtBCCEmailAddress.Text.Trim)
                    Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Else
                    Parm.Code = 9000
                    Parm.ID = "BCCEmailAddress"
                    Parm.CharValue = ""
                    Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                End If
                If txtSystemSMTPServer.Text.Trim.Length > 0 Then
                    Parm.Code = 9000
                    Parm.ID = "SystemSMTPServer"
                    Parm.CharValue = TDES.EncryptString(txtSystemSMTPServer.Text.Trim)
                    Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Else
                    Parm.Code = 9000
                    Parm.ID = "SystemSMTPServer"
                    Parm.CharValue = ""
                    Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                End If
                Parm.Code = 9000
                Parm.ID = "SystemSMTPServerPort"
                ' Port text goes straight to CType. Text it cannot convert throws here, and the
                ' records written before this point stay written.
                Parm.IntValue = CType(txtSystemSMTPServerPort.Text, Integer)
                Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Parm.Code = 9000
                Parm.ID = "SystemSMTPServerUseSSL"
                ' SSL flags are written as upper-case TRUE or FALSE. The flags further down use
                ' Boolean.ToString, which gives True or False.
                Parm.CharValue = If(chkSystemSMTPServerUseSSL.Checked = True, "TRUE", "FALSE")
                Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)

                If txtUserSMTPServer.Text.Trim.Length > 0 Then
                    Parm.Initialise()
                    Parm.Code = 9000
                    Parm.ID = "UserSMTPServer"
                    Parm.CharValue = TDES.EncryptString(txtUserSMTPServer.Text.Trim)
                    Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Else
                    Parm.Initialise()
                    Parm.Code = 9000
                    Parm.ID = "UserSMTPServer"
                    Parm.CharValue = ""
                    Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                End If
                Parm.Initialise()
                Parm.Code = 9000
                Parm.ID = "UserSMTPServerPort"
                Parm.IntValue = CType(txtUserSMTPServerPort.Text, Integer)
                Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Parm.Initialise()
                Parm.Code = 9000
                Parm.ID = "UserSMTPServerUseSSL"
                Parm.CharValue = If(chkUserSMTPServerUseSSL.Checked = True, "TRUE", "FALSE")
                Parm.IntValue = Nothing
                Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Parm.Code = 9000
                Parm.ID = "SMTPLoggingEnabled"
                Parm.CharValue = If(chkSMTPLogging.Checked = True, "TRUE", "FALSE")
                Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                ' System SMTP user name and password follow the same encrypt-or-empty rule as the
                ' server name.
                If txtSystemSMTPUserID.Text.Trim.Length > 0 Then
                    Parm.Code = 9000
                    Parm.ID = "SystemEmailUserName"
                    Parm.CharValue = TDES.EncryptString(txtSystemSMTPUserID.Text.Trim)
                    Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Else
                    Parm.Code = 9000
                    Parm.ID = "SystemEmailUserName"
                    Parm.CharValue = ""
                    Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                End If
                If txtSystemSMTPPassword.Text.Trim.Length > 0 Then
                    Parm.Code = 9000
                    Parm.ID = "SystemEmailPassword"
                    Parm.CharValue = TDES.EncryptString(txtSystemSMTPPassword.Text.Trim)
                    Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Else
                    Parm.Code = 9000
                    Parm.ID = "SystemEmailPassword"
                    Parm.CharValue = ""
                    Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                End If
                ' A blank provider is stored as None, not an empty string. The in-memory
                ' gSMSProvider set further down gets the trimmed text, which is empty in that
                ' case.
                If cboSMSProvider.Text.Trim.Length > 0 Then
                    Parm.Code = 9000
                    Parm.ID = "SMSProvider"
                    Parm.CharValue = cboSMSProvider.Text.Trim
                    Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Else
                    Parm.Code = 9000
                    Parm.ID = "SMSProvider"
                    Parm.CharValue = "None"
                    Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                End If
                ' SMS credentials go into TextValue instead of CharValue, and are encrypted like
                ' the SMTP ones.
                If txtSMSUser.Text.Trim.Length > 0 Then
                    Parm.Code = 9000
                    Parm.ID = "SMSUserName"
                    Parm.TextValue = TDES.EncryptString(txtSMSUser.Text.Trim)
                    Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Else
                    Parm.Code = 9000
                    Parm.ID = "SMSUserName"
                    Parm.TextValue = ""
                    Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                End If
                If txtSMSPassword.Text.Trim.Length > 0 Then
                    Parm.Code = 9000
                    Parm.ID = "SMSPassword"
                    Parm.TextValue = TDES.EncryptString(txtSMSPassword.Text.Trim)
                    Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Else
                    Parm.Code = 9000
                    Parm.ID = "SMSPassword"
                    Parm.TextValue = ""
                    Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                End If
                If txtSMSOriginator.Text.Trim.Length > 0 Then
                    Parm.Code = 9000
                    Parm.ID = "SMSOriginator"
                    Parm.CharValue = txtSMSOriginator.Text.Trim
                    Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Else
                    Parm.Code = 9000
                    Parm.ID = "SMSOriginator"
                    Parm.CharValue = ""
                    Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                End If

                ' These flags use Boolean.ToString, so they are written as True or False rather
                ' than the upper-case form used for SSL.
                Parm.Code = 9000
                Parm.ID = "ViewInWord"
                Parm.CharValue = chkViewInWord.Checked.ToString
                Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Parm.Code = 9000
                Parm.ID = "UseAddressingService"
                Parm.CharValue = chkUseAddressingService.Checked.ToString
                Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Parm.Code = 9000
                Parm.ID = "AutoLetterEvent"
                Parm.CharValue = chkAutoLoadLetterEvent.Checked.ToString
                Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Parm.Code = 9000
                Parm.ID = "UseExtendedSkins"
                Parm.CharValue = chkUseExtendedSkins.Checked.ToString
                Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Parm.Code = 9000
                Parm.ID = "SkipLetterConfirmation"
                Parm.CharValue = chkSkipLetterConfirmation.Checked.ToString
                Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Parm.Code = 9000
                Parm.ID = "UseCustomCaseRef"
                Parm.CharValue = chkUseCustomCaseRef.Checked.ToString
                Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Parm.Code = 9000
                Parm.ID = "UseCustomCaseRef"
                Parm.CharValue = chkUseCustomCaseRef.Checked.ToString
                Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Parm.Code = 9000
                Parm.ID = "UseMailForSettlementPackDefaultFolder"
                Parm.CharValue = chkUseMailForSettlementPackDefaultFolder.Checked.ToString
                Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
                Parm.Code = 9000
                Parm.ID = "MoveDocsToCaseFolder"
                Parm.CharValue = chkMoveDocsToCaseFolder.Checked.ToString
                Parm.UpdateParmRecord(cManagerSettings.gConn, cManagerSettings.gParameters, cManagerSettings.gUser.ID, False)
            End If
            ' The new Parm held by With is used only for the GetParameters call. The rest of the
            ' block updates cManagerSettings and the DevExpress settings.
            With New SOLMELIN.Parm
                If chkCaseDetailsasMDI.Checked Then
                    cManagerSettings.gCaseDetailsAsMDI = True
                Else
                    cManagerSettings.gCaseDetailsAsMDI = False
                End If
                ' In training mode only the server and database are replaced. The user ID,
                ' password and startup script keep their current in-memory values.
                If chkTraining.Checked Then
                    cManagerSettings.gSQLServerName = txtTrainingSQLServerName.Text
                    cManagerSettings.gSQLDatabaseName = txtTrainingSQLDatabaseName.Text
                    cManagerSettings.gTrnMode = True
                Else
                    ' Reads the list just saved, so the first line containing ***Selected*** wins.
                    ' Its first field is skipped, and the next five become server, database, user
                    ' ID, password and startup script. The Substring steps match the validation
                    ' above, so a line that passed there parses here too.
                    For Each CompanyDatabase As String In My.Settings.CompanyDatabaseList
                        If CompanyDatabase.Contains("***Selected***") Then
                            Dim sParam As String = CompanyDatabase.Substring(1, CompanyDatabase.IndexOf("]") - 1)
                            CompanyDatabase = CompanyDatabase.Substring(sParam.Length + 3)
                            sParam = CompanyDatabase.Substring(1, CompanyDatabase.IndexOf("]") - 1)
                            cManagerSettings.gSQLServerName = sParam
                            CompanyDatabase = CompanyDatabase.Substring(sParam.Length + 3)
                            sParam = CompanyDatabase.Substring(1, CompanyDatabase.IndexOf("]") - 1)
                            cManagerSettings.gSQLDatabaseName = sParam
                            CompanyDatabase = CompanyDatabase.Substring(sParam.Length + 3)
                            sParam = CompanyDatabase.Substring(1, CompanyDatabase.IndexOf("]") - 1)
                            cManagerSettings.gSQLUserID = sParam
                            CompanyDatabase = CompanyDatabase.Substring(sParam.Length + 3)
                            sParam = CompanyDatabase.Substring(1, CompanyDatabase.IndexOf("]") - 1)
                            cManagerSettings.gSQLPassword = sParam
                            CompanyDatabase = CompanyDatabase.Substring(sParam.Length + 3)
                            sParam = CompanyDatabase.Substring(1, CompanyDatabase.IndexOf("]") - 1)
                            cManagerSettings.gStartupBatchScript = sParam
                            Exit For
                        End If
                    Next
                    ' If no stored line holds ***Selected***, which validation rules out, the SQL
                    ' globals keep their previous values.
                    cManagerSettings.gTrnMode = False
                End If
                ' The user ID and password are decrypted here, not when parsed, so the globals
                ' keep the list's stored form. For example, server S1 and database D1 give a
                ' string containing Server=S1;database=D1, with pooling and multiple active result
                ' sets turned on.
                cManagerSettings.gConn = "packet size=4096;Trusted_Connection=no;uid=" & TDES.DecryptString(cManagerSettings.gSQLUserID) & ";pwd=" & TDES.DecryptString(cManagerSettings.gSQLPassword) & ";Server=" & cManagerSettings.gSQLServerName & ";database=" & cManagerSettings.gSQLDatabaseName & _
                    ";Application Name=cManager;Pooling=True;MultipleActiveResultSets=true"
                ' This is assigned after My.Settings.Save above, so it reaches disk only if
                ' settings are saved again later.
                My.Settings.RuntimeSqlConnectionString = cManagerSettings.gConn
                'and we have to update the variables in memory ad not rely on the application retstarting
                cManagerSettings.gParameters = .GetParameters(cManagerSettings.gConn, cManagerSettings.gParameters, True)
                cManagerSettings.gDebug = chkDebug.Checked
                cManagerSettings.gTestSystem = chkTestSystem.Checked
                ' A debugger forces both flags on in memory only. My.Settings keeps the checkbox
                ' values saved above.
                If Debugger.IsAttached Then
                    cManagerSettings.gDebug = True
                    cManagerSettings.gTestSystem = True
                End If
                cManagerSettings.gSpellCheckForPC = chkEnableSpellCheckingForPC.Checked
                ' Only company values are guarded. When the company tab is absent, these globals
                ' stay unchanged.
                If UserSettingsOnly = False Then
                    cManagerSettings.gCompanyName = txtCompanyName.Text
                    cManagerSettings.gSerialNumber = txtSerialNumber.Text
                    ' MinutesPerUnit is held in memory as Short but written to the database as
                    ' Integer above. MaxLength 2 keeps it within 99.
                    cManagerSettings.gMinutesPerUnit = CType(txtMinutesPerUnit.Text, Short)
                    cManagerSettings.gAutoLoadLetterCode = txtAutoLoadLetterCode.Text
                    ' Held in memory as typed, untrimmed and unencrypted, while the database copy
                    ' written above is trimmed and encrypted.
                    cManagerSettings.gBCCEmailAddress = txtBCCEmailAddress.Text
                    cManagerSettings.gSystemSMTPServer = txtSystemSMTPServer.Text
                    cManagerSettings.gSystemSMTPServerPort = CType(txtSystemSMTPServerPort.Text, Integer)
                    cManagerSettings.gSystemSMTPServerUseSSL = chkSystemSMTPServerUseSSL.Checked
                    cManagerSettings.gSMTPLoggingEnabled = chkSMTPLogging.Checked
                    cManagerSettings.gSystemEmailUserName = txtSystemSMTPUserID.Text
                    cManagerSettings.gSystemEmailPassword = txtSystemSMTPPassword.Text
                    cManagerSettings.gSMSProvider = cboSMSProvider.Text.Trim
                    cManagerSettings.gSMSUserName = txtSMSUser.Text
                    cManagerSettings.gSMSPasswordToken = txtSMSPassword.Text
                    cManagerSettings.gSMSOriginator = txtSMSOriginator.Text
                    ' Converted from the IsNumeric-checked text. For example, 2.5 becomes 2 here,
                    ' while the database record keeps the text 2.5.
                    cManagerSettings.gNoOfCopies = CType(txtNoOfCopies.Text, Integer)
                    cManagerSettings.gAutoLetterEvent = chkAutoLoadLetterEvent.Checked
                    cManagerSettings.gViewInWord = chkViewInWord.Checked
                    cManagerSettings.gUseAddressingService = chkUseAddressingService.Checked
                    cManagerSettings.gUseExtendedSkins = chkUseExtendedSkins.Checked
                    cManagerSettings.gSkipLetterConfirmation = chkSkipLetterConfirmation.Checked
                    cManagerSettings.gUseCustomCaseRef = chkUseCustomCaseRef.Checked
                    cManagerSettings.gUseMailForSettlementPackDefaultFolder = chkUseMailForSettlementPackDefaultFolder.Checked
                    cManagerSettings.gMoveDocsToCaseFolder = chkMoveDocsToCaseFolder.Checked
                End If
                ' This reads the value just saved above, so the visual style switch takes effect
                ' without a restart. Both branches first load DevExpress application settings and
                ' then override them.
                If My.Settings.DisableVisualStyles Then
                    DevExpress.XtraEditors.WindowsFormsSettings.LoadApplicationSettings()
                    ' Disable form skins manually
                    DevExpress.Skins.SkinManager.DisableFormSkins()
                    DevExpress.Skins.SkinManager.DisableMdiFormSkins()
                    ' NoneEnabled turns off Windows visual styles in both client and non-client
                    ' areas.
                    Application.VisualStyleState = System.Windows.Forms.VisualStyles.VisualStyleState.NoneEnabled
                    DevExpress.LookAndFeel.UserLookAndFeel.Default.UseWindowsXPTheme = False
                    DevExpress.LookAndFeel.UserLookAndFeel.Default.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Flat
                    DevExpress.XtraEditors.WindowsFormsSettings.AnimationMode = DevExpress.XtraEditors.AnimationMode.DisableAll
                    DevExpress.XtraEditors.WindowsFormsSettings.AllowHoverAnimation = DevExpress.Utils.DefaultBoolean.False
                    DevExpress.XtraBars.BarAndDockingController.Default.PropertiesBar.MenuAnimationType = DevExpress.XtraBars.AnimationType.None
                    DevExpress.XtraBars.BarAndDockingController.Default.PropertiesBar.SubmenuHasShadow = False
                    DevExpress.XtraBars.BarAndDockingController.Default.PropertiesBar.AllowLinkLighting = False
                Else
                    ' Restores skins and animations. Both branches set the same properties, so
                    ' switching either way leaves no value behind from the other branch.
                    DevExpress.XtraEditors.WindowsFormsSettings.LoadApplicationSettings()
                    DevExpress.Skins.SkinManager.EnableFormSkins()
                    DevExpress.Skins.SkinManager.EnableMdiFormSkins()
                    Application.VisualStyleState = System.Windows.Forms.VisualStyles.VisualStyleState.ClientAndNonClientAreasEnabled
                    DevExpress.LookAndFeel.UserLookAndFeel.Default.UseWindowsXPTheme = False
                    DevExpress.LookAndFeel.UserLookAndFeel.Default.Style = DevExpress.LookAndFeel.LookAndFeelStyle.Skin
                    DevExpress.XtraEditors.WindowsFormsSettings.AnimationMode = DevExpress.XtraEditors.AnimationMode.Default
                    DevExpress.XtraEditors.WindowsFormsSettings.AllowHoverAnimation = DevExpress.Utils.DefaultBoolean.Default
                    DevExpress.XtraBars.BarAndDockingController.Default.PropertiesBar.MenuAnimationType = DevExpress.XtraBars.AnimationType.System
                    DevExpress.XtraBars.BarAndDockingController.Default.PropertiesBar.SubmenuHasShadow = True
                    DevExpress.XtraBars.BarAndDockingController.Default.PropertiesBar.AllowLinkLighting = True
                End If
            End With
        Catch ex As Exception
            ErrorHandler.UnhandledExceptionHandler(ex, "UpdateSettings", cManagerSettings.gDebug, True, cManagerSettings.gUser.ID, cManagerSettings.gAppName, cManagerSettings.gAppVersionMajor & "." & cManagerSettings.gAppVersionMinor, cManagerSettings.gCompanyName, Nothing, cManagerSettings.gSystemSMTPServer, cManagerSettings.gSystemSMTPServerPort, cManagerSettings.gSystemSMTPServerUseSSL, cManagerSettings.gSystemEmailUserName, cManagerSettings.gSystemEmailPassword)
        End Try
        ' Runs whether the save succeeded or the Catch reported an error. It is not reached after
        ' a validation failure, which exits earlier.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Bound to the Validating events of five text boxes. ErrorProvider1 is replaced with the
    ''' provider returned by Validation.ValidateControlIsNotBlank for the control that lost focus.
    ''' e.Cancel is not set here, so focus still moves on. The save handler later reads messages
    ''' from whichever provider is then held.
    ''' </summary>
    Private Sub Required_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMinutesPerUnit.Validating, txtAutoLoadLetterCode.Validating, txtTrainingSQLServerName.Validating, txtTrainingSQLDatabaseName.Validating, txtAlerts.Validating
        ErrorProvider1 = Validation.ValidateControlIsNotBlank(CType(sender, Control))
    End Sub


End Class
