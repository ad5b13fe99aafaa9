-- beA message procedures (beaMessage.cs, beaMessageAttachment.cs, beaMessageRecipient.cs).
-- Status values used by the code: Outbox, Sending, Sent, Failed, PendApprov, Downloaded.
DELIMITER //

-- Adds (ID 0) or updates a message; OutID is its ID. DueDate arrives as @DueDate or @Duedate.
DROP PROCEDURE IF EXISTS uspUpdatebeaMessage//
CREATE PROCEDURE uspUpdatebeaMessage(
  `ID` INT,
  `OutgoingMessage` TINYINT(1),
  `CaseID` INT,
  `Status` VARCHAR(10),
  `StatusMessage` VARCHAR(500),
  `SenderID` VARCHAR(100),
  `MessageTime` DATETIME(3),
  `SendDateTime` DATETIME(3),
  `SaveToDrafts` TINYINT(1),
  `MessageType` VARCHAR(50),
  `Subject` VARCHAR(255),
  `OurRef` VARCHAR(150),
  `YourRef` VARCHAR(150),
  `MessageBody` LONGTEXT,
  `Urgent` TINYINT(1),
  `EEBRequired` TINYINT(1),
  `Is_EEB` TINYINT(1),
  `EEBID` VARCHAR(100),
  `EEBAccept` TINYINT(1),
  `EEBRejectCode` VARCHAR(10),
  `EEBRejectReason` VARCHAR(255),
  `xj` TINYINT(1),
  `beAMessageID` VARCHAR(20),
  `DeliveryConfirmation` LONGTEXT,
  `BillingID` INT,
  `RetryCount` INT,
  `LockUser` VARCHAR(50),
  `UserID` VARCHAR(50),
  `OriginalID` INT,
  `DueDate` DATETIME(3),
  `EEBOriginMessageID` VARCHAR(20),
  OUT `OutID` INT)
BEGIN
  IF IFNULL(ID, 0) = 0 THEN
    INSERT INTO beaMessages (LastUpdatedTime) VALUES (NOW(3));
    SET OutID = LAST_INSERT_ID();
  ELSE
    SET OutID = ID;
  END IF;
  UPDATE beaMessages m SET m.`OutgoingMessage` = `OutgoingMessage`,
    m.`CaseID` = `CaseID`,
    m.`Status` = `Status`,
    m.`StatusMessage` = `StatusMessage`,
    m.`SenderID` = `SenderID`,
    m.`MessageTime` = `MessageTime`,
    m.`SendDateTime` = `SendDateTime`,
    m.`SaveToDrafts` = `SaveToDrafts`,
    m.`MessageType` = `MessageType`,
    m.`Subject` = `Subject`,
    m.`OurRef` = `OurRef`,
    m.`YourRef` = `YourRef`,
    m.`MessageBody` = `MessageBody`,
    m.`Urgent` = `Urgent`,
    m.`EEBRequired` = `EEBRequired`,
    m.`Is_EEB` = `Is_EEB`,
    m.`EEBID` = `EEBID`,
    m.`EEBAccept` = `EEBAccept`,
    m.`EEBRejectCode` = `EEBRejectCode`,
    m.`EEBRejectReason` = `EEBRejectReason`,
    m.`xj` = `xj`,
    m.`beAMessageID` = `beAMessageID`,
    m.`DeliveryConfirmation` = `DeliveryConfirmation`,
    m.`BillingID` = `BillingID`,
    m.`RetryCount` = `RetryCount`,
    m.`LockUser` = `LockUser`,
    m.`OriginalID` = `OriginalID`,
    m.`EEBOriginMessageID` = `EEBOriginMessageID`,
    m.UserID = IFNULL(m.UserID, UserID), m.DueDate = DueDate,
    m.LastUpdatedTime = NOW(3), m.LastUpdatedUser = UserID
  WHERE m.ID = OutID;
END//

-- Result sets: the message (beaMessages column order), its attachments, its recipients.
DROP PROCEDURE IF EXISTS uspGetbeaMessage//
CREATE PROCEDURE uspGetbeaMessage(`ID` INT)
BEGIN
  SELECT m.* FROM beaMessages m WHERE m.ID = ID;
  SELECT a.* FROM beaMessageAttachments a WHERE a.MessageID = ID ORDER BY a.ID;
  SELECT r.* FROM beaMessageRecipients r WHERE r.MessageID = ID ORDER BY r.ID;
END//

