-- Other procedures: case documents, claim pack judgments, claim values, correspondence review, dynamic
-- entities, employee absence cover, tariffs and rates, invoice sections, LIP claim history.
DELIMITER //

-- Case documents: rows in CaseDocuments column order (read by SOLMELIN.Utilities.ProcessCaseDocumentReader).
DROP PROCEDURE IF EXISTS uspAddCaseDocumentByDocumentID//
CREATE PROCEDURE uspAddCaseDocumentByDocumentID(
  `CaseID` INT,
  `DocumentID` VARCHAR(255),
  `Type` VARCHAR(10),
  `SubType` VARCHAR(50),
  `Title` VARCHAR(255),
  `Description` VARCHAR(500),
  `Filename` VARCHAR(500),
  `Status` VARCHAR(10),
  `LastUpdatedUser` VARCHAR(50),
  `Selected` TINYINT(1),
  `LockUser` VARCHAR(50),
  `ReceiptRequired` TINYINT(1),
  `Urgent` TINYINT(1),
  `SenderID` VARCHAR(150),
  `Sender` VARCHAR(250),
  `RecipientID` VARCHAR(150),
  `Recipient` VARCHAR(250),
  `OurRef` VARCHAR(150),
  `YourRef` VARCHAR(150),
  `FeeEarnerID` VARCHAR(50),
  `Timestamp` DATETIME(3))
BEGIN
  DECLARE vID INT;
  SELECT d.ID INTO vID FROM CaseDocuments d WHERE d.DocumentID = DocumentID AND (d.CaseID <=> CaseID) ORDER BY d.ID LIMIT 1;
  IF vID IS NULL THEN
    INSERT INTO CaseDocuments (`CaseID`, `DocumentID`, `Type`, `SubType`, `Title`, `Description`, `Filename`, `Status`, `LastUpdatedUser`, `Selected`, `LockUser`, `ReceiptRequired`, `Urgent`, `SenderID`, `Sender`, `RecipientID`, `Recipient`, `OurRef`, `YourRef`, `FeeEarnerID`, `Timestamp`)
  VALUES (`CaseID`, `DocumentID`, `Type`, `SubType`, `Title`, `Description`, `Filename`, `Status`, `LastUpdatedUser`, `Selected`, `LockUser`, `ReceiptRequired`, `Urgent`, `SenderID`, `Sender`, `RecipientID`, `Recipient`, `OurRef`, `YourRef`, `FeeEarnerID`, `Timestamp`);
    SET vID = LAST_INSERT_ID();
  ELSE
    UPDATE CaseDocuments d SET d.`Type` = `Type`,
    d.`SubType` = `SubType`,
    d.`Title` = `Title`,
    d.`Description` = `Description`,
    d.`Filename` = `Filename`,
    d.`Status` = `Status`,
    d.`LastUpdatedUser` = `LastUpdatedUser`,
    d.`Selected` = `Selected`,
    d.`LockUser` = `LockUser`,
    d.`ReceiptRequired` = `ReceiptRequired`,
    d.`Urgent` = `Urgent`,
    d.`SenderID` = `SenderID`,
    d.`Sender` = `Sender`,
    d.`RecipientID` = `RecipientID`,
    d.`Recipient` = `Recipient`,
    d.`OurRef` = `OurRef`,
    d.`YourRef` = `YourRef`,
    d.`FeeEarnerID` = `FeeEarnerID`,
    d.`Timestamp` = `Timestamp` WHERE d.ID = vID;
  END IF;
  UPDATE CaseDocuments d SET d.LastUpdatedTime = NOW(3), d.Timestamp = IFNULL(d.Timestamp, NOW(3)) WHERE d.ID = vID;
END//

DROP PROCEDURE IF EXISTS uspAddCaseDocumentByFilename//
CREATE PROCEDURE uspAddCaseDocumentByFilename(
  `CaseID` INT,
  `DocumentID` VARCHAR(255),
  `Type` VARCHAR(10),
  `SubType` VARCHAR(50),
  `Title` VARCHAR(255),
  `Description` VARCHAR(500),
  `Filename` VARCHAR(500),
  `Status` VARCHAR(10),
  `LastUpdatedUser` VARCHAR(50),
  `Selected` TINYINT(1),
  `LockUser` VARCHAR(50),
  `ReceiptRequired` TINYINT(1),
  `Urgent` TINYINT(1),
  `SenderID` VARCHAR(150),
  `Sender` VARCHAR(250),
  `RecipientID` VARCHAR(150),
  `Recipient` VARCHAR(250),
  `OurRef` VARCHAR(150),
  `YourRef` VARCHAR(150),
  `FeeEarnerID` VARCHAR(50),
  `Timestamp` DATETIME(3))
