-- Billing (time records) and financial transaction procedures (Billing.cs, Transaction.cs), and cManagerRapidUpdate's chart of accounts.
DELIMITER //

DROP PROCEDURE IF EXISTS uspInsertBilling//
CREATE PROCEDURE uspInsertBilling(
  `ID` INT,
  `CaseID` INT,
  `FeeEarnerID` VARCHAR(50),
  `StartTime` DATETIME(3),
  `EndTime` DATETIME(3),
  `ActiveTimeSeconds` INT,
  `ElapsedTimeSeconds` INT,
  `NoOfUnits` INT,
  `TypeOfEntry` CHAR(1),
  `Narrative` VARCHAR(500),
  `FileName` VARCHAR(250),
  `Cost` DECIMAL(19,4),
  `BranchID` INT,
  `Quantity` DECIMAL(18,4),
  `UnitCost` DECIMAL(19,4),
  `TimeStamp` DATETIME(3),
  `CaseStatusAtTime` VARCHAR(50),
  `SubFolder` VARCHAR(50),
  `FixedFeeEntry` TINYINT(1),
  `TypeOfWork` VARCHAR(50),
  `Category1` VARCHAR(250),
  `Category2` VARCHAR(250),
  `beaMail` TINYINT(1),
  `NonChargeable` TINYINT(1),
  `UnitType` CHAR(1),
  OUT `Identity` INT)
BEGIN
  INSERT INTO Billing (`CaseID`, `FeeEarnerID`, `StartTime`, `EndTime`, `ActiveTimeSeconds`, `ElapsedTimeSeconds`, `NoOfUnits`, `TypeOfEntry`, `Narrative`, `FileName`, `Cost`, `BranchID`, `Quantity`, `UnitCost`, `TimeStamp`, `CaseStatusAtTime`, `SubFolder`, `FixedFeeEntry`, `TypeOfWork`, `Category1`, `Category2`, `beaMail`, `NonChargeable`, `UnitType`)
  VALUES (`CaseID`, `FeeEarnerID`, `StartTime`, `EndTime`, `ActiveTimeSeconds`, `ElapsedTimeSeconds`, `NoOfUnits`, `TypeOfEntry`, `Narrative`, `FileName`, `Cost`, `BranchID`, `Quantity`, `UnitCost`, `TimeStamp`, `CaseStatusAtTime`, `SubFolder`, `FixedFeeEntry`, `TypeOfWork`, `Category1`, `Category2`, `beaMail`, `NonChargeable`, `UnitType`);
  SET `Identity` = LAST_INSERT_ID();
  UPDATE Billing b SET b.LastUpdatedTime = NOW(3), b.TimeStamp = IFNULL(b.TimeStamp, NOW(3)) WHERE b.ID = `Identity`;
END//

DROP PROCEDURE IF EXISTS uspUpdateBilling//
CREATE PROCEDURE uspUpdateBilling(
  `ID` INT,
  `CaseID` INT,
  `FeeEarnerID` VARCHAR(50),
  `StartTime` DATETIME(3),
  `EndTime` DATETIME(3),
  `ActiveTimeSeconds` INT,
  `ElapsedTimeSeconds` INT,
  `NoOfUnits` INT,
  `TypeOfEntry` CHAR(1),
  `Narrative` VARCHAR(500),
  `FileName` VARCHAR(250),
  `Cost` DECIMAL(19,4),
  `BranchID` INT,
  `Quantity` DECIMAL(18,4),
  `UnitCost` DECIMAL(19,4),
  `TimeStamp` DATETIME(3),
  `CaseStatusAtTime` VARCHAR(50),
  `SubFolder` VARCHAR(50),
  `FixedFeeEntry` TINYINT(1),
  `TypeOfWork` VARCHAR(50),
  `Category1` VARCHAR(250),
  `Category2` VARCHAR(250),
  `beaMail` TINYINT(1),
  `NonChargeable` TINYINT(1),
  `UnitType` CHAR(1),
  OUT `Identity` INT)
