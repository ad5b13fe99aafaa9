<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegistry
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim SuperToolTip1 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem1 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim SuperToolTip2 As DevExpress.Utils.SuperToolTip = New DevExpress.Utils.SuperToolTip()
        Dim ToolTipItem2 As DevExpress.Utils.ToolTipItem = New DevExpress.Utils.ToolTipItem()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegistry))
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ToolTipController1 = New DevExpress.Utils.ToolTipController(Me.components)
        Me.chkMoveDocsToCaseFolder = New System.Windows.Forms.CheckBox()
        Me.chkUseMailForSettlementPackDefaultFolder = New System.Windows.Forms.CheckBox()
        Me.tabUserSettings = New System.Windows.Forms.TabPage()
        Me.chkEnableSpellCheckingForPC = New System.Windows.Forms.CheckBox()
        Me.chkTestSystem = New System.Windows.Forms.CheckBox()
        Me.chkDisableVisualEffects = New System.Windows.Forms.CheckBox()
        Me.chkCaseDetailsasMDI = New System.Windows.Forms.CheckBox()
        Me.rchCompanyDatabase = New DevExpress.XtraEditors.MemoEdit()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblAlerts = New System.Windows.Forms.Label()
        Me.txtAlerts = New System.Windows.Forms.TextBox()
        Me.btnUserCancel = New System.Windows.Forms.Button()
        Me.btnUserSave = New System.Windows.Forms.Button()
        Me.chkDebug = New System.Windows.Forms.CheckBox()
        Me.chkTraining = New System.Windows.Forms.CheckBox()
        Me.lblTrainingSQLDatabaseName = New System.Windows.Forms.Label()
        Me.txtTrainingSQLDatabaseName = New System.Windows.Forms.TextBox()
        Me.lblTrainingSQLServerName = New System.Windows.Forms.Label()
        Me.lblSQLServerName = New System.Windows.Forms.Label()
        Me.txtTrainingSQLServerName = New System.Windows.Forms.TextBox()
        Me.tabApplicationSettings = New System.Windows.Forms.TabPage()
        Me.chkSMTPLogging = New System.Windows.Forms.CheckBox()
        Me.chkSystemSMTPServerUseSSL = New System.Windows.Forms.CheckBox()
        Me.txtSystemSMTPServerPort = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSMSOriginator = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cboSMSProvider = New System.Windows.Forms.ComboBox()
        Me.lblSMSPassword = New System.Windows.Forms.Label()
        Me.lblSMSUser = New System.Windows.Forms.Label()
        Me.chkUseExtendedSkins = New System.Windows.Forms.CheckBox()
        Me.chkUseAddressingService = New System.Windows.Forms.CheckBox()
        Me.txtSMSPassword = New System.Windows.Forms.TextBox()
        Me.txtSMSUser = New System.Windows.Forms.TextBox()
        Me.chkUseCustomCaseRef = New System.Windows.Forms.CheckBox()
        Me.txtBCCEmailAddress = New System.Windows.Forms.TextBox()
        Me.lblBCCEmailAddress = New System.Windows.Forms.Label()
        Me.txtSystemSMTPServer = New System.Windows.Forms.TextBox()
        Me.lblSMTPServer = New System.Windows.Forms.Label()
        Me.txtSystemSMTPPassword = New System.Windows.Forms.TextBox()
        Me.txtSystemSMTPUserID = New System.Windows.Forms.TextBox()
        Me.lblSMTPPassword = New System.Windows.Forms.Label()
        Me.lblSMTPUserId = New System.Windows.Forms.Label()
        Me.lblSerialNumber = New System.Windows.Forms.Label()
        Me.txtSerialNumber = New System.Windows.Forms.TextBox()
        Me.lblCompanyName = New System.Windows.Forms.Label()
        Me.txtCompanyName = New System.Windows.Forms.TextBox()
        Me.chkSkipLetterConfirmation = New System.Windows.Forms.CheckBox()
        Me.lblNoOfCopies = New System.Windows.Forms.Label()
        Me.txtNoOfCopies = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.chkViewInWord = New System.Windows.Forms.CheckBox()
        Me.chkAutoLoadLetterEvent = New System.Windows.Forms.CheckBox()
        Me.lblAutoLoadLetterCode = New System.Windows.Forms.Label()
        Me.txtAutoLoadLetterCode = New System.Windows.Forms.TextBox()
        Me.lblMinutesPerUnit = New System.Windows.Forms.Label()
        Me.txtMinutesPerUnit = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.chkUserSMTPServerUseSSL = New System.Windows.Forms.CheckBox()
        Me.txtUserSMTPServerPort = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtUserSMTPServer = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabUserSettings.SuspendLayout()
        CType(Me.rchCompanyDatabase.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabApplicationSettings.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'chkMoveDocsToCaseFolder
        '
        Me.chkMoveDocsToCaseFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMoveDocsToCaseFolder.Location = New System.Drawing.Point(446, 442)
        Me.chkMoveDocsToCaseFolder.Name = "chkMoveDocsToCaseFolder"
        Me.chkMoveDocsToCaseFolder.Size = New System.Drawing.Size(181, 36)
        Me.chkMoveDocsToCaseFolder.TabIndex = 148
        Me.chkMoveDocsToCaseFolder.Text = "Move Settlement Pack Docs into Case Folder"
        Me.ToolTipController1.SetToolTip(Me.chkMoveDocsToCaseFolder, "Tick if you want to move Medical Reports/Receipts/Evidence into the Case Folder. Leave Blank to Copy them into the Case Folder")
        Me.ToolTipController1.SetToolTipIconType(Me.chkMoveDocsToCaseFolder, DevExpress.Utils.ToolTipIconType.Information)
        Me.chkMoveDocsToCaseFolder.UseVisualStyleBackColor = False
        '
        'chkUseMailForSettlementPackDefaultFolder
        '
        Me.chkUseMailForSettlementPackDefaultFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseMailForSettlementPackDefaultFolder.Location = New System.Drawing.Point(446, 410)
        Me.chkUseMailForSettlementPackDefaultFolder.Name = "chkUseMailForSettlementPackDefaultFolder"
        Me.chkUseMailForSettlementPackDefaultFolder.Size = New System.Drawing.Size(181, 36)
        Me.chkUseMailForSettlementPackDefaultFolder.TabIndex = 147
        Me.chkUseMailForSettlementPackDefaultFolder.Text = "Get Settlement Pack Docs from Mail Folder "
        Me.ToolTipController1.SetToolTip(Me.chkUseMailForSettlementPackDefaultFolder, "Tick if you want to open the Mail folder when adding Medical Reports/Receipts/Evidence for the settlement Pack. Leave Blank to open the Case Folder")
        Me.ToolTipController1.SetToolTipIconType(Me.chkUseMailForSettlementPackDefaultFolder, DevExpress.Utils.ToolTipIconType.Information)
        Me.chkUseMailForSettlementPackDefaultFolder.UseVisualStyleBackColor = False
        '
        'tabUserSettings
        '
        Me.tabUserSettings.Controls.Add(Me.chkEnableSpellCheckingForPC)
        Me.tabUserSettings.Controls.Add(Me.chkTestSystem)
        Me.tabUserSettings.Controls.Add(Me.chkDisableVisualEffects)
        Me.tabUserSettings.Controls.Add(Me.chkCaseDetailsasMDI)
        Me.tabUserSettings.Controls.Add(Me.rchCompanyDatabase)
        Me.tabUserSettings.Controls.Add(Me.Label4)
        Me.tabUserSettings.Controls.Add(Me.lblAlerts)
        Me.tabUserSettings.Controls.Add(Me.txtAlerts)
        Me.tabUserSettings.Controls.Add(Me.btnUserCancel)
        Me.tabUserSettings.Controls.Add(Me.btnUserSave)
        Me.tabUserSettings.Controls.Add(Me.chkDebug)
        Me.tabUserSettings.Controls.Add(Me.chkTraining)
        Me.tabUserSettings.Controls.Add(Me.lblTrainingSQLDatabaseName)
        Me.tabUserSettings.Controls.Add(Me.txtTrainingSQLDatabaseName)
        Me.tabUserSettings.Controls.Add(Me.lblTrainingSQLServerName)
        Me.tabUserSettings.Controls.Add(Me.lblSQLServerName)
        Me.tabUserSettings.Controls.Add(Me.txtTrainingSQLServerName)
        Me.tabUserSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabUserSettings.Name = "tabUserSettings"
        Me.tabUserSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabUserSettings.Size = New System.Drawing.Size(886, 629)
        Me.tabUserSettings.TabIndex = 0
        Me.tabUserSettings.Text = "User Settings"
        Me.ToolTipController1.SetTitle(Me.tabUserSettings, "User Settings")
        Me.ToolTipController1.SetToolTip(Me.tabUserSettings, "These settings are on a 'per user' basis. ")
        Me.ToolTipController1.SetToolTipIconType(Me.tabUserSettings, DevExpress.Utils.ToolTipIconType.Information)
        Me.tabUserSettings.UseVisualStyleBackColor = True
        '
        'chkEnableSpellCheckingForPC
        '
        Me.chkEnableSpellCheckingForPC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEnableSpellCheckingForPC.Location = New System.Drawing.Point(168, 214)
        Me.chkEnableSpellCheckingForPC.Name = "chkEnableSpellCheckingForPC"
        Me.chkEnableSpellCheckingForPC.Size = New System.Drawing.Size(257, 19)
        ToolTipItem1.Text = "In some low-performance environments (such as Terminal Server installations) you may run into peformance issues / unresponsive application." & vbCrLf & vbCrLf & "Disable visual effects to speed up the application" & vbCrLf
        SuperToolTip1.Items.Add(ToolTipItem1)
        Me.ToolTipController1.SetSuperTip(Me.chkEnableSpellCheckingForPC, SuperToolTip1)
        Me.chkEnableSpellCheckingForPC.TabIndex = 125
        Me.chkEnableSpellCheckingForPC.Text = "Enable Spell Checking on this PC"
        Me.chkEnableSpellCheckingForPC.UseVisualStyleBackColor = False
        '
        'chkTestSystem
        '
        Me.chkTestSystem.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTestSystem.Location = New System.Drawing.Point(167, 311)
        Me.chkTestSystem.Name = "chkTestSystem"
        Me.chkTestSystem.Size = New System.Drawing.Size(133, 17)
        Me.chkTestSystem.TabIndex = 124
        Me.chkTestSystem.Text = "Test System"
        Me.chkTestSystem.UseVisualStyleBackColor = False
        '
        'chkDisableVisualEffects
        '
        Me.chkDisableVisualEffects.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDisableVisualEffects.Location = New System.Drawing.Point(168, 253)
        Me.chkDisableVisualEffects.Name = "chkDisableVisualEffects"
        Me.chkDisableVisualEffects.Size = New System.Drawing.Size(257, 19)
        ToolTipItem2.Text = "In some low-performance environments (such as Terminal Server installations) you may run into peformance issues / unresponsive application." & vbCrLf & vbCrLf & "Disable visual effects to speed up the application" & vbCrLf
        SuperToolTip2.Items.Add(ToolTipItem2)
        Me.ToolTipController1.SetSuperTip(Me.chkDisableVisualEffects, SuperToolTip2)
        Me.chkDisableVisualEffects.TabIndex = 7
        Me.chkDisableVisualEffects.Text = "Disable Visual Effects "
        Me.chkDisableVisualEffects.UseVisualStyleBackColor = False
        '
        'chkCaseDetailsasMDI
        '
        Me.chkCaseDetailsasMDI.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCaseDetailsasMDI.Location = New System.Drawing.Point(168, 235)
        Me.chkCaseDetailsasMDI.Name = "chkCaseDetailsasMDI"
        Me.chkCaseDetailsasMDI.Size = New System.Drawing.Size(257, 19)
        Me.chkCaseDetailsasMDI.TabIndex = 6
        Me.chkCaseDetailsasMDI.Text = "Open Case Details as Child MDI Form"
        Me.chkCaseDetailsasMDI.UseVisualStyleBackColor = False
        '
        'rchCompanyDatabase
        '
        Me.rchCompanyDatabase.Location = New System.Drawing.Point(98, 3)
        Me.rchCompanyDatabase.Name = "rchCompanyDatabase"
        Me.rchCompanyDatabase.Size = New System.Drawing.Size(771, 148)
        Me.rchCompanyDatabase.TabIndex = 1
        Me.rchCompanyDatabase.ToolTip = resources.GetString("rchCompanyDatabase.ToolTip")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(217, 347)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 19)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Minutes"
        '
        'lblAlerts
        '
        Me.lblAlerts.Location = New System.Drawing.Point(10, 347)
        Me.lblAlerts.Name = "lblAlerts"
        Me.lblAlerts.Size = New System.Drawing.Size(146, 19)
        Me.lblAlerts.TabIndex = 10
        Me.lblAlerts.Text = "Alerts Frequency"
        '
        'txtAlerts
        '
        Me.txtAlerts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAlerts.Location = New System.Drawing.Point(165, 347)
        Me.txtAlerts.MaxLength = 3
        Me.txtAlerts.Name = "txtAlerts"
        Me.txtAlerts.Size = New System.Drawing.Size(47, 20)
        Me.txtAlerts.TabIndex = 11
        Me.txtAlerts.Text = "10"
        '
        'btnUserCancel
        '
        Me.btnUserCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnUserCancel.Location = New System.Drawing.Point(446, 515)
        Me.btnUserCancel.Name = "btnUserCancel"
        Me.btnUserCancel.Size = New System.Drawing.Size(50, 22)
        Me.btnUserCancel.TabIndex = 123
        Me.btnUserCancel.Text = "&Cancel"
        Me.btnUserCancel.UseVisualStyleBackColor = False
        '
        'btnUserSave
        '
        Me.btnUserSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnUserSave.Location = New System.Drawing.Point(501, 515)
        Me.btnUserSave.Name = "btnUserSave"
        Me.btnUserSave.Size = New System.Drawing.Size(125, 22)
        Me.btnUserSave.TabIndex = 122
        Me.btnUserSave.Text = "Save Changes && Exit"
        Me.btnUserSave.UseVisualStyleBackColor = False
        '
        'chkDebug
        '
        Me.chkDebug.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDebug.Location = New System.Drawing.Point(168, 292)
        Me.chkDebug.Name = "chkDebug"
        Me.chkDebug.Size = New System.Drawing.Size(132, 18)
        Me.chkDebug.TabIndex = 9
        Me.chkDebug.Text = "Debug Mode"
        Me.chkDebug.UseVisualStyleBackColor = False
        '
        'chkTraining
        '
        Me.chkTraining.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTraining.Location = New System.Drawing.Point(168, 274)
        Me.chkTraining.Name = "chkTraining"
        Me.chkTraining.Size = New System.Drawing.Size(113, 18)
        Me.chkTraining.TabIndex = 8
        Me.chkTraining.Text = "Training Mode"
        Me.chkTraining.UseVisualStyleBackColor = False
        '
        'lblTrainingSQLDatabaseName
        '
        Me.lblTrainingSQLDatabaseName.Location = New System.Drawing.Point(9, 188)
        Me.lblTrainingSQLDatabaseName.Name = "lblTrainingSQLDatabaseName"
        Me.lblTrainingSQLDatabaseName.Size = New System.Drawing.Size(153, 14)
        Me.lblTrainingSQLDatabaseName.TabIndex = 4
        Me.lblTrainingSQLDatabaseName.Text = "Training SQL Database Name"
        '
        'txtTrainingSQLDatabaseName
        '
        Me.txtTrainingSQLDatabaseName.BackColor = System.Drawing.Color.White
        Me.txtTrainingSQLDatabaseName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTrainingSQLDatabaseName.Location = New System.Drawing.Point(165, 188)
        Me.txtTrainingSQLDatabaseName.MaxLength = 150
        Me.txtTrainingSQLDatabaseName.Name = "txtTrainingSQLDatabaseName"
        Me.txtTrainingSQLDatabaseName.Size = New System.Drawing.Size(372, 20)
        Me.txtTrainingSQLDatabaseName.TabIndex = 5
        '
        'lblTrainingSQLServerName
        '
        Me.lblTrainingSQLServerName.Location = New System.Drawing.Point(9, 169)
        Me.lblTrainingSQLServerName.Name = "lblTrainingSQLServerName"
        Me.lblTrainingSQLServerName.Size = New System.Drawing.Size(147, 14)
        Me.lblTrainingSQLServerName.TabIndex = 2
        Me.lblTrainingSQLServerName.Text = "Training SQL Server Name"
        '
        'lblSQLServerName
        '
        Me.lblSQLServerName.Location = New System.Drawing.Point(9, 29)
        Me.lblSQLServerName.Name = "lblSQLServerName"
        Me.lblSQLServerName.Size = New System.Drawing.Size(147, 13)
        Me.lblSQLServerName.TabIndex = 0
        Me.lblSQLServerName.Text = "SQL Database(s)"
        '
        'txtTrainingSQLServerName
        '
        Me.txtTrainingSQLServerName.BackColor = System.Drawing.Color.White
        Me.txtTrainingSQLServerName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTrainingSQLServerName.Location = New System.Drawing.Point(165, 169)
        Me.txtTrainingSQLServerName.MaxLength = 150
        Me.txtTrainingSQLServerName.Name = "txtTrainingSQLServerName"
        Me.txtTrainingSQLServerName.Size = New System.Drawing.Size(372, 20)
        Me.txtTrainingSQLServerName.TabIndex = 3
        '
        'tabApplicationSettings
        '
        Me.tabApplicationSettings.Controls.Add(Me.chkUserSMTPServerUseSSL)
        Me.tabApplicationSettings.Controls.Add(Me.txtUserSMTPServerPort)
        Me.tabApplicationSettings.Controls.Add(Me.Label1)
        Me.tabApplicationSettings.Controls.Add(Me.txtUserSMTPServer)
        Me.tabApplicationSettings.Controls.Add(Me.Label2)
        Me.tabApplicationSettings.Controls.Add(Me.chkSMTPLogging)
        Me.tabApplicationSettings.Controls.Add(Me.chkSystemSMTPServerUseSSL)
        Me.tabApplicationSettings.Controls.Add(Me.txtSystemSMTPServerPort)
        Me.tabApplicationSettings.Controls.Add(Me.Label7)
        Me.tabApplicationSettings.Controls.Add(Me.Label6)
        Me.tabApplicationSettings.Controls.Add(Me.txtSMSOriginator)
        Me.tabApplicationSettings.Controls.Add(Me.Label5)
        Me.tabApplicationSettings.Controls.Add(Me.cboSMSProvider)
        Me.tabApplicationSettings.Controls.Add(Me.lblSMSPassword)
        Me.tabApplicationSettings.Controls.Add(Me.lblSMSUser)
        Me.tabApplicationSettings.Controls.Add(Me.chkUseExtendedSkins)
        Me.tabApplicationSettings.Controls.Add(Me.chkUseAddressingService)
        Me.tabApplicationSettings.Controls.Add(Me.txtSMSPassword)
        Me.tabApplicationSettings.Controls.Add(Me.txtSMSUser)
        Me.tabApplicationSettings.Controls.Add(Me.chkMoveDocsToCaseFolder)
        Me.tabApplicationSettings.Controls.Add(Me.chkUseMailForSettlementPackDefaultFolder)
        Me.tabApplicationSettings.Controls.Add(Me.chkUseCustomCaseRef)
        Me.tabApplicationSettings.Controls.Add(Me.txtBCCEmailAddress)
        Me.tabApplicationSettings.Controls.Add(Me.lblBCCEmailAddress)
        Me.tabApplicationSettings.Controls.Add(Me.txtSystemSMTPServer)
        Me.tabApplicationSettings.Controls.Add(Me.lblSMTPServer)
        Me.tabApplicationSettings.Controls.Add(Me.txtSystemSMTPPassword)
        Me.tabApplicationSettings.Controls.Add(Me.txtSystemSMTPUserID)
        Me.tabApplicationSettings.Controls.Add(Me.lblSMTPPassword)
        Me.tabApplicationSettings.Controls.Add(Me.lblSMTPUserId)
        Me.tabApplicationSettings.Controls.Add(Me.lblSerialNumber)
        Me.tabApplicationSettings.Controls.Add(Me.txtSerialNumber)
        Me.tabApplicationSettings.Controls.Add(Me.lblCompanyName)
        Me.tabApplicationSettings.Controls.Add(Me.txtCompanyName)
        Me.tabApplicationSettings.Controls.Add(Me.chkSkipLetterConfirmation)
        Me.tabApplicationSettings.Controls.Add(Me.lblNoOfCopies)
        Me.tabApplicationSettings.Controls.Add(Me.txtNoOfCopies)
        Me.tabApplicationSettings.Controls.Add(Me.btnCancel)
        Me.tabApplicationSettings.Controls.Add(Me.btnSave)
        Me.tabApplicationSettings.Controls.Add(Me.chkViewInWord)
        Me.tabApplicationSettings.Controls.Add(Me.chkAutoLoadLetterEvent)
        Me.tabApplicationSettings.Controls.Add(Me.lblAutoLoadLetterCode)
        Me.tabApplicationSettings.Controls.Add(Me.txtAutoLoadLetterCode)
        Me.tabApplicationSettings.Controls.Add(Me.lblMinutesPerUnit)
        Me.tabApplicationSettings.Controls.Add(Me.txtMinutesPerUnit)
        Me.tabApplicationSettings.Location = New System.Drawing.Point(4, 22)
        Me.tabApplicationSettings.Name = "tabApplicationSettings"
        Me.tabApplicationSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tabApplicationSettings.Size = New System.Drawing.Size(886, 629)
        Me.tabApplicationSettings.TabIndex = 1
        Me.tabApplicationSettings.Text = "Application Settings"
        Me.ToolTipController1.SetTitle(Me.tabApplicationSettings, "Application Settings")
        Me.ToolTipController1.SetToolTip(Me.tabApplicationSettings, "These are application or company wide settings for cManager. Any changes will affect all users.")
        Me.ToolTipController1.SetToolTipIconType(Me.tabApplicationSettings, DevExpress.Utils.ToolTipIconType.Information)
        Me.tabApplicationSettings.UseVisualStyleBackColor = True
        '
        'chkSMTPLogging
        '
        Me.chkSMTPLogging.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSMTPLogging.Location = New System.Drawing.Point(221, 164)
        Me.chkSMTPLogging.Name = "chkSMTPLogging"
        Me.chkSMTPLogging.Size = New System.Drawing.Size(101, 14)
        Me.chkSMTPLogging.TabIndex = 139
        Me.chkSMTPLogging.Text = "SMTP Logging"
        Me.chkSMTPLogging.UseVisualStyleBackColor = False
        '
        'chkSystemSMTPServerUseSSL
        '
        Me.chkSystemSMTPServerUseSSL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSystemSMTPServerUseSSL.Location = New System.Drawing.Point(287, 97)
        Me.chkSystemSMTPServerUseSSL.Name = "chkSystemSMTPServerUseSSL"
        Me.chkSystemSMTPServerUseSSL.Size = New System.Drawing.Size(133, 19)
        Me.chkSystemSMTPServerUseSSL.TabIndex = 175
        Me.chkSystemSMTPServerUseSSL.Text = "System Secure SMTP"
        Me.chkSystemSMTPServerUseSSL.UseVisualStyleBackColor = False
        '
        'txtSystemSMTPServerPort
        '
        Me.txtSystemSMTPServerPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSystemSMTPServerPort.Location = New System.Drawing.Point(221, 98)
        Me.txtSystemSMTPServerPort.MaxLength = 5
        Me.txtSystemSMTPServerPort.Name = "txtSystemSMTPServerPort"
        Me.txtSystemSMTPServerPort.Size = New System.Drawing.Size(60, 20)
        Me.txtSystemSMTPServerPort.TabIndex = 174
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(65, 97)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(148, 21)
        Me.Label7.TabIndex = 173
        Me.Label7.Text = "Sysem SMTP Server Port "
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label6.Location = New System.Drawing.Point(440, 138)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(103, 21)
        Me.Label6.TabIndex = 167
        Me.Label6.Text = "SMS Originator ID"
        '
        'txtSMSOriginator
        '
        Me.txtSMSOriginator.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSMSOriginator.Location = New System.Drawing.Point(544, 134)
        Me.txtSMSOriginator.MaxLength = 11
        Me.txtSMSOriginator.Name = "txtSMSOriginator"
        Me.txtSMSOriginator.Size = New System.Drawing.Size(108, 20)
        Me.txtSMSOriginator.TabIndex = 166
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.Label5.Location = New System.Drawing.Point(440, 78)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(103, 21)
        Me.Label5.TabIndex = 165
        Me.Label5.Text = "SMS Provider"
        '
        'cboSMSProvider
        '
        Me.cboSMSProvider.FormattingEnabled = True
        Me.cboSMSProvider.Items.AddRange(New Object() {"None", "Clockwork", "DynMark"})
        Me.cboSMSProvider.Location = New System.Drawing.Point(544, 74)
        Me.cboSMSProvider.Name = "cboSMSProvider"
        Me.cboSMSProvider.Size = New System.Drawing.Size(108, 21)
        Me.cboSMSProvider.TabIndex = 164
        '
        'lblSMSPassword
        '
        Me.lblSMSPassword.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblSMSPassword.Location = New System.Drawing.Point(440, 118)
        Me.lblSMSPassword.Name = "lblSMSPassword"
        Me.lblSMSPassword.Size = New System.Drawing.Size(103, 20)
        Me.lblSMSPassword.TabIndex = 163
        Me.lblSMSPassword.Text = "SMS Password "
        '
        'lblSMSUser
        '
        Me.lblSMSUser.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.lblSMSUser.Location = New System.Drawing.Point(440, 98)
        Me.lblSMSUser.Name = "lblSMSUser"
        Me.lblSMSUser.Size = New System.Drawing.Size(103, 20)
        Me.lblSMSUser.TabIndex = 162
        Me.lblSMSUser.Text = "SMS User ID / API Key"
        '
        'chkUseExtendedSkins
        '
        Me.chkUseExtendedSkins.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseExtendedSkins.Location = New System.Drawing.Point(446, 472)
        Me.chkUseExtendedSkins.Name = "chkUseExtendedSkins"
        Me.chkUseExtendedSkins.Size = New System.Drawing.Size(149, 19)
        Me.chkUseExtendedSkins.TabIndex = 161
        Me.chkUseExtendedSkins.Text = "Use Extended Skins"
        Me.chkUseExtendedSkins.UseVisualStyleBackColor = False
        '
        'chkUseAddressingService
        '
        Me.chkUseAddressingService.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseAddressingService.Location = New System.Drawing.Point(69, 470)
        Me.chkUseAddressingService.Name = "chkUseAddressingService"
        Me.chkUseAddressingService.Size = New System.Drawing.Size(218, 18)
        Me.chkUseAddressingService.TabIndex = 160
        Me.chkUseAddressingService.Text = "Use Addressing Service"
        Me.chkUseAddressingService.UseVisualStyleBackColor = False
        '
        'txtSMSPassword
        '
        Me.txtSMSPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSMSPassword.Location = New System.Drawing.Point(544, 115)
        Me.txtSMSPassword.MaxLength = 100
        Me.txtSMSPassword.Name = "txtSMSPassword"
        Me.txtSMSPassword.Size = New System.Drawing.Size(108, 20)
        Me.txtSMSPassword.TabIndex = 157
        Me.txtSMSPassword.UseSystemPasswordChar = True
        '
        'txtSMSUser
        '
        Me.txtSMSUser.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSMSUser.Location = New System.Drawing.Point(544, 96)
        Me.txtSMSUser.MaxLength = 100
        Me.txtSMSUser.Name = "txtSMSUser"
        Me.txtSMSUser.Size = New System.Drawing.Size(108, 20)
        Me.txtSMSUser.TabIndex = 156
        '
        'chkUseCustomCaseRef
        '
        Me.chkUseCustomCaseRef.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUseCustomCaseRef.Location = New System.Drawing.Point(292, 452)
        Me.chkUseCustomCaseRef.Name = "chkUseCustomCaseRef"
        Me.chkUseCustomCaseRef.Size = New System.Drawing.Size(133, 18)
        Me.chkUseCustomCaseRef.TabIndex = 146
        Me.chkUseCustomCaseRef.Text = "Use Custom Case Refs"
        Me.chkUseCustomCaseRef.UseVisualStyleBackColor = False
        '
        'txtBCCEmailAddress
        '
        Me.txtBCCEmailAddress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBCCEmailAddress.Location = New System.Drawing.Point(222, 309)
        Me.txtBCCEmailAddress.MaxLength = 100
        Me.txtBCCEmailAddress.Name = "txtBCCEmailAddress"
        Me.txtBCCEmailAddress.Size = New System.Drawing.Size(167, 20)
        Me.txtBCCEmailAddress.TabIndex = 144
        '
        'lblBCCEmailAddress
        '
        Me.lblBCCEmailAddress.Location = New System.Drawing.Point(67, 309)
        Me.lblBCCEmailAddress.Name = "lblBCCEmailAddress"
        Me.lblBCCEmailAddress.Size = New System.Drawing.Size(117, 21)
        Me.lblBCCEmailAddress.TabIndex = 145
        Me.lblBCCEmailAddress.Text = "BCC Email Address"
        '
        'txtSystemSMTPServer
        '
        Me.txtSystemSMTPServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSystemSMTPServer.Location = New System.Drawing.Point(221, 77)
        Me.txtSystemSMTPServer.MaxLength = 100
        Me.txtSystemSMTPServer.Name = "txtSystemSMTPServer"
        Me.txtSystemSMTPServer.Size = New System.Drawing.Size(167, 20)
        Me.txtSystemSMTPServer.TabIndex = 136
        '
        'lblSMTPServer
        '
        Me.lblSMTPServer.Location = New System.Drawing.Point(66, 77)
        Me.lblSMTPServer.Name = "lblSMTPServer"
        Me.lblSMTPServer.Size = New System.Drawing.Size(136, 21)
        Me.lblSMTPServer.TabIndex = 141
        Me.lblSMTPServer.Text = "System SMTP Server"
        '
        'txtSystemSMTPPassword
        '
        Me.txtSystemSMTPPassword.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSystemSMTPPassword.Location = New System.Drawing.Point(221, 138)
        Me.txtSystemSMTPPassword.MaxLength = 100
        Me.txtSystemSMTPPassword.Name = "txtSystemSMTPPassword"
        Me.txtSystemSMTPPassword.Size = New System.Drawing.Size(60, 20)
        Me.txtSystemSMTPPassword.TabIndex = 138
        Me.txtSystemSMTPPassword.UseSystemPasswordChar = True
        '
        'txtSystemSMTPUserID
        '
        Me.txtSystemSMTPUserID.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSystemSMTPUserID.Location = New System.Drawing.Point(221, 119)
        Me.txtSystemSMTPUserID.MaxLength = 100
        Me.txtSystemSMTPUserID.Name = "txtSystemSMTPUserID"
        Me.txtSystemSMTPUserID.Size = New System.Drawing.Size(167, 20)
        Me.txtSystemSMTPUserID.TabIndex = 137
        '
        'lblSMTPPassword
        '
        Me.lblSMTPPassword.Location = New System.Drawing.Point(66, 138)
        Me.lblSMTPPassword.Name = "lblSMTPPassword"
        Me.lblSMTPPassword.Size = New System.Drawing.Size(136, 21)
        Me.lblSMTPPassword.TabIndex = 140
        Me.lblSMTPPassword.Text = "System SMTP Password"
        '
        'lblSMTPUserId
        '
        Me.lblSMTPUserId.Location = New System.Drawing.Point(66, 119)
        Me.lblSMTPUserId.Name = "lblSMTPUserId"
        Me.lblSMTPUserId.Size = New System.Drawing.Size(103, 21)
        Me.lblSMTPUserId.TabIndex = 139
        Me.lblSMTPUserId.Text = "System SMTP User ID"
        '
        'lblSerialNumber
        '
        Me.lblSerialNumber.Location = New System.Drawing.Point(67, 48)
        Me.lblSerialNumber.Name = "lblSerialNumber"
        Me.lblSerialNumber.Size = New System.Drawing.Size(146, 14)
        Me.lblSerialNumber.TabIndex = 135
        Me.lblSerialNumber.Text = "Serial Number"
        '
        'txtSerialNumber
        '
        Me.txtSerialNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSerialNumber.Location = New System.Drawing.Point(222, 48)
        Me.txtSerialNumber.MaxLength = 16
        Me.txtSerialNumber.Name = "txtSerialNumber"
        Me.txtSerialNumber.Size = New System.Drawing.Size(373, 20)
        Me.txtSerialNumber.TabIndex = 92
        '
        'lblCompanyName
        '
        Me.lblCompanyName.Location = New System.Drawing.Point(67, 29)
        Me.lblCompanyName.Name = "lblCompanyName"
        Me.lblCompanyName.Size = New System.Drawing.Size(146, 13)
        Me.lblCompanyName.TabIndex = 134
        Me.lblCompanyName.Text = "Company Name"
        '
        'txtCompanyName
        '
        Me.txtCompanyName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtCompanyName.Location = New System.Drawing.Point(222, 29)
        Me.txtCompanyName.MaxLength = 100
        Me.txtCompanyName.Name = "txtCompanyName"
        Me.txtCompanyName.Size = New System.Drawing.Size(373, 20)
        Me.txtCompanyName.TabIndex = 91
        '
        'chkSkipLetterConfirmation
        '
        Me.chkSkipLetterConfirmation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSkipLetterConfirmation.Location = New System.Drawing.Point(292, 415)
        Me.chkSkipLetterConfirmation.Name = "chkSkipLetterConfirmation"
        Me.chkSkipLetterConfirmation.Size = New System.Drawing.Size(163, 18)
        Me.chkSkipLetterConfirmation.TabIndex = 113
        Me.chkSkipLetterConfirmation.Text = "Skip Letter Confirmation Box"
        Me.chkSkipLetterConfirmation.UseVisualStyleBackColor = False
        '
        'lblNoOfCopies
        '
        Me.lblNoOfCopies.Location = New System.Drawing.Point(67, 376)
        Me.lblNoOfCopies.Name = "lblNoOfCopies"
        Me.lblNoOfCopies.Size = New System.Drawing.Size(146, 14)
        Me.lblNoOfCopies.TabIndex = 122
        Me.lblNoOfCopies.Text = "No Of Copies To Autoprint"
        '
        'txtNoOfCopies
        '
        Me.txtNoOfCopies.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtNoOfCopies.Location = New System.Drawing.Point(222, 376)
        Me.txtNoOfCopies.MaxLength = 2
        Me.txtNoOfCopies.Name = "txtNoOfCopies"
        Me.txtNoOfCopies.Size = New System.Drawing.Size(47, 20)
        Me.txtNoOfCopies.TabIndex = 104
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(446, 515)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(50, 22)
        Me.btnCancel.TabIndex = 121
        Me.btnCancel.Text = "&Cancel"
        Me.btnCancel.UseVisualStyleBackColor = False
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Location = New System.Drawing.Point(501, 515)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(125, 22)
        Me.btnSave.TabIndex = 120
        Me.btnSave.Text = "Save Changes && Exit"
        Me.btnSave.UseVisualStyleBackColor = False
        '
        'chkViewInWord
        '
        Me.chkViewInWord.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkViewInWord.Location = New System.Drawing.Point(69, 415)
        Me.chkViewInWord.Name = "chkViewInWord"
        Me.chkViewInWord.Size = New System.Drawing.Size(218, 18)
        Me.chkViewInWord.TabIndex = 111
        Me.chkViewInWord.Text = "Use MS Word to view Generated Letters"
        Me.chkViewInWord.UseVisualStyleBackColor = False
        '
        'chkAutoLoadLetterEvent
        '
        Me.chkAutoLoadLetterEvent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAutoLoadLetterEvent.Location = New System.Drawing.Point(292, 433)
        Me.chkAutoLoadLetterEvent.Name = "chkAutoLoadLetterEvent"
        Me.chkAutoLoadLetterEvent.Size = New System.Drawing.Size(133, 19)
        Me.chkAutoLoadLetterEvent.TabIndex = 108
        Me.chkAutoLoadLetterEvent.Text = "Auto Load Letter Event"
        Me.chkAutoLoadLetterEvent.UseVisualStyleBackColor = False
        '
        'lblAutoLoadLetterCode
        '
        Me.lblAutoLoadLetterCode.Location = New System.Drawing.Point(67, 357)
        Me.lblAutoLoadLetterCode.Name = "lblAutoLoadLetterCode"
        Me.lblAutoLoadLetterCode.Size = New System.Drawing.Size(146, 14)
        Me.lblAutoLoadLetterCode.TabIndex = 97
        Me.lblAutoLoadLetterCode.Text = "Auto Load Letter Code"
        '
        'txtAutoLoadLetterCode
        '
        Me.txtAutoLoadLetterCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAutoLoadLetterCode.Location = New System.Drawing.Point(222, 357)
        Me.txtAutoLoadLetterCode.MaxLength = 15
        Me.txtAutoLoadLetterCode.Name = "txtAutoLoadLetterCode"
        Me.txtAutoLoadLetterCode.Size = New System.Drawing.Size(167, 20)
        Me.txtAutoLoadLetterCode.TabIndex = 102
        '
        'lblMinutesPerUnit
        '
        Me.lblMinutesPerUnit.Location = New System.Drawing.Point(67, 338)
        Me.lblMinutesPerUnit.Name = "lblMinutesPerUnit"
        Me.lblMinutesPerUnit.Size = New System.Drawing.Size(146, 13)
        Me.lblMinutesPerUnit.TabIndex = 93
        Me.lblMinutesPerUnit.Text = "Minutes Per Unit"
        '
        'txtMinutesPerUnit
        '
        Me.txtMinutesPerUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMinutesPerUnit.Location = New System.Drawing.Point(222, 338)
        Me.txtMinutesPerUnit.MaxLength = 2
        Me.txtMinutesPerUnit.Name = "txtMinutesPerUnit"
        Me.txtMinutesPerUnit.Size = New System.Drawing.Size(47, 20)
        Me.txtMinutesPerUnit.TabIndex = 101
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabUserSettings)
        Me.TabControl1.Controls.Add(Me.tabApplicationSettings)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(894, 655)
        Me.TabControl1.TabIndex = 91
        '
        'chkUserSMTPServerUseSSL
        '
        Me.chkUserSMTPServerUseSSL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUserSMTPServerUseSSL.Location = New System.Drawing.Point(288, 204)
        Me.chkUserSMTPServerUseSSL.Name = "chkUserSMTPServerUseSSL"
        Me.chkUserSMTPServerUseSSL.Size = New System.Drawing.Size(133, 19)
        Me.chkUserSMTPServerUseSSL.TabIndex = 180
        Me.chkUserSMTPServerUseSSL.Text = "User Secure SMTP"
        Me.chkUserSMTPServerUseSSL.UseVisualStyleBackColor = False
        '
        'txtUserSMTPServerPort
        '
        Me.txtUserSMTPServerPort.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserSMTPServerPort.Location = New System.Drawing.Point(222, 205)
        Me.txtUserSMTPServerPort.MaxLength = 5
        Me.txtUserSMTPServerPort.Name = "txtUserSMTPServerPort"
        Me.txtUserSMTPServerPort.Size = New System.Drawing.Size(60, 20)
        Me.txtUserSMTPServerPort.TabIndex = 179
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(66, 204)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(148, 21)
        Me.Label1.TabIndex = 178
        Me.Label1.Text = "User SMTP Server Port "
        '
        'txtUserSMTPServer
        '
        Me.txtUserSMTPServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtUserSMTPServer.Location = New System.Drawing.Point(222, 184)
        Me.txtUserSMTPServer.MaxLength = 100
        Me.txtUserSMTPServer.Name = "txtUserSMTPServer"
        Me.txtUserSMTPServer.Size = New System.Drawing.Size(167, 20)
        Me.txtUserSMTPServer.TabIndex = 176
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(67, 184)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(136, 21)
        Me.Label2.TabIndex = 177
        Me.Label2.Text = "User SMTP Server"
        '
        'frmRegistry
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(894, 655)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmRegistry"
        Me.Text = "cManager Application Settings "
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabUserSettings.ResumeLayout(False)
        Me.tabUserSettings.PerformLayout()
        CType(Me.rchCompanyDatabase.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabApplicationSettings.ResumeLayout(False)
        Me.tabApplicationSettings.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabUserSettings As System.Windows.Forms.TabPage
    Friend WithEvents lblTrainingSQLDatabaseName As System.Windows.Forms.Label
    Friend WithEvents txtTrainingSQLDatabaseName As System.Windows.Forms.TextBox
    Friend WithEvents lblTrainingSQLServerName As System.Windows.Forms.Label
    Friend WithEvents lblSQLServerName As System.Windows.Forms.Label
    Friend WithEvents txtTrainingSQLServerName As System.Windows.Forms.TextBox
    Friend WithEvents tabApplicationSettings As System.Windows.Forms.TabPage
    Friend WithEvents chkDebug As System.Windows.Forms.CheckBox
    Friend WithEvents chkTraining As System.Windows.Forms.CheckBox
    Friend WithEvents chkMoveDocsToCaseFolder As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseMailForSettlementPackDefaultFolder As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseCustomCaseRef As System.Windows.Forms.CheckBox
    Friend WithEvents txtBCCEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblBCCEmailAddress As System.Windows.Forms.Label
    Friend WithEvents txtSystemSMTPServer As System.Windows.Forms.TextBox
    Friend WithEvents lblSMTPServer As System.Windows.Forms.Label
    Friend WithEvents txtSystemSMTPPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtSystemSMTPUserID As System.Windows.Forms.TextBox
    Friend WithEvents lblSMTPPassword As System.Windows.Forms.Label
    Friend WithEvents lblSMTPUserId As System.Windows.Forms.Label
    Friend WithEvents lblSerialNumber As System.Windows.Forms.Label
    Friend WithEvents txtSerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblCompanyName As System.Windows.Forms.Label
    Friend WithEvents txtCompanyName As System.Windows.Forms.TextBox
    Friend WithEvents chkSkipLetterConfirmation As System.Windows.Forms.CheckBox
    Friend WithEvents lblNoOfCopies As System.Windows.Forms.Label
    Friend WithEvents txtNoOfCopies As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents chkViewInWord As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoLoadLetterEvent As System.Windows.Forms.CheckBox
    Friend WithEvents lblAutoLoadLetterCode As System.Windows.Forms.Label
    Friend WithEvents txtAutoLoadLetterCode As System.Windows.Forms.TextBox
    Friend WithEvents lblMinutesPerUnit As System.Windows.Forms.Label
    Friend WithEvents txtMinutesPerUnit As System.Windows.Forms.TextBox
    Friend WithEvents btnUserCancel As System.Windows.Forms.Button
    Friend WithEvents btnUserSave As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblAlerts As System.Windows.Forms.Label
    Friend WithEvents txtAlerts As System.Windows.Forms.TextBox
    Friend WithEvents txtSMSPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtSMSUser As System.Windows.Forms.TextBox
    Friend WithEvents chkUseAddressingService As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseExtendedSkins As System.Windows.Forms.CheckBox
    Friend WithEvents lblSMSPassword As System.Windows.Forms.Label
    Friend WithEvents lblSMSUser As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboSMSProvider As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtSMSOriginator As System.Windows.Forms.TextBox
    Friend WithEvents rchCompanyDatabase As DevExpress.XtraEditors.MemoEdit
    Friend WithEvents chkCaseDetailsasMDI As System.Windows.Forms.CheckBox
    Friend WithEvents chkDisableVisualEffects As System.Windows.Forms.CheckBox
    Friend WithEvents chkSystemSMTPServerUseSSL As System.Windows.Forms.CheckBox
    Friend WithEvents txtSystemSMTPServerPort As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkTestSystem As System.Windows.Forms.CheckBox
    Friend WithEvents chkSMTPLogging As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableSpellCheckingForPC As System.Windows.Forms.CheckBox
    Friend WithEvents chkUserSMTPServerUseSSL As System.Windows.Forms.CheckBox
    Friend WithEvents txtUserSMTPServerPort As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtUserSMTPServer As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
End Class
