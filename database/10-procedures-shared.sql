-- Procedures of the SOLMELIN classes the first commit lacked (Parm, Org, ThirdParty, Insurance, settlement packs,
-- Utilities) and of cManagerCommon's FormSubs.
DELIMITER //

-- Parameters (Parm) -------------------------------------------------------------------------
DROP PROCEDURE IF EXISTS uspGetParameters//
CREATE PROCEDURE uspGetParameters()
BEGIN
  SELECT p.Code, p.ID, p.SubID, p.CharValue, p.TextValue, p.IntValue, p.RealValue FROM Parms p ORDER BY p.Code, p.ID, p.SubID;
END//

DROP PROCEDURE IF EXISTS uspGetParmRecord//
CREATE PROCEDURE uspGetParmRecord(`Code` INT, `ID` VARCHAR(50), `SubID` VARCHAR(50))
BEGIN
  SELECT p.Code, p.ID, p.SubID, p.CharValue, p.TextValue, p.IntValue, p.RealValue FROM Parms p
  WHERE p.Code = Code AND p.ID = ID AND p.SubID = IFNULL(SubID, '');
END//

DROP PROCEDURE IF EXISTS uspUpdateParmRecord//
CREATE PROCEDURE uspUpdateParmRecord(`Code` INT, `ID` VARCHAR(50), `SubID` VARCHAR(50), `CharValue` LONGTEXT, `TextValue` LONGTEXT,
  `IntValue` INT, `RealValue` FLOAT, `UserID` VARCHAR(50))
BEGIN
  INSERT INTO Parms (Code, ID, SubID, CharValue, TextValue, IntValue, RealValue, LastUpdatedTime, LastUpdatedUser)
  VALUES (Code, ID, IFNULL(SubID, ''), CharValue, TextValue, IntValue, RealValue, NOW(3), UserID)
  ON DUPLICATE KEY UPDATE CharValue = VALUES(CharValue), TextValue = VALUES(TextValue), IntValue = VALUES(IntValue),
    RealValue = VALUES(RealValue), LastUpdatedTime = VALUES(LastUpdatedTime), LastUpdatedUser = VALUES(LastUpdatedUser);
END//

-- Organisations -----------------------------------------------------------------------------
DROP PROCEDURE IF EXISTS uspMaintainDownloadedOrgs//
CREATE PROCEDURE uspMaintainDownloadedOrgs(`Action` VARCHAR(50), `OrgType` VARCHAR(50), `OrgSubType` VARCHAR(50))
BEGIN
  IF `Action` = 'SetAllInactive' THEN
    UPDATE Orgs o SET o.Status = 'Inactive' WHERE o.TypeOfOrganisation = OrgType AND (OrgSubType IS NULL OR o.SubType = OrgSubType);
  ELSEIF `Action` = 'ClearAlternateIDs' THEN
    UPDATE Orgs o SET o.AlternativeID = NULL
    WHERE o.TypeOfOrganisation = OrgType AND (OrgSubType IS NULL OR o.SubType = OrgSubType) AND IFNULL(o.Status, '') <> 'Active';
  END IF;
END//

DROP PROCEDURE IF EXISTS uspGetOrgDetails//
CREATE PROCEDURE uspGetOrgDetails(`OrgID` VARCHAR(10), `SecureID` VARCHAR(255))
BEGIN
  SELECT o.ID, o.Name, o.HouseID, o.Street1, o.Street2, o.District, o.Town, o.County, o.Country, o.Postcode, o.Phone, o.SubType,
    o.AlternativeID, o.AlternativeID2, o.TypeOfOrganisation AS Entity
  FROM Orgs o WHERE (OrgID IS NOT NULL AND o.ID = OrgID) OR (OrgID IS NULL AND o.SecureID = SecureID);
END//

DROP PROCEDURE IF EXISTS uspGetOrgContacts//
CREATE PROCEDURE uspGetOrgContacts(`OrgID` VARCHAR(10))
BEGIN
  SELECT p.ID, p.Forename, p.MiddleName, p.Surname, p.HouseID, p.Street1, p.Street2, p.District, p.Town, p.County, p.Country, p.Postcode
  FROM Persons p WHERE p.OrgID = OrgID ORDER BY p.Surname, p.Forename;
END//

DROP PROCEDURE IF EXISTS uspAddOrgContact//
CREATE PROCEDURE uspAddOrgContact(`OrgID` VARCHAR(10), `PersonID` VARCHAR(10))
BEGIN
  UPDATE Persons p SET p.OrgID = OrgID WHERE p.ID = PersonID;
END//