BEGIN
  UPDATE Billing b SET b.`CaseID` = `CaseID`,
    b.`FeeEarnerID` = `FeeEarnerID`,
    b.`StartTime` = `StartTime`,
    b.`EndTime` = `EndTime`,
    b.`ActiveTimeSeconds` = `ActiveTimeSeconds`,
    b.`ElapsedTimeSeconds` = `ElapsedTimeSeconds`,
    b.`NoOfUnits` = `NoOfUnits`,
    b.`TypeOfEntry` = `TypeOfEntry`,
    b.`Narrative` = `Narrative`,
    b.`FileName` = `FileName`,
    b.`Cost` = `Cost`,
    b.`BranchID` = `BranchID`,
    b.`Quantity` = `Quantity`,
    b.`UnitCost` = `UnitCost`,
    b.`TimeStamp` = `TimeStamp`,
    b.`CaseStatusAtTime` = `CaseStatusAtTime`,
    b.`SubFolder` = `SubFolder`,
    b.`FixedFeeEntry` = `FixedFeeEntry`,
    b.`TypeOfWork` = `TypeOfWork`,
    b.`Category1` = `Category1`,
    b.`Category2` = `Category2`,
    b.`beaMail` = `beaMail`,
    b.`NonChargeable` = `NonChargeable`,
    b.`UnitType` = `UnitType`, b.LastUpdatedTime = NOW(3) WHERE b.ID = ID;
  SET `Identity` = ID;
END//

-- Billing.Read: column order of the Billing table.
DROP PROCEDURE IF EXISTS uspRetrieveBillingRecord//
CREATE PROCEDURE uspRetrieveBillingRecord(`ID` INT)
BEGIN
  SELECT b.* FROM Billing b WHERE b.ID = ID;
END//

DROP PROCEDURE IF EXISTS uspDeleteBilling//
CREATE PROCEDURE uspDeleteBilling(`ID` INT)
BEGIN
  DELETE b FROM Billing b WHERE b.ID = ID;
END//

DROP PROCEDURE IF EXISTS uspRetrieveBillingByCaseID//
CREATE PROCEDURE uspRetrieveBillingByCaseID(
  `CaseID` INT,
  `FromTime` DATETIME(3))
BEGIN
  SELECT b.* FROM Billing b WHERE b.CaseID = CaseID AND (FromTime IS NULL OR b.TimeStamp >= FromTime) ORDER BY b.TimeStamp, b.ID;
END//

-- Chargeable billing rows of the case not yet transferred to a transaction.
DROP PROCEDURE IF EXISTS uspRetrieveBillingtoTransfer//
CREATE PROCEDURE uspRetrieveBillingtoTransfer(
  `CaseID` INT,
  `FromTime` DATETIME(3))
BEGIN
  SELECT b.* FROM Billing b
  WHERE b.CaseID = CaseID AND b.TransactionID IS NULL AND b.NonChargeable = 0 AND (FromTime IS NULL OR b.TimeStamp >= FromTime)
  ORDER BY b.TimeStamp, b.ID;
END//

