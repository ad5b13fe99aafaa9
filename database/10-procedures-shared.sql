-- Procedures of the SOLMELIN classes the first commit lacked (Parm, Org, ThirdParty, Utilities) and of
-- 001 FormSubs, as listed in database/PROCEDURES.md.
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

DELIMITER ;

DELIMITER //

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

DELIMITER ;