DROP PROCEDURE IF EXISTS uspGetOrgIDByAlternativeID//
CREATE PROCEDURE uspGetOrgIDByAlternativeID(`AlternativeID` VARCHAR(100), `Name` VARCHAR(255), `OrgType` VARCHAR(50))
BEGIN
  DECLARE vID VARCHAR(10);
  SELECT o.ID INTO vID FROM Orgs o WHERE o.TypeOfOrganisation = OrgType AND o.AlternativeID = AlternativeID ORDER BY o.ID LIMIT 1;
  IF vID IS NULL THEN
    SELECT o.ID INTO vID FROM Orgs o WHERE o.TypeOfOrganisation = OrgType AND o.Name = Name ORDER BY o.ID LIMIT 1;
  END IF;
  IF vID IS NOT NULL THEN
    SELECT vID AS ID;
  END IF;
END//

-- New organisation and person IDs: "O"/"P" and a number.
DROP PROCEDURE IF EXISTS uspUpdateRapidOrg//
CREATE PROCEDURE uspUpdateRapidOrg(`OrgID` VARCHAR(10), `OrgType` VARCHAR(50), `Name` VARCHAR(255), `HouseID` VARCHAR(100),
  `Street1` VARCHAR(100), `Street2` VARCHAR(100), `District` VARCHAR(100), `Town` VARCHAR(100), `County` VARCHAR(100),
  `Country` VARCHAR(100), `Postcode` VARCHAR(20), `Phone` VARCHAR(50), `Fax` VARCHAR(50), `EmailAddress` VARCHAR(255),
  `Status` VARCHAR(20), `SubType` VARCHAR(20), `GroupCode` VARCHAR(50), `AlternativeID` VARCHAR(100), `AlternativeID2` VARCHAR(255),
  `UserID` VARCHAR(50), OUT `OutID` VARCHAR(10))
BEGIN
  SET OutID = OrgID;
  IF OutID IS NULL AND OrgType = 'Hospital' THEN
    SELECT o.ID INTO OutID FROM Orgs o WHERE o.TypeOfOrganisation = OrgType AND o.Name = Name AND o.Postcode <=> Postcode LIMIT 1;
  ELSEIF OutID IS NULL THEN
    SELECT o.ID INTO OutID FROM Orgs o WHERE o.TypeOfOrganisation = OrgType AND o.AlternativeID = AlternativeID LIMIT 1;
  END IF;
  IF OutID IS NULL THEN
    SELECT CONCAT('O', IFNULL(MAX(CAST(SUBSTRING(o.ID, 2) AS UNSIGNED)), 0) + 1) INTO OutID FROM Orgs o WHERE o.ID LIKE 'O%';
    INSERT INTO Orgs (ID, TypeOfOrganisation) VALUES (OutID, OrgType);
  END IF;
  UPDATE Orgs o SET o.TypeOfOrganisation = OrgType, o.Name = Name, o.HouseID = HouseID, o.Street1 = Street1, o.Street2 = Street2,
    o.District = District, o.Town = Town, o.County = County, o.Country = Country, o.Postcode = Postcode, o.Phone = Phone, o.Fax = Fax,
    o.EmailAddress = EmailAddress, o.Status = Status, o.SubType = SubType, o.GroupCode = GroupCode, o.AlternativeID = AlternativeID,
    o.AlternativeID2 = AlternativeID2, o.LastUpdatedTime = NOW(3), o.LastUpdatedUser = UserID
  WHERE o.ID = OutID;
END//

DROP PROCEDURE IF EXISTS uspUpdateRapidHospital//
CREATE PROCEDURE uspUpdateRapidHospital(`OrgID` VARCHAR(10), `OrgType` VARCHAR(50), `Name` VARCHAR(255), `HouseID` VARCHAR(100),
  `Street1` VARCHAR(100), `Street2` VARCHAR(100), `District` VARCHAR(100), `Town` VARCHAR(100), `County` VARCHAR(100),
  `Country` VARCHAR(100), `Postcode` VARCHAR(20), `Phone` VARCHAR(50), `Fax` VARCHAR(50), `EmailAddress` VARCHAR(255),
  `Status` VARCHAR(20), `SubType` VARCHAR(20), `GroupCode` VARCHAR(50), `AlternativeID` VARCHAR(100), `AlternativeID2` VARCHAR(255),
  `UserID` VARCHAR(50), OUT `OutID` VARCHAR(10))
BEGIN
  CALL uspUpdateRapidOrg(OrgID, IFNULL(OrgType, 'Hospital'), Name, HouseID, Street1, Street2, District, Town, County, Country, Postcode,
    Phone, Fax, EmailAddress, Status, SubType, GroupCode, AlternativeID, AlternativeID2, UserID, OutID);
END//

-- Persons -----------------------------------------------------------------------------------
DROP PROCEDURE IF EXISTS uspGetPersonDetails//
CREATE PROCEDURE uspGetPersonDetails(`PersonID` VARCHAR(10))
BEGIN
  SELECT p.ID, p.Forename, p.MiddleName, p.Surname, p.HouseID, p.Street1, p.Street2, p.District, p.Town, p.County, p.Country, p.Postcode
  FROM Persons p WHERE p.ID = PersonID;
END//

