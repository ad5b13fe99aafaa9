-- User procedures (User.cs). Passwords arrive already hashed or encrypted by the caller.
DELIMITER //

-- Staff user, in the column order of the Users table (User.GetDetails). Login stamps the login time.
DROP PROCEDURE IF EXISTS uspGetUserDetails//
CREATE PROCEDURE uspGetUserDetails(
  `UserID` VARCHAR(50),
  `Login` TINYINT(1),
  `UsersAppVersionNumber` INT)
BEGIN
  IF Login THEN
    UPDATE Users u SET u.LastLoginTime = NOW(3), u.UsersAppVersion = IFNULL(UsersAppVersionNumber, u.UsersAppVersion) WHERE u.ID = UserID;
  END IF;
  SELECT u.* FROM Users u WHERE u.ID = UserID;
END//

-- Portal (Insight) user, in the column order of the InsightUsers table.
DROP PROCEDURE IF EXISTS uspReadUsers//
CREATE PROCEDURE uspReadUsers(
  `UserID` VARCHAR(50),
  `Login` TINYINT(1),
  `UsersAppVersionNumber` INT)
BEGIN
  IF Login THEN
    UPDATE InsightUsers u SET u.LastLoginTime = NOW(3) WHERE u.ID = UserID;
  END IF;
  SELECT u.* FROM InsightUsers u WHERE u.ID = UserID;
END//

DROP PROCEDURE IF EXISTS uspGetUserFunctionAccess//
CREATE PROCEDURE uspGetUserFunctionAccess(
  `UserID` VARCHAR(50))
BEGIN
  SELECT f.ID, f.FunctionName, f.SystemID, a.AccessType
  FROM UserFunctionAccess a JOIN Functions f ON f.ID = a.FunctionID WHERE a.UserID = UserID ORDER BY f.ID;
END//

-- CodeList(Code, Description, Rate, 0, Tag1 = access type F/R): columns 0 code, 1 access, 2 rate, 3 description.
DROP PROCEDURE IF EXISTS uspGetUsersAuthorisedCaseTypes//
CREATE PROCEDURE uspGetUsersAuthorisedCaseTypes(
  `UserID` VARCHAR(50))
BEGIN
  SELECT ct.Code, uc.AccessType, IFNULL(uc.ChargingRate, IFNULL(u.ChargingRate, 0)) AS ChargingRate, ct.Description
  FROM UserCaseTypes uc JOIN CaseTypes ct ON ct.Code = uc.CaseType JOIN Users u ON u.ID = uc.UserID
  WHERE uc.UserID = UserID ORDER BY ct.Code;
END//

DROP PROCEDURE IF EXISTS uspUpdateUserCaseType//
CREATE PROCEDURE uspUpdateUserCaseType(
  `ID` VARCHAR(50),
  `CaseType` CHAR(1),
  `AccessType` CHAR(1),
  `ChargingRate` DECIMAL(19,4),
  `UserID` VARCHAR(50),
  OUT `OutID` INT)
BEGIN
  INSERT INTO UserCaseTypes (UserID, CaseType, AccessType, ChargingRate, LastUpdatedTime, LastUpdatedUser)
  VALUES (ID, CaseType, AccessType, ChargingRate, NOW(3), UserID)
  ON DUPLICATE KEY UPDATE AccessType = VALUES(AccessType), ChargingRate = VALUES(ChargingRate),
    LastUpdatedTime = VALUES(LastUpdatedTime), LastUpdatedUser = VALUES(LastUpdatedUser);
  SET OutID = ROW_COUNT();
END//

DROP PROCEDURE IF EXISTS uspGetUsersEmailAddresses//
CREATE PROCEDURE uspGetUsersEmailAddresses(
  `UserID` VARCHAR(50))
BEGIN
  SELECT e.EmailAddress, e.Password FROM UserEmailAddresses e WHERE e.UserID = UserID ORDER BY e.ID;
END//

DROP PROCEDURE IF EXISTS uspUpdateUserEmailAddress//
CREATE PROCEDURE uspUpdateUserEmailAddress(
  `ID` VARCHAR(50),
  `EmailAddress` VARCHAR(100),
  `Password` VARCHAR(500),
  `UserID` VARCHAR(50),
  OUT `OutID` INT)
BEGIN
  DECLARE vID INT;
  SELECT e.ID INTO vID FROM UserEmailAddresses e WHERE e.UserID = ID AND e.EmailAddress = EmailAddress LIMIT 1;
  IF vID IS NULL THEN
    INSERT INTO UserEmailAddresses (UserID, EmailAddress, Password, LastUpdatedTime, LastUpdatedUser)
    VALUES (ID, EmailAddress, Password, NOW(3), UserID);
    SET vID = LAST_INSERT_ID();
  ELSE
    UPDATE UserEmailAddresses e SET e.Password = Password, e.LastUpdatedTime = NOW(3), e.LastUpdatedUser = UserID WHERE e.ID = vID;
  END IF;
  SET OutID = vID;