-- Adds (ID 0) or updates a transaction; Identity is its ID. ID 0 with the SourceTable and SourceID of a held
-- transaction (a Xero line read again) updates that transaction.
DROP PROCEDURE IF EXISTS uspUpdateTransaction//
CREATE PROCEDURE uspUpdateTransaction(
  `ID` INT,
  `AccountNumber` INT,
  `CaseID` INT,
  `TransactionTypeID` INT,
  `Ref` VARCHAR(1024),
  `Ref2` VARCHAR(1024),
  `InvoiceNumber` INT,
  `InvoiceDate` DATETIME(3),
  `PersonOrgID` VARCHAR(10),
  `PersonOrgRef` VARCHAR(50),
  `SourceTable` CHAR(1),
  `Notes` VARCHAR(2048),
  `VATNumber` VARCHAR(15),
  `VATRate` DECIMAL(18,4),
  `NonVAT` CHAR(1),
  `ECSupply` CHAR(1),
  `ValueNet` DECIMAL(19,4),
  `ValueVAT` DECIMAL(19,4),
  `ValueGross` DECIMAL(19,4),
  `PaymentDate` DATETIME(3),
  `PaymentStatus` CHAR(1),
  `PaymentMethod` CHAR(1),
  `PaymentRef` VARCHAR(50),
  `Flag` CHAR(1),
  `AdjustmentType` CHAR(1),
  `Reconciled` TINYINT(1),
  `ReconciledDate` DATETIME(3),
  `ReconciledUser` VARCHAR(50),
  `ReconciledComments` VARCHAR(100),
  `Billed` TINYINT(1),
  `Lockuser` VARCHAR(50),
  `FeeEarner` VARCHAR(10),
  `UserID` VARCHAR(50),
  `BilledDate` DATETIME(3),
  `BilledBatchNumber` INT,
  `Filename` VARCHAR(250),
  `Quantity` DECIMAL(18,4),
  `Price` DECIMAL(19,4),
  `Category1` VARCHAR(10),
  `Category1Description` VARCHAR(500),
  `Category2` VARCHAR(10),
  `Category2Description` VARCHAR(500),
  `Code` VARCHAR(10),
  `CodeDescription` VARCHAR(500),
  `CaseBilledStageID` INT,
  `PersonAttending` VARCHAR(10),
  `HearingCode` VARCHAR(10),
  `UnassignedCounsel` TINYINT(1),
  `CrownCourtBand` VARCHAR(10),
  `BranchID` INT,
  `BillingID` INT,
  `BillingRef` VARCHAR(500),
  `UnitType` CHAR(1),
  `LAAPriorAuthorityGranted` TINYINT(1),
  `LAAPaymentOnAccount` TINYINT(1),
  `CaseStatus` VARCHAR(50),
  `ActiveTimeSeconds` INT,
  `FixedFeeEntry` TINYINT(1),
  `NonChargeable` TINYINT(1),
  `SourceID` VARCHAR(100),
  OUT `Identity` INT)
