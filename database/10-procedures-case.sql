-- Case procedures (Case.cs, CaseTag.cs, CaseInjury.cs, CaseVehicle.cs) and the case jobs of 004.
-- Parameters carry the names the code passes; table columns are always qualified with an alias,
-- because an unqualified name inside a procedure means the parameter.
DELIMITER //

DROP PROCEDURE IF EXISTS uspCaseExists//
CREATE PROCEDURE uspCaseExists(`CaseID` INT)
BEGIN
  SELECT c.ID FROM Cases c WHERE c.ID = CaseID;
END//

DROP PROCEDURE IF EXISTS uspInsertCase//
CREATE PROCEDURE uspInsertCase(
  `CaseType` CHAR(1),
  `CaseSubType` VARCHAR(2),
  `Incident` DATETIME(3),
  `UserID` VARCHAR(50),
  `FeeEarnerID` VARCHAR(50),
  `SupervisorID` VARCHAR(50),
  `ClientID` VARCHAR(10),
  `ClientStatus` VARCHAR(100),
  `ProcessInd` CHAR(1),
  `CaseSource` VARCHAR(50),
  `BranchID` INT,
  `Notes` LONGTEXT,
  `UFN` VARCHAR(10),
  `Description` LONGTEXT,
  `DutySolicitor` TINYINT(1),
  `ForcesPersonel` TINYINT(1),
  `YouthCourt` TINYINT(1),
  `BillingStage` VARCHAR(10),
  `NoOfSuspectsOrDefendants` INT,
  `LockNewCase` TINYINT(1),
  `FixedFeeCase` TINYINT(1),
  `FixedFeeNet` DECIMAL(18,4),
  `FixedFeeVAT` DECIMAL(18,4),
  `FixedFeeGross` DECIMAL(18,4),
  `ReferralSource` CHAR(1),
  `ReferralCMCName` VARCHAR(100),
  `ReferralMOJCMCAuthNo` VARCHAR(7),
  `ReferralSourceWebsite` VARCHAR(100),
  `ReferralSourceSource` VARCHAR(100),
  `SecondaryID` VARCHAR(50),
  `OICReference` VARCHAR(20),
  `WhiplashExcepSevere` TINYINT(1),
  `WhiplashExcepSevereReason` VARCHAR(500),
  `ClientCircExcep` TINYINT(1),
  `ClientCircExcepReason` VARCHAR(500),
  `MedicalAttentionGP` TINYINT(1),
  `MedicalAttentionOther` VARCHAR(100),
  `CasePassword` VARCHAR(128),
  `CaseTagsCopy` VARCHAR(250),
  OUT `Identity` INT)
BEGIN
  INSERT INTO Cases (`CaseType`, `CaseSubType`, `Incident`, `FeeEarnerID`, `SupervisorID`, `ClientID`, `ClientStatus`, `ProcessInd`, `CaseSource`, `BranchID`, `Notes`, `UFN`, `Description`, `DutySolicitor`, `ForcesPersonel`, `YouthCourt`, `BillingStage`, `NoOfSuspectsOrDefendants`, `FixedFeeCase`, `FixedFeeNet`, `FixedFeeVAT`, `FixedFeeGross`, `ReferralSource`, `ReferralCMCName`, `ReferralMOJCMCAuthNo`, `ReferralSourceWebsite`, `ReferralSourceSource`, `SecondaryID`, `OICReference`, `WhiplashExcepSevere`, `WhiplashExcepSevereReason`, `ClientCircExcep`, `ClientCircExcepReason`, `MedicalAttentionGP`, `MedicalAttentionOther`, `CasePassword`, `CaseTagsCopy`)
  VALUES (`CaseType`, `CaseSubType`, `Incident`, `FeeEarnerID`, `SupervisorID`, `ClientID`, `ClientStatus`, `ProcessInd`, `CaseSource`, `BranchID`, `Notes`, `UFN`, `Description`, `DutySolicitor`, `ForcesPersonel`, `YouthCourt`, `BillingStage`, `NoOfSuspectsOrDefendants`, `FixedFeeCase`, `FixedFeeNet`, `FixedFeeVAT`, `FixedFeeGross`, `ReferralSource`, `ReferralCMCName`, `ReferralMOJCMCAuthNo`, `ReferralSourceWebsite`, `ReferralSourceSource`, `SecondaryID`, `OICReference`, `WhiplashExcepSevere`, `WhiplashExcepSevereReason`, `ClientCircExcep`, `ClientCircExcepReason`, `MedicalAttentionGP`, `MedicalAttentionOther`, `CasePassword`, `CaseTagsCopy`);
  SET `Identity` = LAST_INSERT_ID();
  UPDATE Cases c SET c.Status = 'OPEN', c.`Open` = NOW(3), c.AddedTime = NOW(3), c.AddedUser = UserID,
    c.LastUpdatedTime = NOW(3), c.LastUpdatedUser = UserID,
    c.LockUser = IF(LockNewCase, UserID, NULL), c.LockTime = IF(LockNewCase, NOW(3), NULL)
  WHERE c.ID = `Identity`;
END//

DROP PROCEDURE IF EXISTS uspInsertCaseWithCaseID//
CREATE PROCEDURE uspInsertCaseWithCaseID(
  `CaseID` INT,
  `CaseType` CHAR(1),
  `CaseSubType` VARCHAR(2),
  `Incident` DATETIME(3),
  `UserID` VARCHAR(50),
  `FeeEarnerID` VARCHAR(50),
  `SupervisorID` VARCHAR(50),
  `ClientID` VARCHAR(10),
  `ClientStatus` VARCHAR(100),
  `ProcessInd` CHAR(1),
  `CaseSource` VARCHAR(50),
  `BranchID` INT,
  `Notes` LONGTEXT,
  `UFN` VARCHAR(10),
  `Description` LONGTEXT,
  `DutySolicitor` TINYINT(1),
  `ForcesPersonel` TINYINT(1),
  `YouthCourt` TINYINT(1),
  `BillingStage` VARCHAR(10),
  `NoOfSuspectsOrDefendants` INT,
  `LockNewCase` TINYINT(1),
  `FixedFeeCase` TINYINT(1),
  `FixedFeeNet` DECIMAL(18,4),
  `FixedFeeVAT` DECIMAL(18,4),
  `FixedFeeGross` DECIMAL(18,4),
  `ReferralSource` CHAR(1),
  `ReferralCMCName` VARCHAR(100),
  `ReferralMOJCMCAuthNo` VARCHAR(7),
  `ReferralSourceWebsite` VARCHAR(100),
  `ReferralSourceSource` VARCHAR(100),
  `SecondaryID` VARCHAR(50),
  `OICReference` VARCHAR(20),
  `WhiplashExcepSevere` TINYINT(1),
  `WhiplashExcepSevereReason` VARCHAR(500),
  `ClientCircExcep` TINYINT(1),
  `ClientCircExcepReason` VARCHAR(500),
  `MedicalAttentionGP` TINYINT(1),
  `MedicalAttentionOther` VARCHAR(100),
  `CasePassword` VARCHAR(128),
  `CaseTagsCopy` VARCHAR(250),
  `FeeCategoryCode` VARCHAR(10))
BEGIN
  INSERT INTO Cases (ID) VALUES (CaseID);
  UPDATE Cases c SET c.`CaseType` = `CaseType`,
    c.`CaseSubType` = `CaseSubType`,
    c.`Incident` = `Incident`,
    c.`FeeEarnerID` = `FeeEarnerID`,
    c.`SupervisorID` = `SupervisorID`,
    c.`ClientID` = `ClientID`,
    c.`ClientStatus` = `ClientStatus`,
    c.`ProcessInd` = `ProcessInd`,
    c.`CaseSource` = `CaseSource`,
    c.`BranchID` = `BranchID`,
    c.`Notes` = `Notes`,
    c.`UFN` = `UFN`,
    c.`Description` = `Description`,
    c.`DutySolicitor` = `DutySolicitor`,
    c.`ForcesPersonel` = `ForcesPersonel`,
    c.`YouthCourt` = `YouthCourt`,
    c.`BillingStage` = `BillingStage`,
    c.`NoOfSuspectsOrDefendants` = `NoOfSuspectsOrDefendants`,
    c.`FixedFeeCase` = `FixedFeeCase`,
    c.`FixedFeeNet` = `FixedFeeNet`,
    c.`FixedFeeVAT` = `FixedFeeVAT`,
    c.`FixedFeeGross` = `FixedFeeGross`,
    c.`ReferralSource` = `ReferralSource`,
    c.`ReferralCMCName` = `ReferralCMCName`,
    c.`ReferralMOJCMCAuthNo` = `ReferralMOJCMCAuthNo`,
    c.`ReferralSourceWebsite` = `ReferralSourceWebsite`,
    c.`ReferralSourceSource` = `ReferralSourceSource`,
    c.`SecondaryID` = `SecondaryID`,
    c.`OICReference` = `OICReference`,
    c.`WhiplashExcepSevere` = `WhiplashExcepSevere`,
    c.`WhiplashExcepSevereReason` = `WhiplashExcepSevereReason`,
    c.`ClientCircExcep` = `ClientCircExcep`,
    c.`ClientCircExcepReason` = `ClientCircExcepReason`,
    c.`MedicalAttentionGP` = `MedicalAttentionGP`,
    c.`MedicalAttentionOther` = `MedicalAttentionOther`,
    c.`CasePassword` = `CasePassword`,
    c.`CaseTagsCopy` = `CaseTagsCopy`,
    c.`FeeCategoryCode` = `FeeCategoryCode`,
    c.Status = 'OPEN', c.`Open` = NOW(3), c.AddedTime = NOW(3), c.AddedUser = UserID,
    c.LastUpdatedTime = NOW(3), c.LastUpdatedUser = UserID,
    c.LockUser = IF(LockNewCase, UserID, NULL), c.LockTime = IF(LockNewCase, NOW(3), NULL)
  WHERE c.ID = CaseID;