BEGIN
  DECLARE vID INT;
  SELECT d.ID INTO vID FROM CaseDocuments d WHERE d.Filename = Filename AND (d.CaseID <=> CaseID) ORDER BY d.ID LIMIT 1;
  IF vID IS NULL THEN
    INSERT INTO CaseDocuments (`CaseID`, `DocumentID`, `Type`, `SubType`, `Title`, `Description`, `Filename`, `Status`, `LastUpdatedUser`, `Selected`, `LockUser`, `ReceiptRequired`, `Urgent`, `SenderID`, `Sender`, `RecipientID`, `Recipient`, `OurRef`, `YourRef`, `FeeEarnerID`, `Timestamp`)
  VALUES (`CaseID`, `DocumentID`, `Type`, `SubType`, `Title`, `Description`, `Filename`, `Status`, `LastUpdatedUser`, `Selected`, `LockUser`, `ReceiptRequired`, `Urgent`, `SenderID`, `Sender`, `RecipientID`, `Recipient`, `OurRef`, `YourRef`, `FeeEarnerID`, `Timestamp`);
    SET vID = LAST_INSERT_ID();
  ELSE
    UPDATE CaseDocuments d SET d.`DocumentID` = `DocumentID`,
    d.`Type` = `Type`,
    d.`SubType` = `SubType`,
    d.`Title` = `Title`,
    d.`Description` = `Description`,
    d.`Status` = `Status`,
    d.`LastUpdatedUser` = `LastUpdatedUser`,
    d.`Selected` = `Selected`,
    d.`LockUser` = `LockUser`,
    d.`ReceiptRequired` = `ReceiptRequired`,
    d.`Urgent` = `Urgent`,
    d.`SenderID` = `SenderID`,
    d.`Sender` = `Sender`,
    d.`RecipientID` = `RecipientID`,
    d.`Recipient` = `Recipient`,
    d.`OurRef` = `OurRef`,
    d.`YourRef` = `YourRef`,
    d.`FeeEarnerID` = `FeeEarnerID`,
    d.`Timestamp` = `Timestamp` WHERE d.ID = vID;
  END IF;
  UPDATE CaseDocuments d SET d.LastUpdatedTime = NOW(3), d.Timestamp = IFNULL(d.Timestamp, NOW(3)) WHERE d.ID = vID;
END//

DROP PROCEDURE IF EXISTS uspGetDocumentDetails//
CREATE PROCEDURE uspGetDocumentDetails(
  `CaseID` INT,
  `DocumentID` VARCHAR(255))
BEGIN
  SELECT d.* FROM CaseDocuments d WHERE d.DocumentID = DocumentID AND (CaseID IS NULL OR d.CaseID = CaseID) ORDER BY d.ID;
END//

DROP PROCEDURE IF EXISTS uspGetCaseDocuments//
CREATE PROCEDURE uspGetCaseDocuments(
  `CaseID` INT,
  `Status` VARCHAR(10),
  `Type` VARCHAR(10),
  `FeeEarnerID` VARCHAR(50),
  `RecipientID` VARCHAR(150))
BEGIN
  SELECT d.* FROM CaseDocuments d
  WHERE (CaseID IS NULL OR d.CaseID = CaseID) AND (Status IS NULL OR d.Status = Status) AND (Type IS NULL OR d.Type = Type)
    AND (FeeEarnerID IS NULL OR d.FeeEarnerID = FeeEarnerID) AND (RecipientID IS NULL OR d.RecipientID = RecipientID)
  ORDER BY d.Timestamp, d.ID;
END//

DROP PROCEDURE IF EXISTS uspRetrieveCaseDocuments//
CREATE PROCEDURE uspRetrieveCaseDocuments(
  `CaseID` INT,
  `Type` VARCHAR(10),
  `SubType` VARCHAR(50))
BEGIN
  SELECT d.* FROM CaseDocuments d
  WHERE d.CaseID = CaseID AND (Type IS NULL OR d.Type = Type) AND (SubType IS NULL OR d.SubType = SubType)
  ORDER BY d.Timestamp, d.ID;
END//

DROP PROCEDURE IF EXISTS uspDeleteCaseDocument//
CREATE PROCEDURE uspDeleteCaseDocument(`ID` INT)
BEGIN
  DELETE d FROM CaseDocuments d WHERE d.ID = ID;
END//

-- Claim pack judgments ----------------------------------------------------------------------

