-- Task procedures (task.cs, CustomDates.cs). SharedCalendarsList is a table-valued parameter in the
-- code (shared calendar resources); it is accepted and the names also come in SharedCalendars.
DELIMITER //

DROP PROCEDURE IF EXISTS uspInsertTask//
CREATE PROCEDURE uspInsertTask(
  OUT `Identity` INT,
  `Type` CHAR(1),
  `Status` CHAR(1),
  `UserID` VARCHAR(50),
  `CaseID` INT,
  `Task` VARCHAR(1000),
  `Priority` CHAR(1),
  `DueDate` DATETIME(3),
  `Overdue` CHAR(1),
  `StartDate` DATETIME(3),
  `CompletedDate` DATETIME(3),
  `CompletedUserID` VARCHAR(50),
  `AutoReminder` CHAR(1),
  `ReminderDate` DATETIME(3),
  `UpdateTime` DATETIME(3),
  `UpdateUser` VARCHAR(50),
  `ExpireOnOpen` TINYINT(1),
  `AppointmentID` INT,
  `CustomDateID` INT,
  `SharedCalendars` VARCHAR(250),
  `TeamID` INT,
  `SharedCalendarsList` TEXT)
BEGIN
  INSERT INTO Tasks (Status, Type, UserID, CaseID, Task, Priority, StartDate, DueDate, CompletedDate, Overdue, AutoReminder,
    ReminderDate, LastUpdatedTime, LastUpdatedUser, ExpireOnOpen, AppointmentID, CustomDateID, SharedCalendars,
    AddedTime, AddedUserID, CompletedUserID, TeamID)
  VALUES (Status, Type, UserID, CaseID, Task, Priority, StartDate, DueDate, CompletedDate, Overdue, AutoReminder,
    ReminderDate, IFNULL(UpdateTime, NOW(3)), UpdateUser, IFNULL(ExpireOnOpen, 0), AppointmentID, CustomDateID, SharedCalendars,
    NOW(3), UpdateUser, CompletedUserID, TeamID);
  SET `Identity` = LAST_INSERT_ID();
END//

DROP PROCEDURE IF EXISTS uspUpdateTask//
CREATE PROCEDURE uspUpdateTask(
  `ID` INT,
  `Type` CHAR(1),
  `Status` CHAR(1),
  `UserID` VARCHAR(50),
  `CaseID` INT,
  `Task` VARCHAR(1000),
  `Priority` CHAR(1),
  `DueDate` DATETIME(3),
  `Overdue` CHAR(1),
  `StartDate` DATETIME(3),
  `CompletedDate` DATETIME(3),
  `CompletedUserID` VARCHAR(50),
  `AutoReminder` CHAR(1),
  `ReminderDate` DATETIME(3),
  `UpdateTime` DATETIME(3),
  `UpdateUser` VARCHAR(50),
  `ExpireOnOpen` TINYINT(1),
  `AppointmentID` INT,
  `CustomDateID` INT,
  `SharedCalendars` VARCHAR(250),
  `TeamID` INT,
  `SharedCalendarsList` TEXT)
BEGIN
  UPDATE Tasks t SET t.Status = Status, t.Type = Type, t.UserID = UserID, t.CaseID = CaseID, t.Task = Task, t.Priority = Priority,
    t.StartDate = StartDate, t.DueDate = DueDate, t.CompletedDate = CompletedDate, t.Overdue = Overdue, t.AutoReminder = AutoReminder,
    t.ReminderDate = ReminderDate, t.LastUpdatedTime = IFNULL(UpdateTime, NOW(3)), t.LastUpdatedUser = UpdateUser,
    t.ExpireOnOpen = IFNULL(ExpireOnOpen, 0), t.AppointmentID = AppointmentID, t.CustomDateID = CustomDateID,
    t.SharedCalendars = SharedCalendars, t.CompletedUserID = CompletedUserID, t.TeamID = TeamID
  WHERE t.ID = ID;
END//

