-- The parts update template partsupdate\pub.adb (made from this file at build time): the export of the
-- Parts & inventory utility (InvUtilForm.DoPartsExport) copies it and fills its three tables from the
-- tables of the same names, column by column, and the import reads such a file back. The DAO stand-in
-- keeps it as SQLite. Each table has the program's own columns, with the record ID first (the import
-- skips the first column).
CREATE TABLE [Locations] (
  [LocationID] INTEGER PRIMARY KEY,
  [Hidden] SMALLINT DEFAULT 0,
  [Location] VARCHAR(255) DEFAULT ''
);
CREATE TABLE [Categories] (
  [CategoryID] INTEGER PRIMARY KEY,
  [AppliesTo] VARCHAR(255) DEFAULT '',
  [Category] VARCHAR(255) DEFAULT '',
  [FullCategory] VARCHAR(255) DEFAULT '',
  [Hidden] SMALLINT DEFAULT 0,
  [MarkupAmt] DOUBLE DEFAULT 0,
  [MarkupDP] INT DEFAULT 0,
  [MarkupLM] INT DEFAULT 0,
  [MarkupTW] INT DEFAULT 0,
  [SubOfID] INT DEFAULT 0,
  [System] SMALLINT DEFAULT 0,
  [UID] INT DEFAULT 0
);
CREATE TABLE [Parts] (
  [PartID] INTEGER PRIMARY KEY,
  [AccountID] INT DEFAULT 0,
  [Allocated] DOUBLE DEFAULT 0,
  [AltPartID] INT DEFAULT 0,
  [AltPartID2] INT DEFAULT 0,
  [AltPartID3] INT DEFAULT 0,
  [AltPartID4] INT DEFAULT 0,
  [AltPartID5] INT DEFAULT 0,
  [AltPartID6] INT DEFAULT 0,
  [Barcode] VARCHAR(255) DEFAULT '',
  [CategoryID] INT DEFAULT 0,
  [Class] VARCHAR(255) DEFAULT '',
  [COGSAccountID] INT DEFAULT 0,
  [Comments] TEXT DEFAULT '',
  [Consignment] SMALLINT DEFAULT 0,
  [Cost] DECIMAL(15,2) DEFAULT 0,
  [HaveAlt] INT DEFAULT 0,
  [HaveComments] INT DEFAULT 0,
  [Hidden] SMALLINT DEFAULT 0,
  [LocationID] INT DEFAULT 0,
  [MaximumStock] DOUBLE DEFAULT 0,
  [MinimumStock] DOUBLE DEFAULT 0,
  [Needed] DOUBLE DEFAULT 0,
  [OnOrder] DOUBLE DEFAULT 0,
  [Part] VARCHAR(255) DEFAULT '',
  [PartNumber] VARCHAR(255) DEFAULT '',
  [PartType] VARCHAR(255) DEFAULT '',
  [PrefSupplierID] INT DEFAULT 0,
  [Price1] DECIMAL(15,2) DEFAULT 0,
  [Price2] DECIMAL(15,2) DEFAULT 0,
  [Price3] DECIMAL(15,2) DEFAULT 0,
  [Price4] DECIMAL(15,2) DEFAULT 0,
  [PurchaseUnits] DOUBLE DEFAULT 0,
  [QBP] SMALLINT DEFAULT 0,
  [Quantity] DOUBLE DEFAULT 0,
  [RebuildJobID] INT DEFAULT 0,
  [SKU] VARCHAR(255) DEFAULT '',
  [SubContract] SMALLINT DEFAULT 0,
  [System] SMALLINT DEFAULT 0,
  [TaxCodeID] INT DEFAULT 0,
  [TaxIncluded] SMALLINT DEFAULT 0,
  [TotalValue] DECIMAL(15,2) DEFAULT 0,
  [Units] VARCHAR(255) DEFAULT ''
);