END//

DROP PROCEDURE IF EXISTS uspUpdateCase//
CREATE PROCEDURE uspUpdateCase(
  `CaseID` INT,
  `Status` VARCHAR(50),
  `CaseType` CHAR(1),
  `CaseSubType` VARCHAR(2),
  `CloseRef` INT,
  `ClosedReason` CHAR(1),
  `ClaimValue` FLOAT,
  `DamagesRecovered` FLOAT,
  `CostsRecovered` FLOAT,
  `IMA` CHAR(1),
  `LOEDetails` LONGTEXT,
  `InjuryDetails` LONGTEXT,
  `UserID` VARCHAR(50),
  `FeeEarnerID` VARCHAR(50),
  `SupervisorID` VARCHAR(50),
  `RiskCategory` VARCHAR(10),
  `ConflictCheckNotes` VARCHAR(2048),
  `ClientID` VARCHAR(10),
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
  `Submitted` DATETIME(3),
  `raPIDTimeLimit` DATETIME(3),
  `Injury_SoftTissue` TINYINT(1),
  `Injury_BoneInjury` TINYINT(1),
  `Injury_Whiplash` TINYINT(1),
  `Injury_Other` TINYINT(1),
  `TimeOffWork` TINYINT(1),
  `MedicalAttentionDate` DATETIME(3),
  `ClientStatus` VARCHAR(100),
  `DefIsDriver` CHAR(1),
  `MedicalAttentionSought` TINYINT(1),
  `IDPrefix` VARCHAR(50),
  `IDSuffix` VARCHAR(50),
  `OtherInfo` LONGTEXT,
  `ProcessInd` CHAR(1),
  `ProcessVersion` DECIMAL(18,4),
  `AlternativeID` VARCHAR(100),
  `InterimPaymentDateRequested` DATETIME(3),
  `InterimPaymentDateReceived` DATETIME(3),
  `InterimPaymentDateAccepted` DATETIME(3),
  `InterimPaymentDateRejected` DATETIME(3),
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
  `RepresentationOrder` DATETIME(3),
  `ReOpen` DATETIME(3),
  `Injury_Respiratory` TINYINT(1),
  `Injury_Deafness` TINYINT(1),
  `Injury_VibrationInjury` TINYINT(1),
  `Injury_Dermatitis` TINYINT(1),
  `InternalInfo` LONGTEXT,
  `PortalRetryCount` SMALLINT,
  `CaseSource` VARCHAR(50),
  `ASKCUEPIReference` VARCHAR(25),
  `MedCoCase` TINYINT(1),
  `MedCoCaseID` VARCHAR(20),
  `UFN` VARCHAR(10),
  `MAATID` VARCHAR(10),
  `DSCC` VARCHAR(32),
  `CustodyNumber` VARCHAR(30),
  `Description` LONGTEXT,
  `DutySolicitor` TINYINT(1),
  `ForcesPersonel` TINYINT(1),
  `YouthCourt` TINYINT(1),
  `BillingStage` VARCHAR(10),
  `NoOfSuspectsOrDefendants` INT,
  `BranchID` INT,
  `FixedFeeCase` TINYINT(1),
  `FixedFeeNet` DECIMAL(18,4),
  `FixedFeeVAT` DECIMAL(18,4),
  `FixedFeeGross` DECIMAL(18,4),
  `ReferralSource` CHAR(1),
  `ReferralCMCName` VARCHAR(100),
  `ReferralMOJCMCAuthNo` VARCHAR(7),
  `ReferralSourceWebsite` VARCHAR(100),
  `ReferralSourceSource` VARCHAR(100),
  `SecondaryID` VARCHAR(50),
  `OICReference` VARCHAR(20),
  `WhiplashExcepSevere` TINYINT(1),
  `WhiplashExcepSevereReason` VARCHAR(500),
  `ClientCircExcep` TINYINT(1),
  `ClientCircExcepReason` VARCHAR(500),
  `MedicalAttentionGP` TINYINT(1),
  `MedicalAttentionOther` VARCHAR(100),
  `CasePassword` VARCHAR(128),
  `CaseTagsCopy` VARCHAR(250),
  `StopLimitationRemiders` TINYINT(1),
  `FeeCategoryCode` VARCHAR(10))