-- By ID, or else by claim pack and judgment index.
DROP PROCEDURE IF EXISTS uspReadClaimPackJudgment//
CREATE PROCEDURE uspReadClaimPackJudgment(
  `ID` INT,
  `ClaimPackID` INT,
  `JudgmentIndex` INT)
BEGIN
  SELECT j.* FROM ClaimPackJudgments j
  WHERE (IFNULL(ID, 0) > 0 AND j.ID = ID) OR (IFNULL(ID, 0) = 0 AND j.ClaimPackID = ClaimPackID AND j.JudgmentIndex = JudgmentIndex);
END//

DROP PROCEDURE IF EXISTS uspUpdateClaimPackJudgment//
CREATE PROCEDURE uspUpdateClaimPackJudgment(
  `ID` INT,
  `ClaimPackID` INT,
  `JudgmentIndex` INT,
  `Comments` VARCHAR(500),
  `TypeOfJudgment` VARCHAR(100),
  `JudgmentGivenDate` DATETIME(3),
  `JudgmentSealedDate` DATETIME(3),
  `JudgmentSentToClientDate` DATETIME(3),
  `JudgeID` VARCHAR(10),
  `PaymentStatus` CHAR(1),
  `PaymentDueDate` DATETIME(3),
  `PaymentDate` DATETIME(3),
  `PaymentClientInformedDate` DATETIME(3),
  `PaymentComments` VARCHAR(500),
  `AppealDeadlineDate` DATETIME(3),
  `PayeeID` VARCHAR(10),
  `PayeeRef` VARCHAR(50),
  `PayeeContactID` VARCHAR(10),
  `UserID` VARCHAR(50),
  `CourtID` INT,
  `DocumentReceived` DATETIME(3),
  `PaymentMadeBy` VARCHAR(10),
  `TypeOfPayment` VARCHAR(100),
  `PaymentReference` VARCHAR(100),
  `ClientInvoicedDetails` VARCHAR(100),
  OUT `OutID` INT)
BEGIN
  IF IFNULL(ID, 0) = 0 THEN
    INSERT INTO ClaimPackJudgments (AddedTime) VALUES (NOW(3));
    SET OutID = LAST_INSERT_ID();
  ELSE
    SET OutID = ID;
  END IF;
  UPDATE ClaimPackJudgments j SET j.`ClaimPackID` = `ClaimPackID`,
    j.`JudgmentIndex` = `JudgmentIndex`,
    j.`Comments` = `Comments`,
    j.`TypeOfJudgment` = `TypeOfJudgment`,
    j.`JudgmentGivenDate` = `JudgmentGivenDate`,
    j.`JudgmentSealedDate` = `JudgmentSealedDate`,
    j.`JudgmentSentToClientDate` = `JudgmentSentToClientDate`,
    j.`JudgeID` = `JudgeID`,
    j.`PaymentStatus` = `PaymentStatus`,
    j.`PaymentDueDate` = `PaymentDueDate`,
    j.`PaymentDate` = `PaymentDate`,
    j.`PaymentClientInformedDate` = `PaymentClientInformedDate`,
    j.`PaymentComments` = `PaymentComments`,
    j.`AppealDeadlineDate` = `AppealDeadlineDate`,
    j.`PayeeID` = `PayeeID`,
    j.`PayeeRef` = `PayeeRef`,
    j.`PayeeContactID` = `PayeeContactID`,
    j.`CourtID` = `CourtID`,
    j.`DocumentReceived` = `DocumentReceived`,
    j.`PaymentMadeBy` = `PaymentMadeBy`,
    j.`TypeOfPayment` = `TypeOfPayment`,
    j.`PaymentReference` = `PaymentReference`,
    j.`ClientInvoicedDetails` = `ClientInvoicedDetails`,
    j.LastUpdatedTime = NOW(3), j.LastUpdatedUser = UserID
  WHERE j.ID = OutID;
END//

DROP PROCEDURE IF EXISTS uspDeleteClaimPackJudgment//
CREATE PROCEDURE uspDeleteClaimPackJudgment(
  `ID` INT,
  `UserID` VARCHAR(50))
BEGIN
  DELETE d FROM ClaimPackJudgmentDetails d WHERE d.ClaimPackJudgmentID = ID;
  DELETE j FROM ClaimPackJudgments j WHERE j.ID = ID;
END//

-- Judgment lines joined to the claimed lines of the pack (columns 12..18).
DROP PROCEDURE IF EXISTS uspReadClaimPackJudgmentDetails//
CREATE PROCEDURE uspReadClaimPackJudgmentDetails(
  `ClaimPackJudgmentID` INT)