BEGIN
  IF IFNULL(ID, 0) = 0 THEN
    SET `Identity` = (SELECT MIN(t.ID) FROM Transactions t WHERE t.SourceTable = SourceTable AND t.SourceID = SourceID);
    IF `Identity` IS NULL THEN
      INSERT INTO Transactions (DateAdded) VALUES (NOW(3));
      SET `Identity` = LAST_INSERT_ID();
    END IF;
  ELSE
    SET `Identity` = ID;
  END IF;
  UPDATE Transactions x SET x.`AccountNumber` = `AccountNumber`,
    x.`CaseID` = `CaseID`,
    x.`TransactionTypeID` = `TransactionTypeID`,
    x.`Ref` = `Ref`,
    x.`Ref2` = `Ref2`,
    x.`InvoiceNumber` = `InvoiceNumber`,
    x.`InvoiceDate` = `InvoiceDate`,
    x.`PersonOrgID` = `PersonOrgID`,
    x.`PersonOrgRef` = `PersonOrgRef`,
    x.`SourceTable` = `SourceTable`,
    x.`Notes` = `Notes`,
    x.`VATNumber` = `VATNumber`,
    x.`VATRate` = `VATRate`,
    x.`NonVAT` = `NonVAT`,
    x.`ECSupply` = `ECSupply`,
    x.`ValueNet` = `ValueNet`,
    x.`ValueVAT` = `ValueVAT`,
    x.`ValueGross` = `ValueGross`,
    x.`PaymentDate` = `PaymentDate`,
    x.`PaymentStatus` = `PaymentStatus`,
    x.`PaymentMethod` = `PaymentMethod`,
    x.`PaymentRef` = `PaymentRef`,
    x.`Flag` = `Flag`,
    x.`AdjustmentType` = `AdjustmentType`,
    x.`Reconciled` = `Reconciled`,
    x.`ReconciledDate` = `ReconciledDate`,
    x.`ReconciledUser` = `ReconciledUser`,
    x.`ReconciledComments` = `ReconciledComments`,
    x.`Billed` = `Billed`,
    x.`FeeEarner` = `FeeEarner`,
    x.`BilledDate` = `BilledDate`,
    x.`BilledBatchNumber` = `BilledBatchNumber`,
    x.`FileName` = `Filename`,
    x.`Quantity` = `Quantity`,
    x.`Price` = `Price`,
    x.`Category1` = `Category1`,
    x.`Category1Description` = `Category1Description`,
    x.`Category2` = `Category2`,
    x.`Category2Description` = `Category2Description`,
    x.`Code` = `Code`,
    x.`CodeDescription` = `CodeDescription`,
    x.`CaseBilledStageID` = `CaseBilledStageID`,
    x.`PersonAttending` = `PersonAttending`,
    x.`HearingCode` = `HearingCode`,
    x.`UnassignedCounsel` = `UnassignedCounsel`,
    x.`CrownCourtBand` = `CrownCourtBand`,
    x.`BranchID` = `BranchID`,
    x.`BillingID` = `BillingID`,
    x.`BillingRef` = `BillingRef`,
    x.`UnitType` = `UnitType`,
    x.`LAAPriorAuthorityGranted` = `LAAPriorAuthorityGranted`,
    x.`LAAPaymentOnAccount` = `LAAPaymentOnAccount`,
    x.`ActiveTimeSeconds` = `ActiveTimeSeconds`,
    x.`FixedFeeEntry` = `FixedFeeEntry`,
    x.`NonChargeable` = `NonChargeable`,
    x.`SourceID` = `SourceID`,
    x.LastUpdatedTime = NOW(3), x.LastUpdatedUser = UserID
  WHERE x.ID = `Identity`;
END//

-- A transaction created from a billing row (BillingID), linked both ways.
DROP PROCEDURE IF EXISTS uspAddBillingLinkedTransaction//
CREATE PROCEDURE uspAddBillingLinkedTransaction(
  `ID` INT,
  `AccountNumber` INT,
  `CaseID` INT,
  `TransactionTypeID` INT,
  `Ref` VARCHAR(1024),
  `Ref2` VARCHAR(1024),
  `InvoiceNumber` INT,
  `InvoiceDate` DATETIME(3),
  `PersonOrgID` VARCHAR(10),
  `PersonOrgRef` VARCHAR(50),
  `SourceTable` CHAR(1),
  `Notes` VARCHAR(2048),
  `VATNumber` VARCHAR(15),
  `VATRate` DECIMAL(18,4),
  `NonVAT` CHAR(1),
  `ECSupply` CHAR(1),
  `ValueNet` DECIMAL(19,4),
  `ValueVAT` DECIMAL(19,4),
  `ValueGross` DECIMAL(19,4),
  `PaymentDate` DATETIME(3),
  `PaymentStatus` CHAR(1),
  `PaymentMethod` CHAR(1),
  `PaymentRef` VARCHAR(50),
  `Flag` CHAR(1),
  `AdjustmentType` CHAR(1),
  `Reconciled` TINYINT(1),
  `ReconciledDate` DATETIME(3),
  `ReconciledUser` VARCHAR(50),
  `ReconciledComments` VARCHAR(100),
  `Billed` TINYINT(1),
  `Lockuser` VARCHAR(50),
  `FeeEarner` VARCHAR(10),
  `UserID` VARCHAR(50),
  `BilledDate` DATETIME(3),
  `BilledBatchNumber` INT,
  `Filename` VARCHAR(250),
  `Quantity` DECIMAL(18,4),
  `Price` DECIMAL(19,4),
  `Category1` VARCHAR(10),
  `Category1Description` VARCHAR(500),
  `Category2` VARCHAR(10),
  `Category2Description` VARCHAR(500),
  `Code` VARCHAR(10),
  `CodeDescription` VARCHAR(500),
  `CaseBilledStageID` INT,
  `PersonAttending` VARCHAR(10),
  `HearingCode` VARCHAR(10),
  `UnassignedCounsel` TINYINT(1),
  `CrownCourtBand` VARCHAR(10),
  `BranchID` INT,
  `BillingID` INT,
  `BillingRef` VARCHAR(500),
  `UnitType` CHAR(1),
  `LAAPriorAuthorityGranted` TINYINT(1),
  `LAAPaymentOnAccount` TINYINT(1),
  `CaseStatus` VARCHAR(50),
  `ActiveTimeSeconds` INT,
  `FixedFeeEntry` TINYINT(1),
  `NonChargeable` TINYINT(1),
  `SourceID` VARCHAR(100),
  OUT `Identity` INT)