DROP PROCEDURE IF EXISTS uspGetThirdPartyDetails//
CREATE PROCEDURE uspGetThirdPartyDetails(`PersonID` VARCHAR(10), `CaseID` INT)
BEGIN
  SELECT p.ID, p.TypeOfPerson, p.Title, p.Forename, p.MiddleName, p.Surname, p.HouseID, p.Street1, p.Street2, p.District, p.Town,
    p.County, p.Country, p.Postcode, p.DateofBirth, p.Gender, p.Email AS EmailAddress, p.WorkPhone,
    (SELECT cp.PersonID FROM CasePersons cp WHERE cp.CaseID = CaseID AND cp.Type = 'DNS' LIMIT 1) AS DNSID
  FROM Persons p WHERE p.ID = PersonID;
END//

DROP PROCEDURE IF EXISTS uspUpdateThirdParty//
CREATE PROCEDURE uspUpdateThirdParty(`PersonID` VARCHAR(10), `CaseID` INT, `TypeOfPerson` VARCHAR(50), `Title` VARCHAR(20),
  `Forename` VARCHAR(50), `MiddleName` VARCHAR(50), `Surname` VARCHAR(50), `HouseID` VARCHAR(100), `Street1` VARCHAR(100),
  `Street2` VARCHAR(100), `District` VARCHAR(100), `Town` VARCHAR(100), `County` VARCHAR(100), `Country` VARCHAR(100),
  `Postcode` VARCHAR(20), `DateofBirth` DATETIME(3), `Gender` VARCHAR(10), `EmailAddress` VARCHAR(255), `WorkPhone` VARCHAR(50),
  `UserID` VARCHAR(50))
BEGIN
  UPDATE Persons p SET p.TypeOfPerson = TypeOfPerson, p.Title = Title, p.Forename = Forename, p.MiddleName = MiddleName,
    p.Surname = Surname, p.HouseID = HouseID, p.Street1 = Street1, p.Street2 = Street2, p.District = District, p.Town = Town,
    p.County = County, p.Country = Country, p.Postcode = Postcode, p.DateofBirth = DateofBirth, p.Gender = Gender,
    p.Email = EmailAddress, p.WorkPhone = WorkPhone, p.LastUpdatedTime = NOW(3), p.LastUpdatedUser = UserID
  WHERE p.ID = PersonID;
END//

DROP PROCEDURE IF EXISTS uspAddThirdParty//
CREATE PROCEDURE uspAddThirdParty(`CaseID` INT, `TypeOfPerson` VARCHAR(50), `Title` VARCHAR(20),
  `Forename` VARCHAR(50), `MiddleName` VARCHAR(50), `Surname` VARCHAR(50), `HouseID` VARCHAR(100), `Street1` VARCHAR(100),
  `Street2` VARCHAR(100), `District` VARCHAR(100), `Town` VARCHAR(100), `County` VARCHAR(100), `Country` VARCHAR(100),
  `Postcode` VARCHAR(20), `DateofBirth` DATETIME(3), `Gender` VARCHAR(10), `EmailAddress` VARCHAR(255), `WorkPhone` VARCHAR(50),
  `UserID` VARCHAR(50), OUT `OutID` VARCHAR(10))
BEGIN
  SELECT CONCAT('P', IFNULL(MAX(CAST(SUBSTRING(p.ID, 2) AS UNSIGNED)), 0) + 1) INTO OutID FROM Persons p WHERE p.ID LIKE 'P%';
  INSERT INTO Persons (ID) VALUES (OutID);
  CALL uspUpdateThirdParty(OutID, CaseID, TypeOfPerson, Title, Forename, MiddleName, Surname, HouseID, Street1, Street2, District,
    Town, County, Country, Postcode, DateofBirth, Gender, EmailAddress, WorkPhone, UserID);
  IF CaseID IS NOT NULL THEN
    INSERT INTO CasePersons (CaseID, PersonID, Type) VALUES (CaseID, OutID, TypeOfPerson);
  END IF;
END//

-- Utilities ---------------------------------------------------------------------------------
DROP PROCEDURE IF EXISTS uspGetUserList//
CREATE PROCEDURE uspGetUserList(`ActiveOnly` TINYINT(1))
BEGIN
  SELECT u.ID AS UserID FROM Users u WHERE NOT IFNULL(ActiveOnly, 0) OR u.Revoked <> 'Y' ORDER BY u.ID;
END//

-- Open cases on a portal ("1" = OIC: cases with an OIC reference or portal claim ID).
DROP PROCEDURE IF EXISTS uspGetPortalCases//
CREATE PROCEDURE uspGetPortalCases(`PortalType` VARCHAR(10))
BEGIN
  SELECT c.ID AS CaseID, IFNULL(NULLIF(c.AlternativeID, ''), c.OICReference) AS AlternativeID FROM Cases c
  WHERE c.Status <> 'CLOSED' AND IFNULL(NULLIF(c.AlternativeID, ''), c.OICReference) IS NOT NULL
    AND (PortalType <> '1' OR IFNULL(c.OICReference, '') <> '' OR c.ProcessInd = PortalType)
  ORDER BY c.ID;