DROP PROCEDURE IF EXISTS uspGetbeaMessageByStatus//
CREATE PROCEDURE uspGetbeaMessageByStatus(
  `Status` VARCHAR(10),
  `UserID` VARCHAR(50))
BEGIN
  SELECT m.* FROM beaMessages m WHERE m.Status = Status AND (UserID IS NULL OR m.UserID = UserID) ORDER BY m.ID;
END//

DROP PROCEDURE IF EXISTS uspDeletebeaMessage//
CREATE PROCEDURE uspDeletebeaMessage(`ID` INT)
BEGIN
  DELETE a FROM beaMessageAttachments a WHERE a.MessageID = ID;
  DELETE r FROM beaMessageRecipients r WHERE r.MessageID = ID;
  DELETE m FROM beaMessages m WHERE m.ID = ID;
END//

-- ReturnValue: 0 locked for UserID, -9 locked by another user, -1 no such message. Status is the current status.
DROP PROCEDURE IF EXISTS uspLockbeaMessage//
CREATE PROCEDURE uspLockbeaMessage(
  `ID` INT,
  `UserID` VARCHAR(50),
  OUT `LockUser` VARCHAR(50),
  OUT `Status` VARCHAR(10),
  OUT `ReturnValue` INT)
BEGIN
  UPDATE beaMessages m SET m.LockUser = UserID
  WHERE m.ID = ID AND (m.LockUser IS NULL OR m.LockUser = '' OR m.LockUser = UserID);
  SET LockUser = NULL, Status = NULL;
  SELECT m.LockUser, m.Status INTO LockUser, Status FROM beaMessages m WHERE m.ID = ID;
  IF NOT EXISTS (SELECT 1 FROM beaMessages m WHERE m.ID = ID) THEN
    SET ReturnValue = -1;
  ELSEIF LockUser = UserID THEN
    SET ReturnValue = 0;
  ELSE
    SET ReturnValue = -9;
  END IF;
END//

DROP PROCEDURE IF EXISTS uspUnlockbeAMessage//
CREATE PROCEDURE uspUnlockbeAMessage(`ID` INT)
BEGIN
  UPDATE beaMessages m SET m.LockUser = NULL WHERE m.ID = ID;
END//

-- Sent and Failed keep LastUpdatedUser: the outbox job (cManagerBatch.ProcessbeAOutboxMessages) confirms and resends a user's
-- messages picked by LastUpdatedUser = that user, while these are called with the batch's name ("BatchUser").
DROP PROCEDURE IF EXISTS uspMarkbeaMessageAsSent//
CREATE PROCEDURE uspMarkbeaMessageAsSent(
  `ID` INT,
  `UserID` VARCHAR(50),
  `beAMessageID` VARCHAR(20))
BEGIN
  UPDATE beaMessages m SET m.Status = 'Sending', m.beAMessageID = beAMessageID, m.SendDateTime = NOW(3), m.StatusMessage = NULL,
    m.LastUpdatedTime = NOW(3)
  WHERE m.ID = ID;
END//

DROP PROCEDURE IF EXISTS uspMarkbeaMessageAsConfirmed//
CREATE PROCEDURE uspMarkbeaMessageAsConfirmed(
  `ID` INT,
  `DeliveryConfirmation` LONGTEXT,
  `UserID` VARCHAR(50))
BEGIN
  UPDATE beaMessages m SET m.Status = 'Sent', m.DeliveryConfirmation = DeliveryConfirmation, m.LockUser = NULL,
    m.LastUpdatedTime = NOW(3), m.LastUpdatedUser = UserID
  WHERE m.ID = ID;
END//

DROP PROCEDURE IF EXISTS uspMarkbeaMessageAsFailed//
CREATE PROCEDURE uspMarkbeaMessageAsFailed(
  `ID` INT,
  `StatusMessage` VARCHAR(500),
  `RetryCount` INT,
  `UserID` VARCHAR(50))
BEGIN
  UPDATE beaMessages m SET m.Status = 'Failed', m.StatusMessage = StatusMessage, m.RetryCount = IFNULL(RetryCount, 0), m.LockUser = NULL,
    m.LastUpdatedTime = NOW(3)
  WHERE m.ID = ID;
END//

DROP PROCEDURE IF EXISTS uspMarkbeaMessageStatus//
CREATE PROCEDURE uspMarkbeaMessageStatus(
  `ID` INT,
  `Status` VARCHAR(10),
  `StatusMessage` VARCHAR(500),
  `UserID` VARCHAR(50))