BEGIN
  CALL uspUpdateTransaction(0, AccountNumber, CaseID, TransactionTypeID, Ref, Ref2, InvoiceNumber, InvoiceDate,
    PersonOrgID, PersonOrgRef, SourceTable, Notes, VATNumber, VATRate, NonVAT, ECSupply, ValueNet, ValueVAT, ValueGross,
    PaymentDate, PaymentStatus, PaymentMethod, PaymentRef, Flag, AdjustmentType, Reconciled, ReconciledDate, ReconciledUser,
    ReconciledComments, Billed, Lockuser, FeeEarner, UserID, BilledDate, BilledBatchNumber, Filename, Quantity, Price,
    Category1, Category1Description, Category2, Category2Description, Code, CodeDescription, CaseBilledStageID,
    PersonAttending, HearingCode, UnassignedCounsel, CrownCourtBand, BranchID, BillingID, BillingRef, UnitType,
    LAAPriorAuthorityGranted, LAAPaymentOnAccount, CaseStatus, ActiveTimeSeconds, FixedFeeEntry, NonChargeable, SourceID,
    `Identity`);
  UPDATE Billing b SET b.TransactionID = `Identity` WHERE b.ID = BillingID;
END//

-- Moves billing row BillingID to the ledger: as uspAddBillingLinkedTransaction (a new transaction, the billing row marked).
DROP PROCEDURE IF EXISTS uspTransferBillingTransaction//
CREATE PROCEDURE uspTransferBillingTransaction(
  `ID` INT,
  `AccountNumber` INT,
  `CaseID` INT,
  `TransactionTypeID` INT,
  `Ref` VARCHAR(1024),
  `Ref2` VARCHAR(1024),
  `InvoiceNumber` INT,
  `InvoiceDate` DATETIME(3),
  `PersonOrgID` VARCHAR(10),
  `PersonOrgRef` VARCHAR(50),
  `SourceTable` CHAR(1),
  `Notes` VARCHAR(2048),
  `VATNumber` VARCHAR(15),
  `VATRate` DECIMAL(18,4),
  `NonVAT` CHAR(1),
  `ECSupply` CHAR(1),
  `ValueNet` DECIMAL(19,4),
  `ValueVAT` DECIMAL(19,4),
  `ValueGross` DECIMAL(19,4),
  `PaymentDate` DATETIME(3),
  `PaymentStatus` CHAR(1),
  `PaymentMethod` CHAR(1),
  `PaymentRef` VARCHAR(50),
  `Flag` CHAR(1),
  `AdjustmentType` CHAR(1),
  `Reconciled` TINYINT(1),
  `ReconciledDate` DATETIME(3),
  `ReconciledUser` VARCHAR(50),
  `ReconciledComments` VARCHAR(100),
  `Billed` TINYINT(1),
  `Lockuser` VARCHAR(50),
  `FeeEarner` VARCHAR(10),
  `UserID` VARCHAR(50),
  `BilledDate` DATETIME(3),
  `BilledBatchNumber` INT,
  `Filename` VARCHAR(250),
  `Quantity` DECIMAL(18,4),
  `Price` DECIMAL(19,4),
  `Category1` VARCHAR(10),
  `Category1Description` VARCHAR(500),
  `Category2` VARCHAR(10),
  `Category2Description` VARCHAR(500),
  `Code` VARCHAR(10),
  `CodeDescription` VARCHAR(500),
  `CaseBilledStageID` INT,
  `PersonAttending` VARCHAR(10),
  `HearingCode` VARCHAR(10),
  `UnassignedCounsel` TINYINT(1),
  `CrownCourtBand` VARCHAR(10),
  `BranchID` INT,
  `BillingID` INT,
  `BillingRef` VARCHAR(500),
  `UnitType` CHAR(1),
  `LAAPriorAuthorityGranted` TINYINT(1),
  `LAAPaymentOnAccount` TINYINT(1),
  `CaseStatus` VARCHAR(50),
  `ActiveTimeSeconds` INT,
  `FixedFeeEntry` TINYINT(1),
  `NonChargeable` TINYINT(1),
  `SourceID` VARCHAR(100),
  OUT `Identity` INT)