BEGIN
  SELECT d.ID, d.ClaimPackJudgmentID, d.ClaimPackDetailsID, d.Outcome, d.Comments, d.GrossValue, d.VATValue, d.NetValue,
    d.ECResult, d.RMResult, d.LastUpdatedTime, d.LastUpdatedUser, cd.ClaimType, cd.ClaimSubType,
    cd.GrossValue, cd.VATValue, cd.NetValue, d.AddedTime, cd.Source
  FROM ClaimPackJudgmentDetails d LEFT JOIN ClaimPackDetails cd ON cd.ID = d.ClaimPackDetailsID
  WHERE d.ClaimPackJudgmentID = ClaimPackJudgmentID ORDER BY d.ID;
END//

DROP PROCEDURE IF EXISTS uspUpdateClaimPackJudgmentDetail//
CREATE PROCEDURE uspUpdateClaimPackJudgmentDetail(
  `ID` INT,
  `ClaimPackJudgmentID` INT,
  `ClaimPackDetailsID` INT,
  `Outcome` VARCHAR(100),
  `Comments` VARCHAR(500),
  `GrossValue` DECIMAL(19,4),
  `VATValue` DECIMAL(19,4),
  `NetValue` DECIMAL(19,4),
  `ECResult` VARCHAR(500),
  `RMResult` VARCHAR(500),
  `UserID` VARCHAR(50),
  OUT `OutID` INT)
BEGIN
  IF IFNULL(ID, 0) = 0 THEN
    INSERT INTO ClaimPackJudgmentDetails (AddedTime) VALUES (NOW(3));
    SET OutID = LAST_INSERT_ID();
  ELSE
    SET OutID = ID;
  END IF;
  UPDATE ClaimPackJudgmentDetails d SET d.`ClaimPackJudgmentID` = `ClaimPackJudgmentID`,
    d.`ClaimPackDetailsID` = `ClaimPackDetailsID`,
    d.`Outcome` = `Outcome`,
    d.`Comments` = `Comments`,
    d.`GrossValue` = `GrossValue`,
    d.`VATValue` = `VATValue`,
    d.`NetValue` = `NetValue`,
    d.`ECResult` = `ECResult`,
    d.`RMResult` = `RMResult`,
    d.LastUpdatedTime = NOW(3), d.LastUpdatedUser = UserID
  WHERE d.ID = OutID;
END//

-- Called with the detail's full parameter set; deletes line ID.
DROP PROCEDURE IF EXISTS uspDeleteClaimPackJudgmentDetail//
CREATE PROCEDURE uspDeleteClaimPackJudgmentDetail(
  `ID` INT,
  `ClaimPackJudgmentID` INT,
  `ClaimPackDetailsID` INT,
  `Outcome` VARCHAR(100),
  `Comments` VARCHAR(500),
  `GrossValue` DECIMAL(19,4),
  `VATValue` DECIMAL(19,4),
  `NetValue` DECIMAL(19,4),
  `ECResult` VARCHAR(500),
  `RMResult` VARCHAR(500),
  `UserID` VARCHAR(50),
  OUT `OutID` INT)
BEGIN
  DELETE d FROM ClaimPackJudgmentDetails d WHERE d.ID = ID AND d.ClaimPackJudgmentID = ClaimPackJudgmentID;
  SET OutID = ID;
END//

-- Claim values ------------------------------------------------------------------------------

DROP PROCEDURE IF EXISTS uspGetClaimValuesHeader//
CREATE PROCEDURE uspGetClaimValuesHeader(`CaseID` INT)
BEGIN
  SELECT h.* FROM ClaimValuesHeader h WHERE h.CaseID = CaseID ORDER BY h.ID DESC LIMIT 1;
END//

DROP PROCEDURE IF EXISTS uspGetClaimValuesTransactions//
CREATE PROCEDURE uspGetClaimValuesTransactions(`HeaderID` INT)
BEGIN
  SELECT t.ID, t.HeaderID, t.FeeID, t.Description, t.Section, t.Rate, t.Fee, t.Quantity, t.Total
  FROM ClaimValuesTransactions t WHERE t.HeaderID = HeaderID ORDER BY t.Section, t.ID;
END//

DROP PROCEDURE IF EXISTS uspUpdateClaimValuesHeader//
CREATE PROCEDURE uspUpdateClaimValuesHeader(
  `ID` INT,
  `CaseID` INT,
  `TransactionDate` DATETIME(3),
  `Type` VARCHAR(250),
  `UserID` VARCHAR(50),
  `ClaimValueUsedForCalcs` DECIMAL(19,4),
  OUT `OutID` INT)
