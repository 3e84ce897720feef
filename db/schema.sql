-- The tables of the UTS database that the repair station reads and writes, in plain MariaDB.

CREATE TABLE `ProjectList` (
  `ID` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `ProjectName` VARCHAR(100) NOT NULL
) DEFAULT CHARSET = utf8mb4;

-- A product's stations; StationIndex 0 to 11 is the station's place, S1 to S12 in SnList.
CREATE TABLE `ProjectStation` (
  `ID` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `ProductID` INT NOT NULL,
  `StationIndex` INT NOT NULL,
  `StationID` INT NOT NULL,
  `StationName` VARCHAR(100) NOT NULL
) DEFAULT CHARSET = utf8mb4;

-- One row for each barcode: S1 to S12 hold each station's last test time, Result1 to Result12 its result.
CREATE TABLE `SnList` (
  `ID` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `BarCode` VARCHAR(100) NOT NULL,
  `ProductId` INT NOT NULL,
  `CreateDate` DATETIME NOT NULL,
  `S1` DATETIME NULL, `Result1` TINYINT(1) NULL,
  `S2` DATETIME NULL, `Result2` TINYINT(1) NULL,
  `S3` DATETIME NULL, `Result3` TINYINT(1) NULL,
  `S4` DATETIME NULL, `Result4` TINYINT(1) NULL,
  `S5` DATETIME NULL, `Result5` TINYINT(1) NULL,
  `S6` DATETIME NULL, `Result6` TINYINT(1) NULL,
  `S7` DATETIME NULL, `Result7` TINYINT(1) NULL,
  `S8` DATETIME NULL, `Result8` TINYINT(1) NULL,
  `S9` DATETIME NULL, `Result9` TINYINT(1) NULL,
  `S10` DATETIME NULL, `Result10` TINYINT(1) NULL,
  `S11` DATETIME NULL, `Result11` TINYINT(1) NULL,
  `S12` DATETIME NULL, `Result12` TINYINT(1) NULL,
  KEY (`BarCode`)
) DEFAULT CHARSET = utf8mb4;

-- The shape of a test log table. Each product and station has its own, named
-- TestLog_<product id>_<station id>: CREATE TABLE `TestLog_1_10` LIKE `TestLogTemplate`;
CREATE TABLE `TestLogTemplate` (
  `ID` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `OrderID` INT NOT NULL DEFAULT 0,
  `DUT_SN` VARCHAR(100) NOT NULL,
  `TestPlan` VARCHAR(100) NOT NULL DEFAULT '',
  `TestTime` DATETIME NOT NULL,
  `FinalResult` TINYINT(1) NULL,
  `ErrCode` VARCHAR(100) NOT NULL DEFAULT '',
  `FailSteps` VARCHAR(255) NOT NULL DEFAULT '',
  `FailMsg` VARCHAR(1000) NOT NULL DEFAULT '',
  KEY (`DUT_SN`)
) DEFAULT CHARSET = utf8mb4;

CREATE TABLE `RepairTypes` (
  `ID` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `TypeName` VARCHAR(100) NOT NULL UNIQUE
) DEFAULT CHARSET = utf8mb4;

CREATE TABLE `RepairReason` (
  `ID` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `TypeId` INT NOT NULL,
  `Keys` VARCHAR(100) NOT NULL
) DEFAULT CHARSET = utf8mb4;

CREATE TABLE `RepairResult` (
  `ID` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `TypeName` VARCHAR(100) NOT NULL UNIQUE
) DEFAULT CHARSET = utf8mb4;

CREATE TABLE `RepairLog` (
  `ID` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `ProductId` INT NOT NULL,
  `ProjectStationIndex` INT NOT NULL DEFAULT 0,
  `OrderID` INT NOT NULL DEFAULT 0,
  `TestLogID` INT NOT NULL DEFAULT 0,
  `SN` VARCHAR(100) NOT NULL,
  `TestPlan` VARCHAR(100) NOT NULL DEFAULT '',
  `FailSteps` VARCHAR(255) NOT NULL DEFAULT '',
  `FailMsg` VARCHAR(1000) NOT NULL DEFAULT '',
  `ErrCode` VARCHAR(100) NOT NULL DEFAULT '',
  `RepairDate` DATETIME NOT NULL,
  `RepairType` INT NOT NULL,
  `RepairReason` INT NOT NULL,
  `RepairSource` VARCHAR(50) NOT NULL,
  `DocuNumber` VARCHAR(100) NOT NULL DEFAULT '',
  `RepairComment` VARCHAR(1000) NOT NULL,
  `RepairResult` INT NOT NULL,
  `ProductImg1` VARCHAR(255) NOT NULL DEFAULT '',
  `ProductImg2` VARCHAR(255) NOT NULL DEFAULT '',
  `ProductImg3` VARCHAR(255) NOT NULL DEFAULT '',
  `ProductImg4` VARCHAR(255) NOT NULL DEFAULT '',
  KEY (`SN`)
) DEFAULT CHARSET = utf8mb4;

-- A market (returned) product's repair request; a market repair marks it 已维修.
CREATE TABLE `RepairRequest` (
  `ID` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `ProductID` INT NOT NULL,
  `Barcode` VARCHAR(100) NOT NULL,
  `DocuNumber` VARCHAR(100) NOT NULL,
  `FaultSource` VARCHAR(100) NOT NULL DEFAULT '',
  `ErrName` VARCHAR(100) NOT NULL DEFAULT '',
  `ErrDesc` VARCHAR(1000) NOT NULL DEFAULT '',
  `CreateDate` DATETIME NOT NULL,
  `Progress` VARCHAR(50) NOT NULL DEFAULT '',
  `RepairResult` INT NULL,
  `RepairDoneLogId` INT NULL,
  `RepairUserId` INT NULL,
  KEY (`Barcode`)
) DEFAULT CHARSET = utf8mb4;

-- The repair types with their reasons, and the repair results, that the station offers at first.
INSERT INTO `RepairTypes` (`ID`, `TypeName`) VALUES (1, '元件更换'), (2, '焊接'), (3, '软件');
INSERT INTO `RepairReason` (`TypeId`, `Keys`) VALUES (1, '元件损坏'), (1, '元件错料'), (2, '虚焊'), (2, '连锡'), (3, '程序错误');
INSERT INTO `RepairResult` (`TypeName`) VALUES ('维修成功'), ('报废');