BEGIN
  CALL uspAddBillingLinkedTransaction(ID, AccountNumber, CaseID, TransactionTypeID, Ref, Ref2, InvoiceNumber, InvoiceDate,
    PersonOrgID, PersonOrgRef, SourceTable, Notes, VATNumber, VATRate, NonVAT, ECSupply, ValueNet, ValueVAT, ValueGross,
    PaymentDate, PaymentStatus, PaymentMethod, PaymentRef, Flag, AdjustmentType, Reconciled, ReconciledDate, ReconciledUser,
    ReconciledComments, Billed, Lockuser, FeeEarner, UserID, BilledDate, BilledBatchNumber, Filename, Quantity, Price,
    Category1, Category1Description, Category2, Category2Description, Code, CodeDescription, CaseBilledStageID,
    PersonAttending, HearingCode, UnassignedCounsel, CrownCourtBand, BranchID, BillingID, BillingRef, UnitType,
    LAAPriorAuthorityGranted, LAAPaymentOnAccount, CaseStatus, ActiveTimeSeconds, FixedFeeEntry, NonChargeable, SourceID,
    `Identity`);
END//

-- Transaction.Read: column order of the Transactions table (0..54).
DROP PROCEDURE IF EXISTS uspReadTransaction//
CREATE PROCEDURE uspReadTransaction(`ID` INT)
BEGIN
  SELECT x.* FROM Transactions x WHERE x.ID = ID;
END//

DROP PROCEDURE IF EXISTS uspDeleteTransaction//
CREATE PROCEDURE uspDeleteTransaction(`ID` INT)
BEGIN
  UPDATE Billing b SET b.TransactionID = NULL WHERE b.TransactionID = ID;
  DELETE x FROM Transactions x WHERE x.ID = ID;
END//

-- Ledger list (Transaction.GetFinancialTransactions*), NULL filters mean "any".
DROP PROCEDURE IF EXISTS uspReadTransactions//
CREATE PROCEDURE uspReadTransactions(
  `CaseID` INT,
  `BilledBatchNumber` INT,
  `CaseBilledStageID` INT,
  `IncludeBilled` TINYINT(1),
  `OnlyTransactionTypeID` INT,
  `ExcludeTransactionTypeID` INT,
  `OnlyUnconcluded` TINYINT(1),
  `ExlcudeClosedCases` TINYINT(1),
  `UserID` VARCHAR(50),
  `StartDate` DATETIME(3),
  `EndDate` DATETIME(3),
  `XeroTrans` TINYINT(1))