BEGIN
  IF IFNULL(ID, 0) = 0 THEN
    INSERT INTO ClaimValuesHeader (AddedTime) VALUES (NOW(3));
    SET OutID = LAST_INSERT_ID();
  ELSE
    SET OutID = ID;
  END IF;
  UPDATE ClaimValuesHeader h SET h.`CaseID` = `CaseID`,
    h.`TransactionDate` = `TransactionDate`,
    h.`Type` = `Type`,
    h.`ClaimValueUsedForCalcs` = `ClaimValueUsedForCalcs`,
    h.LastUpdatedTime = NOW(3), h.LastUpdatedUser = UserID
  WHERE h.ID = OutID;
END//

DROP PROCEDURE IF EXISTS uspDeleteClaimValuesHeader//
CREATE PROCEDURE uspDeleteClaimValuesHeader(`CaseID` INT)
BEGIN
  DELETE t FROM ClaimValuesTransactions t JOIN ClaimValuesHeader h ON h.ID = t.HeaderID WHERE h.CaseID = CaseID;
  DELETE h FROM ClaimValuesHeader h WHERE h.CaseID = CaseID;
END//

-- Correspondence pending review -------------------------------------------------------------

DROP PROCEDURE IF EXISTS uspUpdateCorrespondancePendingReview//
CREATE PROCEDURE uspUpdateCorrespondancePendingReview(
  `ID` INT,
  `Status` CHAR(1),
  `CaseID` INT,
  `RecipientReference` VARCHAR(50),
  `RecipientDetailsIndex` INT,
  `Filename` VARCHAR(250),
  `LetterCode` VARCHAR(150),
  `Email` TINYINT(1),
  `EmailFrom` VARCHAR(250),
  `EmailFromDisplayname` VARCHAR(250),
  `EmailTo` VARCHAR(250),
  `EmailBCC` VARCHAR(250),
  `EmailSubject` VARCHAR(100),
  `EmailAttachmentFilenames` LONGTEXT,
  `CreatedBy` VARCHAR(10),
  `CreatedTime` DATETIME(3),
  `Authoriser` VARCHAR(50),
  `AuthorisedTime` DATETIME(3),
  `BillingID` INT,
  `UserID` VARCHAR(50),
  OUT `OutID` INT)
BEGIN
  IF IFNULL(ID, 0) = 0 THEN
    INSERT INTO CorrespondancePendingReview (CreatedTime) VALUES (NOW(3));
    SET OutID = LAST_INSERT_ID();
  ELSE
    SET OutID = ID;
  END IF;
  UPDATE CorrespondancePendingReview r SET r.`Status` = `Status`,
    r.`CaseID` = `CaseID`,
    r.`RecipientReference` = `RecipientReference`,
    r.`RecipientDetailsIndex` = `RecipientDetailsIndex`,
    r.`Filename` = `Filename`,
    r.`LetterCode` = `LetterCode`,
    r.`Email` = `Email`,
    r.`EmailFrom` = `EmailFrom`,
    r.`EmailFromDisplayname` = `EmailFromDisplayname`,
    r.`EmailTo` = `EmailTo`,
    r.`EmailBCC` = `EmailBCC`,
    r.`EmailSubject` = `EmailSubject`,
    r.`EmailAttachmentFilenames` = `EmailAttachmentFilenames`,
    r.`CreatedBy` = `CreatedBy`,
    r.`Authoriser` = `Authoriser`,
    r.`BillingID` = `BillingID`,
    r.AuthorisedTime = IF(Authoriser IS NULL OR Authoriser = '', r.AuthorisedTime, IFNULL(AuthorisedTime, NOW(3))),
    r.LastUpdatedTime = NOW(3), r.LastUpdatedUser = UserID
  WHERE r.ID = OutID;
END//

DROP PROCEDURE IF EXISTS uspGetCorrespondancePendingReview//
CREATE PROCEDURE uspGetCorrespondancePendingReview(`ID` INT)
BEGIN
  SELECT r.* FROM CorrespondancePendingReview r WHERE r.ID = ID;
END//

DROP PROCEDURE IF EXISTS uspGetCorresspondanceByStatus//
CREATE PROCEDURE uspGetCorresspondanceByStatus(
  `Status` CHAR(1),
  `Authoriser` VARCHAR(50))
BEGIN
  SELECT r.* FROM CorrespondancePendingReview r
  WHERE r.Status = Status AND (Authoriser IS NULL OR r.Authoriser = Authoriser) ORDER BY r.CreatedTime, r.ID;
END//