BEGIN
  UPDATE Cases c SET c.`Status` = `Status`,
    c.`CaseType` = `CaseType`,
    c.`CaseSubType` = `CaseSubType`,
    c.`CloseRef` = `CloseRef`,
    c.`ClosedReason` = `ClosedReason`,
    c.`ClaimValue` = `ClaimValue`,
    c.`DamagesRecovered` = `DamagesRecovered`,
    c.`CostsRecovered` = `CostsRecovered`,
    c.`IMA` = `IMA`,
    c.`LOEDetails` = `LOEDetails`,
    c.`InjuryDetails` = `InjuryDetails`,
    c.`FeeEarnerID` = `FeeEarnerID`,
    c.`SupervisorID` = `SupervisorID`,
    c.`RiskCategory` = `RiskCategory`,
    c.`ConflictCheckNotes` = `ConflictCheckNotes`,
    c.`ClientID` = `ClientID`,
    c.`Open` = `Open`,
    c.`Incident` = `Incident`,
    c.`Limitation` = `Limitation`,
    c.`FEReview` = `FEReview`,
    c.`SupervisorReview` = `SupervisorReview`,
    c.`ConflictChkDate` = `ConflictChkDate`,
    c.`CCLSent` = `CCLSent`,
    c.`CCLRecd` = `CCLRecd`,
    c.`LOCSent` = `LOCSent`,
    c.`LOCAck` = `LOCAck`,
    c.`LiabilityAdmit` = `LiabilityAdmit`,
    c.`PARReq` = `PARReq`,
    c.`PARRecd` = `PARRecd`,
    c.`DVLAReq` = `DVLAReq`,
    c.`DVLARecd` = `DVLARecd`,
    c.`MedExpReq` = `MedExpReq`,
    c.`MedExpProposed` = `MedExpProposed`,
    c.`MedExpAgreed` = `MedExpAgreed`,
    c.`GPNotesReq` = `GPNotesReq`,
    c.`GPNotesRecd` = `GPNotesRecd`,
    c.`HospNotesReq` = `HospNotesReq`,
    c.`HospNotesRecd` = `HospNotesRecd`,
    c.`MedRepInst` = `MedRepInst`,
    c.`MedRepRecd` = `MedRepRecd`,
    c.`MedRepSub` = `MedRepSub`,
    c.`SpecialsReq` = `SpecialsReq`,
    c.`SpecialsRecd` = `SpecialsRecd`,
    c.`SpecialsSub` = `SpecialsSub`,
    c.`Part36Recd` = `Part36Recd`,
    c.`Part36InstrTaken` = `Part36InstrTaken`,
    c.`Part36Reply` = `Part36Reply`,
    c.`SettlementAgreed` = `SettlementAgreed`,
    c.`ChqRecd` = `ChqRecd`,
    c.`CostsSub` = `CostsSub`,
    c.`CostsAgreed` = `CostsAgreed`,
    c.`CostsRecd` = `CostsRecd`,
    c.`InformCostsToClient` = `InformCostsToClient`,
    c.`PreCloseReview` = `PreCloseReview`,
    c.`Close` = `Close`,
    c.`raPIDTimeLimit` = `raPIDTimeLimit`,
    c.`Injury_SoftTissue` = `Injury_SoftTissue`,
    c.`Injury_BoneInjury` = `Injury_BoneInjury`,
    c.`Injury_Whiplash` = `Injury_Whiplash`,
    c.`Injury_Other` = `Injury_Other`,
    c.`TimeOffWork` = `TimeOffWork`,
    c.`MedicalAttentionDate` = `MedicalAttentionDate`,
    c.`ClientStatus` = `ClientStatus`,
    c.`DefIsDriver` = `DefIsDriver`,
    c.`MedicalAttentionSought` = `MedicalAttentionSought`,
    c.`OtherInfo` = `OtherInfo`,
    c.`ProcessInd` = `ProcessInd`,
    c.`ProcessVersion` = `ProcessVersion`,
    c.`AlternativeID` = `AlternativeID`,
    c.`InterimPaymentDateRequested` = `InterimPaymentDateRequested`,
    c.`InterimPaymentDateReceived` = `InterimPaymentDateReceived`,
    c.`InterimPaymentDateAccepted` = `InterimPaymentDateAccepted`,
    c.`InterimPaymentDateRejected` = `InterimPaymentDateRejected`,
    c.`Portal_ClaimAccepted` = `Portal_ClaimAccepted`,
    c.`Portal_LiabilityRejected` = `Portal_LiabilityRejected`,
    c.`Portal_LiabilityAdmitted` = `Portal_LiabilityAdmitted`,
    c.`Portal_LiabilityAdmittedWithNeg` = `Portal_LiabilityAdmittedWithNeg`,
    c.`Portal_S1_Payment` = `Portal_S1_Payment`,
    c.`Portal_S1_NoPayment` = `Portal_S1_NoPayment`,
    c.`Portal_S1_Complete` = `Portal_S1_Complete`,
    c.`Portal_S2_Start` = `Portal_S2_Start`,
    c.`Portal_FraudStated` = `Portal_FraudStated`,
    c.`Portal_ClaimRejected` = `Portal_ClaimRejected`,
    c.`Portal_InterimSettlementPackSent` = `Portal_InterimSettlementPackSent`,
    c.`Portal_InterimPaymentPaid` = `Portal_InterimPaymentPaid`,
    c.`Portal_S2_1_Payment` = `Portal_S2_1_Payment`,
    c.`Portal_S2_1_NoPayment` = `Portal_S2_1_NoPayment`,
    c.`Portal_S2_1_Complete` = `Portal_S2_1_Complete`,
    c.`Portal_S2_SettlementPackSent` = `Portal_S2_SettlementPackSent`,
    c.`Portal_S2_Repudiated` = `Portal_S2_Repudiated`,
    c.`Portal_S2_Confirmed` = `Portal_S2_Confirmed`,
    c.`Portal_S2_FirstCounterOfferReceived` = `Portal_S2_FirstCounterOfferReceived`,
    c.`Portal_S2_LastCounterOfferMade` = `Portal_S2_LastCounterOfferMade`,
    c.`Portal_S2_AcceptOffer` = `Portal_S2_AcceptOffer`,
    c.`Portal_S2_RejectOffer` = `Portal_S2_RejectOffer`,
    c.`Portal_S3_CourtPackSent` = `Portal_S3_CourtPackSent`,
    c.`Portal_OutOfProcess` = `Portal_OutOfProcess`,
    c.`Portal_EndOfClaim` = `Portal_EndOfClaim`,
    c.`Portal_ExitProcessCR` = `Portal_ExitProcessCR`,
    c.`Portal_ExitProcessCOMP` = `Portal_ExitProcessCOMP`,
    c.`Portal_ResendRejectedClaim` = `Portal_ResendRejectedClaim`,
    c.`Portal_ClaimReassigned` = `Portal_ClaimReassigned`,
    c.`Portal_Article75Applied` = `Portal_Article75Applied`,
    c.`Portal_LiabilityDecisionTimeout` = `Portal_LiabilityDecisionTimeout`,
    c.`Portal_S2_ExtendCounterOfferTimeout` = `Portal_S2_ExtendCounterOfferTimeout`,
    c.`Portal_S2_ExtendDecisionTimeout` = `Portal_S2_ExtendDecisionTimeout`,
    c.`Portal_S2_DecisionTimeout` = `Portal_S2_DecisionTimeout`,
    c.`Portal_S2_SettlementPackAgreed` = `Portal_S2_SettlementPackAgreed`,
    c.`Portal_InterimPaymentRequestRejected` = `Portal_InterimPaymentRequestRejected`,
    c.`Portal_InterimPaymentDecisionTimeout` = `Portal_InterimPaymentDecisionTimeout`,
    c.`Portal_LiabilityChildClaim` = `Portal_LiabilityChildClaim`,
    c.`Portal_AcceptanceOfPartialInterimPayment` = `Portal_AcceptanceOfPartialInterimPayment`,
    c.`Portal_S2SPAdditionalDamagesRequest` = `Portal_S2SPAdditionalDamagesRequest`,
    c.`Portal_S2SPAdditionalDamagesTimeout` = `Portal_S2SPAdditionalDamagesTimeout`,
    c.`Portal_S2SPAdditionalAllDamagesAgreed` = `Portal_S2SPAdditionalAllDamagesAgreed`,
    c.`Portal_S2SPAdditionalDamagesAgreed` = `Portal_S2SPAdditionalDamagesAgreed`,
    c.`Portal_S2SPAdditionalDamagesNotAgreed` = `Portal_S2SPAdditionalDamagesNotAgreed`,
    c.`RepresentationOrder` = `RepresentationOrder`,
    c.`ReOpen` = `ReOpen`,
    c.`Injury_Respiratory` = `Injury_Respiratory`,
    c.`Injury_Deafness` = `Injury_Deafness`,
    c.`Injury_VibrationInjury` = `Injury_VibrationInjury`,
    c.`Injury_Dermatitis` = `Injury_Dermatitis`,
    c.`InternalInfo` = `InternalInfo`,
    c.`PortalRetryCount` = `PortalRetryCount`,
    c.`CaseSource` = `CaseSource`,
    c.`ASKCUEPIReference` = `ASKCUEPIReference`,
    c.`MedCoCase` = `MedCoCase`,
    c.`MedCoCaseID` = `MedCoCaseID`,
    c.`UFN` = `UFN`,
    c.`MAATID` = `MAATID`,
    c.`DSCC` = `DSCC`,
    c.`CustodyNumber` = `CustodyNumber`,
    c.`Description` = `Description`,
    c.`DutySolicitor` = `DutySolicitor`,
    c.`ForcesPersonel` = `ForcesPersonel`,
    c.`YouthCourt` = `YouthCourt`,
    c.`BillingStage` = `BillingStage`,
    c.`NoOfSuspectsOrDefendants` = `NoOfSuspectsOrDefendants`,
    c.`BranchID` = `BranchID`,
    c.`FixedFeeCase` = `FixedFeeCase`,
    c.`FixedFeeNet` = `FixedFeeNet`,
    c.`FixedFeeVAT` = `FixedFeeVAT`,
    c.`FixedFeeGross` = `FixedFeeGross`,
    c.`ReferralSource` = `ReferralSource`,
    c.`ReferralCMCName` = `ReferralCMCName`,
    c.`ReferralMOJCMCAuthNo` = `ReferralMOJCMCAuthNo`,
    c.`ReferralSourceWebsite` = `ReferralSourceWebsite`,
    c.`ReferralSourceSource` = `ReferralSourceSource`,
    c.`SecondaryID` = `SecondaryID`,
    c.`OICReference` = `OICReference`,
    c.`WhiplashExcepSevere` = `WhiplashExcepSevere`,
    c.`WhiplashExcepSevereReason` = `WhiplashExcepSevereReason`,
    c.`ClientCircExcep` = `ClientCircExcep`,
    c.`ClientCircExcepReason` = `ClientCircExcepReason`,
    c.`MedicalAttentionGP` = `MedicalAttentionGP`,
    c.`MedicalAttentionOther` = `MedicalAttentionOther`,
    c.`CasePassword` = `CasePassword`,
    c.`CaseTagsCopy` = `CaseTagsCopy`,
    c.`StopLimitationRemiders` = `StopLimitationRemiders`,
    c.`FeeCategoryCode` = `FeeCategoryCode`,
    c.Portal_ClaimSubmitted = IFNULL(Submitted, c.Portal_ClaimSubmitted),
    c.UserField1 = IDPrefix, c.UserField2 = IDSuffix,
    c.LastUpdatedTime = NOW(3), c.LastUpdatedUser = UserID
  WHERE c.ID = CaseID;
END//

-- Result sets: case row, defendants, client hospitals, interim settlement packs, linked case count,
-- case charging rate count, tags. Also completes the case's expire-on-open tasks when asked, and logs the access.
DROP PROCEDURE IF EXISTS uspRetrieveCase//
CREATE PROCEDURE uspRetrieveCase(
  `CaseID` INT,
  `CompleteExpireTasksOnOpen` TINYINT(1),
  `UserID` VARCHAR(50),
  `AppVersion` VARCHAR(10),
  `DeviceName` VARCHAR(250),
  `IPAddress` VARCHAR(50))