END//

DROP PROCEDURE IF EXISTS uspGetBankHolidays//
CREATE PROCEDURE uspGetBankHolidays(`FromTodayOnly` TINYINT(1))
BEGIN
  SELECT b.HolidayDate FROM BankHolidays b WHERE NOT IFNULL(FromTodayOnly, 0) OR b.HolidayDate >= CURDATE() ORDER BY b.HolidayDate;
END//

DROP PROCEDURE IF EXISTS uspGetTasks//
CREATE PROCEDURE uspGetTasks(`CaseID` INT, `UserID` VARCHAR(50), `TaskType` CHAR(1), `OutstandingOnly` TINYINT(1))
BEGIN
  SELECT t.ID AS TaskID FROM Tasks t
  WHERE (CaseID IS NULL OR t.CaseID = CaseID) AND (UserID IS NULL OR t.UserID = UserID) AND (TaskType IS NULL OR t.Type = TaskType)
    AND (NOT IFNULL(OutstandingOnly, 0) OR (IFNULL(t.Status, '') <> 'C' AND t.Deleted = 0))
  ORDER BY t.ID;
END//

-- Record locks on CaseDocuments and Transactions (their LockUser column).
DROP PROCEDURE IF EXISTS uspLockEntityRecord//
CREATE PROCEDURE uspLockEntityRecord(`EntityID` INT, `EntityType` VARCHAR(50), `UserID` VARCHAR(50), OUT `LockUser` VARCHAR(50), OUT `ReturnValue` INT)
BEGIN
  SET LockUser = NULL;
  IF EntityType = 'CaseDocument' THEN
    UPDATE CaseDocuments d SET d.LockUser = UserID WHERE d.ID = EntityID AND (IFNULL(d.LockUser, '') = '' OR d.LockUser = UserID);
    SELECT d.LockUser INTO LockUser FROM CaseDocuments d WHERE d.ID = EntityID;
  ELSEIF EntityType = 'Transaction' THEN
    UPDATE Transactions x SET x.LockUser = UserID WHERE x.ID = EntityID AND (IFNULL(x.LockUser, '') = '' OR x.LockUser = UserID);
    SELECT x.LockUser INTO LockUser FROM Transactions x WHERE x.ID = EntityID;
  END IF;
  SET ReturnValue = IF(LockUser = UserID, 0, IF(LockUser IS NULL, -1, -9));
END//

DROP PROCEDURE IF EXISTS uspUnLockEntityRecord//
CREATE PROCEDURE uspUnLockEntityRecord(`EntityID` INT, `EntityType` VARCHAR(50), OUT `ReturnValue` INT)
BEGIN
  IF EntityType = 'CaseDocument' THEN
    UPDATE CaseDocuments d SET d.LockUser = NULL WHERE d.ID = EntityID;
  ELSEIF EntityType = 'Transaction' THEN
    UPDATE Transactions x SET x.LockUser = NULL WHERE x.ID = EntityID;
  END IF;
  SET ReturnValue = ROW_COUNT();
END//

DROP PROCEDURE IF EXISTS uspUpdateUserTempPassword//
CREATE PROCEDURE uspUpdateUserTempPassword(`UserID` VARCHAR(50), `TempPassword` VARCHAR(255))
BEGIN
  UPDATE InsightUsers u SET u.TempPassword = TempPassword WHERE u.ID = UserID;
END//

-- Insurance (class Insurance) ---------------------------------------------------------------
DROP PROCEDURE IF EXISTS uspGetDefendantInsurance//
CREATE PROCEDURE uspGetDefendantInsurance(`CaseID` INT, `PersonID` VARCHAR(10))
BEGIN
  SELECT i.ID, i.PersonID, i.InsuranceCompanyID, i.ClaimHandler, i.ClaimRefNo, i.PolicyNumber, i.PolicyStartDate, i.Cover,
    i.PolicyType, i.LevelOfCover
  FROM Insurance i WHERE i.CaseID = CaseID AND i.InsuranceType = 'Defendant' AND (PersonID IS NULL OR i.PersonID = PersonID)
  ORDER BY i.ID DESC LIMIT 1;
END//

DROP PROCEDURE IF EXISTS uspUpdateInsurance//
CREATE PROCEDURE uspUpdateInsurance(`ID` INT, `CaseID` INT, `InsuranceType` VARCHAR(20), `PersonID` VARCHAR(10),
  `InsuranceCompanyID` VARCHAR(10), `ClaimHandler` VARCHAR(10), `ClaimRefNo` VARCHAR(50), `PolicyNumber` VARCHAR(50),
  `PolicyStartDate` DATETIME(3), `Cover` VARCHAR(1), `PolicyType` VARCHAR(1), `LevelOfCover` VARCHAR(50), `UserID` VARCHAR(50), OUT `OutID` INT)