BEGIN
  SELECT x.ID, x.AccountNumber, a.AccountName, x.TransactionTypeID, tt.Description AS TransactionType, x.Ref, x.InvoiceNumber,
    x.InvoiceDate, x.PersonOrgID, COALESCE(o.Name, CONCAT_WS(' ', p.Forename, p.Surname)) AS Name, x.PersonOrgRef, x.Notes,
    x.VATNumber, x.VATRate, x.NonVAT, x.ECSupply, x.ValueNet, x.ValueVAT, x.ValueGross, x.PaymentDate, x.PaymentStatus,
    x.PaymentMethod, x.PaymentRef, x.Flag, x.AdjustmentType, x.Reconciled, x.ReconciledDate, x.ReconciledUser,
    x.ReconciledComments, x.LockUser, x.DateAdded, x.LastUpdatedTime, x.LastUpdatedUser, x.CaseID, x.SourceTable, x.Billed,
    x.BilledDate, x.BilledBatchNumber, x.FileName, x.FeeEarner, CONCAT_WS(' ', u.Forename, u.Surname) AS FeeEarnerName,
    x.Quantity, x.Price, x.Category1, x.Category2, x.Code, x.Category1Description, x.Category2Description, x.CodeDescription,
    x.UnitType AS CodeUnitType, NULL AS CodeUnitOfWorkType, NULL AS ClaimCodeRule, NULL AS CanBeReportedAsClaimCodeRule,
    x.CaseBilledStageID, x.PersonAttending, x.HearingCode, x.UnassignedCounsel, x.CrownCourtBand, x.BillingStage, x.BranchID,
    x.BillingID, x.EnhancedRate, x.Ref2, x.LAAPriorAuthorityGranted, x.LAAPaymentOnAccount,
    x.NonChargeable, x.BillingRef, x.ActiveTimeSeconds, x.SourceID
  FROM Transactions x
    LEFT JOIN ChartOfAccounts a ON a.AccountNumber = x.AccountNumber
    LEFT JOIN TransactionTypes tt ON tt.ID = x.TransactionTypeID
    LEFT JOIN Orgs o ON o.ID = x.PersonOrgID
    LEFT JOIN Persons p ON p.ID = x.PersonOrgID
    LEFT JOIN Users u ON u.ID = x.FeeEarner
    LEFT JOIN Cases c ON c.ID = x.CaseID
  WHERE (IFNULL(CaseID, 0) = 0 OR x.CaseID = CaseID)
    AND (IFNULL(BilledBatchNumber, 0) = 0 OR x.BilledBatchNumber = BilledBatchNumber)
    AND (IFNULL(CaseBilledStageID, 0) = 0 OR x.CaseBilledStageID = CaseBilledStageID)
    AND (IncludeBilled OR x.Billed = 0)
    AND (IFNULL(OnlyTransactionTypeID, 0) = 0 OR x.TransactionTypeID = OnlyTransactionTypeID)
    AND (IFNULL(ExcludeTransactionTypeID, 0) = 0 OR x.TransactionTypeID <> ExcludeTransactionTypeID)
    AND (NOT IFNULL(OnlyUnconcluded, 0) OR IFNULL(x.PaymentStatus, '') <> 'P')
    AND (NOT IFNULL(ExlcudeClosedCases, 0) OR IFNULL(c.Status, '') <> 'CLOSED')
    AND (UserID IS NULL OR x.FeeEarner = UserID)
    AND (StartDate IS NULL OR x.InvoiceDate IS NULL OR x.InvoiceDate >= StartDate)
    AND (EndDate IS NULL OR x.InvoiceDate IS NULL OR x.InvoiceDate <= EndDate)
  ORDER BY x.InvoiceDate, x.ID;
END//

-- cManagerRapidUpdate (Xero): rows filtered by "AccountNumber = n", reading TransactionTypeID.
DROP PROCEDURE IF EXISTS uspGetChartOfAccounts//
CREATE PROCEDURE uspGetChartOfAccounts()
BEGIN
  SELECT a.AccountNumber, a.AccountName, a.TransactionTypeID FROM ChartOfAccounts a ORDER BY a.AccountNumber;
END//

DELIMITER ;