BEGIN
  IF CompleteExpireTasksOnOpen THEN
    UPDATE Tasks t SET t.Status = 'C', t.CompletedDate = NOW(3), t.CompletedUserID = UserID
    WHERE t.CaseID = CaseID AND t.ExpireOnOpen = 1 AND t.Status <> 'C' AND t.Deleted = 0;
  END IF;
  IF UserID IS NOT NULL THEN
    CALL uspRecordCaseAccess(CaseID, UserID, AppVersion, DeviceName, IPAddress);
  END IF;
  SELECT c.* FROM Cases c WHERE c.ID = CaseID;
  SELECT d.* FROM CaseDefendants d WHERE d.CaseID = CaseID ORDER BY d.PrimaryDefendant DESC, d.DefendantID;
  SELECT h.CaseID, h.ClientID, h.HospitalID, h.ContactID, h.Ref, h.DaysDetained
  FROM CaseHospitals h JOIN Cases c ON c.ID = h.CaseID AND c.ClientID = h.ClientID WHERE h.CaseID = CaseID;
  SELECT p.ID FROM ClaimPacks p WHERE p.CaseID = CaseID AND p.PackType = 'ISP' ORDER BY p.ID;
  SELECT COUNT(*) AS LinkedCaseCount FROM LinkedCases l
  WHERE l.GroupID IN (SELECT g.GroupID FROM LinkedCases g WHERE g.CaseID = CaseID) AND l.CaseID <> CaseID;
  SELECT COUNT(*) AS CaseChargingRateCount FROM CaseChargingRates r WHERE r.CaseID = CaseID;
  SELECT t.ID, t.Tag FROM CaseTags t WHERE t.CaseID = CaseID ORDER BY t.Tag;
END//

DROP PROCEDURE IF EXISTS uspRecordCaseAccess//
CREATE PROCEDURE uspRecordCaseAccess(
  `CaseID` INT,
  `UserID` VARCHAR(50),
  `AppVersion` VARCHAR(10),
  `DeviceName` VARCHAR(250),
  `IPAddress` VARCHAR(50))
BEGIN
  INSERT INTO CaseAccessLog (CaseID, UserID, AccessTime, AppVersion, DeviceName, IPAddress)
  VALUES (CaseID, UserID, NOW(3), AppVersion, DeviceName, IPAddress);
END//

-- Lock for UserID. ReturnValue: 0 locked, -1 no such case (deleted), -9 locked by another user (LockUser says who).
DROP PROCEDURE IF EXISTS uspLockCase//
CREATE PROCEDURE uspLockCase(
  `CaseID` INT,
  `UserID` VARCHAR(50),
  OUT `LockUser` VARCHAR(50),
  OUT `CaseType` CHAR(1),
  OUT `FeeEarner` VARCHAR(50),
  OUT `Supervisor` VARCHAR(50),
  OUT `ReturnValue` INT)
BEGIN
  UPDATE Cases c SET c.LockUser = UserID, c.LockTime = NOW(3)
  WHERE c.ID = CaseID AND (c.LockUser IS NULL OR c.LockUser = '' OR c.LockUser = UserID);
  SELECT c.LockUser, c.CaseType, c.FeeEarnerID, c.SupervisorID INTO LockUser, CaseType, FeeEarner, Supervisor
  FROM Cases c WHERE c.ID = CaseID;
  IF NOT EXISTS (SELECT 1 FROM Cases c WHERE c.ID = CaseID) THEN
    SET ReturnValue = -1;
  ELSEIF LockUser = UserID THEN
    SET ReturnValue = 0;
  ELSE
    SET ReturnValue = -9;
  END IF;
END//

DROP PROCEDURE IF EXISTS uspUnlockCase//
CREATE PROCEDURE uspUnlockCase(`CaseID` INT)
BEGIN
  UPDATE Cases c SET c.LockUser = NULL, c.LockTime = NULL WHERE c.ID = CaseID;
END//

DROP PROCEDURE IF EXISTS uspAppendCaseNotes//
CREATE PROCEDURE uspAppendCaseNotes(
  `CaseID` INT,
  `NewNote` VARCHAR(1024))
BEGIN
  UPDATE Cases c SET c.Notes = IF(c.Notes IS NULL OR c.Notes = '', NewNote, CONCAT(c.Notes, '\r\n', NewNote))
  WHERE c.ID = CaseID;
END//

DROP PROCEDURE IF EXISTS uspGetCaseNotes//
CREATE PROCEDURE uspGetCaseNotes(`ID` INT)
BEGIN
  SELECT c.Notes FROM Cases c WHERE c.ID = ID;
END//

-- Closes the case; Identity is the new close reference, -1 when there is no such case.
DROP PROCEDURE IF EXISTS uspCloseCase//
CREATE PROCEDURE uspCloseCase(
  `CaseID` INT,
  `UserID` VARCHAR(50),
  `ClosedReason` CHAR(1),
  `ClosedReasonDescription` VARCHAR(100),
  `ClosedComments` VARCHAR(250),
  OUT `Identity` INT)
BEGIN
  DECLARE vRef INT;
  IF NOT EXISTS (SELECT 1 FROM Cases c WHERE c.ID = CaseID) THEN
    SET `Identity` = -1;
  ELSE
    SELECT IFNULL(MAX(c.CloseRef), 0) + 1 INTO vRef FROM Cases c;
    UPDATE Cases c SET c.Status = 'CLOSED', c.`Close` = NOW(3), c.ClosedReason = ClosedReason, c.CloseRef = vRef,
      c.Notes = CONCAT_WS('\r\n', NULLIF(c.Notes, ''), CONCAT('Closed: ', IFNULL(ClosedReasonDescription, ''), ' ', IFNULL(ClosedComments, ''))),
      c.LastUpdatedTime = NOW(3), c.LastUpdatedUser = UserID
    WHERE c.ID = CaseID;
    SET `Identity` = vRef;
  END IF;
END//

-- New case from an existing one; NextCaseID is the new case's ID.
DROP PROCEDURE IF EXISTS uspCopyCase//
CREATE PROCEDURE uspCopyCase(
  `CaseID` INT,
  `UserID` VARCHAR(50),
  `SameClient` TINYINT(1),
  `SameDefendant` TINYINT(1),
  `LinkCases` TINYINT(1),
  OUT `NextCaseID` INT)
BEGIN
  DECLARE vGroup INT;
  INSERT INTO Cases (CaseType, CaseSubType, Status, `Open`, Incident, FeeEarnerID, SupervisorID, ClientID, ClientStatus,
    ProcessInd, CaseSource, BranchID, Description, AddedTime, AddedUser, LastUpdatedTime, LastUpdatedUser)
  SELECT c.CaseType, c.CaseSubType, 'OPEN', NOW(3), c.Incident, c.FeeEarnerID, c.SupervisorID, IF(SameClient, c.ClientID, NULL),
    IF(SameClient, c.ClientStatus, NULL), c.ProcessInd, c.CaseSource, c.BranchID, c.Description, NOW(3), UserID, NOW(3), UserID
  FROM Cases c WHERE c.ID = CaseID;
  SET NextCaseID = LAST_INSERT_ID();
  IF SameDefendant THEN
    INSERT INTO CaseDefendants (CaseID, DefendantID, Uninsured, Description, ApproxAge, HowDetailsObtained, PrimaryDefendant, Responsibility, WhyResponsible)
    SELECT NextCaseID, d.DefendantID, d.Uninsured, d.Description, d.ApproxAge, d.HowDetailsObtained, d.PrimaryDefendant, d.Responsibility, d.WhyResponsible
    FROM CaseDefendants d WHERE d.CaseID = CaseID;
  END IF;
  IF LinkCases THEN
    SELECT MIN(l.GroupID) INTO vGroup FROM LinkedCases l WHERE l.CaseID = CaseID;
    IF vGroup IS NULL THEN
      SET vGroup = CaseID;
      INSERT INTO LinkedCases (GroupID, CaseID) VALUES (vGroup, CaseID);
    END IF;
    INSERT INTO LinkedCases (GroupID, CaseID) VALUES (vGroup, NextCaseID);
  END IF;
END//

-- SoftDelete marks the case for deletion (a pending delete action); otherwise the case and its rows are deleted.
DROP PROCEDURE IF EXISTS uspDeleteCase//
CREATE PROCEDURE uspDeleteCase(
  `ID` INT,
  `DeleteComments` LONGTEXT,
  `UserID` VARCHAR(50),
  `SoftDelete` TINYINT(1),
  `DeleteDate` DATETIME(3),
  `ConfirmDelete` TINYINT(1),
  `ActionDate` DATETIME(3),
  `ActionComments` LONGTEXT)