DROP PROCEDURE IF EXISTS uspDeleteCorrespondancePendingReview//
CREATE PROCEDURE uspDeleteCorrespondancePendingReview(`ID` INT)
BEGIN
  DELETE r FROM CorrespondancePendingReview r WHERE r.ID = ID;
END//

-- Dynamic entities --------------------------------------------------------------------------

-- Entities for the case type (CaseTypes lists the type codes, empty = all), with the case's
-- organisation or person row when there is one.
DROP PROCEDURE IF EXISTS uspGetDynamicEntitiesv2//
CREATE PROCEDURE uspGetDynamicEntitiesv2(
  `CaseType` CHAR(1),
  `CaseSubType` VARCHAR(2),
  `CaseID` INT,
  `CMCPortalUser` TINYINT(1),
  `ProfileID` INT)
BEGIN
  SELECT e.ID, e.EntityType, e.EntityName, e.EntityLabel, e.Parent, e.MultiplePerCase, co.ID, co.OrgID, co.ContactID,
    cp.ID, cp.PersonID, NULL, NULL, NULL, e.LetterFolder, e.SelectFromList, e.NameOnlyMandatory, e.OpenByDefault,
    COALESCE(co.DetailsIndex, cp.DetailsIndex, 0), IFNULL(co.DisplayEntityName, e.EntityLabel), CaseID,
    COALESCE(co.Ref, cp.Ref), e.Closeable, e.ParentImageIndex
  FROM DynamicEntities e
    LEFT JOIN CaseOrgs co ON co.CaseID = CaseID AND co.TypeOfOrganisation = e.EntityName
    LEFT JOIN CasePersons cp ON cp.CaseID = CaseID AND cp.Type = e.EntityName
  WHERE IFNULL(e.CaseTypes, '') = '' OR CaseType IS NULL OR LOCATE(CaseType, e.CaseTypes) > 0
  ORDER BY e.SortOrder, e.ID;
END//

DROP PROCEDURE IF EXISTS uspGetDynamicEntityFieldsv2//
CREATE PROCEDURE uspGetDynamicEntityFieldsv2(
  `CaseType` CHAR(1),
  `CaseSubType` VARCHAR(2),
  `EntityID` INT,
  `EntityName` VARCHAR(50),
  `CaseID` INT,
  `OrgID` VARCHAR(10),
  `PersonID` VARCHAR(10),
  `DetailsIndex` INT)
BEGIN
  SELECT f.ID, f.FieldType, f.FieldName, f.FieldLabel, f.FieldMinValue, f.FieldMaxValue, f.FieldDisplayWidth, f.FieldDisplayHeight,
    f.FieldParmCodeListID, f.FieldDisplayControlType, f.FieldEditMask, f.FieldMaskType, f.FieldMaxLength, v.FieldValue, v.ID,
    f.FieldMandatoryMessage, f.FieldKeyField, f.FieldURLString, IFNULL(v.DetailsIndex, IFNULL(DetailsIndex, 0)),
    f.FieldCalculation, f.FieldMandatoryCaseTypes, f.HiddenField, f.FieldReadOnly
  FROM DynamicEntityFields f
    LEFT JOIN DynamicFieldValues v ON v.FieldID = f.ID AND v.CaseID <=> CaseID AND v.OrgID <=> OrgID AND v.PersonID <=> PersonID
      AND v.DetailsIndex = IFNULL(DetailsIndex, 0)
  WHERE f.EntityID = EntityID AND (IFNULL(f.CaseTypes, '') = '' OR CaseType IS NULL OR LOCATE(CaseType, f.CaseTypes) > 0)
  ORDER BY f.SortOrder, f.ID;
END//

-- Employee absence cover --------------------------------------------------------------------

DROP PROCEDURE IF EXISTS uspGetEmployeeAbsenceCover//
CREATE PROCEDURE uspGetEmployeeAbsenceCover(`ID` INT)
BEGIN
  SELECT a.* FROM EmployeeAbsenceCover a WHERE a.ID = ID;
END//

DROP PROCEDURE IF EXISTS uspUpdateEmployeeAbsenceCover//
CREATE PROCEDURE uspUpdateEmployeeAbsenceCover(
  `ID` INT,
  `CoverDate` DATETIME(3),
  `CoverHours` TIME,
  `EmployeeID` VARCHAR(10),
  `OrgID` VARCHAR(10),
  `ClientSectionID` INT,
  `Narrative` VARCHAR(255),
  `Notes` LONGTEXT,
  `CoveredBy` VARCHAR(10),
  `AbsenceID` INT,
  `TimesheetID` INT,
  `UserID` VARCHAR(50),
  OUT `OutID` INT)