BEGIN
  IF IFNULL(ID, 0) = 0 THEN
    INSERT INTO Insurance (CaseID) VALUES (CaseID);
    SET OutID = LAST_INSERT_ID();
  ELSE
    SET OutID = ID;
  END IF;
  UPDATE Insurance i SET i.CaseID = CaseID, i.InsuranceType = InsuranceType, i.PersonID = PersonID, i.InsuranceCompanyID = InsuranceCompanyID,
    i.ClaimHandler = ClaimHandler, i.ClaimRefNo = ClaimRefNo, i.PolicyNumber = PolicyNumber, i.PolicyStartDate = PolicyStartDate,
    i.Cover = Cover, i.PolicyType = PolicyType, i.LevelOfCover = LevelOfCover, i.LastUpdatedTime = NOW(3), i.LastUpdatedUser = UserID
  WHERE i.ID = OutID;
END//

-- Settlement packs (classes SettlementPack, InterimSettlementPack) ----------------------------
-- The update procedures save the pack row and clear its loss (and, for S2, disbursement) rows;
-- the caller then re-adds the current rows with uspAddPackLoss / uspAddPackDisbursement.
DROP PROCEDURE IF EXISTS uspGetSettlementPack//
CREATE PROCEDURE uspGetSettlementPack(`CaseID` INT)
BEGIN
  SELECT s.InterimPaymentReceived, s.CRUDeductions, s.CRUReference, s.CRUComments, s.NetValueOfferToDate, s.LossesOfferedToDate,
    s.DefendantFinalOffer, s.ClaimantFinalOffer, s.AgreementReached, s.AgreedNetAmount, s.AgreedGrossAmount, s.DateOfAgreement,
    s.S2OfferComments, s.S2InterimPaymentAmount, s.S2LossComments, s.DisbursementsAgreedAndPaid, s.CRUBenefitsReceived,
    s.CRUBenefitsComments, s.UpToDateCRUCertificate, s.CRUCertificateComments, s.Stage1CostsPaid, s.Stage2CostsPaid
  FROM SettlementPacks s WHERE s.CaseID = CaseID;
  SELECT l.Section, l.Type, l.LossType, l.EvidenceFilename, l.GrossValue, l.PercContribNegDeductions, l.GrossValueAfterContrib,
    l.Comments, l.Agreed, l.AmountInDispute, l.Interest, l.PercInterestRate, l.TariffType, l.InjuryDuration, l.ExcepCircUplift,
    l.ExcepCircUpliftPercent, l.ExcepCircUpliftReason
  FROM PackLosses l WHERE l.CaseID = CaseID AND l.PackType = 'S2' ORDER BY l.ID;
  SELECT d.DisbursementID, d.Type, d.DocumentID, d.DisbursementDetails, d.AmountClaimed, d.AmountPaid, d.ReasonNotPaid
  FROM PackDisbursements d WHERE d.CaseID = CaseID ORDER BY d.ID;
END//

DROP PROCEDURE IF EXISTS uspUpdateSettlementPack//
CREATE PROCEDURE uspUpdateSettlementPack(`CaseID` INT, `InterimPaymentReceived` DECIMAL(19,4), `CRUDeductions` DECIMAL(19,4),
  `CRUReference` VARCHAR(50), `CRUComments` LONGTEXT, `NetValueOfferToDate` DECIMAL(19,4), `LossesOfferedToDate` DECIMAL(19,4),
  `DefendantFinalOffer` DECIMAL(19,4), `ClaimantFinalOffer` DECIMAL(19,4), `AgreementReached` TINYINT(1), `AgreedNetAmount` DECIMAL(19,4),
  `AgreedGrossAmount` DECIMAL(19,4), `DateOfAgreement` DATETIME(3), `S2OfferComments` LONGTEXT, `S2InterimPaymentAmount` DECIMAL(19,4),
  `S2LossComments` LONGTEXT, `DisbursementsAgreedAndPaid` TINYINT(1), `CRUBenefitsReceived` DECIMAL(19,4), `CRUBenefitsComments` LONGTEXT,
  `UpToDateCRUCertificate` TINYINT(1), `CRUCertificateComments` LONGTEXT, `Stage1CostsPaid` TINYINT(1), `Stage2CostsPaid` TINYINT(1),
  `UserID` VARCHAR(50))