BEGIN
  IF SoftDelete THEN
    INSERT INTO CaseDeleteActions (CaseID, Status, DeleteComments, DeleteDate, RequestedBy, RequestedTime, ConfirmDelete)
    VALUES (ID, IF(ConfirmDelete, 'C', 'P'), DeleteComments, DeleteDate, UserID, NOW(3), IFNULL(ConfirmDelete, 0));
    UPDATE Cases c SET c.PendingDelete = 1, c.LastUpdatedTime = NOW(3), c.LastUpdatedUser = UserID WHERE c.ID = ID;
  ELSE
    UPDATE CaseDeleteActions a SET a.Status = 'D', a.ConfirmDelete = 1, a.ActionDate = IFNULL(ActionDate, NOW(3)),
      a.ActionComments = IFNULL(ActionComments, a.ActionComments), a.ActionUserID = UserID
    WHERE a.CaseID = ID AND a.Status IN ('P', 'C', 'Z');
    IF ROW_COUNT() = 0 THEN
      INSERT INTO CaseDeleteActions (CaseID, Status, DeleteComments, DeleteDate, RequestedBy, RequestedTime, ConfirmDelete, ActionDate, ActionComments, ActionUserID)
      VALUES (ID, 'D', DeleteComments, DeleteDate, UserID, NOW(3), 1, IFNULL(ActionDate, NOW(3)), ActionComments, UserID);
    END IF;
    DELETE FROM Tasks WHERE CaseID = ID;
    DELETE FROM TaskListArchive WHERE CaseID = ID;
    DELETE FROM Billing WHERE CaseID = ID;
    DELETE FROM BillingArchive WHERE CaseID = ID;
    DELETE FROM CaseDefendants WHERE CaseID = ID;
    DELETE FROM CaseHospitals WHERE CaseID = ID;
    DELETE FROM CaseTags WHERE CaseID = ID;
    DELETE FROM CaseOffences WHERE CaseID = ID;
    DELETE FROM CaseOrgs WHERE CaseID = ID;
    DELETE FROM CasePersons WHERE CaseID = ID;
    DELETE FROM CasePolice WHERE CaseID = ID;
    DELETE FROM CaseWitnesses WHERE CaseID = ID;
    DELETE FROM CaseDocuments WHERE CaseID = ID;
    DELETE FROM CaseInjuries WHERE CaseID = ID;
    DELETE FROM CaseVehicles WHERE CaseID = ID;
    DELETE FROM CaseChargingRates WHERE CaseID = ID;
    DELETE FROM LinkedCases WHERE CaseID = ID;
    DELETE FROM Insurance WHERE CaseID = ID;
    DELETE jd FROM ClaimPackJudgmentDetails jd JOIN ClaimPackJudgments j ON j.ID = jd.ClaimPackJudgmentID JOIN ClaimPacks p ON p.ID = j.ClaimPackID WHERE p.CaseID = ID;
    DELETE j FROM ClaimPackJudgments j JOIN ClaimPacks p ON p.ID = j.ClaimPackID WHERE p.CaseID = ID;
    DELETE d FROM ClaimPackDetails d JOIN ClaimPacks p ON p.ID = d.ClaimPackID WHERE p.CaseID = ID;
    DELETE FROM ClaimPacks WHERE CaseID = ID;
    DELETE FROM SettlementPacks WHERE CaseID = ID;
    DELETE FROM InterimSettlementPacks WHERE CaseID = ID;
    DELETE FROM PackLosses WHERE CaseID = ID;
    DELETE FROM PackDisbursements WHERE CaseID = ID;
    DELETE t FROM ClaimValuesTransactions t JOIN ClaimValuesHeader h ON h.ID = t.HeaderID WHERE h.CaseID = ID;
    DELETE FROM ClaimValuesHeader WHERE CaseID = ID;
    DELETE FROM CorrespondancePendingReview WHERE CaseID = ID;
    DELETE FROM DynamicFieldValues WHERE CaseID = ID;
    DELETE a FROM beaMessageAttachments a JOIN beaMessages m ON m.ID = a.MessageID WHERE m.CaseID = ID;
    DELETE r FROM beaMessageRecipients r JOIN beaMessages m ON m.ID = r.MessageID WHERE m.CaseID = ID;
    DELETE FROM beaMessages WHERE CaseID = ID;
    DELETE FROM Cases WHERE Cases.ID = ID;
  END IF;
END//

DROP PROCEDURE IF EXISTS uspCancelCaseDelete//
CREATE PROCEDURE uspCancelCaseDelete(`CaseID` INT)
BEGIN
  UPDATE CaseDeleteActions a SET a.Status = 'X', a.ActionDate = NOW(3) WHERE a.CaseID = CaseID AND a.Status IN ('P', 'C', 'Z');
  UPDATE Cases c SET c.PendingDelete = 0 WHERE c.ID = CaseID;
END//

-- Confirms (C) or postpones (Z) the delete action ID of the case.
DROP PROCEDURE IF EXISTS uspConfirmPostponeCaseDelete//
CREATE PROCEDURE uspConfirmPostponeCaseDelete(
  `ID` INT,
  `CaseID` INT,
  `ConfirmDelete` TINYINT(1),
  `PostponeDelete` TINYINT(1),
  `ActionComments` LONGTEXT,
  `UserID` VARCHAR(50))
BEGIN
  UPDATE CaseDeleteActions a SET a.ConfirmDelete = ConfirmDelete, a.PostponeDelete = PostponeDelete,
    a.Status = IF(ConfirmDelete, 'C', IF(PostponeDelete, 'Z', a.Status)),
    a.ActionDate = NOW(3), a.ActionComments = ActionComments, a.ActionUserID = UserID
  WHERE a.ID = ID AND a.CaseID = CaseID;
END//

DROP PROCEDURE IF EXISTS uspAddCaseDefendant//
CREATE PROCEDURE uspAddCaseDefendant(
  `CaseID` INT,
  `DefendantID` VARCHAR(10),
  `Uninsured` CHAR(1),
  `DefDescription` VARCHAR(255),
  `DefApproxAge` INT,
  `DefHowDetailsObtained` VARCHAR(255),
  `PrimaryDefendant` TINYINT(1),
  `Responsibility` TINYINT(1),
  `WhyResponsible` VARCHAR(500))
BEGIN
  INSERT INTO CaseDefendants (CaseID, DefendantID, Uninsured, Description, ApproxAge, HowDetailsObtained, PrimaryDefendant, Responsibility, WhyResponsible)
  VALUES (CaseID, DefendantID, Uninsured, DefDescription, DefApproxAge, DefHowDetailsObtained, IFNULL(PrimaryDefendant, 0), IFNULL(Responsibility, 0), WhyResponsible)
  ON DUPLICATE KEY UPDATE Uninsured = VALUES(Uninsured), Description = VALUES(Description), ApproxAge = VALUES(ApproxAge),
    HowDetailsObtained = VALUES(HowDetailsObtained), PrimaryDefendant = VALUES(PrimaryDefendant),
    Responsibility = VALUES(Responsibility), WhyResponsible = VALUES(WhyResponsible);
END//

DROP PROCEDURE IF EXISTS uspDeleteCaseDefendant//
CREATE PROCEDURE uspDeleteCaseDefendant(
  `CaseID` INT,
  `DefendantID` VARCHAR(10))
BEGIN
  DELETE d FROM CaseDefendants d WHERE d.CaseID = CaseID AND d.DefendantID = DefendantID;
END//

DROP PROCEDURE IF EXISTS uspRemoveClientFromCase//
CREATE PROCEDURE uspRemoveClientFromCase(
  `CaseID` INT,
  `ClientID` VARCHAR(10))
BEGIN
  DELETE h FROM CaseHospitals h WHERE h.CaseID = CaseID AND h.ClientID = ClientID;
  UPDATE Cases c SET c.ClientID = NULL WHERE c.ID = CaseID AND c.ClientID = ClientID;
END//

DROP PROCEDURE IF EXISTS uspAddCaseAltCompany//
CREATE PROCEDURE uspAddCaseAltCompany(
  `CaseID` INT,
  `AltCompanyID` VARCHAR(10),
  `Ref` VARCHAR(50),
  `ContactID` VARCHAR(10))
BEGIN
  UPDATE Cases c SET c.AltCompanyID = AltCompanyID, c.AltCompanyRef = Ref, c.AltCompanyContactID = ContactID WHERE c.ID = CaseID;
END//

DROP PROCEDURE IF EXISTS uspAddCaseRehab//
CREATE PROCEDURE uspAddCaseRehab(
  `CaseID` INT,
  `RehabID` VARCHAR(10),
  `Ref` VARCHAR(50),
  `ContactID` VARCHAR(10),
  `RehabRecommended` CHAR(1),
  `RehabRecommendedDetails` LONGTEXT,
  `RehabNeeds` CHAR(1),
  `RehabNeedsDetails` LONGTEXT)
BEGIN
  UPDATE Cases c SET c.RehabID = RehabID, c.RehabRef = Ref, c.RehabContactID = ContactID,
    c.RehabRecommended = RehabRecommended, c.RehabRecommendedDetails = RehabRecommendedDetails,
    c.RehabNeeds = RehabNeeds, c.RehabNeedsDetails = RehabNeedsDetails
  WHERE c.ID = CaseID;
END//

