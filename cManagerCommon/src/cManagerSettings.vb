' Holds the program's settings as Shared fields of a single class, so all code in the process
' shares one copy of each value without creating an instance. Field initializers set the starting
' values when the type is first used. ResetToDefaults later assigns those same defaults again,
' clearing paths, server names, cached lists and integration credentials. The connection string
' gConn is built from an encrypted user ID and password, decrypted through TDES, and from the
' server and database names as they stand at that moment. A failure during the reset is passed to
' ErrorHandler together with the current identity and mail settings.
Option Explicit On
Option Strict On
Option Infer On

Imports NorteVo
Imports DevExpress.XtraSpellChecker
Imports SOLMELIN

''' <summary>
''' Has no instance members. Every value is Shared, so it exists once per process, and a change made
''' by any caller is seen by all others.
''' </summary>
Public Class cManagerSettings
    'Fixed
    Public Shared gProgramLocation As String
    ''' <summary>
    ''' The folder paths have no initializer, so they are Nothing until assigned. ResetToDefaults
    ''' sets them back to Nothing.
    ''' </summary>
    Public Shared gCMSPathOpen As String
    Public Shared gCMSPathClosed As String
    Public Shared gCMSPathBase As String
    Public Shared gCMSPathSystem As String
    Public Shared gCMSPathReports As String
    Public Shared gTemplatesPath As String
    Public Shared gCMSMailPath As String
    Public Shared gSecureMailPath As String
    ''' <summary>
    ''' The gConn initializer reads this field while it is still Nothing, so assigning it later does
    ''' not change gConn on its own.
    ''' </summary>
    Public Shared gSQLServerName As String
    Public Shared gSQLDatabaseName As String
    ''' <summary>
    ''' The numbered sets 2 to 6 each hold a description, a server and a database name.
    ''' ResetToDefaults clears all fifteen fields.
    ''' </summary>
    Public Shared gSQLDatabaseDescription2 As String
    Public Shared gSQLServerName2 As String
    Public Shared gSQLDatabaseName2 As String
    Public Shared gSQLDatabaseDescription3 As String
    Public Shared gSQLServerName3 As String
    Public Shared gSQLDatabaseName3 As String
    Public Shared gSQLDatabaseDescription4 As String
    Public Shared gSQLServerName4 As String
    Public Shared gSQLDatabaseName4 As String
    Public Shared gSQLDatabaseDescription5 As String
    Public Shared gSQLServerName5 As String
    Public Shared gSQLDatabaseName5 As String
    Public Shared gSQLDatabaseDescription6 As String
    Public Shared gSQLServerName6 As String
    Public Shared gSQLDatabaseName6 As String
    ''' <summary>
    ''' gInstallDateTime and gActivationCode are not touched by ResetToDefaults, unlike
    ''' gSerialNumber, so they keep their values across a reset.
    ''' </summary>
    Public Shared gInstallDateTime As String
    Public Shared gSerialNumber As String
    Public Shared gActivationCode As String
    Public Shared gCompanyName As String
    Public Shared gUserName As String
    'Read from [system] TABLE
    Public Shared gAppName As String
    Public Shared gAppVersionMajor As String
    Public Shared gAppVersionMinor As String
    Public Shared gAppVersionNumber As Integer
    Public Shared gAutoLoadLetterCode As String
    ''' <summary>
    ''' gDefaultBranchID keeps its value across a reset, while gBranchListCount goes back to 0.
    ''' </summary>
    Public Shared gDefaultBranchID As Integer
    Public Shared gBranchListCount As Integer
    ''' <summary>
    ''' Nothing until loaded and again after ResetToDefaults, so a reader has to allow for Nothing.
    ''' </summary>
    Public Shared gSignedInTimeAlerts As List(Of SignedInTimeAlert)
    ''' <summary>
    ''' The array is Nothing before it is filled and after a reset.
    ''' </summary>
    Public Shared gCultures() As Globalization.CultureInfo
    ''' <summary>
    ''' The port and SSL flag for this server are held separately, in gSystemSMTPServerPort and
    ''' gSystemSMTPServerUseSSL.
    ''' </summary>
    Public Shared gSystemSMTPServer As String 'System SMTP for password resets
    Public Shared gSystemEmailUserName As String 'System SMTP for password resets
    Public Shared gSystemEmailPassword As String 'System SMTP for password resets
    ''' <summary>
    ''' The port and SSL flag for this server are held separately, in gUserSMTPServerPort and
    ''' gUserSMTPServerUseSSL.
    ''' </summary>
    Public Shared gUserSMTPServer As String 'User's SMTP for sending automatic emails
    Public Shared gBCCEmailAddress As String 'BCC Address on which to receive copy of all affected emails sent
    Public Shared gSMSProvider As String
    Public Shared gSMSUserName As String
    Public Shared gSMSPasswordToken As String
    Public Shared gSMSOriginator As String
    ''' <summary>
    ''' These lists have no initializer, so each stays Nothing until something assigns it.
    ''' ResetToDefaults returns each one to Nothing rather than to an empty list.
    ''' </summary>
    Public Shared gAllLetterSettings As List(Of Letter)
    Public Shared gCustomDatesSettings As List(Of CustomDates)
    Public Shared gCalendarResources As List(Of Resource)
    Public Shared gParameters As List(Of Parm)
    Public Shared gDynamicLookupLists As List(Of Parm)
    Public Shared gDateRanges As List(Of DateRange)
    Public Shared gBankHolidays As List(Of Date)
    Public Shared gLAAFeeCategories As List(Of LAAFeeCategory)
    Public Shared gLAAClaimCodeLimits As List(Of LaaClaimCodeLimit)
    Public Shared gLAAFeeSets As List(Of LAAFeeSet)
    ''' <summary>
    ''' Nothing by default and after a reset.
    ''' </summary>
    Public Shared gVATRates As VATRates
    Public Shared gAllUsers As List(Of User)
    Public Shared gAllTeams As List(Of Team)
    ''' <summary>
    ''' A DevExpress spell-checker dictionary. It is dropped to Nothing on reset, so it has to be
    ''' loaded again before use.
    ''' </summary>
    Public Shared gDictionary As SpellCheckerOpenOfficeDictionary
    ''' <summary>
    ''' A Date field that has never been set already holds Date.MinValue. ResetToDefaults assigns
    ''' that same value explicitly, so any real refresh time compares as later.
    ''' </summary>
    Public Shared gLastParameterRefresh As Date
    ''' <summary>
    ''' These cached lists are cleared to Nothing on reset, so the next reader finds no cache.
    ''' </summary>
    Public Shared gRVGFeeCachedList As List(Of RVGFee)
    Public Shared gInjuryTariffCachedList As List(Of InjuryTariff)
    Public Shared gMIBOrgID As String
    Public Shared gYourCompanyOrgID As String
    Public Shared gRapidUserID As String
    Public Shared gRapidBranchPath As String
    Public Shared gRapidPassword As String
    Public Shared gRapidDefaultAsUser As String
    Public Shared gRapidURL_a2a As String
    Public Shared gRapidURL_elpl As String
    ''' <summary>
    ''' Assigning Nothing to a Decimal stores 0D. After a reset every process-version field
    ''' therefore reads as 0, not as a missing value.
    ''' </summary>
    Public Shared gRapidProcessVersion As Decimal
    Public Shared gRapidProcessVersion_ELPL As Decimal
    Public Shared gRapidRelease_0_ProcessVersion As Decimal
    Public Shared gRapidRelease_0_ProcessVersion_ELPL As Decimal
    Public Shared gRapidRelease_1_ProcessVersion As Decimal
    Public Shared gRapidRelease_1_ProcessVersion_ELPL As Decimal
    Public Shared gRapidRelease_2_ProcessVersion As Decimal
    Public Shared gRapidRelease_2_ProcessVersion_ELPL As Decimal
    Public Shared gRapidRelease_3_ProcessVersion As Decimal
    Public Shared gRapidRelease_3_ProcessVersion_ELPL As Decimal
    Public Shared gRapidRelease_5_ProcessVersion As Decimal
    Public Shared gRapidRelease_5_ProcessVersion_ELPL As Decimal
    Public Shared gRapidRelease_6_ProcessVersion As Decimal
    Public Shared gRapidRelease_6_ProcessVersion_ELPL As Decimal
    Public Shared gRapidRelease_7_ProcessVersion As Decimal
    Public Shared gRapidRelease_7_ProcessVersion_ELPL As Decimal
    ''' <summary>
    ''' Each RTA field has an _ELPL counterpart. ResetToDefaults clears both halves of every pair.
    ''' </summary>
    Public Shared gRapid_InsurerListVersion_RTA As String
    Public Shared gRapid_InsurerListVersion_ELPL As String
    ''' <summary>
    ''' The XSD fields come as a group of six with matching _ELPL fields below. All twelve are set
    ''' to Nothing on reset.
    ''' </summary>
    Public Shared gRapidAddClaimXSD As String
    Public Shared gRapidStage2SettlementPackRequestXSD As String
    Public Shared gRapidInterimSettlementPackRequestXSD As String
    Public Shared gRapidStage2SPFCounterOfferByCRXSD As String
    Public Shared gRapidAdditionalDamagesXSD As String
    Public Shared gRapidCourtPackXSD As String
    Public Shared gRapidAddClaimXSD_ELPL As String
    Public Shared gRapidStage2SettlementPackRequestXSD_ELPL As String
    Public Shared gRapidInterimSettlementPackRequestXSD_ELPL As String
    Public Shared gRapidStage2SPFCounterOfferByCRXSD_ELPL As String
    Public Shared gRapidAdditionalDamagesXSD_ELPL As String
    Public Shared gRapidCourtPackXSD_ELPL As String
    Public Shared gLAA_CrimeScheduleNumber As String
    Public Shared gLAA_OfficeNumber As String
    Public Shared gLAA_AreaCode As String
    Public Shared gLAA_FranchisedCode As String
    ''' <summary>
    ''' The only Boolean in the LAA group. It resets to False while the other four fields reset to
    ''' Nothing.
    ''' </summary>
    Public Shared gLAA_DesignatedArea As Boolean
    Public Shared gCourtListVersion As String
    Public Shared gPoliceListVersion As String
    Public Shared gCPSListVersion As String
    Public Shared gOIC_BaseURL As String
    Public Shared gOIC_FileBaseURL As String
    ''' <summary>
    ''' The tokens and client IDs for OIC and the Claims Portal are cleared to Nothing on reset.
    ''' </summary>
    Public Shared gOIC_AuthToken As String
    Public Shared gOIC_Client_ID As String
    Public Shared gOIC_PortalURL As String
    Public Shared gClaimsPortal_BaseURL As String
    Public Shared gClaimsPortal_AuthToken As String
    Public Shared gClaimsPortal_Client_ID As String
    Public Shared gClaimsPortal_APIVersion_RTA As String
    Public Shared gClaimsPortal_APIVersion_ELPL As String
    ''' <summary>
    ''' Defaults of the optional API type and version arguments (GetRapidTimeOut): the road accident API, version 1.
    ''' </summary>
    Public Const gClaimsPortal_ClaimAPIType As String = "rta"
    ''' <summary>
    ''' Const values are fixed at compile time and copied into the code that uses them, so
    ''' ResetToDefaults neither can nor does change this pair.
    ''' </summary>
    Public Const gClaimsPortal_ClaimAPIVersion As String = "1"
    ''' <summary>
    ''' The ISO default codes have no initializer and are Nothing until assigned.
    ''' </summary>
    Public Shared gDefault_ISOCountryCode As String
    Public Shared gDefault_Country As String
    Public Shared gDefault_ISOCurrencyCode As String
    Public Shared gDefault_ISOLanguageCode As String
    Public Shared gbeA_BaseURL As String
    Public Shared gbeA_bexIdent As String
    Public Shared gXeroTenantID As String
    Public Shared gDVSACLIENT_SECRET As String
    Public Shared gDVSAAccessToken As String
    ''' <summary>
    ''' Reset to Date.MinValue, which is earlier than any real time, together with the token and
    ''' secret.
    ''' </summary>
    Public Shared gDVSAAccessTokenExpiry As Date

    'LOCAL SETTINGS
    Public Shared gMinutesPerUnit As Short = 6
    ''' <summary>
    ''' gDebug, gTestSystem and gTrnMode are left alone by ResetToDefaults. gDebug is also passed to
    ''' the error handler in its Catch block.
    ''' </summary>
    Public Shared gDebug As Boolean = False
    Public Shared gTestSystem As Boolean = False
    ''' <summary>
    ''' Holds encrypted text, not the plain user ID. It only becomes usable through
    ''' TDES.DecryptString when gConn is built, and ResetToDefaults restores this exact value.
    ''' </summary>
    Public Shared gSQLUserID As String = "MuX4VnDpLkeUXDhFMZ/WaA=="
    Public Shared gSQLPassword As String = "TB/QvonRM0dkE+3M08RqmD=="
    ''' <summary>
    ''' Shared initializers run in declaration order. The user ID and password are therefore already
    ''' set here, but the server and database names are still Nothing and concatenate as "", giving
    ''' "Server=;database=". gConn is a plain string, so later changes to its parts do not reach it.
    ''' If DecryptString throws here, type initialization fails and the whole class becomes
    ''' unusable.
    ''' </summary>
    Public Shared gConn As String = "Trusted_Connection=no;uid=" & TDES.DecryptString(gSQLUserID) & ";pwd=" & TDES.DecryptString(gSQLPassword) & ";Server=" & gSQLServerName & ";database=" & gSQLDatabaseName & ";Application Name=cManager;Pooling=True"
    ''' <summary>
    ''' "None" is a text value, not Nothing, and ResetToDefaults restores that same text.
    ''' </summary>
    Public Shared gStartupBatchScript As String = "None"
    Public Shared gTrnMode As Boolean = False
    ''' <summary>
    ''' A string holding "1", not an Integer.
    ''' </summary>
    Public Shared gSystemType As String = "1"
    Public Shared gUseClaimsPortalAPIs As Boolean = False
    Public Shared gCreateLinkedFinancialTransaction As Boolean = False
    ''' <summary>
    ''' The review period is in days (120) while the postponement is in months (6). Both come back
    ''' on reset.
    ''' </summary>
    Public Shared gCaseDeletionReviewDays As Integer = 120
    Public Shared gCaseDeletionApprovalRequired As Boolean = False
    Public Shared gCaseDeletionPostponeMonths As Integer = 6
    ''' <summary>
    ''' The case-type fields default to "" rather than Nothing, so string methods can be called on
    ''' them without a null check. Their contents are not parsed here.
    ''' </summary>
    Public Shared gCaseTypesCaseSourceMandatory As String = ""
    Public Shared gCaseTypesAddressMandatory As String = ""
    Public Shared gCaseTypesBillingCategoryMandatory As String = ""
    Public Shared gCaseTypesBillingWorkTypeMandatory As String = ""
    Public Shared gCaseTypesAddBillingRecords As String = ""
    Public Shared gCaseTypesTitleMandatory As String = ""
    Public Shared gCaseTypesClaimOutcomeAutoAddLegalCosts As String = ""
    Public Shared gCaseTypesClaimOutcomeAutoAddInterest As String = ""
    Public Shared gCaseTypesShowUFN As String = ""
    Public Shared gCaseTypesUseFeeStructurePreparationRate As String = ""
    Public Shared gCaseTypesUseFeeStructureCorrespondenceRate As String = ""
    Public Shared gCaseTypesForceCaseUpdateOnExit As String = ""
    Public Shared gCaseTypesRestrictHistoryEdit As String = ""
    Public Shared gNoOfCopies As Integer = 0
    Public Shared gViewInWord As Boolean = True
    Public Shared gUseAddressingService As Boolean = False
    Public Shared gUseVehicleLookupService As Boolean = False
    Public Shared gAutoLetterEvent As Boolean = True
    ''' <summary>
    ''' gUseExtendedSkins and gSpellCheckForPC are not reassigned by ResetToDefaults, so they keep
    ''' their current values.
    ''' </summary>
    Public Shared gUseExtendedSkins As Boolean = False
    Public Shared gSpellCheckForPC As Boolean = True
    Public Shared gSkipLetterConfirmation As Boolean = True
    Public Shared gUseCustomCaseRef As Boolean = False
    Public Shared gUseMailForSettlementPackDefaultFolder As Boolean = True
    Public Shared gMoveDocsToCaseFolder As Boolean = True
    Public Shared gApplicationTheme As String = "Stardust"
    Public Shared gCreateIMAEvent As Boolean = True
    Public Shared gTrackBillingTime As Boolean = True
    Public Shared gAddAutomaticBillingRecord As Boolean = False
    Public Shared gJurisdiction As String = "GB"
    Public Shared gNewcaseNarrative As String = ""
    Public Shared gAddCorrespondanceToCaseNotes As Boolean = False
    Public Shared gReduceRTFFileSize As Boolean = True
    ''' <summary>
    ''' Unlike most local string settings, this one defaults to Nothing instead of "".
    ''' </summary>
    Public Shared gVehicleLookupType As String = Nothing
    Public Shared gDeleteCompletedTaskOvernight As Boolean = False
    Public Shared gAddTaskForCorresspondence As Boolean = True
    Public Shared gAddAlertForCorrespondence As Boolean = True
    Public Shared gIncomingDocsSubFolder As String = ""
    Public Shared gCreateLettersWithNameOfRecipient As Boolean = False
    Public Shared gVATRegistered As Boolean = False
    Public Shared gCreateFileNotesAsHistoryEvent As Boolean = False
    Public Shared gVATScheme As String = "Cash"

    Public Shared gForceEntryOfBillingOnExit As Boolean = False
    Public Shared gAddAttachmentsToCaseNotes As Boolean = False
    Public Shared gSendApprovedLettersForProcessing As Boolean = False
    Public Shared gSameInvNoRangeForAllBranches As Boolean = False
    ''' <summary>
    ''' Defaults to 0 and goes back to 0 on reset.
    ''' </summary>
    Public Shared gForcePasswordChangeAfterXDays As Integer = 0
    Public Shared gContinueWithoutFolders As Boolean = False
    Public Shared gIgnoreClaimsNotOncManager As Boolean = False
    Public Shared gUseColoursForTasks As Boolean = True
    Public Shared gAssignLetterReminderTasksToFEImmediately As Boolean = True
    Public Shared gUseSecondaryID As Boolean = False
    Public Shared gEnableTimeLogging As Boolean = False
    Public Shared gCompleteTaskWhenClickedToOpen As Boolean = False
    Public Shared gSaveSentEmailsAsEMLFormat As Boolean = True
    Public Shared gMultipleCompaniesUsingSamePortalID As Boolean = False
    Public Shared gCaseDetailsBillingSubMenu As Boolean = False

    Public Shared gResetCaseTimerAfterAdd As Boolean = True

    Public Shared gSaveGeneratedLettersasDOCX As Boolean = True
    Public Shared gContingencyCodeEnabled As String = ""

    Public Shared gEnableBeAIntegration As Boolean = False
    Public Shared gIPAddress As String = ""
    Public Shared gDeviceName As String = ""
    Public Shared gEnableCaseImport1 As Boolean = False
    ''' <summary>
    ''' Defaults to 60 and is restored to 60 on reset.
    ''' </summary>
    Public Shared gbeAMessageSendFrequency As Integer = 60
    ''' <summary>
    ''' Written in the Windows time zone ID form, and restored to this same text on reset.
    ''' </summary>
    Public Shared gSystemTimeZoneID As String = "GMT Standard Time"
    Public Shared gAllowCompleteCaseTasksFromDashboard As Boolean = True
    Public Shared gSendbeAReceipts As Boolean = True
    Public Shared gConvertAttachedFilesToPDF As Boolean = False
    Public Shared gDeleteCompletedTasks As Boolean = True
    Public Shared gEnableAzureADLogin As Boolean = False
    Public Shared gEnforceAzureADLoginOnly As Boolean = False
    Public Shared gProperCaseNameAddressOnInput As Boolean = True

    Public Shared gEnableXeroIntegration As Boolean = False
    Public Shared gEnableClientPayments As Boolean = False
    ''' <summary>
    ''' Both SMTP ports default to 465 with SSL on, in the initializers and in ResetToDefaults
    ''' alike.
    ''' </summary>
    Public Shared gSystemSMTPServerPort As Integer = 465
    Public Shared gSystemSMTPServerUseSSL As Boolean = True
    Public Shared gUserSMTPServerPort As Integer = 465
    Public Shared gUserSMTPServerUseSSL As Boolean = True
    Public Shared gSendEmailUsingOutlook As Boolean = True
    Public Shared gSMTPLoggingEnabled As Boolean = False

    ''' <summary>
    ''' ArrayList is untyped, so items come out as Object. These lists start non-null.
    ''' ResetToDefaults replaces each with a new empty instance, and any reference taken earlier
    ''' still points to the old contents.
    ''' </summary>
    Public Shared gFeeEarnerList As New ArrayList
    Public Shared gSupervisorList As New ArrayList
    Public Shared gAutoExitRejectedClaims As Boolean = False
    Public Shared gUseNetworkDrive As Boolean = False
    ''' <summary>
    ''' gCaseDetailsAsMDI and gUser are not reassigned by ResetToDefaults. The Catch block there
    ''' reads gUser.ID.
    ''' </summary>
    Public Shared gCaseDetailsAsMDI As Boolean = False
    Public Shared gUser As New User
    Public Shared gSystemBackColor As Color = Color.White
    ''' <summary>
    ''' ResetToDefaults builds a new Font with the same face and size, so the instance held before a
    ''' reset is replaced.
    ''' </summary>
    Public Shared gSystemFont As Font = New System.Drawing.Font("Arial", 9.75!)
    Public Shared gClaimsPortalClientID As String = "YOUR_CLAIMS_PORTAL_CLIENT_ID" 'default value, change as necessary for individual cManager clients
    ''' <summary>
    ''' A Shared field rather than a Const, so it can be reassigned. ResetToDefaults sets it back to
    ''' the same date.
    ''' </summary>
    Public Shared gMay312021 As New Date(2021, 5, 31)

    ''' <summary>
    ''' Each entry is an unnamed triple of strings read as Item1 to Item3. It starts empty, and a
    ''' reset swaps in a new empty list, discarding every stored entry.
    ''' </summary>
    Public Shared gbeA_TokenAndSessions As New List(Of (String, String, String))


    ''' <summary>
    ''' Assigns every listed field the value its initializer gives, or Nothing for fields without
    ''' one, and replaces the ArrayLists, the tuple list and the font with new instances. Fields it
    ''' never touches keep their values, among them gDebug, gTestSystem, gTrnMode, gUser,
    ''' gInstallDateTime, gActivationCode, gDefaultBranchID and the app name and version. Exceptions
    ''' are caught and reported, not rethrown, so a failure leaves the fields before it reset and
    ''' those after it unchanged.
    ''' </summary>
    Public Shared Sub ResetToDefaults()
        Try
            'Fixed
            gMinutesPerUnit = 6
            gProgramLocation = Nothing
            gCMSPathOpen = Nothing
            gCMSPathClosed = Nothing
            gCMSPathBase = Nothing
            gCMSPathSystem = Nothing
            gCMSPathReports = Nothing
            gTemplatesPath = Nothing
            gCMSMailPath = Nothing
            gSecureMailPath = Nothing
            gSQLServerName = Nothing
            gSQLDatabaseName = Nothing
            ' The encrypted values are restored before gConn is rebuilt, so the decryption uses
            ' the default credentials and not whatever was assigned since.
            gSQLUserID = "MuX4VnDpLkeUXDhFMZ/WaA=="
            gSQLPassword = "TB/QvonRM0dkE+3M08RqmD=="
            ' The server and database names were set to Nothing just above, so the rebuilt string
            ' again reads "Server=;database=". A connection needs gConn built again after real
            ' names are assigned.
            gConn = "Trusted_Connection=no;uid=" & TDES.DecryptString(gSQLUserID) & ";pwd=" & TDES.DecryptString(gSQLPassword) & ";Server=" & gSQLServerName & ";database=" & gSQLDatabaseName & ";Application Name=cManager;Pooling=True"
            gSQLDatabaseDescription2 = Nothing
            gSQLServerName2 = Nothing
            gSQLDatabaseName2 = Nothing
            gSQLDatabaseDescription3 = Nothing
            gSQLServerName3 = Nothing
            gSQLDatabaseName3 = Nothing
            gSQLDatabaseDescription4 = Nothing
            gSQLServerName4 = Nothing
            gSQLDatabaseName4 = Nothing
            gSQLDatabaseDescription5 = Nothing
            gSQLServerName5 = Nothing
            gSQLDatabaseName5 = Nothing
            gSQLDatabaseDescription6 = Nothing
            gSQLServerName6 = Nothing
            gSQLDatabaseName6 = Nothing
            gStartupBatchScript = "None"
            gSerialNumber = Nothing
            gCompanyName = Nothing
            gUserName = Nothing

            'Read from [system] TABLE
            gSystemType = "1"
            gUseClaimsPortalAPIs = False
            gCreateLinkedFinancialTransaction = False
            gCaseDeletionReviewDays = 120
            gCaseDeletionApprovalRequired = False
            gCaseDeletionPostponeMonths = 6
            gAutoLoadLetterCode = Nothing
            gCaseTypesCaseSourceMandatory = ""
            gCaseTypesAddressMandatory = ""
            gCaseTypesBillingCategoryMandatory = ""
            gCaseTypesBillingWorkTypeMandatory = ""
            gCaseTypesAddBillingRecords = ""
            gCaseTypesTitleMandatory = ""
            gCaseTypesClaimOutcomeAutoAddLegalCosts = ""
            gCaseTypesClaimOutcomeAutoAddInterest = ""
            gCaseTypesShowUFN = ""
            gCaseTypesUseFeeStructurePreparationRate = ""
            gCaseTypesUseFeeStructureCorrespondenceRate = ""
            gCaseTypesForceCaseUpdateOnExit = ""
            gCaseTypesRestrictHistoryEdit = ""
            gNoOfCopies = 0
            gViewInWord = True
            gUseAddressingService = False
            gUseVehicleLookupService = False
            gAutoLetterEvent = True
            gSkipLetterConfirmation = True
            gUseCustomCaseRef = False
            gUseMailForSettlementPackDefaultFolder = True
            gMoveDocsToCaseFolder = True
            gApplicationTheme = "Stardust"
            gCreateIMAEvent = True
            gTrackBillingTime = True
            gAddAutomaticBillingRecord = False
            gJurisdiction = "GB"
            gNewcaseNarrative = ""
            gAddCorrespondanceToCaseNotes = False
            gReduceRTFFileSize = True
            gVehicleLookupType = Nothing
            gDeleteCompletedTaskOvernight = False
            gAddTaskForCorresspondence = True
            gAddAlertForCorrespondence = True
            gIncomingDocsSubFolder = ""
            gCreateLettersWithNameOfRecipient = False
            gVATRegistered = False
            gCreateFileNotesAsHistoryEvent = False
            gVATScheme = "Cash"
            ' gBranchListCount has no initializer, so its starting value is 0, the same value it
            ' is given here.
            gBranchListCount = 0
            gForceEntryOfBillingOnExit = False
            gAddAttachmentsToCaseNotes = False
            gSendApprovedLettersForProcessing = False
            gSameInvNoRangeForAllBranches = False
            gForcePasswordChangeAfterXDays = 0
            gContinueWithoutFolders = False
            gIgnoreClaimsNotOncManager = False
            gUseColoursForTasks = True
            gAssignLetterReminderTasksToFEImmediately = True
            gUseSecondaryID = False
            gEnableTimeLogging = False
            gCompleteTaskWhenClickedToOpen = False
            gSaveSentEmailsAsEMLFormat = True
            gMultipleCompaniesUsingSamePortalID = False
            gCaseDetailsBillingSubMenu = False
            gResetCaseTimerAfterAdd = True
            gSaveGeneratedLettersasDOCX = True
            gContingencyCodeEnabled = ""

            gEnableBeAIntegration = False
            gIPAddress = ""
            gDeviceName = ""
            gEnableCaseImport1 = False
            gbeAMessageSendFrequency = 60
            gSystemTimeZoneID = "GMT Standard Time"
            gAllowCompleteCaseTasksFromDashboard = True
            gSendbeAReceipts = True
            gConvertAttachedFilesToPDF = False
            ' These two fields return to Nothing, the same state they have before first being
            ' loaded.
            gSignedInTimeAlerts = Nothing
            gCultures = Nothing
            gDeleteCompletedTasks = True
            gEnableAzureADLogin = False
            gEnforceAzureADLoginOnly = False
            gProperCaseNameAddressOnInput = True

            gEnableXeroIntegration = False
            gEnableClientPayments = False
            gSystemSMTPServer = Nothing
            gSystemSMTPServerPort = 465
            gSystemSMTPServerUseSSL = True
            gSystemEmailUserName = Nothing
            gSystemEmailPassword = Nothing
            gUserSMTPServer = Nothing
            gUserSMTPServerPort = 465
            gUserSMTPServerUseSSL = True
            gSMTPLoggingEnabled = False
            gBCCEmailAddress = Nothing
            gSendEmailUsingOutlook = True
            gSMSProvider = Nothing
            gSMSUserName = Nothing
            gSMSPasswordToken = Nothing
            gSMSOriginator = Nothing

            ' The loaded lists go back to Nothing, not to empty lists. Code that runs after a
            ' reset and before reloading sees Nothing.
            gAllLetterSettings = Nothing
            gCustomDatesSettings = Nothing
            gCalendarResources = Nothing
            gParameters = Nothing
            gDynamicLookupLists = Nothing

            ' New instances rather than Clear(), so any list already handed out keeps its items
            ' while this field starts empty.
            gFeeEarnerList = New ArrayList
            gSupervisorList = New ArrayList

            gAutoExitRejectedClaims = False
            gUseNetworkDrive = False
            gDateRanges = Nothing
            gBankHolidays = Nothing
            gLAAFeeCategories = Nothing
            gLAAClaimCodeLimits = Nothing
            gLAAFeeSets = Nothing
            gVATRates = Nothing
            gAllUsers = Nothing
            gAllTeams = Nothing
            gDictionary = Nothing
            ' The same value an unset Date field holds, so this puts the refresh time back to its
            ' never-refreshed state.
            gLastParameterRefresh = Date.MinValue
            gRVGFeeCachedList = Nothing
            gInjuryTariffCachedList = Nothing
            gSystemBackColor = Color.White
            ' A new Font object with the same face and size, replacing the one held before.
            gSystemFont = New System.Drawing.Font("Arial", 9.75!)
            gMIBOrgID = Nothing
            gYourCompanyOrgID = Nothing
            gRapidUserID = Nothing
            gClaimsPortalClientID = "YOUR_CLAIMS_PORTAL_CLIENT_ID" 'default value, change as necessary for individual cManager clients
            gRapidBranchPath = Nothing
            gRapidPassword = Nothing
            gRapidDefaultAsUser = Nothing
            gRapidURL_a2a = Nothing
            gRapidURL_elpl = Nothing
            ' Nothing becomes 0D for each Decimal version field in this block.
            gRapidProcessVersion = Nothing
            gRapidProcessVersion_ELPL = Nothing
            gRapidRelease_0_ProcessVersion = Nothing
            gRapidRelease_0_ProcessVersion_ELPL = Nothing
            gRapidRelease_1_ProcessVersion = Nothing
            gRapidRelease_1_ProcessVersion_ELPL = Nothing
            gRapidRelease_2_ProcessVersion = Nothing
            gRapidRelease_2_ProcessVersion_ELPL = Nothing
            gRapidRelease_3_ProcessVersion = Nothing
            gRapidRelease_3_ProcessVersion_ELPL = Nothing
            gRapidRelease_5_ProcessVersion = Nothing
            gRapidRelease_5_ProcessVersion_ELPL = Nothing
            gRapidRelease_6_ProcessVersion = Nothing
            gRapidRelease_6_ProcessVersion_ELPL = Nothing
            gRapidRelease_7_ProcessVersion = Nothing
            gRapidRelease_7_ProcessVersion_ELPL = Nothing
            gRapid_InsurerListVersion_RTA = Nothing
            gRapid_InsurerListVersion_ELPL = Nothing
            gRapidAddClaimXSD = Nothing
            gRapidStage2SettlementPackRequestXSD = Nothing
            gRapidInterimSettlementPackRequestXSD = Nothing
            gRapidStage2SPFCounterOfferByCRXSD = Nothing
            gRapidAdditionalDamagesXSD = Nothing
            gRapidCourtPackXSD = Nothing
            gRapidAddClaimXSD_ELPL = Nothing
            gRapidStage2SettlementPackRequestXSD_ELPL = Nothing
            gRapidInterimSettlementPackRequestXSD_ELPL = Nothing
            gRapidStage2SPFCounterOfferByCRXSD_ELPL = Nothing
            gRapidAdditionalDamagesXSD_ELPL = Nothing
            gRapidCourtPackXSD_ELPL = Nothing
            gLAA_CrimeScheduleNumber = Nothing
            gLAA_OfficeNumber = Nothing
            gLAA_AreaCode = Nothing
            gLAA_FranchisedCode = Nothing
            gLAA_DesignatedArea = False
            gCourtListVersion = Nothing
            gPoliceListVersion = Nothing
            gCPSListVersion = Nothing
            ' Restores the fixed date in case it was reassigned at run time.
            gMay312021 = New Date(2021, 5, 31)
            gOIC_BaseURL = Nothing
            gOIC_FileBaseURL = Nothing
            gOIC_AuthToken = Nothing
            gOIC_Client_ID = Nothing
            gOIC_PortalURL = Nothing
            gClaimsPortal_BaseURL = Nothing
            gClaimsPortal_AuthToken = Nothing
            gClaimsPortal_Client_ID = Nothing
            gClaimsPortal_APIVersion_RTA = Nothing
            gClaimsPortal_APIVersion_ELPL = Nothing
            gDefault_ISOCountryCode = Nothing
            gDefault_Country = Nothing
            gDefault_ISOCurrencyCode = Nothing
            gDefault_ISOLanguageCode = Nothing
            gbeA_BaseURL = Nothing
            gbeA_bexIdent = Nothing
            gXeroTenantID = Nothing
            ' Every stored triple is discarded by replacing the list with a new empty one.
            gbeA_TokenAndSessions = New List(Of (String, String, String))
            gDVSACLIENT_SECRET = Nothing
            gDVSAAccessToken = Nothing
            ' The expiry goes back to the earliest possible Date, alongside the cleared token and
            ' secret.
            gDVSAAccessTokenExpiry = Date.MinValue

        Catch ex As Exception
            ' Reports the exception with "server.database", the debug flag, user ID, app name and
            ' version, company and user name, and the system SMTP settings. These values are read
            ' at the point of failure, so some of them may already have been reset.
            ErrorHandler.UnhandledExceptionHandler(ex, _
                                                   gSQLServerName & "." & gSQLDatabaseName, _
                                                   gDebug, False, _
                                                   gUser.ID, gAppName, gAppVersionMajor & "." & gAppVersionMinor, _
                                                   gCompanyName & " " & gUserName, Nothing, _
                                                   gSystemSMTPServer, gSystemSMTPServerPort, gSystemSMTPServerUseSSL, _
                                                   gSystemEmailUserName, gSystemEmailPassword)
        End Try
    End Sub

End Class