BEGIN
  INSERT IGNORE INTO SettlementPacks (CaseID) VALUES (CaseID);
  UPDATE SettlementPacks s SET s.InterimPaymentReceived = InterimPaymentReceived, s.CRUDeductions = CRUDeductions,
    s.CRUReference = CRUReference, s.CRUComments = CRUComments, s.NetValueOfferToDate = NetValueOfferToDate,
    s.LossesOfferedToDate = LossesOfferedToDate, s.DefendantFinalOffer = DefendantFinalOffer, s.ClaimantFinalOffer = ClaimantFinalOffer,
    s.AgreementReached = IFNULL(AgreementReached, 0), s.AgreedNetAmount = AgreedNetAmount, s.AgreedGrossAmount = AgreedGrossAmount,
    s.DateOfAgreement = DateOfAgreement, s.S2OfferComments = S2OfferComments, s.S2InterimPaymentAmount = S2InterimPaymentAmount,
    s.S2LossComments = S2LossComments, s.DisbursementsAgreedAndPaid = IFNULL(DisbursementsAgreedAndPaid, 0),
    s.CRUBenefitsReceived = CRUBenefitsReceived, s.CRUBenefitsComments = CRUBenefitsComments,
    s.UpToDateCRUCertificate = IFNULL(UpToDateCRUCertificate, 0), s.CRUCertificateComments = CRUCertificateComments,
    s.Stage1CostsPaid = IFNULL(Stage1CostsPaid, 0), s.Stage2CostsPaid = IFNULL(Stage2CostsPaid, 0),
    s.LastUpdatedTime = NOW(3), s.LastUpdatedUser = UserID
  WHERE s.CaseID = CaseID;
  DELETE l FROM PackLosses l WHERE l.CaseID = CaseID AND l.PackType = 'S2';
  DELETE d FROM PackDisbursements d WHERE d.CaseID = CaseID;
END//

DROP PROCEDURE IF EXISTS uspGetInterimSettlementPack//
CREATE PROCEDURE uspGetInterimSettlementPack(`CaseID` INT, `PackID` INT)
BEGIN
  SELECT i.DateOfRequest, i.DateOfResponse, i.ValueOfInterimRequest, i.ReasonsForInterimPaymentRequest, i.ValueOfInterimPaymentAgreed,
    i.ResponseToInterimPaymentRequest, i.CRUDeductions, i.CRUReference, i.CRUComments, i.LossesOffered, i.LossesOfferedToDate,
    i.NetValueOfOfferToDate, i.TotalHeadsOfNetDamages
  FROM InterimSettlementPacks i WHERE i.CaseID = CaseID AND i.PackID = PackID;
  SELECT l.Section, l.Type, l.LossType, l.EvidenceFilename, l.GrossValue, l.PercContribNegDeductions, l.GrossValueAfterContrib,
    l.Comments, l.Agreed, l.AmountInDispute, l.Interest, l.PercInterestRate, l.TariffType, l.InjuryDuration, l.ExcepCircUplift,
    l.ExcepCircUpliftPercent, l.ExcepCircUpliftReason
  FROM PackLosses l WHERE l.CaseID = CaseID AND l.PackType = 'ISP' AND l.PackID = PackID ORDER BY l.ID;
END//

DROP PROCEDURE IF EXISTS uspUpdateInterimSettlementPack//
CREATE PROCEDURE uspUpdateInterimSettlementPack(`CaseID` INT, `PackID` INT, `DateOfRequest` DATETIME(3), `DateOfResponse` DATETIME(3),
  `ValueOfInterimRequest` DECIMAL(19,4), `ReasonsForInterimPaymentRequest` LONGTEXT, `ValueOfInterimPaymentAgreed` DECIMAL(19,4),
  `ResponseToInterimPaymentRequest` LONGTEXT, `CRUDeductions` DECIMAL(19,4), `CRUReference` VARCHAR(50), `CRUComments` LONGTEXT,
  `LossesOffered` DECIMAL(19,4), `LossesOfferedToDate` DECIMAL(19,4), `NetValueOfOfferToDate` DECIMAL(19,4),
  `TotalHeadsOfNetDamages` DECIMAL(19,4), `UserID` VARCHAR(50))
BEGIN
  INSERT IGNORE INTO InterimSettlementPacks (CaseID, PackID) VALUES (CaseID, PackID);
  UPDATE InterimSettlementPacks i SET i.DateOfRequest = DateOfRequest, i.DateOfResponse = DateOfResponse,
    i.ValueOfInterimRequest = ValueOfInterimRequest, i.ReasonsForInterimPaymentRequest = ReasonsForInterimPaymentRequest,
    i.ValueOfInterimPaymentAgreed = ValueOfInterimPaymentAgreed, i.ResponseToInterimPaymentRequest = ResponseToInterimPaymentRequest,
    i.CRUDeductions = CRUDeductions, i.CRUReference = CRUReference, i.CRUComments = CRUComments, i.LossesOffered = LossesOffered,
    i.LossesOfferedToDate = LossesOfferedToDate, i.NetValueOfOfferToDate = NetValueOfOfferToDate,
    i.TotalHeadsOfNetDamages = TotalHeadsOfNetDamages, i.LastUpdatedTime = NOW(3), i.LastUpdatedUser = UserID
  WHERE i.CaseID = CaseID AND i.PackID = PackID;
  DELETE l FROM PackLosses l WHERE l.CaseID = CaseID AND l.PackType = 'ISP' AND l.PackID = PackID;
END//

