-- Licence database stand-in (appSettings DBConnectionString; NorteVo.RegistrationInformation).
-- Load into its own database. It stands for the vendor's licence server and always refuses:
-- it holds no licences, so uspGetLicenceDetails returns no row, and uspInsertInstallation
-- refuses every activation with an error.
CREATE TABLE IF NOT EXISTS Licences (
  ClientName VARCHAR(100), AppName VARCHAR(50), Version VARCHAR(50), LicenceKey CHAR(16),
  NoOfLicencesAllowed INT, NoOfLicencesRemaining INT, StartDate DATETIME(3), ExpiryDate DATETIME(3)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

DELIMITER //

DROP PROCEDURE IF EXISTS uspGetLicenceDetails//
CREATE PROCEDURE uspGetLicenceDetails(
  `ClientName` VARCHAR(100),
  `AppName` VARCHAR(50),
  `Version` VARCHAR(50),
  `LicenceKey` CHAR(16))
BEGIN
  SELECT l.* FROM Licences l WHERE FALSE;
END//

DROP PROCEDURE IF EXISTS uspInsertInstallation//
CREATE PROCEDURE uspInsertInstallation(
  `ClientName` VARCHAR(100),
  `RegistrationCode` CHAR(16),
  `ActivationCode` VARCHAR(25),
  `Domain` VARCHAR(100),
  `User` VARCHAR(100),
  `ComputerName` VARCHAR(100),
  `AppName` VARCHAR(100),
  `Version` VARCHAR(100),
  `InstallDateTime` CHAR(16),
  `IPAddress` CHAR(15),
  `MACAddress` CHAR(17))
BEGIN
  SIGNAL SQLSTATE '45000' SET MESSAGE_TEXT = 'Activation refused: this licence server stand-in issues no licences.';
END//

DELIMITER ;
