-- Brings a store database of an older version up to this one without losing rows. It is run by
-- the program (My.Application and the login form's manual update) as a format string, {0} being
-- the BusinessId, so braces in this file must be doubled. Every step first looks whether the
-- object is already there, so the script can run on a database of any earlier version: the
-- version table and the settings columns that the options code reads only where they exist
-- (OptionsLogic.PopulateOptions) are added where they are missing.
IF OBJECT_ID('dbo.tblVersion') IS NULL
    CREATE TABLE dbo.tblVersion (
        VersionName VARCHAR(50) NOT NULL PRIMARY KEY,
        VersionNumber VARCHAR(50) NULL
    )
GO
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'tblBusiness' AND COLUMN_NAME = 'AcceptCredit')
    ALTER TABLE dbo.tblBusiness ADD AcceptCredit BIT NULL, AcceptCheck BIT NULL, AcceptStoreCredit BIT NULL, AcceptEBT BIT NULL
GO
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'tblBusiness' AND COLUMN_NAME = 'AcceptGiftCard')
    ALTER TABLE dbo.tblBusiness ADD AcceptGiftCard BIT NULL, AcceptTradeIn BIT NULL
GO
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'tblBusiness' AND COLUMN_NAME = 'EnableTranSave')
    ALTER TABLE dbo.tblBusiness ADD EnableTranSave BIT NULL
GO
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'tblBusiness' AND COLUMN_NAME = 'ReceiptFooterNotes')
    ALTER TABLE dbo.tblBusiness ADD ReceiptFooterNotes VARCHAR(1000) NULL
GO
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'tblBusiness' AND COLUMN_NAME = 'AskSellBelowCost')
    ALTER TABLE dbo.tblBusiness ADD AskSellBelowCost BIT NULL
GO
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'tblBusiness' AND COLUMN_NAME = 'MarketingAccessToken')
    ALTER TABLE dbo.tblBusiness ADD MarketingAccessToken VARCHAR(200) NULL, MarketingAccessSecret VARCHAR(200) NULL
GO
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'tblBusiness' AND COLUMN_NAME = 'MerchantKeyId')
    ALTER TABLE dbo.tblBusiness ADD MerchantKeyId VARCHAR(100) NULL, MerchantKeyText VARCHAR(500) NULL
GO
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'tblBusiness' AND COLUMN_NAME = 'ScannerRWBIsActive')
    ALTER TABLE dbo.tblBusiness ADD ScannerRWBIsActive BIT NULL, ScannerRWBPrefix VARCHAR(10) NULL, ScannerRWBPLULength INT NULL, ScannerRWBPriceStart INT NULL, ScannerRWBPriceLength INT NULL
GO
IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'tblTerminal' AND COLUMN_NAME = 'ReportPrintTo')
    ALTER TABLE dbo.tblTerminal ADD ReportPrintTo INT NULL, ReportPrintSalesReport INT NULL, ReportPrintVoidReport INT NULL, ReportPrintXoutReport INT NULL, ReportPrintZoutReport INT NULL
GO