-- Columns in Task.Read order; 15 and 16 are the case client's forename and surname.
DROP PROCEDURE IF EXISTS uspRetrieveTask//
CREATE PROCEDURE uspRetrieveTask(`ID` INT)
BEGIN
  SELECT t.ID, t.Status, t.Type, t.UserID, t.CaseID, t.Task, t.Priority, t.StartDate, t.DueDate, t.CompletedDate, t.Overdue,
    t.AutoReminder, t.ReminderDate, t.LastUpdatedTime, t.LastUpdatedUser, p.Forename, p.Surname, t.ExpireOnOpen, t.AppointmentID,
    t.CustomDateID, t.SharedCalendars, t.AppointmentNotes, t.AddedTime, t.AddedUserID, t.DeletedTime, t.DeletedUserID,
    t.CompletedUserID, t.Deleted, t.TeamID
  FROM Tasks t LEFT JOIN Cases c ON c.ID = t.CaseID LEFT JOIN Persons p ON p.ID = c.ClientID
  WHERE t.ID = ID;
END//

-- Marks the task deleted (kept for the audit columns DeletedTime/DeletedUserID).
DROP PROCEDURE IF EXISTS uspDeleteTask//
CREATE PROCEDURE uspDeleteTask(
  `ID` INT,
  `UserID` VARCHAR(50))
BEGIN
  UPDATE Tasks t SET t.Deleted = 1, t.DeletedTime = NOW(3), t.DeletedUserID = UserID WHERE t.ID = ID;
END//

DROP PROCEDURE IF EXISTS uspCompleteTask//
CREATE PROCEDURE uspCompleteTask(
  `ID` INT,
  `UserID` VARCHAR(50))
BEGIN
  UPDATE Tasks t SET t.Status = 'C', t.CompletedDate = NOW(3), t.CompletedUserID = UserID,
    t.LastUpdatedTime = NOW(3), t.LastUpdatedUser = UserID
  WHERE t.ID = ID;
END//

DROP PROCEDURE IF EXISTS uspReAllocateTask//
CREATE PROCEDURE uspReAllocateTask(
  `TaskID` INT,
  `CaseID` INT,
  `CurrentUserID` VARCHAR(50),
  `NewUserID` VARCHAR(50),
  `NewUserResourceID` VARCHAR(1024),
  `UserID` VARCHAR(50))
BEGIN
  UPDATE Tasks t SET t.UserID = NewUserID,
    t.SharedCalendars = IF(NewUserResourceID IS NULL OR NewUserResourceID = '', t.SharedCalendars, NewUserResourceID),
    t.LastUpdatedTime = NOW(3), t.LastUpdatedUser = UserID
  WHERE t.ID = TaskID AND (CaseID IS NULL OR t.CaseID = CaseID) AND (CurrentUserID IS NULL OR t.UserID = CurrentUserID);
END//

-- Due date of the case's live task of TaskType (and CustomDateID / text when given).
DROP PROCEDURE IF EXISTS uspGetTaskDueDate//
CREATE PROCEDURE uspGetTaskDueDate(
  `CaseID` INT,
  `TaskType` CHAR(1),
  `CustomDateID` INT,
  `Task` VARCHAR(1000))
BEGIN
  SELECT t.DueDate FROM Tasks t
  WHERE t.CaseID = CaseID AND t.Type = TaskType AND t.Deleted = 0
    AND (IFNULL(CustomDateID, 0) = 0 OR t.CustomDateID = CustomDateID) AND (Task IS NULL OR t.Task = Task)
  ORDER BY t.ID;
END//

-- Removes open tasks of a custom date that have no due date.
DROP PROCEDURE IF EXISTS uspDeleteEmptyCustomDateTasks//
CREATE PROCEDURE uspDeleteEmptyCustomDateTasks(`CustomDateID` INT)
BEGIN
  DELETE t FROM Tasks t WHERE t.CustomDateID = CustomDateID AND t.DueDate IS NULL AND t.Status <> 'C';
END//

DELIMITER ;