BEGIN
  UPDATE beaMessages m SET m.Status = Status, m.StatusMessage = StatusMessage, m.LastUpdatedTime = NOW(3), m.LastUpdatedUser = UserID
  WHERE m.ID = ID;
END//

DROP PROCEDURE IF EXISTS uspUpdatebeaMessageWithBillingID//
CREATE PROCEDURE uspUpdatebeaMessageWithBillingID(
  `ID` INT,
  `BillingID` INT,
  `UserID` VARCHAR(50))
BEGIN
  UPDATE beaMessages m SET m.BillingID = BillingID, m.LastUpdatedTime = NOW(3), m.LastUpdatedUser = UserID WHERE m.ID = ID;
END//

DROP PROCEDURE IF EXISTS uspUpdatebeAMessageAttachment//
CREATE PROCEDURE uspUpdatebeAMessageAttachment(
  `ID` INT,
  `MessageID` INT,
  `AttachmentType` VARCHAR(50),
  `AttachmentFileName` VARCHAR(250),
  `AttachmentFullFileName` VARCHAR(1024),
  OUT `OutID` INT)
BEGIN
  IF IFNULL(ID, 0) = 0 THEN
    INSERT INTO beaMessageAttachments (MessageID, AttachmentType, AttachmentFileName, AttachmentFullFileName)
    VALUES (MessageID, AttachmentType, AttachmentFileName, AttachmentFullFileName);
    SET OutID = LAST_INSERT_ID();
  ELSE
    UPDATE beaMessageAttachments a SET a.MessageID = MessageID, a.AttachmentType = AttachmentType,
      a.AttachmentFileName = AttachmentFileName, a.AttachmentFullFileName = AttachmentFullFileName WHERE a.ID = ID;
    SET OutID = ID;
  END IF;
END//

DROP PROCEDURE IF EXISTS uspGetbeAMessageAttachment//
CREATE PROCEDURE uspGetbeAMessageAttachment(`ID` INT)
BEGIN
  SELECT a.* FROM beaMessageAttachments a WHERE a.ID = ID;
END//

DROP PROCEDURE IF EXISTS uspGetbeaMessageAttachmentForMessage//
CREATE PROCEDURE uspGetbeaMessageAttachmentForMessage(`MessageID` INT)
BEGIN
  SELECT a.* FROM beaMessageAttachments a WHERE a.MessageID = MessageID ORDER BY a.ID;
END//

DROP PROCEDURE IF EXISTS uspDeletebeAMessageAttachment//
CREATE PROCEDURE uspDeletebeAMessageAttachment(`ID` INT)
BEGIN
  DELETE a FROM beaMessageAttachments a WHERE a.ID = ID;
END//

DROP PROCEDURE IF EXISTS uspUpdatebeAMessageRecipient//
CREATE PROCEDURE uspUpdatebeAMessageRecipient(
  `ID` INT,
  `MessageID` INT,
  `RecipientName` VARCHAR(255),
  `RecipientID` VARCHAR(100),
  `RecipientType` VARCHAR(50),
  OUT `OutID` INT)
BEGIN
  IF IFNULL(ID, 0) = 0 THEN
    INSERT INTO beaMessageRecipients (MessageID, RecipientName, RecipientID, RecipientType)
    VALUES (MessageID, RecipientName, RecipientID, RecipientType);
    SET OutID = LAST_INSERT_ID();
  ELSE
    UPDATE beaMessageRecipients r SET r.MessageID = MessageID, r.RecipientName = RecipientName, r.RecipientID = RecipientID,
      r.RecipientType = RecipientType WHERE r.ID = ID;
    SET OutID = ID;
  END IF;
END//

DROP PROCEDURE IF EXISTS uspGetbeAMessageRecipient//
CREATE PROCEDURE uspGetbeAMessageRecipient(`ID` INT)
BEGIN
  SELECT r.* FROM beaMessageRecipients r WHERE r.ID = ID;
END//

DROP PROCEDURE IF EXISTS uspGetbeaMessageRecipientForMessage//
CREATE PROCEDURE uspGetbeaMessageRecipientForMessage(`MessageID` INT)
BEGIN
  SELECT r.* FROM beaMessageRecipients r WHERE r.MessageID = MessageID ORDER BY r.ID;
END//

DROP PROCEDURE IF EXISTS uspDeletebeAMessageRecipient//
CREATE PROCEDURE uspDeletebeAMessageRecipient(`ID` INT)
BEGIN
  DELETE r FROM beaMessageRecipients r WHERE r.ID = ID;
END//

DELIMITER ;