DROP PROCEDURE IF EXISTS uspAddCaseOffence//
CREATE PROCEDURE uspAddCaseOffence(
  `ID` INT,
  `CaseID` INT,
  `OffenceDateStart` DATETIME(3),
  `OffenceDateEnd` DATETIME(3),
  `OffenceCodeID` INT,
  `OffenceDetails` LONGTEXT,
  `Plea` VARCHAR(50),
  `PleaComments` LONGTEXT,
  `UserID` VARCHAR(50),
  OUT `OutID` INT)
BEGIN
  IF IFNULL(ID, 0) = 0 THEN
    INSERT INTO CaseOffences (CaseID, OffenceDateStart, OffenceDateEnd, OffenceCodeID, OffenceDetails, Plea, PleaComments, LastUpdatedTime, LastUpdatedUser)
    VALUES (CaseID, OffenceDateStart, OffenceDateEnd, OffenceCodeID, OffenceDetails, Plea, PleaComments, NOW(3), UserID);
    SET OutID = LAST_INSERT_ID();
  ELSE
    UPDATE CaseOffences o SET o.OffenceDateStart = OffenceDateStart, o.OffenceDateEnd = OffenceDateEnd, o.OffenceCodeID = OffenceCodeID,
      o.OffenceDetails = OffenceDetails, o.Plea = Plea, o.PleaComments = PleaComments, o.LastUpdatedTime = NOW(3), o.LastUpdatedUser = UserID
    WHERE o.ID = ID;
    SET OutID = ID;
  END IF;
END//

DROP PROCEDURE IF EXISTS uspDeleteCaseOffence//
CREATE PROCEDURE uspDeleteCaseOffence(`ID` INT)
BEGIN
  DELETE o FROM CaseOffences o WHERE o.ID = ID;
END//

DROP PROCEDURE IF EXISTS uspGetCaseOffences//
CREATE PROCEDURE uspGetCaseOffences(`CaseID` INT)
BEGIN
  SELECT o.ID, o.CaseID, o.OffenceDateStart, o.OffenceDateEnd, o.OffenceCodeID, oc.OffenceCode,
    IFNULL(o.OffenceDetails, oc.Description), o.Plea, o.PleaComments, o.LastUpdatedTime, o.LastUpdatedUser
  FROM CaseOffences o LEFT JOIN OffenceCodes oc ON oc.ID = o.OffenceCodeID
  WHERE o.CaseID = CaseID ORDER BY o.ID;
END//

DROP PROCEDURE IF EXISTS uspChangeCaseFESupervisor//
CREATE PROCEDURE uspChangeCaseFESupervisor(
  `CaseID` INT,
  `OldFeeEarnerID` VARCHAR(50),
  `OldSupervisorID` VARCHAR(50),
  `NewFeeEarnerID` VARCHAR(50),
  `NewSupervisorID` VARCHAR(50),
  `UserID` VARCHAR(50))
BEGIN
  UPDATE Tasks t SET t.UserID = NewFeeEarnerID, t.LastUpdatedTime = NOW(3), t.LastUpdatedUser = UserID
  WHERE t.CaseID = CaseID AND t.UserID = OldFeeEarnerID AND t.Status <> 'C' AND t.Deleted = 0 AND NewFeeEarnerID IS NOT NULL;
  UPDATE Cases c SET c.FeeEarnerID = IFNULL(NewFeeEarnerID, c.FeeEarnerID), c.SupervisorID = IFNULL(NewSupervisorID, c.SupervisorID),
    c.LastUpdatedTime = NOW(3), c.LastUpdatedUser = UserID
  WHERE c.ID = CaseID;
END//

-- Looks a case up by ID, or else by the start (16 characters) of its portal AlternativeID.
DROP PROCEDURE IF EXISTS uspCaseOwner//
CREATE PROCEDURE uspCaseOwner(
  `CaseID` INT,
  `AlternativeIDKey` VARCHAR(100),
  OUT `FeeEarnerID` VARCHAR(50),
  OUT `OUTCaseID` INT,
  OUT `ClientID` VARCHAR(10))
BEGIN
  SET OUTCaseID = NULL, FeeEarnerID = NULL, ClientID = NULL;
  IF IFNULL(CaseID, 0) > 0 THEN
    SELECT c.ID, c.FeeEarnerID, c.ClientID INTO OUTCaseID, FeeEarnerID, ClientID FROM Cases c WHERE c.ID = CaseID;
  ELSE
    SELECT c.ID, c.FeeEarnerID, c.ClientID INTO OUTCaseID, FeeEarnerID, ClientID FROM Cases c
    WHERE c.AlternativeID LIKE CONCAT(AlternativeIDKey, '%') ORDER BY c.ID DESC LIMIT 1;
  END IF;
  SET FeeEarnerID = IF(OUTCaseID IS NULL, 'NOTFOUND', FeeEarnerID), OUTCaseID = IFNULL(OUTCaseID, 0);
END//

-- The case whose AlternativeID is the application ID given, bare or followed by "::" and the activity GUID.
DROP PROCEDURE IF EXISTS uspGetCaseIDFromAlternativeID//
CREATE PROCEDURE uspGetCaseIDFromAlternativeID(
  `AlternativeID` VARCHAR(100),
  OUT `CaseID` INT)
BEGIN
  SET CaseID = NULL;
  SELECT c.ID INTO CaseID FROM Cases c WHERE c.AlternativeID = AlternativeID OR c.AlternativeID LIKE CONCAT(AlternativeID, '::%')
  ORDER BY c.ID DESC LIMIT 1;
  SET CaseID = IFNULL(CaseID, 0);
END//

DROP PROCEDURE IF EXISTS uspGetCaseIDFromSecondaryID//
CREATE PROCEDURE uspGetCaseIDFromSecondaryID(
  `SecondaryID` VARCHAR(50),
  OUT `CaseID` INT)
BEGIN
  SET CaseID = NULL;
  SELECT c.ID INTO CaseID FROM Cases c WHERE c.SecondaryID = SecondaryID ORDER BY c.ID DESC LIMIT 1;
  SET CaseID = IFNULL(CaseID, 0);
END//

-- Legal aid unique file number DDMMYY/NNN: the next number for the date; AlsoUpdate keeps it.
DROP PROCEDURE IF EXISTS uspGetUFN//
CREATE PROCEDURE uspGetUFN(
  `Date` DATETIME(3),
  `AlsoUpdate` TINYINT(1),
  OUT `UFN` VARCHAR(10))
BEGIN
  DECLARE vNext INT;
  SELECT IFNULL(MAX(u.LastNumber), 0) + 1 INTO vNext FROM UFNCounters u WHERE u.UFNDate = DATE(`Date`);
  IF AlsoUpdate THEN
    INSERT INTO UFNCounters (UFNDate, LastNumber) VALUES (DATE(`Date`), vNext)
    ON DUPLICATE KEY UPDATE LastNumber = VALUES(LastNumber);
  END IF;
  SET UFN = CONCAT(DATE_FORMAT(`Date`, '%d%m%y'), '/', LPAD(vNext, 3, '0'));
END//

DROP PROCEDURE IF EXISTS uspUFNExists//
CREATE PROCEDURE uspUFNExists(`UFN` VARCHAR(10))
BEGIN
  SELECT c.ID FROM Cases c WHERE c.UFN = UFN;
END//

DROP PROCEDURE IF EXISTS uspGetCaseClientHospital//
CREATE PROCEDURE uspGetCaseClientHospital(
  `CaseID` INT,
  `ClientID` VARCHAR(10))
BEGIN
  SELECT h.CaseID, h.ClientID, h.HospitalID, h.ContactID, h.Ref, h.DaysDetained
  FROM CaseHospitals h WHERE h.CaseID = CaseID AND (ClientID IS NULL OR h.ClientID = ClientID);
END//

-- Everyone who can be written to on a case: the client, the people and the organisations on it.
DROP PROCEDURE IF EXISTS uspCaseContacts//
CREATE PROCEDURE uspCaseContacts(
  `CaseID` INT,
  `WithSecureIDsonly` TINYINT(1))
BEGIN
  SELECT x.* FROM (
    SELECT 'Client' AS Type, p.ID, CONCAT_WS(' ', p.Title, p.Forename, p.Surname) AS Name,
      CONCAT_WS(' ', p.Forename, p.Surname) AS Recipient, p.HomePhone, p.WorkPhone, p.WorkExt, p.Mobile, p.Fax, p.Email,
      p.ID AS TrueID, 'P' AS SourceTable, c.ClientStatus AS Ref, p.SecureID, 0 AS DetailsIndex
    FROM Cases c JOIN Persons p ON p.ID = c.ClientID WHERE c.ID = CaseID
    UNION ALL
    SELECT cp.Type, p.ID, CONCAT_WS(' ', p.Title, p.Forename, p.Surname), CONCAT_WS(' ', p.Forename, p.Surname),
      p.HomePhone, p.WorkPhone, p.WorkExt, p.Mobile, p.Fax, p.Email, p.ID, 'P', cp.Ref, p.SecureID, cp.DetailsIndex
    FROM CasePersons cp JOIN Persons p ON p.ID = cp.PersonID WHERE cp.CaseID = CaseID
    UNION ALL
    SELECT co.TypeOfOrganisation, o.ID, o.Name, IFNULL(CONCAT_WS(' ', p.Forename, p.Surname), o.Name),
      NULL, o.Phone, NULL, NULL, o.Fax, IFNULL(p.Email, o.EmailAddress), IFNULL(co.ContactID, o.ID), 'O', co.Ref,
      IFNULL(p.SecureID, o.SecureID), co.DetailsIndex
    FROM CaseOrgs co JOIN Orgs o ON o.ID = co.OrgID LEFT JOIN Persons p ON p.ID = co.ContactID WHERE co.CaseID = CaseID
  ) x WHERE NOT WithSecureIDsonly OR IFNULL(x.SecureID, '') <> '';