END//

-- The users this user may act for.
DROP PROCEDURE IF EXISTS uspGetUserDelegates//
CREATE PROCEDURE uspGetUserDelegates(
  `UserID` VARCHAR(50))
BEGIN
  SELECT d.UserID FROM UserDelegates d WHERE d.DelegateUserID = UserID ORDER BY d.UserID;
END//

DROP PROCEDURE IF EXISTS uspGetUserTeams//
CREATE PROCEDURE uspGetUserTeams(
  `UserID` VARCHAR(50))
BEGIN
  SELECT t.ID, t.Name, t.Active FROM TeamMembers m JOIN Teams t ON t.ID = m.TeamID WHERE m.UserID = UserID ORDER BY t.Name;
END//

-- Name-based read: ID, Forename, Surname.
DROP PROCEDURE IF EXISTS uspGetUserIDByEmailAddress//
CREATE PROCEDURE uspGetUserIDByEmailAddress(
  `EmailAddress` VARCHAR(100))
BEGIN
  SELECT u.ID, u.Forename, u.Surname FROM Users u
  WHERE u.Revoked <> 'Y' AND (u.EmailAddress = EmailAddress
     OR u.ID IN (SELECT e.UserID FROM UserEmailAddresses e WHERE e.EmailAddress = EmailAddress));
END//

DROP PROCEDURE IF EXISTS uspGetUserSignature//
CREATE PROCEDURE uspGetUserSignature(
  `UserID` VARCHAR(50))
BEGIN
  SELECT u.Signature FROM Users u WHERE u.ID = UserID;
END//

-- Returncode 1 when the old password matches and the new one is stored, else 0.
DROP PROCEDURE IF EXISTS uspChangeUserPassword//
CREATE PROCEDURE uspChangeUserPassword(
  `ID` VARCHAR(50),
  `CMCPortalUser` TINYINT(1),
  `OldPassword` VARCHAR(128),
  `NewPassword` VARCHAR(128),
  OUT `Returncode` INT)
BEGIN
  IF CMCPortalUser THEN
    UPDATE InsightUsers u SET u.Password = NewPassword, u.TempPassword = NULL, u.LastUpdatedTime = NOW(3)
    WHERE u.ID = ID AND (u.Password <=> OldPassword OR IFNULL(u.Password, '') = '');
  ELSE
    UPDATE Users u SET u.Password = NewPassword, u.ForcePasswordChange = 0, u.LastPasswordChangeTime = NOW(3), u.LastUpdatedTime = NOW(3)
    WHERE u.ID = ID AND (u.Password <=> OldPassword OR IFNULL(u.Password, '') = '');
  END IF;
  SET Returncode = IF(ROW_COUNT() > 0, 1, 0);
END//

DROP PROCEDURE IF EXISTS uspUpdateUserAccessToken//
CREATE PROCEDURE uspUpdateUserAccessToken(
  `UserID` VARCHAR(50),
  `AccessToken` VARCHAR(50),
  `RefreshToken` VARCHAR(50),
  `AccessTokenValidUntil` DATETIME(3),
  `RefreshTokenValidUntil` DATETIME(3))
BEGIN
  UPDATE Users u SET u.AccessToken = AccessToken, u.RefreshToken = RefreshToken,
    u.AccessTokenValidUntil = AccessTokenValidUntil, u.RefreshTokenValidUntil = RefreshTokenValidUntil
  WHERE u.ID = UserID;
END//

-- Per-case charging rate of the user (ExecuteScalar, decimal).
DROP PROCEDURE IF EXISTS uspGetCaseChargingRate//
CREATE PROCEDURE uspGetCaseChargingRate(
  `CaseID` INT,
  `UserID` VARCHAR(50))
BEGIN
  SELECT r.ChargingRate FROM CaseChargingRates r WHERE r.CaseID = CaseID AND r.UserID = UserID;
END//

DROP PROCEDURE IF EXISTS uspGetUserCaseAndTaskCount//
CREATE PROCEDURE uspGetUserCaseAndTaskCount(
  `UserID` VARCHAR(50),
  OUT `TotalFECases` INT,
  OUT `TotalSupervisorCases` INT,
  OUT `TotalTasks` INT)
BEGIN
  SELECT COUNT(*) INTO TotalFECases FROM Cases c WHERE c.FeeEarnerID = UserID AND c.Status <> 'CLOSED';
  SELECT COUNT(*) INTO TotalSupervisorCases FROM Cases c WHERE c.SupervisorID = UserID AND c.Status <> 'CLOSED';
  SELECT COUNT(*) INTO TotalTasks FROM Tasks t WHERE t.UserID = UserID AND t.Status <> 'C' AND t.Deleted = 0;
END//