BEGIN
  IF IFNULL(ID, 0) = 0 THEN
    INSERT INTO EmployeeAbsenceCover (LastUpdatedTime) VALUES (NOW(3));
    SET OutID = LAST_INSERT_ID();
  ELSE
    SET OutID = ID;
  END IF;
  UPDATE EmployeeAbsenceCover a SET a.`CoverDate` = `CoverDate`,
    a.`CoverHours` = `CoverHours`,
    a.`EmployeeID` = `EmployeeID`,
    a.`OrgID` = `OrgID`,
    a.`ClientSectionID` = `ClientSectionID`,
    a.`Narrative` = `Narrative`,
    a.`Notes` = `Notes`,
    a.`CoveredBy` = `CoveredBy`,
    a.`AbsenceID` = `AbsenceID`,
    a.`TimesheetID` = `TimesheetID`,
    a.LastUpdatedTime = NOW(3), a.LastUpdatedUser = UserID
  WHERE a.ID = OutID;
END//

DROP PROCEDURE IF EXISTS uspDeleteEmployeeAbsenceCover//
CREATE PROCEDURE uspDeleteEmployeeAbsenceCover(`ID` INT)
BEGIN
  DELETE a FROM EmployeeAbsenceCover a WHERE a.ID = ID;
END//

-- Tariffs, fees and rates -------------------------------------------------------------------

DROP PROCEDURE IF EXISTS uspGetInjuryTariffsForDateRange//
CREATE PROCEDURE uspGetInjuryTariffsForDateRange(`DateRange` INT)
BEGIN
  SELECT t.ID, t.Duration, t.T1Rate, t.T2Rate, t.DateRange FROM InjuryTariffs t WHERE t.DateRange = DateRange ORDER BY t.ID;
END//

DROP PROCEDURE IF EXISTS uspGetRVGFeesForRate//
CREATE PROCEDURE uspGetRVGFeesForRate(
  `FeeType` CHAR(6),
  `DateRange` INT,
  `Rate` DECIMAL(18,4))
BEGIN
  SELECT f.ID, f.DateRange, f.`Limit`, f.Rate, f.Fee, f.FeeType FROM RVGFees f
  WHERE f.FeeType = FeeType AND f.DateRange = DateRange AND f.Rate = Rate ORDER BY f.`Limit`;
END//

-- Newest first: cManagerRapidUpdate takes row 0 as the latest rate.
DROP PROCEDURE IF EXISTS uspGetRates//
CREATE PROCEDURE uspGetRates(
  `Type` CHAR(5))
BEGIN
  SELECT r.EffectiveFrom, r.Rate1, r.Rate2, r.ID FROM Rates r WHERE r.TypeOfRate = `Type` ORDER BY r.EffectiveFrom DESC, r.ID DESC;
END//

DROP PROCEDURE IF EXISTS uspUpdateRate//
CREATE PROCEDURE uspUpdateRate(
  `ID` INT,
  `TypeOfRate` CHAR(5),
  `EffectiveFrom` DATETIME(3),
  `Rate1` DECIMAL(18,4),
  `Rate2` DECIMAL(18,4),
  `UserID` VARCHAR(50),
  OUT `OutID` INT)
BEGIN
  IF IFNULL(ID, 0) = 0 THEN
    INSERT INTO Rates (TypeOfRate, EffectiveFrom, Rate1, Rate2, LastUpdatedTime, LastUpdatedUser)
    VALUES (TypeOfRate, EffectiveFrom, Rate1, Rate2, NOW(3), UserID);
    SET OutID = LAST_INSERT_ID();
  ELSE
    UPDATE Rates r SET r.TypeOfRate = TypeOfRate, r.EffectiveFrom = EffectiveFrom, r.Rate1 = Rate1, r.Rate2 = Rate2,
      r.LastUpdatedTime = NOW(3), r.LastUpdatedUser = UserID WHERE r.ID = ID;
    SET OutID = ID;
  END IF;
END//

-- Invoices ----------------------------------------------------------------------------------

DROP PROCEDURE IF EXISTS uspGetInvoiceDetails//
CREATE PROCEDURE uspGetInvoiceDetails(`InvoiceHeaderID` INT)
BEGIN
  SELECT d.ID, d.InvoiceSectionID, d.TransactionDate, d.Description1, d.Description2, d.UnitPrice, d.Quantity, d.VATRate,
    d.ValueNet, d.ValueVAT, d.ValueGross, d.BaseCurrencyValueNet, d.BaseCurrencyValueVAT, d.BaseCurrencyValueGross,
    d.TaxIncludedInUnitPrice, d.LastUpdatedTime, d.LastUpdatedUser
  FROM InvoiceDetails d
  WHERE d.InvoiceHeaderID = InvoiceHeaderID OR d.InvoiceSectionID IN (SELECT s.ID FROM InvoiceSections s WHERE s.InvoiceHeaderID = InvoiceHeaderID)
  ORDER BY d.InvoiceSectionID, d.ID;
