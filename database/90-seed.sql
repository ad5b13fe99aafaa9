-- Rows a fresh case database needs for the program to start. Re-runnable (INSERT IGNORE keeps
-- values changed since). No passwords or other secrets: secret parameter rows (SMTP server, user
-- names, passwords, client IDs) are stored TDES-encrypted by the settings dialog (frmRegistry).

-- The batch user: the literal the batch locks cases with (TryLock "BATCH"). No password.
INSERT IGNORE INTO Users (ID, Surname, Forename, JobTitle, AccessLevel, Revoked, OwnBranchID, UserType, LastUpdatedTime, LastUpdatedUser)
VALUES ('BATCH', 'Batch', 'cManager', 'Batch processor', 'S', 'N', 1, 'S', NOW(3), 'SYSTEM');

-- The firm's own organisation (YourCompanyOrgID).
INSERT IGNORE INTO Orgs (ID, Name, TypeOfOrganisation, Status, LastUpdatedTime, LastUpdatedUser)
VALUES ('O1', 'Our Firm', 'Company', 'Active', NOW(3), 'SYSTEM');

-- System parameters (code 9000) read by FormSubs.readDBSettings; frmRegistry saves the rest.
-- SystemTimeZoneID names the zone as this machine knows it (Mono on Linux has no "GMT Standard Time").
INSERT IGNORE INTO Parms (Code, ID, SubID, CharValue, IntValue, RealValue, TextValue, LastUpdatedTime, LastUpdatedUser) VALUES
 (9000, 'CompanyName', '', 'Our Firm', NULL, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'MinutesPerUnit', '', 'Minutes per unit used to calculate fees', 6, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'BCCEmailAddress', '', '', NULL, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'SystemSMTPServer', '', '', NULL, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'SystemSMTPServerPort', '', NULL, 25, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'SystemSMTPServerUseSSL', '', 'FALSE', NULL, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'SystemEmailUserName', '', '', NULL, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'SystemEmailPassword', '', '', NULL, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'UserSMTPServer', '', '', NULL, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'UserSMTPServerPort', '', NULL, 25, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'UserSMTPServerUseSSL', '', 'FALSE', NULL, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'SMTPLoggingEnabled', '', 'FALSE', NULL, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'SMSProvider', '', 'None', NULL, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'CMSPathOpen', '', '/tmp/cmanager/Cases/Open', NULL, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'CMSPathClosed', '', '/tmp/cmanager/Cases/Closed', NULL, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'CMSPathSystem', '', '/tmp/cmanager/System', NULL, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'SecureMailPath', '', '/tmp/cmanager/SecureMail', NULL, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'DefaultBranchID', '', NULL, 1, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'YourCompanyOrgID', '', 'O1', NULL, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'SystemTimeZoneID', '', 'Europe/London', NULL, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'CaseDeletionApprovalRequired', '', 'FALSE', NULL, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'CaseDeletionPostponeMonths', '', NULL, 6, NULL, NULL, NOW(3), 'SYSTEM'),
 (9000, 'ContinueWithoutFolders', '', 'FALSE', NULL, NULL, NULL, NOW(3), 'SYSTEM'),
 (6, 'ProcVer', '', 'Claims Portal rta Process Version - Current', NULL, 0, NULL, NOW(3), 'SYSTEM'),
 (6, 'ProcVer_ELPL', '', 'Claims Portal Process Version - Current', NULL, 0, NULL, NOW(3), 'SYSTEM');

-- Rates type read by the Bundesbank job (uspGetRates 'DEINT' takes row 0 as the latest): none until the first run.