DROP PROCEDURE IF EXISTS uspAddPackLoss//
CREATE PROCEDURE uspAddPackLoss(`CaseID` INT, `PackType` VARCHAR(10), `PackID` INT, `Section` VARCHAR(20), `Type` VARCHAR(10),
  `LossType` VARCHAR(100), `EvidenceFilename` VARCHAR(500), `GrossValue` DECIMAL(19,4), `PercContribNegDeductions` DECIMAL(18,4),
  `GrossValueAfterContrib` DECIMAL(19,4), `Comments` LONGTEXT, `Agreed` TINYINT(1), `AmountInDispute` DECIMAL(19,4), `Interest` DECIMAL(19,4),
  `PercInterestRate` DECIMAL(18,4), `TariffType` INT, `InjuryDuration` INT, `ExcepCircUplift` TINYINT(1), `ExcepCircUpliftPercent` INT,
  `ExcepCircUpliftReason` LONGTEXT)
BEGIN
  INSERT INTO PackLosses (CaseID, PackType, PackID, Section, Type, LossType, EvidenceFilename, GrossValue, PercContribNegDeductions,
    GrossValueAfterContrib, Comments, Agreed, AmountInDispute, Interest, PercInterestRate, TariffType, InjuryDuration, ExcepCircUplift,
    ExcepCircUpliftPercent, ExcepCircUpliftReason)
  VALUES (CaseID, PackType, IFNULL(PackID, 0), Section, Type, LossType, EvidenceFilename, GrossValue, PercContribNegDeductions,
    GrossValueAfterContrib, Comments, IFNULL(Agreed, 0), AmountInDispute, Interest, PercInterestRate, TariffType, InjuryDuration,
    IFNULL(ExcepCircUplift, 0), ExcepCircUpliftPercent, ExcepCircUpliftReason);
END//

DROP PROCEDURE IF EXISTS uspAddPackDisbursement//
CREATE PROCEDURE uspAddPackDisbursement(`CaseID` INT, `DisbursementID` VARCHAR(50), `Type` VARCHAR(20), `DocumentID` VARCHAR(100),
  `DisbursementDetails` LONGTEXT, `AmountClaimed` DECIMAL(19,4), `AmountPaid` DECIMAL(19,4), `ReasonNotPaid` LONGTEXT)
BEGIN
  INSERT INTO PackDisbursements (CaseID, DisbursementID, Type, DocumentID, DisbursementDetails, AmountClaimed, AmountPaid, ReasonNotPaid)
  VALUES (CaseID, DisbursementID, Type, DocumentID, DisbursementDetails, AmountClaimed, AmountPaid, ReasonNotPaid);
END//

-- Case search (Utilities.GetCasesList). NULL or 0 means "any". InventoryRef is the case number,
-- MatterType the case type, ListType 'Open' or 'Closed', PrefixOurRef the start of the case's own
-- reference (SecondaryID); the dates bound the open date; DocSearchText looks in the case's
-- documents; CourtReference matches the reference held with an organisation on the case (a case
-- comes once per matching organisation). Newest cases first, at most MaxRows when given.
-- No branch table is held: Branch is NULL.
DROP PROCEDURE IF EXISTS uspGetCasesList//
CREATE PROCEDURE uspGetCasesList(`InventoryRef` VARCHAR(50), `MatterType` VARCHAR(10), `BranchID` VARCHAR(10), `FeeEarnerID` VARCHAR(50),
  `ClientID` VARCHAR(10), `OpponentName` VARCHAR(100), `SearchText` VARCHAR(255), `Status` VARCHAR(20), `ListType` VARCHAR(20),
  `DocSearchText` VARCHAR(255), `PrefixOurRef` VARCHAR(20), `StartDate` DATETIME(3), `EndDate` DATETIME(3), `KeyFieldID1` INT,
  `KeyFieldValue1` VARCHAR(255), `KeyFieldID2` INT, `KeyFieldValue2` VARCHAR(255), `CourtReference` VARCHAR(100),
  `IncludeDeleted` TINYINT(1), `MaxRows` INT)