END//

DROP PROCEDURE IF EXISTS uspGetCaseOrgs//
CREATE PROCEDURE uspGetCaseOrgs(
  `CaseID` INT,
  `TypeOfOrganisation` VARCHAR(10))
BEGIN
  SELECT co.ID, co.OrgID, o.Name, co.ContactID, co.Ref, co.DetailsIndex, co.DisplayEntityName
  FROM CaseOrgs co LEFT JOIN Orgs o ON o.ID = co.OrgID
  WHERE co.CaseID = CaseID AND (TypeOfOrganisation IS NULL OR co.TypeOfOrganisation = TypeOfOrganisation)
  ORDER BY co.DetailsIndex, co.ID;
END//

DROP PROCEDURE IF EXISTS uspGetCasePoliceDetails//
CREATE PROCEDURE uspGetCasePoliceDetails(`CaseID` INT)
BEGIN
  SELECT p.PoliceStationID, p.PoliceRefNo, p.WhoCalledPolice, p.AttendingOfficerName, p.AttendingOfficerNumber
  FROM CasePolice p WHERE p.CaseID = CaseID;
END//

DROP PROCEDURE IF EXISTS uspGetCaseWitnesses//
CREATE PROCEDURE uspGetCaseWitnesses(`CaseID` INT)
BEGIN
  SELECT w.WitnessID, w.WitnessKnown, w.WitnessHowKnown FROM CaseWitnesses w WHERE w.CaseID = CaseID;
END//

DROP PROCEDURE IF EXISTS uspGetClaimPacksForCase//
CREATE PROCEDURE uspGetClaimPacksForCase(`CaseID` INT)
BEGIN
  SELECT p.ID, p.PackType, p.CaseID, p.ClaimIndex FROM ClaimPacks p WHERE p.CaseID = CaseID ORDER BY p.ID;
END//

-- Links CaseID into the group GroupID.
DROP PROCEDURE IF EXISTS uspInsertLinkedCase//
CREATE PROCEDURE uspInsertLinkedCase(
  `CaseID` INT,
  `GroupID` INT)
BEGIN
  IF NOT EXISTS (SELECT 1 FROM LinkedCases l WHERE l.GroupID = GroupID AND l.CaseID = CaseID) THEN
    INSERT INTO LinkedCases (GroupID, CaseID) VALUES (GroupID, CaseID);
  END IF;
END//

DROP PROCEDURE IF EXISTS uspDeleteLinkedCase//
CREATE PROCEDURE uspDeleteLinkedCase(`ID` INT)
BEGIN
  DELETE l FROM LinkedCases l WHERE l.ID = ID;
END//

-- The other cases in the groups of CaseID, with their clients' names.
DROP PROCEDURE IF EXISTS uspRetrieveLinkedCases//
CREATE PROCEDURE uspRetrieveLinkedCases(`CaseID` INT)
BEGIN
  SELECT l.ID, c.CaseType, l.CaseID, p.Title, p.Forename, p.MiddleName, p.Surname
  FROM LinkedCases l JOIN Cases c ON c.ID = l.CaseID LEFT JOIN Persons p ON p.ID = c.ClientID
  WHERE l.GroupID IN (SELECT g.GroupID FROM LinkedCases g WHERE g.CaseID = CaseID) AND l.CaseID <> CaseID
  ORDER BY l.CaseID;
END//

DROP PROCEDURE IF EXISTS uspRestoreBillingArchive//
CREATE PROCEDURE uspRestoreBillingArchive(`CaseID` INT)
BEGIN
  INSERT INTO Billing SELECT b.* FROM BillingArchive b WHERE b.CaseID = CaseID;
  DELETE b FROM BillingArchive b WHERE b.CaseID = CaseID;
END//

DROP PROCEDURE IF EXISTS uspRestoreTaskListArchive//
CREATE PROCEDURE uspRestoreTaskListArchive(`CaseID` INT)
BEGIN
  INSERT INTO Tasks SELECT t.* FROM TaskListArchive t WHERE t.CaseID = CaseID;
  DELETE t FROM TaskListArchive t WHERE t.CaseID = CaseID;
END//

DROP PROCEDURE IF EXISTS uspGetCaseTags//
CREATE PROCEDURE uspGetCaseTags(`CaseID` INT)
BEGIN
  SELECT t.ID, t.Tag FROM CaseTags t WHERE t.CaseID = CaseID ORDER BY t.Tag;
END//

DROP PROCEDURE IF EXISTS uspUpdateCaseTag//
CREATE PROCEDURE uspUpdateCaseTag(
  `ID` INT,
  `CaseID` INT,
  `Tag` VARCHAR(50),
  OUT `OutID` INT)
BEGIN
  IF IFNULL(ID, 0) = 0 THEN
    INSERT INTO CaseTags (CaseID, Tag) VALUES (CaseID, Tag);
    SET OutID = LAST_INSERT_ID();
  ELSE
    UPDATE CaseTags t SET t.Tag = Tag, t.CaseID = CaseID WHERE t.ID = ID;
    SET OutID = ID;
  END IF;
  UPDATE Cases c SET c.CaseTagsCopy = (SELECT GROUP_CONCAT(t.Tag ORDER BY t.Tag SEPARATOR ', ') FROM CaseTags t WHERE t.CaseID = CaseID)
  WHERE c.ID = CaseID;
END//

DROP PROCEDURE IF EXISTS uspDeleteCaseTag//
CREATE PROCEDURE uspDeleteCaseTag(`ID` INT)
BEGIN
  DECLARE vCase INT;
  SELECT t.CaseID INTO vCase FROM CaseTags t WHERE t.ID = ID;
  DELETE t FROM CaseTags t WHERE t.ID = ID;
  UPDATE Cases c SET c.CaseTagsCopy = (SELECT GROUP_CONCAT(t.Tag ORDER BY t.Tag SEPARATOR ', ') FROM CaseTags t WHERE t.CaseID = vCase)
  WHERE c.ID = vCase;
END//

DROP PROCEDURE IF EXISTS uspRetrieveCaseInjury//
CREATE PROCEDURE uspRetrieveCaseInjury(`CaseID` INT)
BEGIN
  SELECT i.* FROM CaseInjuries i WHERE i.CaseID = CaseID ORDER BY i.ID;
END//

DROP PROCEDURE IF EXISTS uspUpdateCaseInjury//
CREATE PROCEDURE uspUpdateCaseInjury(
  `ID` INT,
  `CaseID` INT,
  `InjuryType` CHAR(2),
  `Whiplash` TINYINT(1),
  `Fracture` TINYINT(1),
  `InjurySubType` CHAR(2),
  `InjuryDescription` VARCHAR(500),
  `UserID` VARCHAR(50))
BEGIN
  IF IFNULL(ID, 0) = 0 THEN
    INSERT INTO CaseInjuries (CaseID, InjuryType, Whiplash, Fracture, InjurySubType, InjuryDescription, LastUpdatedTime, LastUpdatedUser)
    VALUES (CaseID, InjuryType, IFNULL(Whiplash, 0), IFNULL(Fracture, 0), InjurySubType, InjuryDescription, NOW(3), UserID);
  ELSE
    UPDATE CaseInjuries i SET i.InjuryType = InjuryType, i.Whiplash = IFNULL(Whiplash, 0), i.Fracture = IFNULL(Fracture, 0),
      i.InjurySubType = InjurySubType, i.InjuryDescription = InjuryDescription, i.LastUpdatedTime = NOW(3), i.LastUpdatedUser = UserID
    WHERE i.ID = ID AND i.CaseID = CaseID;
  END IF;
END//

-- Called with the injury's full parameter set; deletes injury ID of the case.
DROP PROCEDURE IF EXISTS uspDeleteCaseInjury//
CREATE PROCEDURE uspDeleteCaseInjury(
  `ID` INT,
  `CaseID` INT,
  `InjuryType` CHAR(2),
  `Whiplash` TINYINT(1),
  `Fracture` TINYINT(1),
  `InjurySubType` CHAR(2),
  `InjuryDescription` VARCHAR(500),
  `UserID` VARCHAR(50))
BEGIN
  DELETE i FROM CaseInjuries i WHERE i.ID = ID AND i.CaseID = CaseID;
END//