END//

DROP PROCEDURE IF EXISTS uspUpdateInvoiceSection//
CREATE PROCEDURE uspUpdateInvoiceSection(
  `ID` INT,
  `InvoiceHeaderID` INT,
  `Description` VARCHAR(255),
  `Notes` VARCHAR(2048),
  `UserID` VARCHAR(50),
  OUT `OutID` INT)
BEGIN
  IF IFNULL(ID, 0) = 0 THEN
    INSERT INTO InvoiceSections (InvoiceHeaderID, Description, Notes, LastUpdatedTime, LastUpdatedUser)
    VALUES (InvoiceHeaderID, Description, Notes, NOW(3), UserID);
    SET OutID = LAST_INSERT_ID();
  ELSE
    UPDATE InvoiceSections s SET s.InvoiceHeaderID = InvoiceHeaderID, s.Description = Description, s.Notes = Notes,
      s.LastUpdatedTime = NOW(3), s.LastUpdatedUser = UserID WHERE s.ID = ID;
    SET OutID = ID;
  END IF;
END//

DROP PROCEDURE IF EXISTS uspDeleteInvoiceSection//
CREATE PROCEDURE uspDeleteInvoiceSection(`ID` INT)
BEGIN
  DELETE d FROM InvoiceDetails d WHERE d.InvoiceSectionID = ID;
  DELETE s FROM InvoiceSections s WHERE s.ID = ID;
END//

-- LIP claim history -------------------------------------------------------------------------

DROP PROCEDURE IF EXISTS uspInsertHistory//
CREATE PROCEDURE uspInsertHistory(
  `OrgID` VARCHAR(10),
  `JobID` INT,
  `UserID` VARCHAR(10),
  `TypeOfEntry` CHAR(1),
  `Narrative` VARCHAR(1000),
  `FileName` VARCHAR(150),
  `ThirdPartyID` VARCHAR(10),
  `CustomerServiceID` INT,
  `EquipmentID` VARCHAR(20),
  `PropertyID` INT,
  OUT `Identity` INT)
BEGIN
  INSERT INTO History (OrgID, JobID, UserID, TimeStamp, Narrative, TypeOfEntry, FileName, ThirdPartyID, CustomerServiceID, EquipmentID, PropertyID)
  VALUES (OrgID, JobID, UserID, NOW(3), Narrative, TypeOfEntry, FileName, ThirdPartyID, CustomerServiceID, EquipmentID, PropertyID);
  SET `Identity` = LAST_INSERT_ID();
END//

DROP PROCEDURE IF EXISTS uspUpdateHistory//
CREATE PROCEDURE uspUpdateHistory(
  `ID` INT,
  `OrgID` VARCHAR(10),
  `JobID` INT,
  `UserID` VARCHAR(10),
  `TypeOfEntry` CHAR(1),
  `Narrative` VARCHAR(1000),
  `FileName` VARCHAR(150),
  `ThirdPartyID` VARCHAR(10),
  `CustomerServiceID` INT,
  `EquipmentID` VARCHAR(20),
  `PropertyID` INT)
BEGIN
  UPDATE History h SET h.`OrgID` = `OrgID`,
    h.`JobID` = `JobID`,
    h.`UserID` = `UserID`,
    h.`TypeOfEntry` = `TypeOfEntry`,
    h.`Narrative` = `Narrative`,
    h.`FileName` = `FileName`,
    h.`ThirdPartyID` = `ThirdPartyID`,
    h.`CustomerServiceID` = `CustomerServiceID`,
    h.`EquipmentID` = `EquipmentID`,
    h.`PropertyID` = `PropertyID` WHERE h.ID = ID;
END//

DROP PROCEDURE IF EXISTS uspRetrieveHistoryRecord//
CREATE PROCEDURE uspRetrieveHistoryRecord(`ID` INT)
BEGIN
  SELECT h.* FROM History h WHERE h.ID = ID;
END//

DROP PROCEDURE IF EXISTS uspDeleteHistory//
CREATE PROCEDURE uspDeleteHistory(`ID` INT)
BEGIN
  DELETE h FROM History h WHERE h.ID = ID;
END//

DELIMITER ;