BEGIN
  DECLARE vMax INT DEFAULT IF(IFNULL(MaxRows, 0) > 0, MaxRows, 2147483647);
  SELECT c.ID, c.ClientID, NULLIF(CONCAT_WS(' ', p.Title, p.Forename, p.MiddleName, p.Surname), '') AS Name,
    COALESCE(NULLIF(p.Mobile, ''), NULLIF(p.HomePhone, ''), p.WorkPhone) AS ClientPhone,
    oc.Name AS ClientInsuranceName, ic.ClaimRefNo AS ClientInsuranceRef, od.Name AS DefendantInsuranceName, id.ClaimRefNo AS DefendantInsuranceRef,
    NULLIF(CONCAT_WS(', ', p.HouseID, p.Street1, p.Street2, p.District, p.Town, p.County, p.Postcode), '') AS Address,
    c.Incident AS IncidentDate, c.`Open` AS OpenDate, c.Status, c.FeeEarnerID AS FE, p.Email AS EmailAddress,
    NULLIF(CONCAT_WS(' ', dp.Forename, dp.Surname), '') AS OtherPartyName,
    (SELECT cp.Ref FROM CasePersons cp WHERE cp.CaseID = c.ID AND cp.PersonID = d.DefendantID ORDER BY cp.ID LIMIT 1) AS OtherPartyRef,
    c.BranchID, CAST(NULL AS CHAR(100)) AS Branch, c.UFN, k1.FieldValue AS KeyFieldValue1, k2.FieldValue AS KeyFieldValue2,
    c.`Close` AS CloseDate, c.ReOpen AS ReopenDate
  FROM Cases c
    LEFT JOIN Persons p ON p.ID = c.ClientID
    LEFT JOIN Insurance ic ON ic.ID = (SELECT MAX(i.ID) FROM Insurance i WHERE i.CaseID = c.ID AND i.InsuranceType = 'Client')
    LEFT JOIN Orgs oc ON oc.ID = ic.InsuranceCompanyID
    LEFT JOIN Insurance id ON id.ID = (SELECT MAX(i.ID) FROM Insurance i WHERE i.CaseID = c.ID AND i.InsuranceType = 'Defendant')
    LEFT JOIN Orgs od ON od.ID = id.InsuranceCompanyID
    LEFT JOIN CaseDefendants d ON d.CaseID = c.ID AND d.DefendantID =
      (SELECT d2.DefendantID FROM CaseDefendants d2 WHERE d2.CaseID = c.ID ORDER BY d2.PrimaryDefendant DESC, d2.DefendantID LIMIT 1)
    LEFT JOIN Persons dp ON dp.ID = d.DefendantID
    LEFT JOIN DynamicFieldValues k1 ON k1.ID = (SELECT MIN(v.ID) FROM DynamicFieldValues v WHERE v.CaseID = c.ID AND v.FieldID = KeyFieldID1)
    LEFT JOIN DynamicFieldValues k2 ON k2.ID = (SELECT MIN(v.ID) FROM DynamicFieldValues v WHERE v.CaseID = c.ID AND v.FieldID = KeyFieldID2)
    LEFT JOIN CaseOrgs co ON CourtReference IS NOT NULL AND co.CaseID = c.ID AND co.Ref = CourtReference
  WHERE (InventoryRef IS NULL OR CAST(c.ID AS CHAR) = TRIM(InventoryRef))
    AND (MatterType IS NULL OR c.CaseType = MatterType)
    AND (BranchID IS NULL OR CAST(c.BranchID AS CHAR) = BranchID)
    AND (FeeEarnerID IS NULL OR c.FeeEarnerID = FeeEarnerID)
    AND (ClientID IS NULL OR c.ClientID = ClientID)
    AND (OpponentName IS NULL OR CONCAT_WS(' ', dp.Forename, dp.Surname) LIKE CONCAT('%', OpponentName, '%') OR od.Name LIKE CONCAT('%', OpponentName, '%'))
    AND (SearchText IS NULL OR CONCAT_WS(' ', p.Forename, p.MiddleName, p.Surname, p.HouseID, p.Street1, p.Town, p.Postcode, p.Email,
      c.AlternativeID, c.SecondaryID, c.OICReference, c.UFN, c.Description) LIKE CONCAT('%', SearchText, '%'))
    AND (Status IS NULL OR c.Status = Status)
    AND (ListType IS NULL OR (ListType = 'Open' AND c.Status <> 'CLOSED') OR (ListType = 'Closed' AND c.Status = 'CLOSED')
      OR ListType NOT IN ('Open', 'Closed'))
    AND (DocSearchText IS NULL OR EXISTS (SELECT 1 FROM CaseDocuments cd WHERE cd.CaseID = c.ID
      AND CONCAT_WS(' ', cd.Title, cd.Description, cd.Filename) LIKE CONCAT('%', DocSearchText, '%')))
    AND (PrefixOurRef IS NULL OR c.SecondaryID LIKE CONCAT(PrefixOurRef, '%'))
    AND (StartDate IS NULL OR c.`Open` >= StartDate)
    AND (EndDate IS NULL OR c.`Open` <= EndDate)
    AND (IFNULL(KeyFieldID1, 0) = 0 OR KeyFieldValue1 IS NULL OR k1.FieldValue LIKE CONCAT('%', KeyFieldValue1, '%'))
    AND (IFNULL(KeyFieldID2, 0) = 0 OR KeyFieldValue2 IS NULL OR k2.FieldValue LIKE CONCAT('%', KeyFieldValue2, '%'))
    AND (CourtReference IS NULL OR co.ID IS NOT NULL)
    AND (IFNULL(IncludeDeleted, 0) OR c.PendingDelete = 0)
  ORDER BY c.ID DESC
  LIMIT vMax;
END//

DELIMITER ;