-- Vehicle rows: column order of CaseVehicle.Read.
DROP PROCEDURE IF EXISTS uspRetrieveCaseVehicle//
CREATE PROCEDURE uspRetrieveCaseVehicle(
  `CaseID` INT,
  `PersonID` VARCHAR(10),
  `Registration` VARCHAR(10))
BEGIN
  SELECT v.* FROM CaseVehicles v
  WHERE v.CaseID = CaseID AND (PersonID IS NULL OR v.PersonID = PersonID) AND (Registration IS NULL OR v.Registration = Registration);
END//

DROP PROCEDURE IF EXISTS uspUpdateCaseVehicle//
CREATE PROCEDURE uspUpdateCaseVehicle(
  `CaseID` INT,
  `PersonID` VARCHAR(10),
  `Registration` VARCHAR(10),
  `Make` VARCHAR(50),
  `Model` VARCHAR(50),
  `Colour` VARCHAR(50),
  `Year` INT,
  `MOTExpireDate` DATETIME(3),
  `TaxExpireDate` DATETIME(3),
  `Value` DOUBLE,
  `Damage` LONGTEXT,
  `Notes` LONGTEXT,
  `UserID` VARCHAR(50),
  `NoOfOccupants` INT,
  `TotalLoss` CHAR(1),
  `RepairStatus` VARCHAR(50),
  `RepairCost` DOUBLE,
  `ClientClaimingDamage` CHAR(1),
  `ClaimThruClientInsurer` CHAR(1),
  `ClaimThruClientAltCompany` CHAR(1),
  `AltVehEntitled` CHAR(1),
  `DefInsurerInspectRepair` CHAR(1),
  `VehicleLocation` LONGTEXT,
  `VehicleLocationContactDetails` LONGTEXT,
  `OwnInsurerProvidedVehicle` CHAR(1))
BEGIN
  INSERT INTO CaseVehicles (CaseID, PersonID, Registration) VALUES (CaseID, IFNULL(PersonID, ''), Registration)
  ON DUPLICATE KEY UPDATE Registration = VALUES(Registration);
  UPDATE CaseVehicles v SET v.`Make` = `Make`,
    v.`Model` = `Model`,
    v.`Colour` = `Colour`,
    v.`Year` = `Year`,
    v.`MOTExpireDate` = `MOTExpireDate`,
    v.`TaxExpireDate` = `TaxExpireDate`,
    v.`Value` = `Value`,
    v.`Damage` = `Damage`,
    v.`Notes` = `Notes`,
    v.`NoOfOccupants` = `NoOfOccupants`,
    v.`TotalLoss` = `TotalLoss`,
    v.`RepairStatus` = `RepairStatus`,
    v.`RepairCost` = `RepairCost`,
    v.`ClientClaimingDamage` = `ClientClaimingDamage`,
    v.`ClaimThruClientInsurer` = `ClaimThruClientInsurer`,
    v.`ClaimThruClientAltCompany` = `ClaimThruClientAltCompany`,
    v.`AltVehEntitled` = `AltVehEntitled`,
    v.`DefInsurerInspectRepair` = `DefInsurerInspectRepair`,
    v.`VehicleLocation` = `VehicleLocation`,
    v.`VehicleLocationContactDetails` = `VehicleLocationContactDetails`,
    v.`OwnInsurerProvidedVehicle` = `OwnInsurerProvidedVehicle`,
    v.LastUpdatedTime = NOW(3), v.LastUpdatedUser = UserID
  WHERE v.CaseID = CaseID AND v.PersonID = IFNULL(PersonID, '') AND v.Registration = Registration;
END//

DROP PROCEDURE IF EXISTS uspUpdateCaseVehicleKeeper//
CREATE PROCEDURE uspUpdateCaseVehicleKeeper(
  `CaseID` INT,
  `Registration` VARCHAR(10),
  `RegKeeperID` VARCHAR(10))
BEGIN
  UPDATE CaseVehicles v SET v.RegKeeperID = RegKeeperID WHERE v.CaseID = CaseID AND v.Registration = Registration;
END//

DROP PROCEDURE IF EXISTS uspDeleteCaseVehicleKeeper//
CREATE PROCEDURE uspDeleteCaseVehicleKeeper(
  `CaseID` INT,
  `Registration` VARCHAR(10))
BEGIN
  UPDATE CaseVehicles v SET v.RegKeeperID = NULL WHERE v.CaseID = CaseID AND v.Registration = Registration;
END//

DROP PROCEDURE IF EXISTS uspUpdateCaseDriver//
CREATE PROCEDURE uspUpdateCaseDriver(
  `CaseID` INT,
  `Registration` VARCHAR(10),
  `DriverID` VARCHAR(10))
BEGIN
  UPDATE CaseVehicles v SET v.DriverID = DriverID WHERE v.CaseID = CaseID AND v.Registration = Registration;
END//

DROP PROCEDURE IF EXISTS uspDeleteCaseDriver//
CREATE PROCEDURE uspDeleteCaseDriver(
  `CaseID` INT,
  `Registration` VARCHAR(10))
BEGIN
  UPDATE CaseVehicles v SET v.DriverID = NULL WHERE v.CaseID = CaseID AND v.Registration = Registration;
END//

-- cManagerRapidUpdate jobs --------------------------------------------------------------------

-- Columns 0..3 are read by position: ID, Status, CaseType, LockUser.
DROP PROCEDURE IF EXISTS uspGetAllCasesList//
CREATE PROCEDURE uspGetAllCasesList()
BEGIN
  SELECT c.ID, c.Status, c.CaseType, c.LockUser, c.ClientID, c.FeeEarnerID FROM Cases c ORDER BY c.ID;
END//

-- Closed cases past the six-year retention period and not yet marked; column 7 is the closed date.
DROP PROCEDURE IF EXISTS uspRepClosedCasesForDeletion//
CREATE PROCEDURE uspRepClosedCasesForDeletion()
BEGIN
  SELECT c.ID, c.CaseType, c.Status, c.ClientID, CONCAT_WS(' ', p.Forename, p.Surname) AS ClientName, c.FeeEarnerID,
    c.`Open`, c.`Close`
  FROM Cases c LEFT JOIN Persons p ON p.ID = c.ClientID
  WHERE c.Status = 'CLOSED' AND c.`Close` IS NOT NULL AND c.`Close` < DATE_SUB(NOW(), INTERVAL 6 YEAR) AND c.PendingDelete = 0
  ORDER BY c.ID;
END//

-- Postponements older than PostponeMonths go back to review (P). Returns who to tell: the user who
-- postponed, else the case's fee earner, when that user is still active.
DROP PROCEDURE IF EXISTS uspResetExpiredCaseDeletionPostponements//
CREATE PROCEDURE uspResetExpiredCaseDeletionPostponements(`PostponeMonths` INT)
BEGIN
  CREATE OR REPLACE TEMPORARY TABLE tmpExpired (ActionID INT, CaseID INT, NotifyUserID VARCHAR(50), PreviousReason TEXT, ActionUserID VARCHAR(50));
  INSERT INTO tmpExpired
  SELECT a.ID, a.CaseID,
    CASE WHEN ua.ID IS NOT NULL AND ua.Revoked <> 'Y' THEN ua.ID WHEN uf.ID IS NOT NULL AND uf.Revoked <> 'Y' THEN uf.ID END,
    a.ActionComments, a.ActionUserID
  FROM CaseDeleteActions a JOIN Cases c ON c.ID = a.CaseID
    LEFT JOIN Users ua ON ua.ID = a.ActionUserID LEFT JOIN Users uf ON uf.ID = c.FeeEarnerID
  WHERE a.Status = 'Z' AND a.ActionDate < DATE_SUB(NOW(), INTERVAL IFNULL(PostponeMonths, 6) MONTH);
  UPDATE CaseDeleteActions a JOIN tmpExpired t ON t.ActionID = a.ID
  SET a.Status = 'P', a.PostponeDelete = 0, a.RequestedTime = NOW(3);
  SELECT t.CaseID, t.NotifyUserID, t.PreviousReason, t.ActionUserID FROM tmpExpired t ORDER BY t.CaseID;
  DROP TEMPORARY TABLE tmpExpired;
END//

-- Cases to delete now: confirmed actions, and (unless ApprovalRequired) actions pending for PendingDays.
DROP PROCEDURE IF EXISTS uspGetCasesConfirmedDeletion//
CREATE PROCEDURE uspGetCasesConfirmedDeletion(`PendingDays` INT, `ApprovalRequired` TINYINT(1))
BEGIN
  SELECT DISTINCT a.CaseID FROM CaseDeleteActions a JOIN Cases c ON c.ID = a.CaseID
  WHERE a.Status = 'C'
     OR (NOT IFNULL(ApprovalRequired, 0) AND a.Status = 'P' AND a.RequestedTime <= DATE_SUB(NOW(), INTERVAL PendingDays DAY))
  ORDER BY a.CaseID;
END//

DELIMITER ;