-- Copies case types, function access, teams and delegates from OriginalUserID to NewUserID. ReturnCode 1 = done.
DROP PROCEDURE IF EXISTS uspCopyUserChildTable//
CREATE PROCEDURE uspCopyUserChildTable(
  `OriginalUserID` VARCHAR(50),
  `NewUserID` VARCHAR(50),
  `UserID` VARCHAR(50),
  OUT `ReturnCode` INT)
BEGIN
  INSERT IGNORE INTO UserCaseTypes (UserID, CaseType, AccessType, ChargingRate, LastUpdatedTime, LastUpdatedUser)
  SELECT NewUserID, x.CaseType, x.AccessType, x.ChargingRate, NOW(3), UserID FROM UserCaseTypes x WHERE x.UserID = OriginalUserID;
  INSERT IGNORE INTO UserFunctionAccess (UserID, FunctionID, AccessType)
  SELECT NewUserID, x.FunctionID, x.AccessType FROM UserFunctionAccess x WHERE x.UserID = OriginalUserID;
  INSERT IGNORE INTO TeamMembers (TeamID, UserID) SELECT x.TeamID, NewUserID FROM TeamMembers x WHERE x.UserID = OriginalUserID;
  INSERT IGNORE INTO UserDelegates (UserID, DelegateUserID)
  SELECT x.UserID, NewUserID FROM UserDelegates x WHERE x.DelegateUserID = OriginalUserID;
  SET ReturnCode = 1;
END//

-- Shift sign in ("In") / out: StartTime of the open shift and the minutes signed in today before it.
DROP PROCEDURE IF EXISTS uspStartStopUserTimeLog//
CREATE PROCEDURE uspStartStopUserTimeLog(
  `InOut` VARCHAR(3),
  `UserID` VARCHAR(50),
  OUT `AlreadySignedInMins` INT,
  OUT `StartTime` DATETIME(3))
BEGIN
  DECLARE vMins INT;
  IF `InOut` = 'In' THEN
    IF NOT EXISTS (SELECT 1 FROM UserTimeLog l WHERE l.UserID = UserID AND l.EndTime IS NULL) THEN
      INSERT INTO UserTimeLog (UserID, StartTime) VALUES (UserID, NOW(3));
    END IF;
  ELSE
    UPDATE UserTimeLog l SET l.EndTime = NOW(3) WHERE l.UserID = UserID AND l.EndTime IS NULL;
  END IF;
  SELECT IFNULL(SUM(TIMESTAMPDIFF(MINUTE, l.StartTime, l.EndTime)), 0) INTO vMins
  FROM UserTimeLog l WHERE l.UserID = UserID AND l.EndTime IS NOT NULL AND l.StartTime >= CURDATE();
  SET StartTime = (SELECT MAX(l.StartTime) FROM UserTimeLog l WHERE l.UserID = UserID AND l.EndTime IS NULL);
  SET AlreadySignedInMins = vMins;
  UPDATE Users u SET u.`InOut` = `InOut`, u.StartTime = StartTime, u.AlreadySignedInMins = vMins WHERE u.ID = UserID;
END//

DROP PROCEDURE IF EXISTS uspGetShiftStatus//
CREATE PROCEDURE uspGetShiftStatus(
  `UserID` VARCHAR(50))
BEGIN
  SELECT u.`InOut`, u.StartTime, u.AlreadySignedInMins FROM Users u WHERE u.ID = UserID;
END//

-- beA messages waiting for this user's approval, per due date: count, user, due date.
DROP PROCEDURE IF EXISTS uspGetBeaUserPendMessageCount//
CREATE PROCEDURE uspGetBeaUserPendMessageCount(
  `UserID` VARCHAR(50))
BEGIN
  SELECT COUNT(*) AS Cnt, UserID, MIN(IFNULL(m.DueDate, m.LastUpdatedTime)) AS DueDate
  FROM beaMessages m WHERE m.Status = 'PendApprov' AND m.UserID = UserID HAVING COUNT(*) > 0;
END//

DROP PROCEDURE IF EXISTS uspUpdateResource//
CREATE PROCEDURE uspUpdateResource(
  `UniqueID` INT,
  `ResourceID` LONGTEXT,
  `ResourceName` VARCHAR(50),
  `ResourceID2` VARCHAR(1024),
  `ResourceType` VARCHAR(10),
  OUT `OutUniqueID` INT)
BEGIN
  IF IFNULL(UniqueID, 0) = 0 THEN
    INSERT INTO Resources (ResourceID, ResourceName, ResourceID2, ResourceType) VALUES (ResourceID, ResourceName, ResourceID2, ResourceType);
    SET OutUniqueID = LAST_INSERT_ID();
  ELSE
    UPDATE Resources r SET r.ResourceID = ResourceID, r.ResourceName = ResourceName, r.ResourceID2 = ResourceID2, r.ResourceType = ResourceType
    WHERE r.UniqueID = UniqueID;
    SET OutUniqueID = UniqueID;
  END IF;
END//

DELIMITER ;
