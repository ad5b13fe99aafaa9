-- cManager case database: tables (MariaDB dialect). Re-runnable: every table is CREATE TABLE IF NOT EXISTS.
-- Column order follows the readers in SOLMELIN (most read by ordinal), so several procedures can
-- SELECT a table's columns in table order. Money columns are DECIMAL(19,4) (SQL Server money), columns
-- read with GetFloat are FLOAT (SQL real), bits are TINYINT(1), datetimes DATETIME(3).

-- Cases: one row per case, in the column order of uspRetrieveCase (column 15 is LockTime).
-- Rehab, alternative company and vehicle provider links live on the case row.
CREATE TABLE IF NOT EXISTS Cases (
  ID INT NOT NULL AUTO_INCREMENT,
  `CaseType` VARCHAR(10),
  `CaseSubType` VARCHAR(100),
  `Status` VARCHAR(50),
  `IMA` TEXT,
  `LOEDetails` TEXT,
  `ClaimValue` FLOAT,
  `DamagesRecovered` FLOAT,
  `CostsRecovered` FLOAT,
  `Notes` TEXT,
  `InjuryDetails` TEXT,
  `LockUser` VARCHAR(100),
  `CloseRef` INT,
  `LastUpdatedTime` DATETIME(3),
  `LastUpdatedUser` VARCHAR(100),
  `LockTime` DATETIME(3),
  `Open` DATETIME(3),
  `Incident` DATETIME(3),
  `Limitation` DATETIME(3),
  `FEReview` DATETIME(3),
  `SupervisorReview` DATETIME(3),
  `ConflictChkDate` DATETIME(3),
  `CCLSent` DATETIME(3),
  `CCLRecd` DATETIME(3),
  `LOCSent` DATETIME(3),
  `LOCAck` DATETIME(3),
  `LiabilityAdmit` DATETIME(3),
  `PARReq` DATETIME(3),
  `PARRecd` DATETIME(3),
  `DVLAReq` DATETIME(3),
  `DVLARecd` DATETIME(3),
  `MedExpReq` DATETIME(3),
  `MedExpProposed` DATETIME(3),
  `MedExpAgreed` DATETIME(3),
  `GPNotesReq` DATETIME(3),
  `GPNotesRecd` DATETIME(3),
  `HospNotesReq` DATETIME(3),
  `HospNotesRecd` DATETIME(3),
  `MedRepInst` DATETIME(3),
  `MedRepRecd` DATETIME(3),
  `MedRepSub` DATETIME(3),
  `SpecialsReq` DATETIME(3),
  `SpecialsRecd` DATETIME(3),
  `SpecialsSub` DATETIME(3),
  `Part36Recd` DATETIME(3),
  `Part36InstrTaken` DATETIME(3),
  `Part36Reply` DATETIME(3),
  `SettlementAgreed` DATETIME(3),
  `ChqRecd` DATETIME(3),
  `CostsSub` DATETIME(3),
  `CostsAgreed` DATETIME(3),
  `CostsRecd` DATETIME(3),
  `InformCostsToClient` DATETIME(3),
  `PreCloseReview` DATETIME(3),
  `Close` DATETIME(3),
  `ClientID` VARCHAR(100),
  `FeeEarnerID` VARCHAR(100),
  `SupervisorID` VARCHAR(100),
  `ClosedReason` VARCHAR(10),
  `Injury_Respiratory` TINYINT(1) NOT NULL DEFAULT 0,
  `Injury_Deafness` TINYINT(1) NOT NULL DEFAULT 0,
  `Injury_VibrationInjury` TINYINT(1) NOT NULL DEFAULT 0,
  `Injury_Dermatitis` TINYINT(1) NOT NULL DEFAULT 0,
  `RehabID` VARCHAR(100),
  `RehabContactID` VARCHAR(100),
  `RehabRef` VARCHAR(100),
  `Injury_SoftTissue` TINYINT(1) NOT NULL DEFAULT 0,
  `Injury_BoneInjury` TINYINT(1) NOT NULL DEFAULT 0,
  `Injury_Whiplash` TINYINT(1) NOT NULL DEFAULT 0,
  `Injury_Other` TINYINT(1) NOT NULL DEFAULT 0,
  `TimeOffWork` TINYINT(1) NOT NULL DEFAULT 0,
  `DefIsDriver` VARCHAR(10),
  `MedicalAttentionDate` DATETIME(3),
  `ClientStatus` VARCHAR(100),
  `MedicalAttentionSought` TINYINT(1) NOT NULL DEFAULT 0,
  `RehabRecommended` VARCHAR(10),
  `RehabRecommendedDetails` TEXT,
  `RehabNeeds` VARCHAR(10),
  `RehabNeedsDetails` TEXT,
  `AltCompanyID` VARCHAR(100),
  `AltCompanyContactID` VARCHAR(100),
  `AltCompanyRef` VARCHAR(100),
  `UserField1` TEXT,
  `UserField2` TEXT,
  `OtherInfo` TEXT,
  `Portal_ClaimSubmitted` DATETIME(3),
  `AlternativeID` VARCHAR(100),
  `AlternativeStatus` VARCHAR(100),
  `ProcessInd` VARCHAR(10),
  `raPIDTimeLimit` DATETIME(3),
  `InterimPaymentDateRequested` DATETIME(3),
  `InterimPaymentDateReceived` DATETIME(3),
  `InterimPaymentDateAccepted` DATETIME(3),
  `InterimPaymentDateRejected` DATETIME(3),
  `ProcessVersion` DECIMAL(18,4),
  `Portal_ClaimAccepted` DATETIME(3),
  `Portal_LiabilityRejected` DATETIME(3),
  `Portal_LiabilityAdmitted` DATETIME(3),
  `Portal_LiabilityAdmittedWithNeg` DATETIME(3),
  `Portal_S1_Payment` DATETIME(3),
  `Portal_S1_NoPayment` DATETIME(3),
  `Portal_S1_Complete` DATETIME(3),
  `Portal_S2_Start` DATETIME(3),
  `Portal_FraudStated` DATETIME(3),
  `Portal_ClaimRejected` DATETIME(3),
  `Portal_InterimSettlementPackSent` DATETIME(3),
  `Portal_InterimPaymentPaid` DATETIME(3),
  `Portal_S2_1_Payment` DATETIME(3),
  `Portal_S2_1_NoPayment` DATETIME(3),
  `Portal_S2_1_Complete` DATETIME(3),
  `Portal_S2_SettlementPackSent` DATETIME(3),
  `Portal_S2_Repudiated` DATETIME(3),
  `Portal_S2_Confirmed` DATETIME(3),
  `Portal_S2_FirstCounterOfferReceived` DATETIME(3),
  `Portal_S2_LastCounterOfferMade` DATETIME(3),
  `Portal_S2_AcceptOffer` DATETIME(3),
  `Portal_S2_RejectOffer` DATETIME(3),
  `Portal_S3_CourtPackSent` DATETIME(3),
  `Portal_OutOfProcess` DATETIME(3),
  `Portal_EndOfClaim` DATETIME(3),
  `Portal_ExitProcessCR` DATETIME(3),
  `Portal_ExitProcessCOMP` DATETIME(3),
  `Portal_ResendRejectedClaim` DATETIME(3),
  `Portal_ClaimReassigned` DATETIME(3),
  `Portal_Article75Applied` DATETIME(3),
  `Portal_LiabilityDecisionTimeout` DATETIME(3),
  `Portal_S2_ExtendCounterOfferTimeout` DATETIME(3),
  `Portal_S2_ExtendDecisionTimeout` DATETIME(3),
  `Portal_S2_DecisionTimeout` DATETIME(3),
  `Portal_S2_SettlementPackAgreed` DATETIME(3),
  `Portal_InterimPaymentRequestRejected` DATETIME(3),
  `Portal_InterimPaymentDecisionTimeout` DATETIME(3),
  `Portal_LiabilityChildClaim` DATETIME(3),
  `Portal_AcceptanceOfPartialInterimPayment` DATETIME(3),
  `Portal_S2SPAdditionalDamagesRequest` DATETIME(3),
  `Portal_S2SPAdditionalDamagesTimeout` DATETIME(3),
  `Portal_S2SPAdditionalAllDamagesAgreed` DATETIME(3),
  `Portal_S2SPAdditionalDamagesAgreed` DATETIME(3),
  `Portal_S2SPAdditionalDamagesNotAgreed` DATETIME(3),
  `HireStartDate` DATETIME(3),
  `HireEndDate` DATETIME(3),
  `InternalInfo` TEXT,
  `PortalRetryCount` SMALLINT,
  `CaseSource` VARCHAR(100),
  `ASKCUEPIReference` VARCHAR(100),
  `MedCoCase` TINYINT(1) NOT NULL DEFAULT 0,
  `MedCoCaseID` VARCHAR(100),
  `UFN` VARCHAR(100),
  `MAATID` VARCHAR(100),
  `DSCC` VARCHAR(100),
  `CustodyNumber` VARCHAR(100),
  `Description` TEXT,
  `DutySolicitor` TINYINT(1) NOT NULL DEFAULT 0,
  `ForcesPersonel` TINYINT(1) NOT NULL DEFAULT 0,
  `RepresentationOrder` DATETIME(3),
  `YouthCourt` TINYINT(1) NOT NULL DEFAULT 0,
  `BillingStage` VARCHAR(100),
  `NoOfSuspectsOrDefendants` INT,
  `BranchID` INT,
  `FixedFeeCase` TINYINT(1) NOT NULL DEFAULT 0,
  `FixedFeeNet` DECIMAL(18,4),
  `FixedFeeVAT` DECIMAL(18,4),
  `FixedFeeGross` DECIMAL(18,4),
  `ReferralSource` VARCHAR(10),
  `ReferralCMCName` VARCHAR(100),
  `ReferralMOJCMCAuthNo` VARCHAR(100),
  `ReferralSourceWebsite` VARCHAR(100),
  `ReferralSourceSource` VARCHAR(100),
  `SecondaryID` VARCHAR(100),
  `PendingDelete` TINYINT(1) NOT NULL DEFAULT 0,
  `ReOpen` DATETIME(3),
  `OICReference` VARCHAR(100),
  `AltVehProviderID` VARCHAR(100),
  `AltVehProviderContactID` VARCHAR(100),
  `AltVehProviderRef` VARCHAR(100),
  `WhiplashExcepSevere` TINYINT(1) NOT NULL DEFAULT 0,
  `WhiplashExcepSevereReason` TEXT,
  `ClientCircExcep` TINYINT(1) NOT NULL DEFAULT 0,
  `ClientCircExcepReason` TEXT,
  `MedicalAttentionGP` TINYINT(1) NOT NULL DEFAULT 0,
  `MedicalAttentionOther` VARCHAR(100),
  `CasePassword` VARCHAR(100),
  `CaseTagsCopy` VARCHAR(100),
  `StopLimitationRemiders` TINYINT(1) NOT NULL DEFAULT 0,
  `FeeCategoryCode` VARCHAR(100),
  `RiskCategory` VARCHAR(100),
  `ConflictCheckNotes` TEXT
,
  AddedTime DATETIME(3),
  AddedUser VARCHAR(50),
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4 ROW_FORMAT=DYNAMIC;

-- Delete requests on a case: marked (soft delete), confirmed, postponed, cancelled, done.
-- Status: P pending review, C confirmed, Z postponed, X cancelled, D deleted.
CREATE TABLE IF NOT EXISTS CaseDeleteActions (
  ID INT NOT NULL AUTO_INCREMENT,
  CaseID INT NOT NULL,
  Status CHAR(1) NOT NULL DEFAULT 'P',
  DeleteComments TEXT,
  DeleteDate DATETIME(3),
  RequestedBy VARCHAR(50),
  RequestedTime DATETIME(3),
  ConfirmDelete TINYINT(1) NOT NULL DEFAULT 0,
  PostponeDelete TINYINT(1) NOT NULL DEFAULT 0,
  ActionDate DATETIME(3),
  ActionComments TEXT,
  ActionUserID VARCHAR(50),
  PRIMARY KEY (ID), KEY (CaseID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS CaseAccessLog (
  ID INT NOT NULL AUTO_INCREMENT,
  CaseID INT, UserID VARCHAR(50), AccessTime DATETIME(3),
  AppVersion VARCHAR(10), DeviceName VARCHAR(250), IPAddress VARCHAR(50),
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Column 0 (CaseID) is skipped by the reader; 1..8 as DefendantInfo.
CREATE TABLE IF NOT EXISTS CaseDefendants (
  CaseID INT NOT NULL,
  DefendantID VARCHAR(10) NOT NULL,
  Uninsured CHAR(1),
  Description VARCHAR(255),
  ApproxAge INT,
  HowDetailsObtained VARCHAR(255),
  PrimaryDefendant TINYINT(1) NOT NULL DEFAULT 0,
  Responsibility TINYINT(1) NOT NULL DEFAULT 0,
  WhyResponsible VARCHAR(500),
  PRIMARY KEY (CaseID, DefendantID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS CaseHospitals (
  CaseID INT NOT NULL, ClientID VARCHAR(10), HospitalID VARCHAR(10), ContactID VARCHAR(10),
  Ref VARCHAR(50), DaysDetained INT,
  KEY (CaseID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Claim packs of a case (PackType 'ISP' = interim settlement pack).
CREATE TABLE IF NOT EXISTS ClaimPacks (
  ID INT NOT NULL AUTO_INCREMENT, PackType VARCHAR(10), CaseID INT, ClaimIndex INT,
  PRIMARY KEY (ID), KEY (CaseID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS LinkedCases (
  ID INT NOT NULL AUTO_INCREMENT, GroupID INT NOT NULL, CaseID INT NOT NULL,
  PRIMARY KEY (ID), KEY (GroupID), KEY (CaseID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS CaseChargingRates (
  CaseID INT NOT NULL, UserID VARCHAR(50) NOT NULL, ChargingRate DECIMAL(19,4),
  PRIMARY KEY (CaseID, UserID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS CaseTags (
  ID INT NOT NULL AUTO_INCREMENT, Tag VARCHAR(50), CaseID INT,
  PRIMARY KEY (ID), KEY (CaseID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS OffenceCodes (
  ID INT NOT NULL AUTO_INCREMENT, OffenceCode INT, Description VARCHAR(500),
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS CaseOffences (
  ID INT NOT NULL AUTO_INCREMENT, CaseID INT, OffenceDateStart DATETIME(3), OffenceDateEnd DATETIME(3),
  OffenceCodeID INT, OffenceDetails TEXT, Plea VARCHAR(50), PleaComments TEXT,
  LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50),
  PRIMARY KEY (ID), KEY (CaseID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- People (clients, third parties, contacts, witnesses, drivers).
CREATE TABLE IF NOT EXISTS Persons (
  ID VARCHAR(10) NOT NULL, Title VARCHAR(20), Forename VARCHAR(100), MiddleName VARCHAR(100), Surname VARCHAR(100),
  HomePhone VARCHAR(50), WorkPhone VARCHAR(50), WorkExt VARCHAR(10), Mobile VARCHAR(50), Fax VARCHAR(50),
  Email VARCHAR(250), SecureID VARCHAR(100), OrgID VARCHAR(10), TypeOfPerson VARCHAR(50),
  HouseID VARCHAR(100), Street1 VARCHAR(100), Street2 VARCHAR(100), District VARCHAR(100), Town VARCHAR(100),
  County VARCHAR(100), Country VARCHAR(100), Postcode VARCHAR(20), DateofBirth DATETIME(3), Gender VARCHAR(10),
  LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50),
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Organisations (insurers, hospitals, courts, police stations, ...).
CREATE TABLE IF NOT EXISTS Orgs (
  ID VARCHAR(10) NOT NULL, Name VARCHAR(250), TypeOfOrganisation VARCHAR(10), SubType VARCHAR(10),
  HouseID VARCHAR(100), Street1 VARCHAR(250), Street2 VARCHAR(250), District VARCHAR(100), Town VARCHAR(100), County VARCHAR(100), Country VARCHAR(100), Postcode VARCHAR(20),
  Phone VARCHAR(50), Fax VARCHAR(50), EmailAddress VARCHAR(250), SecureID VARCHAR(100), GroupCode VARCHAR(50),
  AlternativeID VARCHAR(100), AlternativeID2 VARCHAR(100), Status VARCHAR(20),
  LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50),
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS CaseOrgs (
  ID INT NOT NULL AUTO_INCREMENT, CaseID INT, OrgID VARCHAR(10), ContactID VARCHAR(10), Ref VARCHAR(50),
  DetailsIndex INT NOT NULL DEFAULT 0, DisplayEntityName VARCHAR(100), TypeOfOrganisation VARCHAR(10),
  PRIMARY KEY (ID), KEY (CaseID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- People on a case other than the client (Type: D defendant, W witness, T third party, ...).
CREATE TABLE IF NOT EXISTS CasePersons (
  ID INT NOT NULL AUTO_INCREMENT, CaseID INT, PersonID VARCHAR(10), Type VARCHAR(10), Ref VARCHAR(50),
  DetailsIndex INT NOT NULL DEFAULT 0,
  PRIMARY KEY (ID), KEY (CaseID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS CasePolice (
  CaseID INT NOT NULL, PoliceStationID VARCHAR(10), PoliceRefNo VARCHAR(50), WhoCalledPolice VARCHAR(100),
  AttendingOfficerName VARCHAR(100), AttendingOfficerNumber VARCHAR(50),
  PRIMARY KEY (CaseID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS CaseWitnesses (
  WitnessID VARCHAR(10) NOT NULL, WitnessKnown VARCHAR(10), WitnessHowKnown VARCHAR(500), CaseID INT NOT NULL,
  PRIMARY KEY (CaseID, WitnessID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Documents of a case (also beA/e-mail items by DocumentID).
CREATE TABLE IF NOT EXISTS CaseDocuments (
  ID INT NOT NULL AUTO_INCREMENT, CaseID INT, DocumentID VARCHAR(255), Type VARCHAR(10), SubType VARCHAR(50),
  Title VARCHAR(255), Description VARCHAR(500), Filename VARCHAR(500), Status VARCHAR(10), Timestamp DATETIME(3),
  LastUpdatedUser VARCHAR(50), LastUpdatedTime DATETIME(3), Selected TINYINT(1) NOT NULL DEFAULT 0, LockUser VARCHAR(50),
  ReceiptRequired TINYINT(1) NOT NULL DEFAULT 0, Urgent TINYINT(1) NOT NULL DEFAULT 0,
  SenderID VARCHAR(150), Sender VARCHAR(250), RecipientID VARCHAR(150), Recipient VARCHAR(250),
  OurRef VARCHAR(150), YourRef VARCHAR(150), FeeEarnerID VARCHAR(50),
  PRIMARY KEY (ID), KEY (CaseID), KEY (DocumentID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS CaseInjuries (
  ID INT NOT NULL AUTO_INCREMENT, CaseID INT, InjuryType CHAR(2), Whiplash TINYINT(1) NOT NULL DEFAULT 0,
  Fracture TINYINT(1) NOT NULL DEFAULT 0, InjurySubType CHAR(2), InjuryDescription VARCHAR(500),
  LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50),
  PRIMARY KEY (ID), KEY (CaseID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Vehicles of a case, in CaseVehicle.Read order (Value and RepairCost are read with GetFloat).
CREATE TABLE IF NOT EXISTS CaseVehicles (
  CaseID INT NOT NULL, PersonID VARCHAR(10) NOT NULL DEFAULT '', Registration VARCHAR(10) NOT NULL,
  Make VARCHAR(50), Model VARCHAR(50), Colour VARCHAR(50), Year INT, MOTExpireDate DATETIME(3), TaxExpireDate DATETIME(3),
  Value FLOAT, Damage TEXT, Notes TEXT, LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50),
  RepairCost FLOAT, RegKeeperID VARCHAR(10), NoOfOccupants INT, DriverID VARCHAR(10), TotalLoss CHAR(1),
  RepairStatus VARCHAR(50), ClientClaimingDamage CHAR(1), ClaimThruClientInsurer CHAR(1), ClaimThruClientAltCompany CHAR(1),
  AltVehEntitled CHAR(1), DefInsurerInspectRepair CHAR(1), VehicleLocation TEXT, VehicleLocationContactDetails TEXT,
  OwnInsurerProvidedVehicle CHAR(1),
  PRIMARY KEY (CaseID, PersonID, Registration)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS ClaimPackJudgments (
  ID INT NOT NULL AUTO_INCREMENT, ClaimPackID INT, JudgmentIndex INT, Comments VARCHAR(500), TypeOfJudgment VARCHAR(100),
  JudgmentGivenDate DATETIME(3), JudgmentSealedDate DATETIME(3), JudgmentSentToClientDate DATETIME(3), JudgeID VARCHAR(10),
  PaymentStatus CHAR(1), PaymentDueDate DATETIME(3), PaymentDate DATETIME(3), PaymentClientInformedDate DATETIME(3),
  PaymentComments VARCHAR(500), AppealDeadlineDate DATETIME(3), PayeeID VARCHAR(10), PayeeRef VARCHAR(50), PayeeContactID VARCHAR(10),
  LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50), AddedTime DATETIME(3), CourtID INT, DocumentReceived DATETIME(3),
  PaymentMadeBy VARCHAR(10), TypeOfPayment VARCHAR(100), PaymentReference VARCHAR(100), ClientInvoicedDetails VARCHAR(100),
  PRIMARY KEY (ID), KEY (ClaimPackID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Lines of a claim pack (what was claimed).
CREATE TABLE IF NOT EXISTS ClaimPackDetails (
  ID INT NOT NULL AUTO_INCREMENT, ClaimPackID INT, ClaimType INT, ClaimSubType INT,
  GrossValue DECIMAL(19,4), VATValue DECIMAL(19,4), NetValue DECIMAL(19,4), Source VARCHAR(50),
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS ClaimPackJudgmentDetails (
  ID INT NOT NULL AUTO_INCREMENT, ClaimPackJudgmentID INT, ClaimPackDetailsID INT, Outcome VARCHAR(100), Comments VARCHAR(500),
  GrossValue DECIMAL(19,4), VATValue DECIMAL(19,4), NetValue DECIMAL(19,4), ECResult VARCHAR(500), RMResult VARCHAR(500),
  LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50), AddedTime DATETIME(3),
  PRIMARY KEY (ID), KEY (ClaimPackJudgmentID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS ClaimValuesHeader (
  ID INT NOT NULL AUTO_INCREMENT, CaseID INT, TransactionDate DATETIME(3), Type VARCHAR(250),
  LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50), ClaimValueUsedForCalcs DECIMAL(19,4), AddedTime DATETIME(3),
  PRIMARY KEY (ID), KEY (CaseID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS ClaimValuesTransactions (
  ID INT NOT NULL AUTO_INCREMENT, HeaderID INT, FeeID VARCHAR(50), Description VARCHAR(500), Section INT,
  Rate DECIMAL(18,4), Fee DECIMAL(19,4), Quantity DECIMAL(18,4), Total DECIMAL(19,4),
  PRIMARY KEY (ID), KEY (HeaderID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS CorrespondancePendingReview (
  ID INT NOT NULL AUTO_INCREMENT, Status CHAR(1), CaseID INT, RecipientReference VARCHAR(50), Filename VARCHAR(250),
  LetterCode VARCHAR(150), Email TINYINT(1) NOT NULL DEFAULT 0, EmailFrom VARCHAR(250), EmailFromDisplayname VARCHAR(250),
  EmailTo VARCHAR(250), EmailBCC VARCHAR(250), EmailSubject VARCHAR(100), EmailAttachmentFilenames TEXT,
  CreatedBy VARCHAR(10), CreatedTime DATETIME(3), Authoriser VARCHAR(50), AuthorisedTime DATETIME(3), BillingID INT,
  LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50), RecipientDetailsIndex INT,
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Case-type specific entities and fields (dynamic case screens).
CREATE TABLE IF NOT EXISTS DynamicEntities (
  ID INT NOT NULL AUTO_INCREMENT, EntityType VARCHAR(10), EntityName VARCHAR(50), EntityLabel VARCHAR(100), Parent VARCHAR(50),
  MultiplePerCase TINYINT(1) NOT NULL DEFAULT 0, CaseTypes VARCHAR(50), LetterFolder VARCHAR(250),
  SelectFromList TINYINT(1) NOT NULL DEFAULT 0, NameOnlyMandatory TINYINT(1) NOT NULL DEFAULT 0,
  OpenByDefault TINYINT(1) NOT NULL DEFAULT 0, Closeable TINYINT(1) NOT NULL DEFAULT 0, ParentImageIndex SMALLINT,
  SortOrder INT,
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS DynamicEntityFields (
  ID INT NOT NULL AUTO_INCREMENT, EntityID INT, FieldType VARCHAR(10), FieldName VARCHAR(50), FieldLabel VARCHAR(100),
  FieldMinValue VARCHAR(50), FieldMaxValue VARCHAR(50), FieldDisplayWidth INT, FieldDisplayHeight INT, FieldParmCodeListID INT,
  FieldDisplayControlType VARCHAR(20), FieldEditMask VARCHAR(100), FieldMaskType VARCHAR(20), FieldMaxLength INT,
  FieldMandatoryMessage VARCHAR(250), FieldKeyField TINYINT(1) NOT NULL DEFAULT 0, FieldURLString VARCHAR(500),
  FieldCalculation VARCHAR(500), FieldMandatoryCaseTypes VARCHAR(50), HiddenField TINYINT(1) NOT NULL DEFAULT 0,
  FieldReadOnly TINYINT(1) NOT NULL DEFAULT 0, CaseTypes VARCHAR(50), SortOrder INT,
  PRIMARY KEY (ID), KEY (EntityID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS DynamicFieldValues (
  ID INT NOT NULL AUTO_INCREMENT, FieldID INT, CaseID INT, OrgID VARCHAR(10), PersonID VARCHAR(10),
  DetailsIndex INT NOT NULL DEFAULT 0, FieldValue TEXT,
  PRIMARY KEY (ID), KEY (FieldID, CaseID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS EmployeeAbsenceCover (
  ID INT NOT NULL AUTO_INCREMENT, CoverDate DATETIME(3), CoverHours TIME, EmployeeID VARCHAR(10), OrgID VARCHAR(10),
  ClientSectionID INT, Narrative VARCHAR(255), Notes TEXT, CoveredBy VARCHAR(10), AbsenceID INT, TimesheetID INT,
  LastUpdatedUser VARCHAR(50), LastUpdatedTime DATETIME(3),
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS InjuryTariffs (
  ID INT NOT NULL AUTO_INCREMENT, Duration VARCHAR(100), T1Rate DECIMAL(18,4), T2Rate DECIMAL(18,4), DateRange INT,
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- German RVG fee table: fee for an object value up to Limit.
CREATE TABLE IF NOT EXISTS RVGFees (
  ID INT NOT NULL AUTO_INCREMENT, DateRange INT, `Limit` DECIMAL(18,4), Rate DECIMAL(18,4), Fee DECIMAL(18,4), FeeType CHAR(6),
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Rates by type and date (e.g. DEINT: Bundesbank base rate).
CREATE TABLE IF NOT EXISTS Rates (
  ID INT NOT NULL AUTO_INCREMENT, TypeOfRate CHAR(5), EffectiveFrom DATETIME(3), Rate1 DECIMAL(18,4), Rate2 DECIMAL(18,4),
  LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50),
  PRIMARY KEY (ID), KEY (TypeOfRate, EffectiveFrom)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS InvoiceSections (
  ID INT NOT NULL AUTO_INCREMENT, InvoiceHeaderID INT, Description VARCHAR(255), Notes VARCHAR(2048),
  LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50),
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS InvoiceDetails (
  ID INT NOT NULL AUTO_INCREMENT, InvoiceSectionID INT, TransactionDate DATETIME(3), Description1 VARCHAR(500), Description2 VARCHAR(500),
  UnitPrice DECIMAL(18,4), Quantity DECIMAL(18,4), VATRate DECIMAL(18,4), ValueNet DECIMAL(18,4), ValueVAT DECIMAL(18,4),
  ValueGross DECIMAL(18,4), BaseCurrencyValueNet DECIMAL(18,4), BaseCurrencyValueVAT DECIMAL(18,4), BaseCurrencyValueGross DECIMAL(18,4),
  TaxIncludedInUnitPrice TINYINT(1) NOT NULL DEFAULT 0, LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50),
  InvoiceHeaderID INT,
  PRIMARY KEY (ID), KEY (InvoiceHeaderID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- LIP claim history events.
CREATE TABLE IF NOT EXISTS History (
  ID INT NOT NULL AUTO_INCREMENT, OrgID VARCHAR(10), JobID INT, UserID VARCHAR(10), TimeStamp DATETIME(3), Narrative VARCHAR(1000),
  TypeOfEntry CHAR(1), FileName VARCHAR(150), ThirdPartyID VARCHAR(10), CustomerServiceID INT, EquipmentID VARCHAR(20), PropertyID INT,
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS Resources (
  UniqueID INT NOT NULL AUTO_INCREMENT, ResourceID TEXT, ResourceName VARCHAR(50), ResourceID2 VARCHAR(1024), ResourceType VARCHAR(10),
  PRIMARY KEY (UniqueID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS TransactionTypes (
  ID INT NOT NULL, Description VARCHAR(100),
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Chart of accounts: cManagerRapidUpdate selects rows with "AccountNumber = n" and reads TransactionTypeID.
CREATE TABLE IF NOT EXISTS ChartOfAccounts (
  AccountNumber INT NOT NULL, AccountName VARCHAR(100), TransactionTypeID INT,
  PRIMARY KEY (AccountNumber)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Financial transactions, in Transaction.Read order (column 26 is LockUser).
CREATE TABLE IF NOT EXISTS Transactions (
  ID INT NOT NULL AUTO_INCREMENT, AccountNumber INT, TransactionTypeID INT, Ref VARCHAR(1024), InvoiceNumber INT, InvoiceDate DATETIME(3),
  PersonOrgID VARCHAR(10), PersonOrgRef VARCHAR(50), Notes VARCHAR(2048), VATNumber VARCHAR(15), VATRate DECIMAL(18,4),
  NonVAT CHAR(1), ECSupply CHAR(1), ValueNet DECIMAL(19,4), ValueVAT DECIMAL(19,4), ValueGross DECIMAL(19,4),
  PaymentDate DATETIME(3), PaymentStatus CHAR(1), PaymentMethod CHAR(1), PaymentRef VARCHAR(50), Flag CHAR(1), AdjustmentType CHAR(1),
  Reconciled TINYINT(1) NOT NULL DEFAULT 0, ReconciledDate DATETIME(3), ReconciledUser VARCHAR(50), ReconciledComments VARCHAR(100),
  LockUser VARCHAR(50), DateAdded DATETIME(3), LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50), CaseID INT,
  SourceTable CHAR(1), Billed TINYINT(1) NOT NULL DEFAULT 0, BilledDate DATETIME(3), FileName VARCHAR(250),
  Quantity DECIMAL(18,4), Price DECIMAL(19,4), Category1 VARCHAR(10), Category2 VARCHAR(10), Code VARCHAR(10),
  BilledBatchNumber INT, CaseBilledStageID INT, FeeEarner VARCHAR(10), PersonAttending VARCHAR(10), HearingCode VARCHAR(10),
  UnassignedCounsel TINYINT(1) NOT NULL DEFAULT 0, CrownCourtBand VARCHAR(10), BillingStage VARCHAR(50), BranchID INT, BillingID INT,
  Ref2 VARCHAR(1024), LAAPriorAuthorityGranted TINYINT(1) NOT NULL DEFAULT 0, LAAPaymentOnAccount TINYINT(1) NOT NULL DEFAULT 0,
  NonChargeable TINYINT(1) NOT NULL DEFAULT 0, SourceID VARCHAR(100),
  Category1Description VARCHAR(500), Category2Description VARCHAR(500), CodeDescription VARCHAR(500), UnitType CHAR(1),
  BillingRef VARCHAR(500), ActiveTimeSeconds INT, FixedFeeEntry TINYINT(1) NOT NULL DEFAULT 0, EnhancedRate TINYINT(1) NOT NULL DEFAULT 0,
  PRIMARY KEY (ID), KEY (CaseID), KEY (SourceID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Time and fee records, in Billing.Read order (column 23 is LastUpdatedTime).
CREATE TABLE IF NOT EXISTS Billing (
  ID INT NOT NULL AUTO_INCREMENT, CaseID INT, FeeEarnerID VARCHAR(50), TimeStamp DATETIME(3), NoOfUnits INT,
  StartTime DATETIME(3), EndTime DATETIME(3), Narrative VARCHAR(500), TypeOfEntry CHAR(1), Cost DECIMAL(19,4),
  FileName VARCHAR(250), BranchID INT, Quantity DECIMAL(18,4), UnitCost DECIMAL(19,4), CaseStatusAtTime VARCHAR(50),
  SubFolder VARCHAR(50), ActiveTimeSeconds INT, ElapsedTimeSeconds INT, FixedFeeEntry TINYINT(1) NOT NULL DEFAULT 0,
  TypeOfWork VARCHAR(50), Category1 VARCHAR(250), Category2 VARCHAR(250), beaMail TINYINT(1) NOT NULL DEFAULT 0,
  LastUpdatedTime DATETIME(3), NonChargeable TINYINT(1) NOT NULL DEFAULT 0, UnitType CHAR(1), TransactionID INT,
  PRIMARY KEY (ID), KEY (CaseID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Billing rows of closed cases moved out of Billing; restored by uspRestoreBillingArchive.
CREATE TABLE IF NOT EXISTS BillingArchive LIKE Billing;

-- Tasks, in Task.Read order (13, 14 are LastUpdatedTime/User; 15, 16 come from the client).
CREATE TABLE IF NOT EXISTS Tasks (
  ID INT NOT NULL AUTO_INCREMENT, Status CHAR(1), Type CHAR(1), UserID VARCHAR(50), CaseID INT, Task VARCHAR(1000),
  Priority CHAR(1), StartDate DATETIME(3), DueDate DATETIME(3), CompletedDate DATETIME(3), Overdue CHAR(1), AutoReminder CHAR(1),
  ReminderDate DATETIME(3), LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50),
  ExpireOnOpen TINYINT(1) NOT NULL DEFAULT 0, AppointmentID INT, CustomDateID INT, SharedCalendars VARCHAR(250), AppointmentNotes TEXT,
  AddedTime DATETIME(3), AddedUserID VARCHAR(50), DeletedTime DATETIME(3), DeletedUserID VARCHAR(50), CompletedUserID VARCHAR(50),
  Deleted TINYINT(1) NOT NULL DEFAULT 0, TeamID INT,
  PRIMARY KEY (ID), KEY (CaseID), KEY (UserID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS TaskListArchive LIKE Tasks;

-- Staff users, in uspGetUserDetails order (column 8 money, 32 certificate bytes, 42 signature image).
CREATE TABLE IF NOT EXISTS Users (
  ID VARCHAR(50) NOT NULL, Surname VARCHAR(100), Forename VARCHAR(100), MiddleName VARCHAR(100), Title VARCHAR(20),
  FeeEarner CHAR(1) NOT NULL DEFAULT 'N', Supervisor CHAR(1) NOT NULL DEFAULT 'N', JobTitle VARCHAR(100),
  ChargingRate DECIMAL(19,4), Password VARCHAR(500), AccessLevel VARCHAR(10), Revoked CHAR(1) NOT NULL DEFAULT 'N',
  EmailAddress VARCHAR(100), WorkPhone VARCHAR(50), WorkExtensionNumber VARCHAR(10), Mobile VARCHAR(50), Fax VARCHAR(50),
  AlternateID VARCHAR(100), AlternatePassword VARCHAR(500), OwnBranchID INT NOT NULL DEFAULT 1,
  LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50), DefaultCaseType CHAR(1), Grade VARCHAR(10), GradeNotes VARCHAR(500),
  ResourceID INT, PendLettersAndEmails TINYINT(1) NOT NULL DEFAULT 0, LastPasswordChangeTime DATETIME(3),
  ForcePasswordChange TINYINT(1) NOT NULL DEFAULT 0, `InOut` VARCHAR(3), IsAManager TINYINT(1) NOT NULL DEFAULT 0,
  SecureID VARCHAR(100), Certificate LONGBLOB, LatestAppVersion INT, StartTime DATETIME(3), AlreadySignedInMins INT,
  AccessToken VARCHAR(50), RefreshToken VARCHAR(50), AccessTokenValidUntil DATETIME(3), RefreshTokenValidUntil DATETIME(3),
  LastLoginTime DATETIME(3), UserType VARCHAR(10), UsersAppVersion INT, FeeCategoryCode VARCHAR(10), Signature LONGBLOB,
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Portal (Insight) users, in uspReadUsers order (column 8 read with GetFloat).
CREATE TABLE IF NOT EXISTS InsightUsers (
  ID VARCHAR(50) NOT NULL, Surname VARCHAR(100), Forename VARCHAR(100), MiddleName VARCHAR(100), Title VARCHAR(20),
  ViewAdjustments CHAR(1) NOT NULL DEFAULT 'N', AddAdjustments CHAR(1) NOT NULL DEFAULT 'N', JobTitle VARCHAR(100),
  ChargingRate FLOAT, Password VARCHAR(500), AccessLevel VARCHAR(10), Revoked CHAR(1) NOT NULL DEFAULT 'N',
  EmailAddress VARCHAR(100), WorkPhone VARCHAR(50), WorkExtensionNumber VARCHAR(10), Mobile VARCHAR(50), Fax VARCHAR(50),
  LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50), OwnBranchID INT NOT NULL DEFAULT 1, LinkedStaffID VARCHAR(50),
  LatestAppVersion INT, LastLoginTime DATETIME(3), UserType VARCHAR(10), TempPassword VARCHAR(500), FeeCategoryCode VARCHAR(10),
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS Functions (
  ID INT NOT NULL, FunctionName VARCHAR(100), SystemID VARCHAR(10),
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS UserFunctionAccess (
  UserID VARCHAR(50) NOT NULL, FunctionID INT NOT NULL, AccessType VARCHAR(10),
  PRIMARY KEY (UserID, FunctionID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS CaseTypes (
  Code CHAR(1) NOT NULL, Description VARCHAR(100),
  PRIMARY KEY (Code)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Case types a user may open: AccessType F full, R read only; ChargingRate per case type.
CREATE TABLE IF NOT EXISTS UserCaseTypes (
  UserID VARCHAR(50) NOT NULL, CaseType CHAR(1) NOT NULL, AccessType CHAR(1), ChargingRate DECIMAL(19,4),
  LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50),
  PRIMARY KEY (UserID, CaseType)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Extra mailboxes of a user; Password is TDES-encrypted by the caller.
CREATE TABLE IF NOT EXISTS UserEmailAddresses (
  ID INT NOT NULL AUTO_INCREMENT, UserID VARCHAR(50), EmailAddress VARCHAR(100), Password VARCHAR(500),
  LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50),
  PRIMARY KEY (ID), KEY (UserID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- DelegateUserID may act for UserID.
CREATE TABLE IF NOT EXISTS UserDelegates (
  UserID VARCHAR(50) NOT NULL, DelegateUserID VARCHAR(50) NOT NULL,
  PRIMARY KEY (UserID, DelegateUserID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS Teams (
  ID INT NOT NULL AUTO_INCREMENT, Name VARCHAR(100), Active TINYINT(1) NOT NULL DEFAULT 1,
  PRIMARY KEY (ID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS TeamMembers (
  TeamID INT NOT NULL, UserID VARCHAR(50) NOT NULL,
  PRIMARY KEY (TeamID, UserID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Shift sign-in/out log.
CREATE TABLE IF NOT EXISTS UserTimeLog (
  ID INT NOT NULL AUTO_INCREMENT, UserID VARCHAR(50), StartTime DATETIME(3), EndTime DATETIME(3),
  PRIMARY KEY (ID), KEY (UserID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- beA (German lawyers' mailbox) messages, in beaMessage.Read order.
CREATE TABLE IF NOT EXISTS beaMessages (
  ID INT NOT NULL AUTO_INCREMENT, OutgoingMessage TINYINT(1) NOT NULL DEFAULT 0, CaseID INT, Status VARCHAR(10),
  StatusMessage VARCHAR(500), SenderID VARCHAR(150), UserID VARCHAR(50), MessageTime DATETIME(3), SendDateTime DATETIME(3),
  SaveToDrafts TINYINT(1) NOT NULL DEFAULT 0, MessageType VARCHAR(50), Subject VARCHAR(500), OurRef VARCHAR(150), YourRef VARCHAR(150),
  MessageBody LONGTEXT, Urgent TINYINT(1) NOT NULL DEFAULT 0, EEBRequired TINYINT(1),
  Is_EEB TINYINT(1) NOT NULL DEFAULT 0, EEBID VARCHAR(100), EEBAccept TINYINT(1), EEBRejectCode VARCHAR(50),
  EEBRejectReason VARCHAR(500), xj TINYINT(1) NOT NULL DEFAULT 0, beAMessageID VARCHAR(20), DeliveryConfirmation LONGTEXT,
  BillingID INT, RetryCount INT NOT NULL DEFAULT 0, LockUser VARCHAR(50), LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50),
  OriginalID INT, DueDate DATETIME(3), EEBOriginMessageID VARCHAR(100),
  PRIMARY KEY (ID), KEY (Status)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS beaMessageAttachments (
  ID INT NOT NULL AUTO_INCREMENT, MessageID INT, AttachmentType VARCHAR(50), AttachmentFileName VARCHAR(500), AttachmentFullFileName VARCHAR(1000),
  PRIMARY KEY (ID), KEY (MessageID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

CREATE TABLE IF NOT EXISTS beaMessageRecipients (
  ID INT NOT NULL AUTO_INCREMENT, MessageID INT, RecipientName VARCHAR(250), RecipientID VARCHAR(150), RecipientType VARCHAR(20),
  PRIMARY KEY (ID), KEY (MessageID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Legal aid unique file numbers: DDMMYY/NNN, the counter per day.
CREATE TABLE IF NOT EXISTS UFNCounters (
  UFNDate DATE NOT NULL, LastNumber INT NOT NULL,
  PRIMARY KEY (UFNDate)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- UK bank holidays (cManagerRapidUpdate inserts with ad-hoc SQL: INSERT INTO BankHolidays (HolidayDate, Name)).
CREATE TABLE IF NOT EXISTS BankHolidays (
  HolidayDate DATETIME NOT NULL, Name VARCHAR(200),
  PRIMARY KEY (HolidayDate)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- System parameters (class SOLMELIN.Parm): Code + ID + SubID.
CREATE TABLE IF NOT EXISTS Parms (
  Code INT NOT NULL, ID VARCHAR(50) NOT NULL, SubID VARCHAR(50) NOT NULL DEFAULT '',
  CharValue TEXT, IntValue INT, RealValue FLOAT, TextValue LONGTEXT,
  LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50),
  PRIMARY KEY (Code, ID, SubID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Insurance of a person on a case (InsuranceType: Defendant, Client, ...).
CREATE TABLE IF NOT EXISTS Insurance (
  ID INT NOT NULL AUTO_INCREMENT, CaseID INT, InsuranceType VARCHAR(20), PersonID VARCHAR(10), InsuranceCompanyID VARCHAR(10),
  ClaimHandler VARCHAR(10), ClaimRefNo VARCHAR(50), PolicyNumber VARCHAR(50), PolicyStartDate DATETIME(3), Cover VARCHAR(1),
  PolicyType VARCHAR(1), LevelOfCover VARCHAR(50), LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50),
  PRIMARY KEY (ID), KEY (CaseID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Stage 2 settlement pack of a case (class SettlementPack), in uspGetSettlementPack order.
CREATE TABLE IF NOT EXISTS SettlementPacks (
  CaseID INT NOT NULL, InterimPaymentReceived DECIMAL(19,4), CRUDeductions DECIMAL(19,4), CRUReference VARCHAR(50), CRUComments LONGTEXT,
  NetValueOfferToDate DECIMAL(19,4), LossesOfferedToDate DECIMAL(19,4), DefendantFinalOffer DECIMAL(19,4), ClaimantFinalOffer DECIMAL(19,4),
  AgreementReached TINYINT(1) NOT NULL DEFAULT 0, AgreedNetAmount DECIMAL(19,4), AgreedGrossAmount DECIMAL(19,4), DateOfAgreement DATETIME(3),
  S2OfferComments LONGTEXT, S2InterimPaymentAmount DECIMAL(19,4), S2LossComments LONGTEXT, DisbursementsAgreedAndPaid TINYINT(1) NOT NULL DEFAULT 0,
  CRUBenefitsReceived DECIMAL(19,4), CRUBenefitsComments LONGTEXT, UpToDateCRUCertificate TINYINT(1) NOT NULL DEFAULT 0, CRUCertificateComments LONGTEXT,
  Stage1CostsPaid TINYINT(1) NOT NULL DEFAULT 0, Stage2CostsPaid TINYINT(1) NOT NULL DEFAULT 0,
  LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50),
  PRIMARY KEY (CaseID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Interim settlement packs of a case (class InterimSettlementPack), in uspGetInterimSettlementPack order.
CREATE TABLE IF NOT EXISTS InterimSettlementPacks (
  CaseID INT NOT NULL, PackID INT NOT NULL, DateOfRequest DATETIME(3), DateOfResponse DATETIME(3), ValueOfInterimRequest DECIMAL(19,4),
  ReasonsForInterimPaymentRequest LONGTEXT, ValueOfInterimPaymentAgreed DECIMAL(19,4), ResponseToInterimPaymentRequest LONGTEXT,
  CRUDeductions DECIMAL(19,4), CRUReference VARCHAR(50), CRUComments LONGTEXT, LossesOffered DECIMAL(19,4), LossesOfferedToDate DECIMAL(19,4),
  NetValueOfOfferToDate DECIMAL(19,4), TotalHeadsOfNetDamages DECIMAL(19,4),
  LastUpdatedTime DATETIME(3), LastUpdatedUser VARCHAR(50),
  PRIMARY KEY (CaseID, PackID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Heads of loss of both pack kinds: PackType 'S2' (PackID 0) or 'ISP'; Section names the list.
CREATE TABLE IF NOT EXISTS PackLosses (
  ID INT NOT NULL AUTO_INCREMENT, CaseID INT NOT NULL, PackType VARCHAR(10) NOT NULL, PackID INT NOT NULL DEFAULT 0,
  Section VARCHAR(20) NOT NULL, Type VARCHAR(10), LossType VARCHAR(100), EvidenceFilename VARCHAR(500), GrossValue DECIMAL(19,4),
  PercContribNegDeductions DECIMAL(18,4), GrossValueAfterContrib DECIMAL(19,4), Comments LONGTEXT, Agreed TINYINT(1) NOT NULL DEFAULT 0,
  AmountInDispute DECIMAL(19,4), Interest DECIMAL(19,4), PercInterestRate DECIMAL(18,4), TariffType INT, InjuryDuration INT,
  ExcepCircUplift TINYINT(1) NOT NULL DEFAULT 0, ExcepCircUpliftPercent INT, ExcepCircUpliftReason LONGTEXT,
  PRIMARY KEY (ID), KEY (CaseID, PackType, PackID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;

-- Disbursements claimed in a case's settlement pack.
CREATE TABLE IF NOT EXISTS PackDisbursements (
  ID INT NOT NULL AUTO_INCREMENT, CaseID INT NOT NULL, DisbursementID VARCHAR(50), Type VARCHAR(20), DocumentID VARCHAR(100),
  DisbursementDetails LONGTEXT, AmountClaimed DECIMAL(19,4), AmountPaid DECIMAL(19,4), ReasonNotPaid LONGTEXT,
  PRIMARY KEY (ID), KEY (CaseID)
) ENGINE=InnoDB DEFAULT CHARSET=utf8mb4;
