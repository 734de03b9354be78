
-- ==== Employees and permissions, attributes, sales tax, vendors (017, 011, 015, 018/020) ====

CREATE TABLE dbo.tblUser (
    UserId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    BusinessId BIGINT NOT NULL,
    UserName VARCHAR(50) NOT NULL,
    [Password] VARCHAR(50) NOT NULL,
    FirstName VARCHAR(50) NULL,
    LastName VARCHAR(50) NULL,
    Phone1 VARCHAR(20) NULL,
    EnteredBy BIGINT NULL,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE(),
    ModifiedBy BIGINT NULL,
    DateModified DATETIME NULL,
    [Active] BIT NOT NULL DEFAULT 1,
    LastLoginDateTime DATETIME NULL,
    LastLoginTerminalId BIGINT NULL
)
GO

CREATE TABLE dbo.tblPermission (
    PermissionId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PermissionGroup VARCHAR(50) NOT NULL,
    PermissionDescr VARCHAR(100) NOT NULL,
    PermissionShortDescr VARCHAR(20) NOT NULL,
    PermissionGranted BIT NOT NULL DEFAULT 0,
    ModifiedBy BIGINT NULL,
    DateModified DATETIME NULL
)
GO

CREATE TABLE dbo.tblUserPermission (
    UserPermissionId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    UserId BIGINT NOT NULL,
    PermissionId BIGINT NOT NULL,
    PermissionGranted BIT NOT NULL DEFAULT 0,
    EnteredBy BIGINT NULL,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE(),
    ModifiedBy BIGINT NULL,
    DateModified DATETIME NULL
)
GO

CREATE TABLE dbo.tblAttribute (
    AttributeId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    BusinessId BIGINT NOT NULL,
    OwnerAttributeId BIGINT NOT NULL DEFAULT 0,
    AttributeDescr VARCHAR(100) NOT NULL,
    DefaultAttributeSelected BIT NOT NULL DEFAULT 0,
    EnteredBy BIGINT NULL,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE(),
    ModifiedBy BIGINT NULL,
    DateModified DATETIME NULL,
    [Active] BIT NOT NULL DEFAULT 1
)
GO

CREATE TABLE dbo.tblSalesTax (
    SalesTaxId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    BusinessId BIGINT NOT NULL,
    OwnerSalesTaxId BIGINT NOT NULL DEFAULT 0,
    SalesTaxDescr VARCHAR(100) NOT NULL,
    SalesTaxPercent DECIMAL(9,4) NOT NULL DEFAULT 0,
    EnteredBy BIGINT NULL,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE(),
    ModifiedBy BIGINT NULL,
    DateModified DATETIME NULL,
    [Active] BIT NOT NULL DEFAULT 1
)
GO

CREATE TABLE dbo.tblVendor (
    VendorId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    BusinessId BIGINT NOT NULL,
    VendorName VARCHAR(100) NOT NULL,
    VendorNumber VARCHAR(100) NULL,
    Address1 VARCHAR(100) NULL,
    Address2 VARCHAR(100) NULL,
    City VARCHAR(50) NULL,
    [State] VARCHAR(100) NULL,
    PostalCode VARCHAR(20) NULL,
    Phone1 VARCHAR(20) NULL,
    Phone2 VARCHAR(20) NULL,
    Email VARCHAR(200) NULL,
    EnteredBy BIGINT NULL,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE(),
    ModifiedBy BIGINT NULL,
    DateModified DATETIME NULL,
    [Active] BIT NOT NULL DEFAULT 1
)
GO

-- Users

CREATE PROCEDURE dbo.User_SEL
    @BusinessId BIGINT,
    @UserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    SELECT u.UserId, u.BusinessId, u.UserName, u.FirstName, u.LastName, u.Phone1,
           u.EnteredBy, u.DateEntered, u.ModifiedBy, u.DateModified, u.[Active],
           u.LastLoginDateTime, u.LastLoginTerminalId, t.TerminalDescr AS LastLoginTerminalDescr
    FROM dbo.tblUser u
    LEFT JOIN dbo.tblTerminal t ON t.TerminalId = u.LastLoginTerminalId
    WHERE u.BusinessId = @BusinessId
      AND u.[Active] = 1
      AND (@UserId IS NULL OR u.UserId = @UserId)
    ORDER BY u.LastName, u.FirstName
END
GO

-- A blank password is sent as NULL and matches no user.
CREATE PROCEDURE dbo.User_SEL_ValidateLoginCredentials
    @UserName VARCHAR(50),
    @Password VARCHAR(50) = NULL,
    @BusinessId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    SELECT u.BusinessId, u.UserId,
           LTRIM(RTRIM(ISNULL(u.FirstName, '') + ' ' + ISNULL(u.LastName, ''))) AS UserFullName
    FROM dbo.tblUser u
    WHERE u.UserName = @UserName
      AND u.[Password] = @Password
      AND u.[Active] = 1
      AND (@BusinessId IS NULL OR u.BusinessId = @BusinessId)
END
GO

CREATE PROCEDURE dbo.User_INS
    @BusinessId BIGINT,
    @UserName VARCHAR(50),
    @Password VARCHAR(50) = NULL,
    @FirstName VARCHAR(50) = NULL,
    @LastName VARCHAR(50) = NULL,
    @Phone1 VARCHAR(20) = NULL,
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    INSERT INTO dbo.tblUser (BusinessId, UserName, [Password], FirstName, LastName, Phone1, EnteredBy, DateEntered)
    VALUES (@BusinessId, @UserName, @Password, @FirstName, @LastName, @Phone1, @EditUserId, GETDATE())
    RETURN SCOPE_IDENTITY()
END
GO

-- A NULL password keeps the stored one.
CREATE PROCEDURE dbo.User_UPD
    @UserId BIGINT,
    @UserName VARCHAR(50),
    @Password VARCHAR(50) = NULL,
    @FirstName VARCHAR(50) = NULL,
    @LastName VARCHAR(50) = NULL,
    @Phone1 VARCHAR(20) = NULL,
    @EditUserId BIGINT = NULL
AS
BEGIN
    UPDATE dbo.tblUser
    SET UserName = @UserName,
        [Password] = ISNULL(@Password, [Password]),
        FirstName = @FirstName,
        LastName = @LastName,
        Phone1 = @Phone1,
        ModifiedBy = @EditUserId,
        DateModified = GETDATE()
    WHERE UserId = @UserId
END
GO

CREATE PROCEDURE dbo.User_UPD_LoginInfo
    @UserId BIGINT,
    @TerminalId BIGINT
AS
BEGIN
    UPDATE dbo.tblUser
    SET LastLoginDateTime = GETDATE(),
        LastLoginTerminalId = @TerminalId
    WHERE UserId = @UserId
END
GO

-- Employees are deactivated, not removed: transactions and reports keep their UserId.
CREATE PROCEDURE dbo.User_DEL
    @UserId BIGINT
AS
BEGIN
    UPDATE dbo.tblUser
    SET [Active] = 0,
        DateModified = GETDATE()
    WHERE UserId = @UserId
END
GO

-- Permissions

-- UserId -1 gives the defaults for a new user. UserPermissionId 0 marks a permission the user has
-- no row for yet. Rows come ordered by group, as the permission trees expect.
CREATE PROCEDURE dbo.UserPermission_SEL
    @BusinessId BIGINT,
    @UserId BIGINT
AS
BEGIN
    SET NOCOUNT ON
    IF @UserId = -1
        SELECT 0 AS UserPermissionId, p.PermissionId, p.PermissionGroup, p.PermissionDescr,
               p.PermissionShortDescr, p.PermissionGranted
        FROM dbo.tblPermission p
        ORDER BY p.PermissionGroup, p.PermissionId
    ELSE
        SELECT ISNULL(up.UserPermissionId, 0) AS UserPermissionId, p.PermissionId, p.PermissionGroup, p.PermissionDescr,
               p.PermissionShortDescr, ISNULL(up.PermissionGranted, CAST(0 AS BIT)) AS PermissionGranted
        FROM dbo.tblPermission p
        LEFT JOIN dbo.tblUserPermission up ON up.PermissionId = p.PermissionId AND up.UserId = @UserId
        ORDER BY p.PermissionGroup, p.PermissionId
END
GO

CREATE PROCEDURE dbo.UserPermission_INS
    @UserId BIGINT,
    @PermissionId BIGINT,
    @PermissionGranted BIT,
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    INSERT INTO dbo.tblUserPermission (UserId, PermissionId, PermissionGranted, EnteredBy, DateEntered)
    VALUES (@UserId, @PermissionId, @PermissionGranted, @EditUserId, GETDATE())
    RETURN SCOPE_IDENTITY()
END
GO

CREATE PROCEDURE dbo.UserPermission_UPD
    @UserPermissionId BIGINT,
    @PermissionGranted BIT,
    @EditUserId BIGINT = NULL
AS
BEGIN
    UPDATE dbo.tblUserPermission
    SET PermissionGranted = @PermissionGranted,
        ModifiedBy = @EditUserId,
        DateModified = GETDATE()
    WHERE UserPermissionId = @UserPermissionId
END
GO

-- Sets whether a new user gets the permission by default.
CREATE PROCEDURE dbo.Permission_UPD
    @PermissionId BIGINT,
    @PermissionGranted BIT,
    @EditUserId BIGINT = NULL
AS
BEGIN
    UPDATE dbo.tblPermission
    SET PermissionGranted = @PermissionGranted,
        ModifiedBy = @EditUserId,
        DateModified = GETDATE()
    WHERE PermissionId = @PermissionId
END
GO

-- Attributes (OwnerAttributeId 0 = group)

CREATE PROCEDURE dbo.Attribute_SEL
    @BusinessId BIGINT
AS
BEGIN
    SET NOCOUNT ON
    SELECT AttributeId, AttributeDescr, DefaultAttributeSelected, OwnerAttributeId, [Active]
    FROM dbo.tblAttribute
    WHERE BusinessId = @BusinessId
      AND [Active] = 1
    ORDER BY OwnerAttributeId, AttributeDescr
END
GO

CREATE PROCEDURE dbo.Attribute_INS
    @BusinessId BIGINT,
    @OwnerAttributeId BIGINT,
    @AttributeDescr VARCHAR(100),
    @DefaultAttributeSelected BIT,
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    INSERT INTO dbo.tblAttribute (BusinessId, OwnerAttributeId, AttributeDescr, DefaultAttributeSelected, EnteredBy, DateEntered)
    VALUES (@BusinessId, @OwnerAttributeId, @AttributeDescr, @DefaultAttributeSelected, @EditUserId, GETDATE())
    RETURN SCOPE_IDENTITY()
END
GO

CREATE PROCEDURE dbo.Attribute_UPD
    @AttributeId BIGINT,
    @OwnerAttributeId BIGINT,
    @AttributeDescr VARCHAR(100),
    @DefaultAttributeSelected BIT,
    @EditUserId BIGINT = NULL
AS
BEGIN
    UPDATE dbo.tblAttribute
    SET OwnerAttributeId = @OwnerAttributeId,
        AttributeDescr = @AttributeDescr,
        DefaultAttributeSelected = @DefaultAttributeSelected,
        ModifiedBy = @EditUserId,
        DateModified = GETDATE()
    WHERE AttributeId = @AttributeId
END
GO

-- Deactivates the attribute and, for a group, its values; items keep their links.
CREATE PROCEDURE dbo.Attribute_DEL
    @AttributeId BIGINT
AS
BEGIN
    UPDATE dbo.tblAttribute
    SET [Active] = 0,
        DateModified = GETDATE()
    WHERE AttributeId = @AttributeId
       OR OwnerAttributeId = @AttributeId
END
GO

-- Sales tax (OwnerSalesTaxId 0 = group; a group with detailed entries carries their sum)

-- Without SalesTaxId: every entry of the business. With it: the group's detailed entries, or the
-- entry itself when it has none (0 gives no rows).
CREATE PROCEDURE dbo.SalesTax_SEL
    @BusinessId BIGINT,
    @SalesTaxId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    IF @SalesTaxId IS NULL
        SELECT SalesTaxId, SalesTaxDescr, SalesTaxPercent, OwnerSalesTaxId
        FROM dbo.tblSalesTax
        WHERE BusinessId = @BusinessId
          AND [Active] = 1
        ORDER BY OwnerSalesTaxId, SalesTaxDescr
    ELSE IF EXISTS (SELECT SalesTaxId FROM dbo.tblSalesTax WHERE OwnerSalesTaxId = @SalesTaxId AND @SalesTaxId <> 0 AND [Active] = 1)
        SELECT SalesTaxId, SalesTaxDescr, SalesTaxPercent, OwnerSalesTaxId
        FROM dbo.tblSalesTax
        WHERE OwnerSalesTaxId = @SalesTaxId
          AND [Active] = 1
        ORDER BY SalesTaxDescr
    ELSE
        SELECT SalesTaxId, SalesTaxDescr, SalesTaxPercent, OwnerSalesTaxId
        FROM dbo.tblSalesTax
        WHERE SalesTaxId = @SalesTaxId
          AND [Active] = 1
END
GO

CREATE PROCEDURE dbo.SalesTax_INS
    @BusinessId BIGINT,
    @OwnerSalesTaxId BIGINT,
    @SalesTaxDescr VARCHAR(100),
    @SalesTaxPercent DECIMAL(9,4),
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    DECLARE @NewId INT
    INSERT INTO dbo.tblSalesTax (BusinessId, OwnerSalesTaxId, SalesTaxDescr, SalesTaxPercent, EnteredBy, DateEntered)
    VALUES (@BusinessId, @OwnerSalesTaxId, @SalesTaxDescr, @SalesTaxPercent, @EditUserId, GETDATE())
    SET @NewId = SCOPE_IDENTITY()
    UPDATE dbo.tblSalesTax
    SET SalesTaxPercent = ISNULL((SELECT SUM(c.SalesTaxPercent) FROM dbo.tblSalesTax c WHERE c.OwnerSalesTaxId = dbo.tblSalesTax.SalesTaxId AND c.[Active] = 1), 0)
    WHERE SalesTaxId = @OwnerSalesTaxId
    RETURN @NewId
END
GO

CREATE PROCEDURE dbo.SalesTax_UPD
    @SalesTaxId BIGINT,
    @OwnerSalesTaxId BIGINT,
    @SalesTaxDescr VARCHAR(100),
    @SalesTaxPercent DECIMAL(9,4),
    @EditUserId BIGINT = NULL
AS
BEGIN
    DECLARE @OldOwnerId BIGINT
    SET @OldOwnerId = (SELECT OwnerSalesTaxId FROM dbo.tblSalesTax WHERE SalesTaxId = @SalesTaxId)
    UPDATE dbo.tblSalesTax
    SET OwnerSalesTaxId = @OwnerSalesTaxId,
        SalesTaxDescr = @SalesTaxDescr,
        SalesTaxPercent = @SalesTaxPercent,
        ModifiedBy = @EditUserId,
        DateModified = GETDATE()
    WHERE SalesTaxId = @SalesTaxId
    UPDATE dbo.tblSalesTax
    SET SalesTaxPercent = ISNULL((SELECT SUM(c.SalesTaxPercent) FROM dbo.tblSalesTax c WHERE c.OwnerSalesTaxId = dbo.tblSalesTax.SalesTaxId AND c.[Active] = 1), 0)
    WHERE SalesTaxId = @OwnerSalesTaxId OR SalesTaxId = @OldOwnerId
END
GO

-- Deactivates the entry and, for a group, its detailed entries; the owning group's sum follows.
CREATE PROCEDURE dbo.SalesTax_DEL
    @SalesTaxId BIGINT
AS
BEGIN
    DECLARE @OwnerId BIGINT
    SET @OwnerId = (SELECT OwnerSalesTaxId FROM dbo.tblSalesTax WHERE SalesTaxId = @SalesTaxId)
    UPDATE dbo.tblSalesTax
    SET [Active] = 0,
        DateModified = GETDATE()
    WHERE SalesTaxId = @SalesTaxId
       OR OwnerSalesTaxId = @SalesTaxId
    UPDATE dbo.tblSalesTax
    SET SalesTaxPercent = ISNULL((SELECT SUM(c.SalesTaxPercent) FROM dbo.tblSalesTax c WHERE c.OwnerSalesTaxId = dbo.tblSalesTax.SalesTaxId AND c.[Active] = 1), 0)
    WHERE SalesTaxId = @OwnerId
END
GO

-- Vendors

CREATE PROCEDURE dbo.Vendor_SEL
    @BusinessId BIGINT,
    @VendorId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    SELECT VendorId, BusinessId, VendorName, VendorNumber, Address1, Address2, City, [State], PostalCode,
           Phone1, Phone2, Email, EnteredBy, DateEntered, ModifiedBy, DateModified, [Active]
    FROM dbo.tblVendor
    WHERE BusinessId = @BusinessId
      AND [Active] = 1
      AND (@VendorId IS NULL OR VendorId = @VendorId)
    ORDER BY VendorName
END
GO

CREATE PROCEDURE dbo.Vendor_INS
    @BusinessId BIGINT,
    @VendorName VARCHAR(100),
    @VendorNumber VARCHAR(100) = NULL,
    @Address1 VARCHAR(100) = NULL,
    @Address2 VARCHAR(100) = NULL,
    @City VARCHAR(50) = NULL,
    @State VARCHAR(100) = NULL,
    @PostalCode VARCHAR(20) = NULL,
    @Phone1 VARCHAR(20) = NULL,
    @Phone2 VARCHAR(20) = NULL,
    @Email VARCHAR(200) = NULL,
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    INSERT INTO dbo.tblVendor (BusinessId, VendorName, VendorNumber, Address1, Address2, City, [State], PostalCode,
                               Phone1, Phone2, Email, EnteredBy, DateEntered)
    VALUES (@BusinessId, @VendorName, @VendorNumber, @Address1, @Address2, @City, @State, @PostalCode,
            @Phone1, @Phone2, @Email, @EditUserId, GETDATE())
    RETURN SCOPE_IDENTITY()
END
GO

CREATE PROCEDURE dbo.Vendor_UPD
    @VendorId BIGINT,
    @VendorName VARCHAR(100),
    @VendorNumber VARCHAR(100) = NULL,
    @Address1 VARCHAR(100) = NULL,
    @Address2 VARCHAR(100) = NULL,
    @City VARCHAR(50) = NULL,
    @State VARCHAR(100) = NULL,
    @PostalCode VARCHAR(20) = NULL,
    @Phone1 VARCHAR(20) = NULL,
    @Phone2 VARCHAR(20) = NULL,
    @Email VARCHAR(200) = NULL,
    @EditUserId BIGINT = NULL
AS
BEGIN
    UPDATE dbo.tblVendor
    SET VendorName = @VendorName,
        VendorNumber = @VendorNumber,
        Address1 = @Address1,
        Address2 = @Address2,
        City = @City,
        [State] = @State,
        PostalCode = @PostalCode,
        Phone1 = @Phone1,
        Phone2 = @Phone2,
        Email = @Email,
        ModifiedBy = @EditUserId,
        DateModified = GETDATE()
    WHERE VendorId = @VendorId
END
GO

-- Vendors are deactivated, not removed: receiving lines keep their VendorId.
CREATE PROCEDURE dbo.Vendor_DEL
    @VendorId BIGINT
AS
BEGIN
    UPDATE dbo.tblVendor
    SET [Active] = 0,
        DateModified = GETDATE()
    WHERE VendorId = @VendorId
END
GO

-- Seed rows for a first start: every permission the program checks (LOGIN and POS granted to new
-- users by default), the administrator of business 1 (user name admin, password admin, stored as
-- its MD5 hash) holding every permission, and the two built-in attribute groups.

INSERT INTO dbo.tblPermission (PermissionGroup, PermissionDescr, PermissionShortDescr, PermissionGranted) VALUES ('General', 'Log in to the program', 'LOGIN', 1)
INSERT INTO dbo.tblPermission (PermissionGroup, PermissionDescr, PermissionShortDescr, PermissionGranted) VALUES ('Point of Sale', 'Ring up sales', 'POS', 1)
INSERT INTO dbo.tblPermission (PermissionGroup, PermissionDescr, PermissionShortDescr, PermissionGranted) VALUES ('Point of Sale', 'Open the cash drawer with No Sale', 'NOSALE', 0)
INSERT INTO dbo.tblPermission (PermissionGroup, PermissionDescr, PermissionShortDescr, PermissionGranted) VALUES ('Point of Sale', 'Change prices during a sale', 'CHGPRC', 0)
INSERT INTO dbo.tblPermission (PermissionGroup, PermissionDescr, PermissionShortDescr, PermissionGranted) VALUES ('Point of Sale', 'Sell items below cost', 'SELLBELOWCOST', 0)
INSERT INTO dbo.tblPermission (PermissionGroup, PermissionDescr, PermissionShortDescr, PermissionGranted) VALUES ('Point of Sale', 'Void transactions', 'VOID', 0)
INSERT INTO dbo.tblPermission (PermissionGroup, PermissionDescr, PermissionShortDescr, PermissionGranted) VALUES ('Inventory', 'Maintain inventory, attributes and receiving', 'INV', 0)
INSERT INTO dbo.tblPermission (PermissionGroup, PermissionDescr, PermissionShortDescr, PermissionGranted) VALUES ('Inventory', 'View inventory cost', 'VIEWINVCOST', 0)
INSERT INTO dbo.tblPermission (PermissionGroup, PermissionDescr, PermissionShortDescr, PermissionGranted) VALUES ('Inventory', 'Maintain vendors', 'VEND', 0)
INSERT INTO dbo.tblPermission (PermissionGroup, PermissionDescr, PermissionShortDescr, PermissionGranted) VALUES ('Inventory', 'Maintain sales tax', 'TAX', 0)
INSERT INTO dbo.tblPermission (PermissionGroup, PermissionDescr, PermissionShortDescr, PermissionGranted) VALUES ('Customers', 'Maintain customers', 'CUST', 0)
INSERT INTO dbo.tblPermission (PermissionGroup, PermissionDescr, PermissionShortDescr, PermissionGranted) VALUES ('Administration', 'Maintain employees and permissions', 'EMP', 0)
INSERT INTO dbo.tblPermission (PermissionGroup, PermissionDescr, PermissionShortDescr, PermissionGranted) VALUES ('Administration', 'Change options and registration', 'OPT', 0)
INSERT INTO dbo.tblPermission (PermissionGroup, PermissionDescr, PermissionShortDescr, PermissionGranted) VALUES ('Administration', 'View and print reports', 'REPORTS', 0)
INSERT INTO dbo.tblPermission (PermissionGroup, PermissionDescr, PermissionShortDescr, PermissionGranted) VALUES ('Administration', 'Post to Twitter', 'TWEET', 0)
GO

INSERT INTO dbo.tblUser (BusinessId, UserName, [Password], FirstName, LastName, DateEntered)
VALUES (1, 'admin', '21232f297a57a5a743894a0e4a801fc3', 'Store', 'Administrator', GETDATE())
GO

INSERT INTO dbo.tblUserPermission (UserId, PermissionId, PermissionGranted, DateEntered)
SELECT u.UserId, p.PermissionId, 1, GETDATE()
FROM dbo.tblPermission p
JOIN dbo.tblUser u ON u.UserName = 'admin' AND u.BusinessId = 1
GO

INSERT INTO dbo.tblAttribute (BusinessId, OwnerAttributeId, AttributeDescr, DefaultAttributeSelected, DateEntered) VALUES (1, 0, 'Department', 0, GETDATE())
INSERT INTO dbo.tblAttribute (BusinessId, OwnerAttributeId, AttributeDescr, DefaultAttributeSelected, DateEntered) VALUES (1, 0, 'Category', 0, GETDATE())
GO

-- ==== options, business, terminals, version, types, import map (012 OptionsLogic, UtilityLogic) ====
CREATE TABLE dbo.tblBusiness (
    BusinessId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    BusinessName VARCHAR(100) NULL,
    Address1 VARCHAR(100) NULL,
    Address2 VARCHAR(100) NULL,
    City VARCHAR(50) NULL,
    State VARCHAR(50) NULL,
    PostalCode VARCHAR(20) NULL,
    Phone1 VARCHAR(30) NULL,
    Phone2 VARCHAR(30) NULL,
    Email VARCHAR(100) NULL,
    TerminalsAllowed INT NOT NULL DEFAULT 1,
    RegistrationCode VARCHAR(29) NULL,
    AcceptCredit BIT NULL,
    AcceptCheck BIT NULL,
    AcceptStoreCredit BIT NULL,
    AcceptEBT BIT NULL,
    AcceptGiftCard BIT NULL,
    AcceptTradeIn BIT NULL,
    EnableTranSave BIT NULL,
    ReceiptFooterNotes VARCHAR(1000) NULL,
    AskSellBelowCost BIT NULL,
    DefaultSalesTaxId BIGINT NOT NULL DEFAULT 0,
    DecimalPlaces INT NOT NULL DEFAULT 2,
    QuantityDecimalPlaces INT NOT NULL DEFAULT 0,
    MarketingAccessToken VARCHAR(200) NULL,
    MarketingAccessSecret VARCHAR(200) NULL,
    MerchantProcessorType VARCHAR(50) NULL,
    MerchantUsername VARCHAR(100) NULL,
    MerchantPassword VARCHAR(100) NULL,
    MerchantPostUrl VARCHAR(500) NULL,
    MerchantQueryUrl VARCHAR(500) NULL,
    MerchantKeyId VARCHAR(100) NULL,
    MerchantKeyText VARCHAR(500) NULL,
    ScannerRWBIsActive BIT NULL,
    ScannerRWBPrefix VARCHAR(10) NULL,
    ScannerRWBPLULength INT NULL,
    ScannerRWBPriceStart INT NULL,
    ScannerRWBPriceLength INT NULL,
    Active BIT NOT NULL DEFAULT 1,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE(),
    EditUserId BIGINT NULL
)
GO
CREATE TABLE dbo.tblTerminal (
    TerminalId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    BusinessId BIGINT NOT NULL,
    ComputerName VARCHAR(100) NOT NULL,
    TerminalDescr VARCHAR(100) NULL,
    ShowToolbarImageAndText BIT NULL,
    DrawerStartingAmount DECIMAL(18,4) NULL,
    PromptStartingAmount BIT NULL,
    PrinterOPOSDeviceName VARCHAR(100) NULL,
    PrinterDeviceName VARCHAR(200) NULL,
    PrinterDriver VARCHAR(100) NULL,
    PrinterReceiptCut BIT NULL,
    PrinterReceiptBoldTotal BIT NULL,
    PrinterReceiptBarcode BIT NULL,
    PrinterReceiptBarcodeShowText BIT NULL,
    PrinterDrawerOpen BIT NULL,
    PrinterDrawerPulse VARCHAR(50) NULL,
    PolePortName VARCHAR(50) NULL,
    PoleBaudRate INT NULL,
    PoleParity VARCHAR(20) NULL,
    PoleDataBits INT NULL,
    PoleStopBits VARCHAR(20) NULL,
    PoleCommandSet VARCHAR(50) NULL,
    PoleMaxLineCharacters INT NULL,
    PoleReadyMessageLine1 VARCHAR(100) NULL,
    PoleReadyMessageLine2 VARCHAR(100) NULL,
    ReportPrinterDeviceName VARCHAR(200) NULL,
    ReportPrintTo INT NULL,
    ReportPrintSalesReport INT NULL,
    ReportPrintVoidReport INT NULL,
    ReportPrintXoutReport INT NULL,
    ReportPrintZoutReport INT NULL,
    Active BIT NOT NULL DEFAULT 1,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE(),
    EditUserId BIGINT NULL
)
GO
CREATE TABLE dbo.tblVersion (
    VersionName VARCHAR(50) NOT NULL PRIMARY KEY,
    VersionNumber VARCHAR(50) NULL
)
GO
CREATE TABLE dbo.tblType (
    TypeId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OwnerTypeId BIGINT NOT NULL DEFAULT 0,
    TypeDescr VARCHAR(50) NOT NULL
)
GO
CREATE TABLE dbo.tblImportMap (
    ImportMapId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    MapName VARCHAR(50) NOT NULL,
    PropertyName VARCHAR(100) NOT NULL,
    ColumnName VARCHAR(100) NOT NULL,
    DataType VARCHAR(20) NOT NULL,
    Required BIT NOT NULL DEFAULT 0,
    SortOrder INT NOT NULL DEFAULT 0
)
GO
-- The store's business. It starts unregistered: the program runs in evaluation mode until a
-- valid code is entered in the Registration dialog.
INSERT INTO dbo.tblBusiness (BusinessName, Address1, Address2) VALUES ('My Store', '', '')
GO
INSERT INTO dbo.tblType (OwnerTypeId, TypeDescr) VALUES (0, 'Item')
GO
INSERT INTO dbo.tblType (OwnerTypeId, TypeDescr) SELECT TypeId, 'Single Item' FROM dbo.tblType WHERE TypeDescr = 'Item' AND OwnerTypeId = 0
GO
INSERT INTO dbo.tblImportMap (MapName, PropertyName, ColumnName, DataType, Required, SortOrder) VALUES ('Inventory', 'Item Number (SKU)', 'SKU', 'VarChar', 1, 1)
INSERT INTO dbo.tblImportMap (MapName, PropertyName, ColumnName, DataType, Required, SortOrder) VALUES ('Inventory', 'Group Code', 'GroupCode', 'VarChar', 0, 2)
INSERT INTO dbo.tblImportMap (MapName, PropertyName, ColumnName, DataType, Required, SortOrder) VALUES ('Inventory', 'Description', 'ItemDescr', 'VarChar', 1, 3)
INSERT INTO dbo.tblImportMap (MapName, PropertyName, ColumnName, DataType, Required, SortOrder) VALUES ('Inventory', 'On Hand', 'OnHand', 'Decimal', 0, 4)
INSERT INTO dbo.tblImportMap (MapName, PropertyName, ColumnName, DataType, Required, SortOrder) VALUES ('Inventory', 'On Hand Minimum', 'OnHandMin', 'Decimal', 0, 5)
INSERT INTO dbo.tblImportMap (MapName, PropertyName, ColumnName, DataType, Required, SortOrder) VALUES ('Inventory', 'On Hand Maximum', 'OnHandMax', 'Decimal', 0, 6)
INSERT INTO dbo.tblImportMap (MapName, PropertyName, ColumnName, DataType, Required, SortOrder) VALUES ('Inventory', 'Show On Reorder Report', 'ShowOnReorderReport', 'Bit', 0, 7)
INSERT INTO dbo.tblImportMap (MapName, PropertyName, ColumnName, DataType, Required, SortOrder) VALUES ('Inventory', 'Auto Update On Hand', 'AutoUpdateOnHand', 'Bit', 0, 8)
INSERT INTO dbo.tblImportMap (MapName, PropertyName, ColumnName, DataType, Required, SortOrder) VALUES ('Inventory', 'EBT Qualified', 'IsEBTQualified', 'Bit', 0, 9)
INSERT INTO dbo.tblImportMap (MapName, PropertyName, ColumnName, DataType, Required, SortOrder) VALUES ('Inventory', 'Sales Price', 'SalesPrice', 'Decimal', 0, 10)
INSERT INTO dbo.tblImportMap (MapName, PropertyName, ColumnName, DataType, Required, SortOrder) VALUES ('Inventory', 'Average Cost', 'AvgCost', 'Decimal', 0, 11)
INSERT INTO dbo.tblImportMap (MapName, PropertyName, ColumnName, DataType, Required, SortOrder) VALUES ('Inventory', 'Ask For Price', 'AskForPrice', 'Bit', 0, 12)
INSERT INTO dbo.tblImportMap (MapName, PropertyName, ColumnName, DataType, Required, SortOrder) VALUES ('Inventory', 'Ask For Quantity', 'AskForQuantity', 'Bit', 0, 13)
INSERT INTO dbo.tblImportMap (MapName, PropertyName, ColumnName, DataType, Required, SortOrder) VALUES ('Inventory', 'Ask When Sold Below Cost', 'AskSellBelowCost', 'Bit', 0, 14)
INSERT INTO dbo.tblImportMap (MapName, PropertyName, ColumnName, DataType, Required, SortOrder) VALUES ('Inventory', 'Sales Tax', 'SalesTaxDescr', 'VarChar', 0, 15)
GO
-- One row: the business settings joined with this terminal's settings, and whether this
-- terminal has an open drawer (tblDrawer) and the business an open session (tblSession).
CREATE PROCEDURE dbo.Options_SEL
    @TerminalId BIGINT
AS
BEGIN
    SET NOCOUNT ON
    SELECT b.BusinessId, b.BusinessName, b.Address1, b.Address2, b.City, b.State, b.PostalCode, b.Phone1, b.Phone2, b.Email,
        b.TerminalsAllowed, b.RegistrationCode,
        b.AcceptCredit, b.AcceptCheck, b.AcceptStoreCredit, b.AcceptEBT, b.AcceptGiftCard, b.AcceptTradeIn,
        b.EnableTranSave, b.ReceiptFooterNotes, b.AskSellBelowCost, b.DefaultSalesTaxId, b.DecimalPlaces, b.QuantityDecimalPlaces,
        b.MarketingAccessToken, b.MarketingAccessSecret,
        b.MerchantProcessorType, b.MerchantUsername, b.MerchantPassword, b.MerchantPostUrl, b.MerchantQueryUrl, b.MerchantKeyId, b.MerchantKeyText,
        b.ScannerRWBIsActive, b.ScannerRWBPrefix, b.ScannerRWBPLULength, b.ScannerRWBPriceStart, b.ScannerRWBPriceLength,
        t.TerminalId, t.TerminalDescr, t.ComputerName, t.ShowToolbarImageAndText, t.DrawerStartingAmount, t.PromptStartingAmount,
        t.PrinterOPOSDeviceName, t.PrinterDeviceName, t.PrinterDriver, t.PrinterReceiptCut, t.PrinterReceiptBoldTotal,
        t.PrinterReceiptBarcode, t.PrinterReceiptBarcodeShowText, t.PrinterDrawerOpen, t.PrinterDrawerPulse,
        t.PolePortName, t.PoleBaudRate, t.PoleParity, t.PoleDataBits, t.PoleStopBits, t.PoleCommandSet, t.PoleMaxLineCharacters,
        t.PoleReadyMessageLine1, t.PoleReadyMessageLine2,
        t.ReportPrinterDeviceName, t.ReportPrintTo, t.ReportPrintSalesReport, t.ReportPrintVoidReport, t.ReportPrintXoutReport, t.ReportPrintZoutReport,
        CASE WHEN EXISTS (SELECT d.DrawerId FROM dbo.tblDrawer d WHERE d.TerminalId = t.TerminalId AND d.DateClosed IS NULL) THEN CAST(1 AS BIT) ELSE CAST(0 AS BIT) END AS IsDrawerOpen,
        CASE WHEN EXISTS (SELECT s.SessionId FROM dbo.tblSession s WHERE s.BusinessId = b.BusinessId AND s.DateClosed IS NULL) THEN CAST(1 AS BIT) ELSE CAST(0 AS BIT) END AS IsSessionOpen
    FROM dbo.tblTerminal t
        INNER JOIN dbo.tblBusiness b ON b.BusinessId = t.BusinessId
    WHERE t.TerminalId = @TerminalId
END
GO
-- Saves the business row and the terminal row; RETURNs the number of rows saved (2 when both exist).
CREATE PROCEDURE dbo.Options_UPD
    @TerminalId BIGINT,
    @TerminalDescr VARCHAR(100) = NULL,
    @BusinessId BIGINT,
    @BusinessName VARCHAR(100) = NULL,
    @TerminalsAllowed INT,
    @RegistrationCode VARCHAR(29) = NULL,
    @AcceptCredit BIT = NULL,
    @AcceptCheck BIT = NULL,
    @AcceptStoreCredit BIT = NULL,
    @AcceptEBT BIT = NULL,
    @AcceptGiftCard BIT = NULL,
    @AcceptTradeIn BIT = NULL,
    @EnableTranSave BIT = NULL,
    @ReceiptFooterNotes VARCHAR(1000) = NULL,
    @AskSellBelowCost BIT = NULL,
    @Address1 VARCHAR(100) = NULL,
    @Address2 VARCHAR(100) = NULL,
    @City VARCHAR(50) = NULL,
    @State VARCHAR(50) = NULL,
    @PostalCode VARCHAR(20) = NULL,
    @Phone1 VARCHAR(30) = NULL,
    @Phone2 VARCHAR(30) = NULL,
    @Email VARCHAR(100) = NULL,
    @ShowToolbarImageAndText BIT = NULL,
    @DrawerStartingAmount DECIMAL(18,4) = NULL,
    @PromptStartingAmount BIT = NULL,
    @DefaultSalesTaxId BIGINT = 0,
    @DecimalPlaces INT = 2,
    @QuantityDecimalPlaces INT = 0,
    @MarketingAccessToken VARCHAR(200) = NULL,
    @MarketingAccessSecret VARCHAR(200) = NULL,
    @MerchantProcessorType VARCHAR(50) = NULL,
    @MerchantUsername VARCHAR(100) = NULL,
    @MerchantPassword VARCHAR(100) = NULL,
    @MerchantPostUrl VARCHAR(500) = NULL,
    @MerchantQueryUrl VARCHAR(500) = NULL,
    @MerchantKeyId VARCHAR(100) = NULL,
    @MerchantKeyText VARCHAR(500) = NULL,
    @PrinterDeviceName VARCHAR(200) = NULL,
    @PrinterOPOSDeviceName VARCHAR(100) = NULL,
    @PrinterDriver VARCHAR(100) = NULL,
    @PrinterReceiptCut BIT = NULL,
    @PrinterReceiptBoldTotal BIT = NULL,
    @PrinterReceiptBarcode BIT = NULL,
    @PrinterReceiptBarcodeShowText BIT = NULL,
    @PrinterDrawerOpen BIT = NULL,
    @PrinterDrawerPulse VARCHAR(50) = NULL,
    @PolePortName VARCHAR(50) = NULL,
    @PoleBaudRate INT = NULL,
    @PoleParity VARCHAR(20) = NULL,
    @PoleDataBits INT = NULL,
    @PoleStopBits VARCHAR(20) = NULL,
    @PoleCommandSet VARCHAR(50) = NULL,
    @PoleMaxLineCharacters INT = NULL,
    @PoleReadyMessageLine1 VARCHAR(100) = NULL,
    @PoleReadyMessageLine2 VARCHAR(100) = NULL,
    @ScannerRWBIsActive BIT = NULL,
    @ScannerRWBPrefix VARCHAR(10) = NULL,
    @ScannerRWBPLULength INT = NULL,
    @ScannerRWBPriceStart INT = NULL,
    @ScannerRWBPriceLength INT = NULL,
    @ReportPrinterDeviceName VARCHAR(200) = NULL,
    @ReportPrintTo INT = NULL,
    @ReportPrintSalesReport INT = NULL,
    @ReportPrintVoidReport INT = NULL,
    @ReportPrintXoutReport INT = NULL,
    @ReportPrintZoutReport INT = NULL,
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    DECLARE @Rows INT
    UPDATE dbo.tblBusiness SET BusinessName = @BusinessName, TerminalsAllowed = @TerminalsAllowed, RegistrationCode = @RegistrationCode,
        AcceptCredit = @AcceptCredit, AcceptCheck = @AcceptCheck, AcceptStoreCredit = @AcceptStoreCredit, AcceptEBT = @AcceptEBT,
        AcceptGiftCard = @AcceptGiftCard, AcceptTradeIn = @AcceptTradeIn, EnableTranSave = @EnableTranSave,
        ReceiptFooterNotes = @ReceiptFooterNotes, AskSellBelowCost = @AskSellBelowCost,
        Address1 = @Address1, Address2 = @Address2, City = @City, State = @State, PostalCode = @PostalCode,
        Phone1 = @Phone1, Phone2 = @Phone2, Email = @Email,
        DefaultSalesTaxId = ISNULL(@DefaultSalesTaxId, 0), DecimalPlaces = ISNULL(@DecimalPlaces, 2), QuantityDecimalPlaces = ISNULL(@QuantityDecimalPlaces, 0),
        MarketingAccessToken = @MarketingAccessToken, MarketingAccessSecret = @MarketingAccessSecret,
        MerchantProcessorType = @MerchantProcessorType, MerchantUsername = @MerchantUsername, MerchantPassword = @MerchantPassword,
        MerchantPostUrl = @MerchantPostUrl, MerchantQueryUrl = @MerchantQueryUrl, MerchantKeyId = @MerchantKeyId, MerchantKeyText = @MerchantKeyText,
        ScannerRWBIsActive = @ScannerRWBIsActive, ScannerRWBPrefix = @ScannerRWBPrefix, ScannerRWBPLULength = @ScannerRWBPLULength,
        ScannerRWBPriceStart = @ScannerRWBPriceStart, ScannerRWBPriceLength = @ScannerRWBPriceLength,
        EditUserId = @EditUserId
    WHERE BusinessId = @BusinessId
    SET @Rows = @@ROWCOUNT
    UPDATE dbo.tblTerminal SET TerminalDescr = @TerminalDescr,
        ShowToolbarImageAndText = @ShowToolbarImageAndText, DrawerStartingAmount = @DrawerStartingAmount, PromptStartingAmount = @PromptStartingAmount,
        PrinterDeviceName = @PrinterDeviceName, PrinterOPOSDeviceName = @PrinterOPOSDeviceName, PrinterDriver = @PrinterDriver,
        PrinterReceiptCut = @PrinterReceiptCut, PrinterReceiptBoldTotal = @PrinterReceiptBoldTotal, PrinterReceiptBarcode = @PrinterReceiptBarcode,
        PrinterReceiptBarcodeShowText = @PrinterReceiptBarcodeShowText, PrinterDrawerOpen = @PrinterDrawerOpen, PrinterDrawerPulse = @PrinterDrawerPulse,
        PolePortName = @PolePortName, PoleBaudRate = @PoleBaudRate, PoleParity = @PoleParity, PoleDataBits = @PoleDataBits,
        PoleStopBits = @PoleStopBits, PoleCommandSet = @PoleCommandSet, PoleMaxLineCharacters = @PoleMaxLineCharacters,
        PoleReadyMessageLine1 = @PoleReadyMessageLine1, PoleReadyMessageLine2 = @PoleReadyMessageLine2,
        ReportPrinterDeviceName = @ReportPrinterDeviceName, ReportPrintTo = @ReportPrintTo, ReportPrintSalesReport = @ReportPrintSalesReport,
        ReportPrintVoidReport = @ReportPrintVoidReport, ReportPrintXoutReport = @ReportPrintXoutReport, ReportPrintZoutReport = @ReportPrintZoutReport,
        EditUserId = @EditUserId
    WHERE TerminalId = @TerminalId AND BusinessId = @BusinessId
    SET @Rows = @Rows + @@ROWCOUNT
    RETURN @Rows
END
GO
CREATE PROCEDURE dbo.Terminal_SEL_NameList
    @BusinessId BIGINT
AS
BEGIN
    SET NOCOUNT ON
    SELECT TerminalId, TerminalDescr, ComputerName
    FROM dbo.tblTerminal
    WHERE BusinessId = @BusinessId AND Active = 1
    ORDER BY TerminalDescr
END
GO
-- RETURNs the new TerminalId.
CREATE PROCEDURE dbo.Terminal_INS
    @BusinessId BIGINT,
    @ComputerName VARCHAR(100),
    @TerminalDescr VARCHAR(100) = NULL,
    @ShowToolbarImageAndText BIT = NULL,
    @DrawerStartingAmount DECIMAL(18,4) = NULL,
    @PromptStartingAmount BIT = NULL,
    @PrinterOPOSDeviceName VARCHAR(100) = NULL,
    @PrinterDeviceName VARCHAR(200) = NULL,
    @PrinterDriver VARCHAR(100) = NULL,
    @PrinterReceiptCut BIT = NULL,
    @PrinterReceiptBoldTotal BIT = NULL,
    @PrinterReceiptBarcode BIT = NULL,
    @PrinterReceiptBarcodeShowText BIT = NULL,
    @PrinterDrawerOpen BIT = NULL,
    @PrinterDrawerPulse VARCHAR(50) = NULL,
    @PolePortName VARCHAR(50) = NULL,
    @PoleBaudRate INT = NULL,
    @PoleParity VARCHAR(20) = NULL,
    @PoleDataBits INT = NULL,
    @PoleStopBits VARCHAR(20) = NULL,
    @PoleCommandSet VARCHAR(50) = NULL,
    @PoleMaxLineCharacters INT = NULL,
    @PoleReadyMessageLine1 VARCHAR(100) = NULL,
    @PoleReadyMessageLine2 VARCHAR(100) = NULL
AS
BEGIN
    SET NOCOUNT ON
    DECLARE @TerminalId BIGINT
    INSERT INTO dbo.tblTerminal (BusinessId, ComputerName, TerminalDescr, ShowToolbarImageAndText, DrawerStartingAmount, PromptStartingAmount,
        PrinterOPOSDeviceName, PrinterDeviceName, PrinterDriver, PrinterReceiptCut, PrinterReceiptBoldTotal, PrinterReceiptBarcode,
        PrinterReceiptBarcodeShowText, PrinterDrawerOpen, PrinterDrawerPulse, PolePortName, PoleBaudRate, PoleParity, PoleDataBits,
        PoleStopBits, PoleCommandSet, PoleMaxLineCharacters, PoleReadyMessageLine1, PoleReadyMessageLine2)
    VALUES (@BusinessId, @ComputerName, @TerminalDescr, @ShowToolbarImageAndText, @DrawerStartingAmount, @PromptStartingAmount,
        @PrinterOPOSDeviceName, @PrinterDeviceName, @PrinterDriver, @PrinterReceiptCut, @PrinterReceiptBoldTotal, @PrinterReceiptBarcode,
        @PrinterReceiptBarcodeShowText, @PrinterDrawerOpen, @PrinterDrawerPulse, @PolePortName, @PoleBaudRate, @PoleParity, @PoleDataBits,
        @PoleStopBits, @PoleCommandSet, @PoleMaxLineCharacters, @PoleReadyMessageLine1, @PoleReadyMessageLine2)
    SET @TerminalId = SCOPE_IDENTITY()
    RETURN @TerminalId
END
GO
-- No NOCOUNT here: the caller reads the row count (0 = nothing deactivated).
CREATE PROCEDURE dbo.Terminal_UPD_Deactivate
    @TerminalId BIGINT
AS
BEGIN
    UPDATE dbo.tblTerminal SET Active = 0 WHERE TerminalId = @TerminalId AND Active = 1
END
GO
CREATE PROCEDURE dbo.Type_SEL
    @OwnerTypeDescr VARCHAR(50)
AS
BEGIN
    SET NOCOUNT ON
    SELECT t.TypeId, t.TypeDescr
    FROM dbo.tblType t
        INNER JOIN dbo.tblType o ON o.TypeId = t.OwnerTypeId
    WHERE o.TypeDescr = @OwnerTypeDescr AND o.OwnerTypeId = 0
    ORDER BY t.TypeDescr
END
GO
CREATE PROCEDURE dbo.ImportMap_SEL
    @MapName VARCHAR(50)
AS
BEGIN
    SET NOCOUNT ON
    SELECT PropertyName, ColumnName, DataType, Required
    FROM dbo.tblImportMap
    WHERE MapName = @MapName
    ORDER BY SortOrder
END
GO

-- ==== Inventory: items, attributes, price levels, linked items, receiving (013 ItemLogic, ReceivingLogic) ====

-- SalesTaxId -1 = the business's default tax, 0 = non-taxable. LastCost/LastVendorId come from
-- the last processed receiving. Deleted items stay with Active = 0 for the sales history.
CREATE TABLE dbo.tblItem (
    ItemId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OwnerItemId BIGINT NOT NULL DEFAULT 0,
    BusinessId BIGINT NOT NULL,
    SKU VARCHAR(50) NOT NULL,
    GroupCode VARCHAR(50) NULL,
    ItemDescr VARCHAR(200) NULL,
    OnHand DECIMAL(18,4) NOT NULL DEFAULT 0,
    OnHandMin DECIMAL(18,4) NOT NULL DEFAULT 0,
    OnHandMax DECIMAL(18,4) NOT NULL DEFAULT 0,
    ShowOnReorderReport BIT NOT NULL DEFAULT 1,
    AutoUpdateOnHand BIT NOT NULL DEFAULT 1,
    IsEBTQualified BIT NOT NULL DEFAULT 0,
    SalesPrice DECIMAL(18,4) NOT NULL DEFAULT 0,
    AvgCost DECIMAL(18,4) NOT NULL DEFAULT 0,
    LastCost DECIMAL(18,4) NOT NULL DEFAULT 0,
    LastVendorId BIGINT NOT NULL DEFAULT 0,
    AskForPrice BIT NOT NULL DEFAULT 0,
    AskForQuantity BIT NOT NULL DEFAULT 0,
    AskSellBelowCost BIT NOT NULL DEFAULT 0,
    SalesTaxId BIGINT NOT NULL DEFAULT -1,
    ItemTypeId BIGINT NOT NULL DEFAULT 0,
    EnteredBy BIGINT NULL,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE(),
    ModifiedBy BIGINT NULL,
    DateModified DATETIME NULL,
    [Active] BIT NOT NULL DEFAULT 1
)
GO

CREATE TABLE dbo.tblItemAttribute (
    ItemAttributeId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ItemId BIGINT NOT NULL,
    AttributeId BIGINT NOT NULL,
    AttributeSelected BIT NOT NULL DEFAULT 0,
    EnteredBy BIGINT NULL,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE(),
    ModifiedBy BIGINT NULL,
    DateModified DATETIME NULL
)
GO

CREATE TABLE dbo.tblPriceLevel (
    PriceLevelId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    BusinessId BIGINT NOT NULL,
    PriceLevelDescr VARCHAR(50) NOT NULL,
    [Active] BIT NOT NULL DEFAULT 1
)
GO

-- A price level of an item: Price applies from Quantity on, within the sale dates when they are set.
CREATE TABLE dbo.tblItemPrice (
    ItemPriceId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ItemId BIGINT NOT NULL,
    PriceLevelId BIGINT NOT NULL,
    Price DECIMAL(18,4) NOT NULL DEFAULT 0,
    Quantity DECIMAL(18,4) NOT NULL DEFAULT 0,
    DateSaleBegin DATETIME NULL,
    DateSaleEnd DATETIME NULL,
    EnteredBy BIGINT NULL,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE(),
    ModifiedBy BIGINT NULL,
    DateModified DATETIME NULL
)
GO

-- ItemId is sold along with OwnerItemId, Quantity of it each.
CREATE TABLE dbo.tblItemLink (
    ItemLinkId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ItemId BIGINT NOT NULL,
    OwnerItemId BIGINT NOT NULL,
    Quantity DECIMAL(18,4) NOT NULL DEFAULT 1,
    EnteredBy BIGINT NULL,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE(),
    ModifiedBy BIGINT NULL,
    DateModified DATETIME NULL
)
GO

CREATE TABLE dbo.tblReceived (
    ReceivedId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    BusinessId BIGINT NOT NULL,
    IsProcessed BIT NOT NULL DEFAULT 0,
    EnteredBy BIGINT NULL,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE(),
    ModifiedBy BIGINT NULL,
    DateModified DATETIME NULL
)
GO

CREATE TABLE dbo.tblReceivedItem (
    ReceivedItemId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ReceivedId BIGINT NOT NULL,
    VendorId BIGINT NOT NULL DEFAULT 0,
    ItemId BIGINT NOT NULL,
    Quantity DECIMAL(18,4) NOT NULL DEFAULT 0,
    Cost DECIMAL(18,4) NOT NULL DEFAULT 0,
    EnteredBy BIGINT NULL,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE(),
    ModifiedBy BIGINT NULL,
    DateModified DATETIME NULL
)
GO

INSERT INTO dbo.tblPriceLevel (BusinessId, PriceLevelDescr) SELECT BusinessId, 'Level 1' FROM dbo.tblBusiness
INSERT INTO dbo.tblPriceLevel (BusinessId, PriceLevelDescr) SELECT BusinessId, 'Level 2' FROM dbo.tblBusiness
INSERT INTO dbo.tblPriceLevel (BusinessId, PriceLevelDescr) SELECT BusinessId, 'Level 3' FROM dbo.tblBusiness
GO

-- Items

-- Without ItemId: every active item of the business.
CREATE PROCEDURE dbo.Item_SEL
    @BusinessId BIGINT,
    @ItemId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    SELECT ItemId, OwnerItemId, BusinessId, SKU, GroupCode, ItemDescr, OnHand, OnHandMin, OnHandMax,
           ShowOnReorderReport, AutoUpdateOnHand, IsEBTQualified, SalesPrice, AvgCost, AskForPrice,
           AskForQuantity, AskSellBelowCost, SalesTaxId, ItemTypeId, LastCost, LastVendorId,
           ISNULL(EnteredBy, 0) AS EnteredBy, DateEntered, ISNULL(ModifiedBy, 0) AS ModifiedBy,
           ISNULL(DateModified, DateEntered) AS DateModified, [Active]
    FROM dbo.tblItem
    WHERE BusinessId = @BusinessId
      AND [Active] = 1
      AND (@ItemId IS NULL OR ItemId = @ItemId)
    ORDER BY SKU
END
GO

-- SKU and ItemDescr match when contained; AttributeIdList is a comma-separated list of
-- AttributeIds the item has selected. A NULL criterion is not used. AnyCriteria = 0: every given
-- criterion must match (every listed attribute); AnyCriteria = 1: any one of them (no criterion
-- at all lists every item).
CREATE PROCEDURE dbo.ItemSearch_SEL
    @BusinessId BIGINT,
    @AnyCriteria BIT = 0,
    @SKU VARCHAR(50) = NULL,
    @ItemDescr VARCHAR(200) = NULL,
    @AttributeIdList VARCHAR(4000) = NULL
AS
BEGIN
    SET NOCOUNT ON
    DECLARE @AttributeCount INT
    SET @AttributeCount = 0
    IF @AttributeIdList IS NOT NULL
        SET @AttributeCount = LEN(@AttributeIdList) - LEN(REPLACE(@AttributeIdList, ',', '')) + 1

    SELECT i.ItemId, i.OwnerItemId, i.BusinessId, i.SKU, i.GroupCode, i.ItemDescr, i.OnHand, i.OnHandMin, i.OnHandMax,
           i.ShowOnReorderReport, i.AutoUpdateOnHand, i.IsEBTQualified, i.SalesPrice, i.AvgCost, i.AskForPrice,
           i.AskForQuantity, i.AskSellBelowCost, i.SalesTaxId, i.ItemTypeId, i.LastCost, i.LastVendorId,
           ISNULL(i.EnteredBy, 0) AS EnteredBy, i.DateEntered, ISNULL(i.ModifiedBy, 0) AS ModifiedBy,
           ISNULL(i.DateModified, i.DateEntered) AS DateModified, i.[Active]
    FROM dbo.tblItem i
    WHERE i.BusinessId = @BusinessId
      AND i.[Active] = 1
      AND ((@AnyCriteria = 0
            AND (@SKU IS NULL OR i.SKU LIKE '%' + @SKU + '%')
            AND (@ItemDescr IS NULL OR i.ItemDescr LIKE '%' + @ItemDescr + '%')
            AND (@AttributeIdList IS NULL
                 OR (SELECT COUNT(*) FROM dbo.tblItemAttribute ia
                     WHERE ia.ItemId = i.ItemId AND ia.AttributeSelected = 1
                       AND CHARINDEX(',' + CAST(ia.AttributeId AS VARCHAR(20)) + ',', ',' + @AttributeIdList + ',') > 0) = @AttributeCount))
        OR (@AnyCriteria = 1
            AND ((@SKU IS NULL AND @ItemDescr IS NULL AND @AttributeIdList IS NULL)
                 OR (@SKU IS NOT NULL AND i.SKU LIKE '%' + @SKU + '%')
                 OR (@ItemDescr IS NOT NULL AND i.ItemDescr LIKE '%' + @ItemDescr + '%')
                 OR (@AttributeIdList IS NOT NULL
                     AND (SELECT COUNT(*) FROM dbo.tblItemAttribute ia
                          WHERE ia.ItemId = i.ItemId AND ia.AttributeSelected = 1
                            AND CHARINDEX(',' + CAST(ia.AttributeId AS VARCHAR(20)) + ',', ',' + @AttributeIdList + ',') > 0) > 0))))
    ORDER BY i.SKU
END
GO

CREATE PROCEDURE dbo.ItemSearch_SEL_ByExactSKU
    @BusinessId BIGINT,
    @SKU VARCHAR(50)
AS
BEGIN
    SET NOCOUNT ON
    SELECT ItemId, OwnerItemId, BusinessId, SKU, GroupCode, ItemDescr, OnHand, OnHandMin, OnHandMax,
           ShowOnReorderReport, AutoUpdateOnHand, IsEBTQualified, SalesPrice, AvgCost, AskForPrice,
           AskForQuantity, AskSellBelowCost, SalesTaxId, ItemTypeId, LastCost, LastVendorId,
           ISNULL(EnteredBy, 0) AS EnteredBy, DateEntered, ISNULL(ModifiedBy, 0) AS ModifiedBy,
           ISNULL(DateModified, DateEntered) AS DateModified, [Active]
    FROM dbo.tblItem
    WHERE BusinessId = @BusinessId
      AND [Active] = 1
      AND SKU = @SKU
    ORDER BY ItemId
END
GO

-- An item needs its SKU: a blank one is refused with 0.
CREATE PROCEDURE dbo.Item_INS
    @BusinessId BIGINT,
    @SKU VARCHAR(50),
    @GroupCode VARCHAR(50) = NULL,
    @ItemDescr VARCHAR(200) = NULL,
    @OnHand DECIMAL(18,4) = 0,
    @OnHandMin DECIMAL(18,4) = 0,
    @OnHandMax DECIMAL(18,4) = 0,
    @ShowOnReorderReport BIT = 1,
    @AutoUpdateOnHand BIT = 1,
    @IsEBTQualified BIT = 0,
    @SalesPrice DECIMAL(18,4) = 0,
    @AvgCost DECIMAL(18,4) = 0,
    @AskForPrice BIT = 0,
    @AskForQuantity BIT = 0,
    @AskSellBelowCost BIT = 0,
    @SalesTaxId BIGINT = -1,
    @ItemTypeId BIGINT = 0,
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    IF LTRIM(RTRIM(ISNULL(@SKU, ''))) = ''
        RETURN 0
    INSERT INTO dbo.tblItem (BusinessId, SKU, GroupCode, ItemDescr, OnHand, OnHandMin, OnHandMax, ShowOnReorderReport,
                             AutoUpdateOnHand, IsEBTQualified, SalesPrice, AvgCost, AskForPrice, AskForQuantity,
                             AskSellBelowCost, SalesTaxId, ItemTypeId, EnteredBy, DateEntered)
    VALUES (@BusinessId, @SKU, @GroupCode, @ItemDescr, @OnHand, @OnHandMin, @OnHandMax, @ShowOnReorderReport,
            @AutoUpdateOnHand, @IsEBTQualified, @SalesPrice, @AvgCost, @AskForPrice, @AskForQuantity,
            @AskSellBelowCost, @SalesTaxId, @ItemTypeId, @EditUserId, GETDATE())
    RETURN SCOPE_IDENTITY()
END
GO

CREATE PROCEDURE dbo.Item_UPD
    @BusinessId BIGINT,
    @ItemId BIGINT,
    @OwnerItemId BIGINT = 0,
    @SKU VARCHAR(50),
    @GroupCode VARCHAR(50) = NULL,
    @ItemDescr VARCHAR(200) = NULL,
    @OnHand DECIMAL(18,4) = 0,
    @OnHandMin DECIMAL(18,4) = 0,
    @OnHandMax DECIMAL(18,4) = 0,
    @ShowOnReorderReport BIT = 1,
    @AutoUpdateOnHand BIT = 1,
    @IsEBTQualified BIT = 0,
    @SalesPrice DECIMAL(18,4) = 0,
    @AvgCost DECIMAL(18,4) = 0,
    @AskForPrice BIT = 0,
    @AskForQuantity BIT = 0,
    @AskSellBelowCost BIT = 0,
    @SalesTaxId BIGINT = -1,
    @ItemTypeId BIGINT = 0,
    @EditUserId BIGINT = NULL
AS
BEGIN
    UPDATE dbo.tblItem
    SET OwnerItemId = @OwnerItemId,
        SKU = @SKU,
        GroupCode = @GroupCode,
        ItemDescr = @ItemDescr,
        OnHand = @OnHand,
        OnHandMin = @OnHandMin,
        OnHandMax = @OnHandMax,
        ShowOnReorderReport = @ShowOnReorderReport,
        AutoUpdateOnHand = @AutoUpdateOnHand,
        IsEBTQualified = @IsEBTQualified,
        SalesPrice = @SalesPrice,
        AvgCost = @AvgCost,
        AskForPrice = @AskForPrice,
        AskForQuantity = @AskForQuantity,
        AskSellBelowCost = @AskSellBelowCost,
        SalesTaxId = @SalesTaxId,
        ItemTypeId = @ItemTypeId,
        ModifiedBy = @EditUserId,
        DateModified = GETDATE()
    WHERE ItemId = @ItemId
      AND BusinessId = @BusinessId
END
GO

-- The new sales price of each item the adjustment covers. From the sales price or the average
-- cost (IsFromCost), up or down (IsUp) by Amount (IsPercent: percent of it); or, for a margin
-- (IsMarkup = 0), the price at which Amount percent of it is margin over the average cost.
-- Items: every active one (IsUpdateEverything), or those having any (IsAny) or all of the
-- selected attributes in AttributeIdList.
CREATE PROCEDURE dbo.Item_UPD_GlobalAdjustment
    @BusinessId BIGINT,
    @Amount DECIMAL(18,4),
    @IsFromCost BIT,
    @IsPercent BIT,
    @IsMarkup BIT,
    @IsUp BIT,
    @IsAny BIT,
    @IsUpdateEverything BIT,
    @AttributeIdList VARCHAR(4000) = NULL
AS
BEGIN
    DECLARE @AttributeCount INT
    SET @AttributeCount = 0
    IF ISNULL(@AttributeIdList, '') <> ''
        SET @AttributeCount = LEN(@AttributeIdList) - LEN(REPLACE(@AttributeIdList, ',', '')) + 1

    UPDATE dbo.tblItem
    SET SalesPrice = CASE
            WHEN @IsMarkup = 0 THEN AvgCost / ((100 - @Amount) / 100)
            WHEN @IsPercent = 1 AND @IsUp = 1 THEN (CASE WHEN @IsFromCost = 1 THEN AvgCost ELSE SalesPrice END) * (1 + @Amount / 100)
            WHEN @IsPercent = 1 THEN (CASE WHEN @IsFromCost = 1 THEN AvgCost ELSE SalesPrice END) * (1 - @Amount / 100)
            WHEN @IsUp = 1 THEN (CASE WHEN @IsFromCost = 1 THEN AvgCost ELSE SalesPrice END) + @Amount
            ELSE (CASE WHEN @IsFromCost = 1 THEN AvgCost ELSE SalesPrice END) - @Amount
        END,
        DateModified = GETDATE()
    WHERE BusinessId = @BusinessId
      AND [Active] = 1
      AND (@IsUpdateEverything = 1
           OR (@AttributeCount > 0
               AND (SELECT COUNT(*) FROM dbo.tblItemAttribute ia
                    WHERE ia.ItemId = dbo.tblItem.ItemId AND ia.AttributeSelected = 1
                      AND CHARINDEX(',' + CAST(ia.AttributeId AS VARCHAR(20)) + ',', ',' + @AttributeIdList + ',') > 0)
                   >= CASE WHEN @IsAny = 1 THEN 1 ELSE @AttributeCount END))
END
GO

CREATE PROCEDURE dbo.Item_DEL
    @ItemId BIGINT
AS
BEGIN
    UPDATE dbo.tblItem
    SET [Active] = 0,
        DateModified = GETDATE()
    WHERE ItemId = @ItemId
      AND [Active] = 1
END
GO

-- Books an unprocessed receiving into its items: on hand goes up by the quantities received,
-- the average cost becomes the weighted average of the stock on hand and the received lines
-- (only the received cost when nothing was on hand), and LastCost/LastVendorId take the last line.
CREATE PROCEDURE dbo.Item_UPD_Received
    @ReceivedId BIGINT,
    @EditUserId BIGINT = NULL
AS
BEGIN
    UPDATE dbo.tblItem
    SET AvgCost = CASE WHEN OnHand > 0
                       THEN (OnHand * AvgCost + (SELECT SUM(ri.Quantity * ri.Cost) FROM dbo.tblReceivedItem ri WHERE ri.ReceivedId = @ReceivedId AND ri.ItemId = dbo.tblItem.ItemId))
                            / (OnHand + (SELECT SUM(ri.Quantity) FROM dbo.tblReceivedItem ri WHERE ri.ReceivedId = @ReceivedId AND ri.ItemId = dbo.tblItem.ItemId))
                       ELSE (SELECT SUM(ri.Quantity * ri.Cost) FROM dbo.tblReceivedItem ri WHERE ri.ReceivedId = @ReceivedId AND ri.ItemId = dbo.tblItem.ItemId)
                            / (SELECT SUM(ri.Quantity) FROM dbo.tblReceivedItem ri WHERE ri.ReceivedId = @ReceivedId AND ri.ItemId = dbo.tblItem.ItemId)
                  END,
        OnHand = OnHand + (SELECT SUM(ri.Quantity) FROM dbo.tblReceivedItem ri WHERE ri.ReceivedId = @ReceivedId AND ri.ItemId = dbo.tblItem.ItemId),
        LastCost = (SELECT TOP 1 ri.Cost FROM dbo.tblReceivedItem ri WHERE ri.ReceivedId = @ReceivedId AND ri.ItemId = dbo.tblItem.ItemId ORDER BY ri.ReceivedItemId DESC),
        LastVendorId = (SELECT TOP 1 ri.VendorId FROM dbo.tblReceivedItem ri WHERE ri.ReceivedId = @ReceivedId AND ri.ItemId = dbo.tblItem.ItemId ORDER BY ri.ReceivedItemId DESC),
        ModifiedBy = @EditUserId,
        DateModified = GETDATE()
    WHERE ItemId IN (SELECT ri.ItemId FROM dbo.tblReceivedItem ri WHERE ri.ReceivedId = @ReceivedId)
      AND (SELECT COUNT(*) FROM dbo.tblReceived r WHERE r.ReceivedId = @ReceivedId AND r.IsProcessed = 0) > 0
END
GO

-- Item attributes (a group is an attribute with OwnerAttributeId 0)

-- Every active attribute of the business under its group, ordered by group, with the item's
-- stored choice (ItemAttributeId 0 = none stored: the attribute's default).
CREATE PROCEDURE dbo.ItemAttribute_SEL
    @BusinessId BIGINT,
    @ItemId BIGINT = 0
AS
BEGIN
    SET NOCOUNT ON
    SELECT g.AttributeId AS AttributeIdGroup, g.AttributeDescr AS AttributeDescrGroup,
           ISNULL(ia.ItemAttributeId, 0) AS ItemAttributeId, a.AttributeDescr, a.AttributeId,
           a.DefaultAttributeSelected,
           CAST(CASE WHEN ia.ItemAttributeId IS NULL THEN a.DefaultAttributeSelected ELSE ia.AttributeSelected END AS BIT) AS AttributeSelected
    FROM dbo.tblAttribute a
        INNER JOIN dbo.tblAttribute g ON g.AttributeId = a.OwnerAttributeId
        LEFT JOIN dbo.tblItemAttribute ia ON ia.AttributeId = a.AttributeId AND ia.ItemId = @ItemId
    WHERE a.BusinessId = @BusinessId
      AND a.[Active] = 1
      AND g.[Active] = 1
    ORDER BY g.AttributeDescr, g.AttributeId, a.AttributeDescr
END
GO

CREATE PROCEDURE dbo.ItemAttribute_SEL_ActiveByItemId
    @BusinessId BIGINT,
    @ItemId BIGINT
AS
BEGIN
    SET NOCOUNT ON
    SELECT a.AttributeDescr, g.AttributeDescr AS AttributeDescrGroup
    FROM dbo.tblItemAttribute ia
        INNER JOIN dbo.tblAttribute a ON a.AttributeId = ia.AttributeId
        INNER JOIN dbo.tblAttribute g ON g.AttributeId = a.OwnerAttributeId
    WHERE ia.ItemId = @ItemId
      AND ia.AttributeSelected = 1
      AND a.BusinessId = @BusinessId
      AND a.[Active] = 1
    ORDER BY g.AttributeDescr, a.AttributeDescr
END
GO

CREATE PROCEDURE dbo.ItemAttribute_INS
    @ItemId BIGINT,
    @AttributeId BIGINT,
    @AttributeSelected BIT,
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    INSERT INTO dbo.tblItemAttribute (ItemId, AttributeId, AttributeSelected, EnteredBy, DateEntered)
    VALUES (@ItemId, @AttributeId, @AttributeSelected, @EditUserId, GETDATE())
    RETURN SCOPE_IDENTITY()
END
GO

-- By descriptions (the import): the attribute AttributeDescr of the group OwnerAttributeDescr,
-- added to the group when it is not there yet. 0 when the group does not exist.
CREATE PROCEDURE dbo.ItemAttribute_INS_ByDescr
    @BusinessId BIGINT,
    @ItemId BIGINT,
    @OwnerAttributeDescr VARCHAR(100),
    @AttributeDescr VARCHAR(100),
    @AttributeSelected BIT,
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    DECLARE @GroupId BIGINT
    DECLARE @AttributeId BIGINT
    SET @GroupId = (SELECT TOP 1 AttributeId FROM dbo.tblAttribute
                    WHERE BusinessId = @BusinessId AND OwnerAttributeId = 0 AND [Active] = 1 AND AttributeDescr = @OwnerAttributeDescr)
    IF @GroupId IS NULL
        RETURN 0
    SET @AttributeId = (SELECT TOP 1 AttributeId FROM dbo.tblAttribute
                        WHERE BusinessId = @BusinessId AND OwnerAttributeId = @GroupId AND [Active] = 1 AND AttributeDescr = LTRIM(RTRIM(@AttributeDescr)))
    IF @AttributeId IS NULL
    BEGIN
        INSERT INTO dbo.tblAttribute (BusinessId, OwnerAttributeId, AttributeDescr, DefaultAttributeSelected, EnteredBy, DateEntered)
        VALUES (@BusinessId, @GroupId, LTRIM(RTRIM(@AttributeDescr)), 0, @EditUserId, GETDATE())
        SET @AttributeId = SCOPE_IDENTITY()
    END
    INSERT INTO dbo.tblItemAttribute (ItemId, AttributeId, AttributeSelected, EnteredBy, DateEntered)
    VALUES (@ItemId, @AttributeId, @AttributeSelected, @EditUserId, GETDATE())
    RETURN SCOPE_IDENTITY()
END
GO

CREATE PROCEDURE dbo.ItemAttribute_UPD
    @ItemAttributeId BIGINT,
    @AttributeSelected BIT,
    @EditUserId BIGINT = NULL
AS
BEGIN
    UPDATE dbo.tblItemAttribute
    SET AttributeSelected = @AttributeSelected,
        ModifiedBy = @EditUserId,
        DateModified = GETDATE()
    WHERE ItemAttributeId = @ItemAttributeId
END
GO

-- Item prices (price levels)

-- Every active price level of the business with the item's price for it (ItemPriceId 0 = none
-- stored); ItemId 0 gives the bare list of price levels. Ordered by trigger quantity, so the
-- last level a sale's quantity reaches is the one that applies.
CREATE PROCEDURE dbo.ItemPrice_SEL
    @BusinessId BIGINT,
    @ItemId BIGINT = 0
AS
BEGIN
    SET NOCOUNT ON
    SELECT ISNULL(ip.ItemPriceId, 0) AS ItemPriceId, pl.PriceLevelId, pl.PriceLevelDescr,
           ISNULL(ip.Quantity, 0) AS Quantity, ISNULL(ip.Price, 0) AS Price, ip.DateSaleBegin, ip.DateSaleEnd
    FROM dbo.tblPriceLevel pl
        LEFT JOIN dbo.tblItemPrice ip ON ip.PriceLevelId = pl.PriceLevelId AND ip.ItemId = @ItemId
    WHERE pl.BusinessId = @BusinessId
      AND pl.[Active] = 1
    ORDER BY ISNULL(ip.Quantity, 0), pl.PriceLevelId
END
GO

CREATE PROCEDURE dbo.ItemPrice_INS
    @ItemId BIGINT,
    @PriceLevelId BIGINT,
    @Price DECIMAL(18,4),
    @Quantity DECIMAL(18,4),
    @DateSaleBegin DATETIME = NULL,
    @DateSaleEnd DATETIME = NULL,
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    INSERT INTO dbo.tblItemPrice (ItemId, PriceLevelId, Price, Quantity, DateSaleBegin, DateSaleEnd, EnteredBy, DateEntered)
    VALUES (@ItemId, @PriceLevelId, @Price, @Quantity, @DateSaleBegin, @DateSaleEnd, @EditUserId, GETDATE())
    RETURN SCOPE_IDENTITY()
END
GO

CREATE PROCEDURE dbo.ItemPrice_UPD
    @ItemPriceId BIGINT,
    @Price DECIMAL(18,4),
    @Quantity DECIMAL(18,4),
    @DateSaleBegin DATETIME = NULL,
    @DateSaleEnd DATETIME = NULL,
    @EditUserId BIGINT = NULL
AS
BEGIN
    UPDATE dbo.tblItemPrice
    SET Price = @Price,
        Quantity = @Quantity,
        DateSaleBegin = @DateSaleBegin,
        DateSaleEnd = @DateSaleEnd,
        ModifiedBy = @EditUserId,
        DateModified = GETDATE()
    WHERE ItemPriceId = @ItemPriceId
END
GO

-- Linked items

CREATE PROCEDURE dbo.ItemLink_SEL
    @OwnerItemId BIGINT
AS
BEGIN
    SET NOCOUNT ON
    SELECT l.ItemLinkId, l.ItemId, i.SKU, l.Quantity, i.ItemDescr
    FROM dbo.tblItemLink l
        INNER JOIN dbo.tblItem i ON i.ItemId = l.ItemId
    WHERE l.OwnerItemId = @OwnerItemId
      AND i.[Active] = 1
    ORDER BY i.SKU
END
GO

CREATE PROCEDURE dbo.ItemLink_INS
    @ItemId BIGINT,
    @OwnerItemId BIGINT,
    @Quantity DECIMAL(18,4),
    @EditUserId BIGINT = NULL
AS
BEGIN
    INSERT INTO dbo.tblItemLink (ItemId, OwnerItemId, Quantity, EnteredBy, DateEntered)
    VALUES (@ItemId, @OwnerItemId, @Quantity, @EditUserId, GETDATE())
END
GO

CREATE PROCEDURE dbo.ItemLink_UPD
    @ItemLinkId BIGINT,
    @Quantity DECIMAL(18,4),
    @EditUserId BIGINT = NULL
AS
BEGIN
    UPDATE dbo.tblItemLink
    SET Quantity = @Quantity,
        ModifiedBy = @EditUserId,
        DateModified = GETDATE()
    WHERE ItemLinkId = @ItemLinkId
END
GO

CREATE PROCEDURE dbo.ItemLink_DEL
    @ItemLinkId BIGINT
AS
BEGIN
    DELETE FROM dbo.tblItemLink WHERE ItemLinkId = @ItemLinkId
END
GO

-- Receiving

CREATE PROCEDURE dbo.Received_SEL
    @BusinessId BIGINT,
    @IsProcessed BIT = NULL,
    @BeginDate DATETIME = NULL,
    @EndDate DATETIME = NULL
AS
BEGIN
    SET NOCOUNT ON
    SELECT r.ReceivedId, r.DateEntered, ISNULL(u.UserName, '') AS UserName,
           (SELECT COUNT(*) FROM dbo.tblReceivedItem ri WHERE ri.ReceivedId = r.ReceivedId) AS ItemCount
    FROM dbo.tblReceived r
        LEFT JOIN dbo.tblUser u ON u.UserId = r.EnteredBy
    WHERE r.BusinessId = @BusinessId
      AND (@IsProcessed IS NULL OR r.IsProcessed = @IsProcessed)
      AND (@BeginDate IS NULL OR r.DateEntered >= @BeginDate)
      AND (@EndDate IS NULL OR r.DateEntered <= @EndDate)
    ORDER BY r.DateEntered DESC
END
GO

CREATE PROCEDURE dbo.ReceivedItem_SEL
    @ReceivedId BIGINT
AS
BEGIN
    SET NOCOUNT ON
    SELECT ri.ReceivedItemId, ri.ItemId, ri.VendorId, i.SKU, i.ItemDescr, ri.Quantity, ri.Cost,
           ri.Quantity * ri.Cost AS ExtCost
    FROM dbo.tblReceivedItem ri
        INNER JOIN dbo.tblItem i ON i.ItemId = ri.ItemId
    WHERE ri.ReceivedId = @ReceivedId
    ORDER BY ri.ReceivedItemId
END
GO

CREATE PROCEDURE dbo.Received_INS
    @BusinessId BIGINT,
    @IsProcessed BIT = 0,
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    INSERT INTO dbo.tblReceived (BusinessId, IsProcessed, EnteredBy, DateEntered)
    VALUES (@BusinessId, @IsProcessed, @EditUserId, GETDATE())
    RETURN SCOPE_IDENTITY()
END
GO

CREATE PROCEDURE dbo.ReceivedItem_INS
    @ReceivedId BIGINT,
    @VendorId BIGINT = 0,
    @ItemId BIGINT,
    @Quantity DECIMAL(18,4),
    @Cost DECIMAL(18,4),
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    INSERT INTO dbo.tblReceivedItem (ReceivedId, VendorId, ItemId, Quantity, Cost, EnteredBy, DateEntered)
    VALUES (@ReceivedId, @VendorId, @ItemId, @Quantity, @Cost, @EditUserId, GETDATE())
    RETURN SCOPE_IDENTITY()
END
GO

-- Returns the line's id once updated, 0 when there is no such line.
CREATE PROCEDURE dbo.ReceivedItem_UPD
    @ReceivedItemId BIGINT,
    @VendorId BIGINT = 0,
    @ItemId BIGINT,
    @Quantity DECIMAL(18,4),
    @Cost DECIMAL(18,4),
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    IF (SELECT COUNT(*) FROM dbo.tblReceivedItem WHERE ReceivedItemId = @ReceivedItemId) = 0
        RETURN 0
    UPDATE dbo.tblReceivedItem
    SET VendorId = @VendorId,
        ItemId = @ItemId,
        Quantity = @Quantity,
        Cost = @Cost,
        ModifiedBy = @EditUserId,
        DateModified = GETDATE()
    WHERE ReceivedItemId = @ReceivedItemId
    RETURN @ReceivedItemId
END
GO

CREATE PROCEDURE dbo.Received_UPD
    @ReceivedId BIGINT,
    @IsProcessed BIT,
    @EditUserId BIGINT = NULL
AS
BEGIN
    UPDATE dbo.tblReceived
    SET IsProcessed = @IsProcessed,
        ModifiedBy = @EditUserId,
        DateModified = GETDATE()
    WHERE ReceivedId = @ReceivedId
END
GO

CREATE PROCEDURE dbo.Received_DEL
    @ReceivedId BIGINT
AS
BEGIN
    DELETE FROM dbo.tblReceivedItem WHERE ReceivedId = @ReceivedId
    DELETE FROM dbo.tblReceived WHERE ReceivedId = @ReceivedId
END
GO

CREATE PROCEDURE dbo.ReceivedItem_DEL
    @ReceivedItemId BIGINT
AS
BEGIN
    DELETE FROM dbo.tblReceivedItem WHERE ReceivedItemId = @ReceivedItemId
END
GO

-- ==== Cash drawers: open, adjustments, counts and close (010 DrawerLogic) ====

-- One row per drawer session of a terminal. The close figures are written once, by Drawer_UPD.
CREATE TABLE dbo.tblDrawer (
    DrawerId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TerminalId BIGINT NOT NULL,
    OpenedBy BIGINT NULL,
    DateOpened DATETIME NOT NULL DEFAULT GETDATE(),
    ClosedBy BIGINT NULL,
    DateClosed DATETIME NULL,
    StartingCash DECIMAL(18,4) NOT NULL DEFAULT 0,
    CashActual DECIMAL(18,4) NOT NULL DEFAULT 0,
    CashReceived DECIMAL(18,4) NOT NULL DEFAULT 0,
    CheckActual DECIMAL(18,4) NOT NULL DEFAULT 0,
    CheckReceived DECIMAL(18,4) NOT NULL DEFAULT 0,
    CreditActual DECIMAL(18,4) NOT NULL DEFAULT 0,
    CreditReceived DECIMAL(18,4) NOT NULL DEFAULT 0,
    SCActual DECIMAL(18,4) NOT NULL DEFAULT 0,
    EBTActual DECIMAL(18,4) NOT NULL DEFAULT 0,
    GCActual DECIMAL(18,4) NOT NULL DEFAULT 0,
    TradeActual DECIMAL(18,4) NOT NULL DEFAULT 0,
    SalesCount INT NOT NULL DEFAULT 0,
    SalesAmount DECIMAL(18,4) NOT NULL DEFAULT 0,
    CreditsCount INT NOT NULL DEFAULT 0,
    CreditsAmount DECIMAL(18,4) NOT NULL DEFAULT 0,
    RefundsCount INT NOT NULL DEFAULT 0,
    RefundsAmount DECIMAL(18,4) NOT NULL DEFAULT 0,
    VoidsCount INT NOT NULL DEFAULT 0,
    VoidsAmount DECIMAL(18,4) NOT NULL DEFAULT 0,
    DiscountsCount INT NOT NULL DEFAULT 0,
    DiscountsAmount DECIMAL(18,4) NOT NULL DEFAULT 0,
    NoSalesCount INT NOT NULL DEFAULT 0,
    AddCashCount INT NOT NULL DEFAULT 0,
    AddCashAmount DECIMAL(18,4) NOT NULL DEFAULT 0,
    RemoveCashCount INT NOT NULL DEFAULT 0,
    RemoveCashAmount DECIMAL(18,4) NOT NULL DEFAULT 0,
    CashedChecksCount INT NOT NULL DEFAULT 0,
    CashedChecksAmount DECIMAL(18,4) NOT NULL DEFAULT 0,
    ReceiptImage VARCHAR(MAX) NULL
)
GO
-- Cash put in or taken out of an open drawer: "Add Cash", "Remove Cash", "Cash Check", "No Sale".
CREATE TABLE dbo.tblDrawerAdjustment (
    DrawerAdjustmentId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    DrawerId BIGINT NOT NULL,
    AdjustmentTypeDescr VARCHAR(50) NOT NULL,
    Amount DECIMAL(18,4) NOT NULL DEFAULT 0,
    EnteredBy BIGINT NULL,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE()
)
GO
-- Drawers of the business's terminals opened within the range (either bound may be left out),
-- with their close figures (the store-close Z-Out report).
CREATE PROCEDURE dbo.Drawer_SEL
    @BusinessId BIGINT,
    @TerminalId BIGINT = NULL,
    @BeginDate VARCHAR(50) = NULL,
    @EndDate VARCHAR(50) = NULL
AS
BEGIN
    SET NOCOUNT ON
    SELECT d.DrawerId, d.TerminalId, t.TerminalDescr, d.DateOpened, d.DateClosed,
        uo.UserName AS OpenedByUserName, uc.UserName AS ClosedByUserName,
        d.StartingCash, d.CashActual, d.CashReceived, d.CheckActual, d.CheckReceived, d.CreditActual, d.CreditReceived,
        d.SCActual, d.EBTActual, d.GCActual, d.TradeActual,
        d.SalesCount, d.SalesAmount, d.CreditsCount, d.CreditsAmount, d.RefundsCount, d.RefundsAmount,
        d.VoidsCount, d.VoidsAmount, d.DiscountsCount, d.DiscountsAmount, d.NoSalesCount,
        d.AddCashCount, d.AddCashAmount, d.RemoveCashCount, d.RemoveCashAmount, d.CashedChecksCount, d.CashedChecksAmount
    FROM dbo.tblDrawer d
        INNER JOIN dbo.tblTerminal t ON t.TerminalId = d.TerminalId
        LEFT JOIN dbo.tblUser uo ON uo.UserId = d.OpenedBy
        LEFT JOIN dbo.tblUser uc ON uc.UserId = d.ClosedBy
    WHERE t.BusinessId = @BusinessId
        AND (@TerminalId IS NULL OR d.TerminalId = @TerminalId)
        AND (@BeginDate IS NULL OR d.DateOpened >= CAST(@BeginDate AS DATETIME))
        AND (@EndDate IS NULL OR d.DateOpened <= CAST(@EndDate AS DATETIME))
    ORDER BY d.DateOpened
END
GO
-- The drawers not yet closed, of one terminal or of every terminal of the business.
CREATE PROCEDURE dbo.Drawer_SEL_Open
    @BusinessId BIGINT,
    @TerminalId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    SELECT d.DrawerId, d.TerminalId, t.TerminalDescr, d.DateOpened, u.UserName
    FROM dbo.tblDrawer d
        INNER JOIN dbo.tblTerminal t ON t.TerminalId = d.TerminalId
        LEFT JOIN dbo.tblUser u ON u.UserId = d.OpenedBy
    WHERE t.BusinessId = @BusinessId
        AND (@TerminalId IS NULL OR d.TerminalId = @TerminalId)
        AND d.DateClosed IS NULL
    ORDER BY d.DateOpened
END
GO
-- One row per adjustment type of the drawer: its total and how many there were.
CREATE PROCEDURE dbo.Drawer_SEL_AdjustmentTotals
    @DrawerId BIGINT
AS
BEGIN
    SET NOCOUNT ON
    SELECT AdjustmentTypeDescr, SUM(Amount) AS Amount, COUNT(DrawerAdjustmentId) AS AdjustmentTypeCount
    FROM dbo.tblDrawerAdjustment
    WHERE DrawerId = @DrawerId
    GROUP BY AdjustmentTypeDescr
END
GO
-- Opens a drawer on the terminal now; RETURNs the new DrawerId.
CREATE PROCEDURE dbo.Drawer_INS
    @TerminalId BIGINT,
    @OpenedBy BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    INSERT INTO dbo.tblDrawer (TerminalId, OpenedBy, DateOpened)
    VALUES (@TerminalId, @OpenedBy, GETDATE())
    RETURN SCOPE_IDENTITY()
END
GO
-- RETURNs the new DrawerAdjustmentId.
CREATE PROCEDURE dbo.DrawerAdjustment_INS
    @DrawerId BIGINT,
    @AdjustmentTypeDescr VARCHAR(50),
    @Amount DECIMAL(18,4),
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    INSERT INTO dbo.tblDrawerAdjustment (DrawerId, AdjustmentTypeDescr, Amount, EnteredBy, DateEntered)
    VALUES (@DrawerId, @AdjustmentTypeDescr, @Amount, @EditUserId, GETDATE())
    RETURN SCOPE_IDENTITY()
END
GO
-- Closes an open drawer with its counted and expected figures. The caller reads the row count
-- (0 = no open drawer with that id), so NOCOUNT stays off.
CREATE PROCEDURE dbo.Drawer_UPD
    @DrawerId BIGINT,
    @ClosedBy BIGINT,
    @CashActual DECIMAL(18,4), @CashReceived DECIMAL(18,4),
    @CheckActual DECIMAL(18,4), @CheckReceived DECIMAL(18,4),
    @CreditActual DECIMAL(18,4), @CreditReceived DECIMAL(18,4),
    @StartingCash DECIMAL(18,4),
    @SCActual DECIMAL(18,4), @EBTActual DECIMAL(18,4), @GCActual DECIMAL(18,4), @TradeActual DECIMAL(18,4),
    @SalesCount INT, @SalesAmount DECIMAL(18,4),
    @CreditsCount INT, @CreditsAmount DECIMAL(18,4),
    @RefundsCount INT, @RefundsAmount DECIMAL(18,4),
    @VoidsCount INT, @VoidsAmount DECIMAL(18,4),
    @DiscountsCount INT, @DiscountsAmount DECIMAL(18,4),
    @NoSalesCount INT,
    @AddCashCount INT, @AddCashAmount DECIMAL(18,4),
    @RemoveCashCount INT, @RemoveCashAmount DECIMAL(18,4),
    @CashedChecksCount INT, @CashedChecksAmount DECIMAL(18,4),
    @ReceiptImage VARCHAR(MAX) = NULL
AS
BEGIN
    UPDATE dbo.tblDrawer
    SET ClosedBy = @ClosedBy, DateClosed = GETDATE(),
        CashActual = @CashActual, CashReceived = @CashReceived,
        CheckActual = @CheckActual, CheckReceived = @CheckReceived,
        CreditActual = @CreditActual, CreditReceived = @CreditReceived,
        StartingCash = @StartingCash,
        SCActual = @SCActual, EBTActual = @EBTActual, GCActual = @GCActual, TradeActual = @TradeActual,
        SalesCount = @SalesCount, SalesAmount = @SalesAmount,
        CreditsCount = @CreditsCount, CreditsAmount = @CreditsAmount,
        RefundsCount = @RefundsCount, RefundsAmount = @RefundsAmount,
        VoidsCount = @VoidsCount, VoidsAmount = @VoidsAmount,
        DiscountsCount = @DiscountsCount, DiscountsAmount = @DiscountsAmount,
        NoSalesCount = @NoSalesCount,
        AddCashCount = @AddCashCount, AddCashAmount = @AddCashAmount,
        RemoveCashCount = @RemoveCashCount, RemoveCashAmount = @RemoveCashAmount,
        CashedChecksCount = @CashedChecksCount, CashedChecksAmount = @CashedChecksAmount,
        ReceiptImage = @ReceiptImage
    WHERE DrawerId = @DrawerId AND DateClosed IS NULL
END
GO

-- ==== Sales: customers, store sessions, transactions (003 CustomerLogic, 021 SessionLogic, 016 TransactionLogic) ====

-- Customers are deactivated, not removed: their transactions keep the CustomerId.
CREATE TABLE dbo.tblCustomer (
    CustomerId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    BusinessId BIGINT NOT NULL,
    CustomerNumber VARCHAR(100) NULL,
    CustomerName VARCHAR(100) NULL,
    CompanyName VARCHAR(100) NULL,
    StoreCreditBalance DECIMAL(18,4) NOT NULL DEFAULT 0,
    Address1 VARCHAR(100) NULL,
    Address2 VARCHAR(100) NULL,
    City VARCHAR(50) NULL,
    [State] VARCHAR(100) NULL,
    PostalCode VARCHAR(20) NULL,
    Phone1 VARCHAR(30) NULL,
    Phone2 VARCHAR(30) NULL,
    Email VARCHAR(200) NULL,
    Notes VARCHAR(2000) NULL,
    EnteredBy BIGINT NULL,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE(),
    ModifiedBy BIGINT NULL,
    DateModified DATETIME NULL,
    [Active] BIT NOT NULL DEFAULT 1
)
GO

-- A store session runs from opening the store to closing it; DateClosed is NULL while open.
CREATE TABLE dbo.tblSession (
    SessionId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    BusinessId BIGINT NOT NULL,
    OpenedBy BIGINT NULL,
    DateOpened DATETIME NOT NULL DEFAULT GETDATE(),
    ClosedBy BIGINT NULL,
    DateClosed DATETIME NULL
)
GO

-- Type is 'Sale', 'Refund', 'Credit' or 'Void'. Active 0 = a saved (held) transaction.
-- TransactionVoidId <> 0 once the transaction is voided. CustomerId 0 = no customer.
CREATE TABLE dbo.tblTransaction (
    TransactionId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    BusinessId BIGINT NOT NULL,
    TerminalId BIGINT NOT NULL DEFAULT 0,
    CustomerId BIGINT NOT NULL DEFAULT 0,
    OwnerTransactionId BIGINT NOT NULL DEFAULT 0,
    TransactionVoidId BIGINT NOT NULL DEFAULT 0,
    TransactionNumber INT NOT NULL,
    TypeDescr VARCHAR(20) NOT NULL,
    SubTotal DECIMAL(18,4) NOT NULL DEFAULT 0,
    SalesTaxTotal DECIMAL(18,4) NOT NULL DEFAULT 0,
    IsTaxable BIT NOT NULL DEFAULT 1,
    ReceiptImage VARCHAR(MAX) NULL,
    [Active] BIT NOT NULL DEFAULT 1,
    EnteredBy BIGINT NULL,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE()
)
GO

-- The last transaction number given out per business.
CREATE TABLE dbo.tblTransactionNumber (
    BusinessId BIGINT NOT NULL PRIMARY KEY,
    LastTransactionNumber INT NOT NULL DEFAULT 0
)
GO

CREATE TABLE dbo.tblTransactionVoid (
    TransactionVoidId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TransactionId BIGINT NOT NULL,
    MerchantTransactionId BIGINT NOT NULL DEFAULT 0,
    ReceiptImage VARCHAR(MAX) NULL,
    EnteredBy BIGINT NULL,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE()
)
GO

CREATE TABLE dbo.tblTransactionItem (
    TransactionItemId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TransactionId BIGINT NOT NULL,
    SKU VARCHAR(50) NOT NULL,
    ItemDescr VARCHAR(200) NULL,
    Quantity DECIMAL(18,6) NOT NULL DEFAULT 0,
    OriginalSalesPrice DECIMAL(18,4) NOT NULL DEFAULT 0,
    ActualSalesPrice DECIMAL(18,4) NOT NULL DEFAULT 0,
    IsTaxable BIT NOT NULL DEFAULT 0,
    SalesTaxId BIGINT NOT NULL DEFAULT 0,
    AvgCost DECIMAL(18,4) NOT NULL DEFAULT 0,
    IsEBTQualified BIT NOT NULL DEFAULT 0,
    EnteredBy BIGINT NULL,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE()
)
GO

-- SalesTaxAmount is unrounded; totals round per tax.
CREATE TABLE dbo.tblTransactionItemSalesTax (
    TransactionItemSalesTaxId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TransactionId BIGINT NOT NULL,
    TransactionItemId BIGINT NOT NULL,
    SalesTaxId BIGINT NOT NULL,
    SalesTaxAmount DECIMAL(18,6) NOT NULL DEFAULT 0,
    SalesTaxDescr VARCHAR(100) NULL,
    SalesTaxPercent DECIMAL(9,4) NOT NULL DEFAULT 0,
    EnteredBy BIGINT NULL,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE()
)
GO

CREATE TABLE dbo.tblTransactionItemAttribute (
    TransactionItemAttributeId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TransactionItemId BIGINT NOT NULL,
    AttributeDescr VARCHAR(100) NULL,
    AttributeGroupDescr VARCHAR(100) NULL,
    EnteredBy BIGINT NULL,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE()
)
GO

-- PaymentType is the tender name ('Cash', 'Check', 'Credit', 'Store_Credit', 'EBT', 'Gift_Card',
-- 'Trade_In') or 'ChangeDue' (a negative amount).
CREATE TABLE dbo.tblTransactionPayment (
    TransactionPaymentId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TransactionId BIGINT NOT NULL,
    Amount DECIMAL(18,4) NOT NULL DEFAULT 0,
    PaymentType VARCHAR(20) NOT NULL,
    PaymentAuthCode VARCHAR(50) NULL,
    PaymentTransactionId BIGINT NULL,
    PaymentNumber VARCHAR(50) NULL,
    EnteredBy BIGINT NULL,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE()
)
GO

-- Notes of transactions and of their items (NoteTypeDescr 'Transaction' / 'Transaction Item').
CREATE TABLE dbo.tblNote (
    NoteId BIGINT IDENTITY(1,1) NOT NULL PRIMARY KEY,
    OwnerId BIGINT NOT NULL,
    NoteTypeDescr VARCHAR(50) NOT NULL,
    Note VARCHAR(2000) NULL,
    EnteredBy BIGINT NULL,
    DateEntered DATETIME NOT NULL DEFAULT GETDATE()
)
GO

-- Customers

-- A customer number matches from its start, the exact number first.
CREATE PROCEDURE dbo.Customer_SEL
    @BusinessId BIGINT,
    @CustomerId BIGINT = NULL,
    @CustomerNumber VARCHAR(100) = NULL
AS
BEGIN
    SET NOCOUNT ON
    SELECT CustomerId, BusinessId, CustomerNumber, CustomerName, CompanyName, StoreCreditBalance,
           Address1, Address2, City, [State], PostalCode, Phone1, Phone2, Email, Notes, DateEntered
    FROM dbo.tblCustomer
    WHERE BusinessId = @BusinessId
      AND [Active] = 1
      AND (@CustomerId IS NULL OR CustomerId = @CustomerId)
      AND (@CustomerNumber IS NULL OR CustomerNumber LIKE @CustomerNumber + '%')
    ORDER BY CASE WHEN CustomerNumber = @CustomerNumber THEN 0 ELSE 1 END, CustomerName
END
GO

-- Each criterion given matches any part of its field (Address: any address field, Phone: either
-- phone). AnyCriteria 1 = any criterion matches, 0 = all do; no criteria gives every customer.
CREATE PROCEDURE dbo.Customer_SEL_Search
    @BusinessId BIGINT,
    @AnyCriteria BIT = 0,
    @CustomerName VARCHAR(100) = NULL,
    @CustomerNumber VARCHAR(100) = NULL,
    @CompanyName VARCHAR(100) = NULL,
    @Address VARCHAR(100) = NULL,
    @Phone VARCHAR(30) = NULL,
    @Email VARCHAR(200) = NULL
AS
BEGIN
    SET NOCOUNT ON
    SELECT c.CustomerId, c.BusinessId, c.CustomerNumber, c.CustomerName, c.CompanyName, c.StoreCreditBalance,
           c.Address1, c.Address2, c.City, c.[State], c.PostalCode, c.Phone1, c.Phone2, c.Email, c.Notes, c.DateEntered
    FROM dbo.tblCustomer c
    WHERE c.BusinessId = @BusinessId
      AND c.[Active] = 1
      AND ((@CustomerName IS NULL AND @CustomerNumber IS NULL AND @CompanyName IS NULL AND @Address IS NULL AND @Phone IS NULL AND @Email IS NULL)
        OR (@AnyCriteria = 1 AND (
               c.CustomerName LIKE '%' + @CustomerName + '%'
            OR c.CustomerNumber LIKE '%' + @CustomerNumber + '%'
            OR c.CompanyName LIKE '%' + @CompanyName + '%'
            OR ISNULL(c.Address1, '') + ' ' + ISNULL(c.Address2, '') + ' ' + ISNULL(c.City, '') + ' ' + ISNULL(c.[State], '') + ' ' + ISNULL(c.PostalCode, '') LIKE '%' + @Address + '%'
            OR ISNULL(c.Phone1, '') + ' ' + ISNULL(c.Phone2, '') LIKE '%' + @Phone + '%'
            OR c.Email LIKE '%' + @Email + '%'))
        OR (ISNULL(@AnyCriteria, 0) = 0
            AND (@CustomerName IS NULL OR c.CustomerName LIKE '%' + @CustomerName + '%')
            AND (@CustomerNumber IS NULL OR c.CustomerNumber LIKE '%' + @CustomerNumber + '%')
            AND (@CompanyName IS NULL OR c.CompanyName LIKE '%' + @CompanyName + '%')
            AND (@Address IS NULL OR ISNULL(c.Address1, '') + ' ' + ISNULL(c.Address2, '') + ' ' + ISNULL(c.City, '') + ' ' + ISNULL(c.[State], '') + ' ' + ISNULL(c.PostalCode, '') LIKE '%' + @Address + '%')
            AND (@Phone IS NULL OR ISNULL(c.Phone1, '') + ' ' + ISNULL(c.Phone2, '') LIKE '%' + @Phone + '%')
            AND (@Email IS NULL OR c.Email LIKE '%' + @Email + '%')))
    ORDER BY c.CustomerName
END
GO

CREATE PROCEDURE dbo.Customer_INS
    @BusinessId BIGINT,
    @CustomerName VARCHAR(100) = NULL,
    @CustomerNumber VARCHAR(100) = NULL,
    @CompanyName VARCHAR(100) = NULL,
    @StoreCreditBalance DECIMAL(18,4) = 0,
    @Address1 VARCHAR(100) = NULL,
    @Address2 VARCHAR(100) = NULL,
    @City VARCHAR(50) = NULL,
    @State VARCHAR(100) = NULL,
    @PostalCode VARCHAR(20) = NULL,
    @Phone1 VARCHAR(30) = NULL,
    @Phone2 VARCHAR(30) = NULL,
    @Email VARCHAR(200) = NULL,
    @Notes VARCHAR(2000) = NULL,
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    INSERT INTO dbo.tblCustomer (BusinessId, CustomerName, CustomerNumber, CompanyName, StoreCreditBalance, Address1, Address2,
                                 City, [State], PostalCode, Phone1, Phone2, Email, Notes, EnteredBy, DateEntered)
    VALUES (@BusinessId, @CustomerName, @CustomerNumber, @CompanyName, ISNULL(@StoreCreditBalance, 0), @Address1, @Address2,
            @City, @State, @PostalCode, @Phone1, @Phone2, @Email, @Notes, @EditUserId, GETDATE())
    RETURN SCOPE_IDENTITY()
END
GO

CREATE PROCEDURE dbo.Customer_UPD
    @CustomerId BIGINT,
    @CustomerName VARCHAR(100) = NULL,
    @CustomerNumber VARCHAR(100) = NULL,
    @CompanyName VARCHAR(100) = NULL,
    @StoreCreditBalance DECIMAL(18,4) = 0,
    @Address1 VARCHAR(100) = NULL,
    @Address2 VARCHAR(100) = NULL,
    @City VARCHAR(50) = NULL,
    @State VARCHAR(100) = NULL,
    @PostalCode VARCHAR(20) = NULL,
    @Phone1 VARCHAR(30) = NULL,
    @Phone2 VARCHAR(30) = NULL,
    @Email VARCHAR(200) = NULL,
    @Notes VARCHAR(2000) = NULL,
    @EditUserId BIGINT = NULL
AS
BEGIN
    UPDATE dbo.tblCustomer
    SET CustomerName = @CustomerName,
        CustomerNumber = @CustomerNumber,
        CompanyName = @CompanyName,
        StoreCreditBalance = ISNULL(@StoreCreditBalance, 0),
        Address1 = @Address1,
        Address2 = @Address2,
        City = @City,
        [State] = @State,
        PostalCode = @PostalCode,
        Phone1 = @Phone1,
        Phone2 = @Phone2,
        Email = @Email,
        Notes = @Notes,
        ModifiedBy = @EditUserId,
        DateModified = GETDATE()
    WHERE CustomerId = @CustomerId
      AND [Active] = 1
END
GO

CREATE PROCEDURE dbo.Customer_DEL
    @CustomerId BIGINT
AS
BEGIN
    UPDATE dbo.tblCustomer
    SET [Active] = 0,
        DateModified = GETDATE()
    WHERE CustomerId = @CustomerId
      AND [Active] = 1
END
GO

-- Store sessions

-- ShowAll 0 = the open session only.
CREATE PROCEDURE dbo.Session_SEL
    @BusinessId BIGINT,
    @ShowAll BIT = 0
AS
BEGIN
    SET NOCOUNT ON
    SELECT s.SessionId, s.DateOpened, uo.UserName AS OpenedBy, s.DateClosed, uc.UserName AS ClosedBy
    FROM dbo.tblSession s
        LEFT JOIN dbo.tblUser uo ON uo.UserId = s.OpenedBy
        LEFT JOIN dbo.tblUser uc ON uc.UserId = s.ClosedBy
    WHERE s.BusinessId = @BusinessId
      AND (@ShowAll = 1 OR s.DateClosed IS NULL)
    ORDER BY s.DateOpened DESC
END
GO

CREATE PROCEDURE dbo.Session_INS
    @BusinessId BIGINT,
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    INSERT INTO dbo.tblSession (BusinessId, OpenedBy, DateOpened) VALUES (@BusinessId, @EditUserId, GETDATE())
    RETURN SCOPE_IDENTITY()
END
GO

CREATE PROCEDURE dbo.Session_UPD_End
    @SessionId BIGINT,
    @EditUserId BIGINT = NULL
AS
BEGIN
    UPDATE dbo.tblSession
    SET ClosedBy = @EditUserId,
        DateClosed = GETDATE()
    WHERE SessionId = @SessionId
      AND DateClosed IS NULL
END
GO

-- Transactions

CREATE PROCEDURE dbo.Transaction_SEL_NextTransactionId
    @BusinessId BIGINT
AS
BEGIN
    SET NOCOUNT ON
    DECLARE @Next INT
    IF NOT EXISTS (SELECT BusinessId FROM dbo.tblTransactionNumber WHERE BusinessId = @BusinessId)
        INSERT INTO dbo.tblTransactionNumber (BusinessId, LastTransactionNumber)
        SELECT @BusinessId, ISNULL(MAX(TransactionNumber), 0) FROM dbo.tblTransaction WHERE BusinessId = @BusinessId
    UPDATE dbo.tblTransactionNumber SET LastTransactionNumber = LastTransactionNumber + 1 WHERE BusinessId = @BusinessId
    SELECT @Next = LastTransactionNumber FROM dbo.tblTransactionNumber WHERE BusinessId = @BusinessId
    RETURN @Next
END
GO

CREATE PROCEDURE dbo.Transaction_INS
    @BusinessId BIGINT,
    @TerminalId BIGINT = 0,
    @CustomerId BIGINT = 0,
    @OwnerTransactionId BIGINT = 0,
    @TransactionVoidId BIGINT = 0,
    @TransactionNumber VARCHAR(20),
    @Type VARCHAR(20),
    @SubTotal DECIMAL(18,4) = 0,
    @SalesTaxTotal DECIMAL(18,4) = 0,
    @IsTaxable BIT = 1,
    @ReceiptImage VARCHAR(MAX) = NULL,
    @EditUserId BIGINT = NULL,
    @Active BIT = 1
AS
BEGIN
    SET NOCOUNT ON
    INSERT INTO dbo.tblTransaction (BusinessId, TerminalId, CustomerId, OwnerTransactionId, TransactionVoidId, TransactionNumber, TypeDescr,
                                    SubTotal, SalesTaxTotal, IsTaxable, ReceiptImage, [Active], EnteredBy, DateEntered)
    VALUES (@BusinessId, ISNULL(@TerminalId, 0), ISNULL(@CustomerId, 0), ISNULL(@OwnerTransactionId, 0), ISNULL(@TransactionVoidId, 0),
            CAST(@TransactionNumber AS INT), @Type, @SubTotal, @SalesTaxTotal, @IsTaxable, @ReceiptImage, @Active, @EditUserId, GETDATE())
    RETURN SCOPE_IDENTITY()
END
GO

-- Moves stock for a transaction's items (and the items linked to them) whose item updates its
-- on-hand count: a sale takes stock, a refund or credit puts it back; Reverse 1 undoes that.
CREATE PROCEDURE dbo.Item_UPD_OnHandByTransaction
    @TransactionId BIGINT,
    @Reverse BIT = 0
AS
BEGIN
    DECLARE @BusinessId BIGINT
    DECLARE @Sign INT
    SELECT @BusinessId = BusinessId,
           @Sign = CASE WHEN TypeDescr = 'Sale' THEN -1 ELSE 1 END
    FROM dbo.tblTransaction WHERE TransactionId = @TransactionId
    IF @Reverse = 1 SET @Sign = -@Sign
    UPDATE dbo.tblItem
    SET OnHand = OnHand + @Sign * (SELECT SUM(ti.Quantity) FROM dbo.tblTransactionItem ti
                                   WHERE ti.TransactionId = @TransactionId AND ti.SKU = dbo.tblItem.SKU)
    WHERE BusinessId = @BusinessId
      AND AutoUpdateOnHand = 1
      AND [Active] = 1
      AND SKU IN (SELECT SKU FROM dbo.tblTransactionItem WHERE TransactionId = @TransactionId)
    UPDATE dbo.tblItem
    SET OnHand = OnHand + @Sign * (SELECT SUM(ti.Quantity * l.Quantity) FROM dbo.tblTransactionItem ti
                                       INNER JOIN dbo.tblItem o ON o.SKU = ti.SKU AND o.BusinessId = @BusinessId AND o.[Active] = 1
                                       INNER JOIN dbo.tblItemLink l ON l.OwnerItemId = o.ItemId
                                   WHERE ti.TransactionId = @TransactionId AND l.ItemId = dbo.tblItem.ItemId)
    WHERE AutoUpdateOnHand = 1
      AND ItemId IN (SELECT l.ItemId FROM dbo.tblTransactionItem ti
                         INNER JOIN dbo.tblItem o ON o.SKU = ti.SKU AND o.BusinessId = @BusinessId AND o.[Active] = 1
                         INNER JOIN dbo.tblItemLink l ON l.OwnerItemId = o.ItemId
                     WHERE ti.TransactionId = @TransactionId)
END
GO

-- Store credit paid on a sale comes off the customer's balance; store credit refunded is added.
-- Reverse 1 undoes a transaction's store credit.
CREATE PROCEDURE dbo.Customer_UPD_StoreCreditByTransaction
    @TransactionId BIGINT,
    @Amount DECIMAL(18,4),
    @Reverse BIT = 0
AS
BEGIN
    DECLARE @Change DECIMAL(18,4)
    SELECT @Change = CASE WHEN TypeDescr = 'Sale' THEN -@Amount ELSE @Amount END
    FROM dbo.tblTransaction WHERE TransactionId = @TransactionId AND [Active] = 1
    IF @Reverse = 1 SET @Change = -@Change
    UPDATE c
    SET StoreCreditBalance = c.StoreCreditBalance + @Change
    FROM dbo.tblCustomer c
        INNER JOIN dbo.tblTransaction t ON t.CustomerId = c.CustomerId
    WHERE t.TransactionId = @TransactionId
      AND @Change IS NOT NULL
END
GO

-- By TransactionId: the transaction and its children (its store credit given back). By
-- TransactionVoidId: only the void, and the transaction is no longer voided.
CREATE PROCEDURE dbo.Transaction_DEL
    @TransactionId BIGINT = NULL,
    @TransactionVoidId BIGINT = NULL
AS
BEGIN
    IF @TransactionVoidId IS NOT NULL
    BEGIN
        UPDATE dbo.tblTransaction SET TransactionVoidId = 0 WHERE TransactionVoidId = @TransactionVoidId
        DELETE FROM dbo.tblTransactionVoid WHERE TransactionVoidId = @TransactionVoidId
        RETURN 0
    END
    DECLARE @StoreCredit DECIMAL(18,4)
    SELECT @StoreCredit = SUM(Amount) FROM dbo.tblTransactionPayment WHERE TransactionId = @TransactionId AND PaymentType = 'Store_Credit'
    IF @StoreCredit IS NOT NULL
        EXEC dbo.Customer_UPD_StoreCreditByTransaction @TransactionId, @StoreCredit, 1
    DELETE FROM dbo.tblNote WHERE NoteTypeDescr = 'Transaction Item'
        AND OwnerId IN (SELECT TransactionItemId FROM dbo.tblTransactionItem WHERE TransactionId = @TransactionId)
    DELETE FROM dbo.tblNote WHERE NoteTypeDescr = 'Transaction' AND OwnerId = @TransactionId
    DELETE FROM dbo.tblTransactionItemAttribute
        WHERE TransactionItemId IN (SELECT TransactionItemId FROM dbo.tblTransactionItem WHERE TransactionId = @TransactionId)
    DELETE FROM dbo.tblTransactionItemSalesTax WHERE TransactionId = @TransactionId
    DELETE FROM dbo.tblTransactionItem WHERE TransactionId = @TransactionId
    DELETE FROM dbo.tblTransactionPayment WHERE TransactionId = @TransactionId
    DELETE FROM dbo.tblTransaction WHERE TransactionId = @TransactionId
END
GO

-- By TransactionId (any state; BusinessId may be left off), or by number (and customer) among
-- the active or the saved transactions. The customer columns are those CustomerLogic reads.
CREATE PROCEDURE dbo.Transaction_SEL
    @BusinessId BIGINT = NULL,
    @TransactionId INT = NULL,
    @TransactionNumber INT = NULL,
    @CustomerId BIGINT = NULL,
    @Active BIT = NULL
AS
BEGIN
    SET NOCOUNT ON
    SELECT t.TransactionId, t.TransactionNumber, t.OwnerTransactionId, t.TransactionVoidId, t.TypeDescr, t.IsTaxable,
           CASE WHEN t.TransactionVoidId <> 0 THEN 'Voided' WHEN t.[Active] = 0 THEN 'Saved' ELSE 'Complete' END AS Status,
           t.DateEntered, ISNULL(tm.TerminalDescr, '') AS TerminalDescr, ISNULL(u.UserName, '') AS UserName,
           t.SubTotal, t.SalesTaxTotal, t.SubTotal + t.SalesTaxTotal AS Total,
           t.CustomerId, ISNULL(c.CustomerNumber, '') AS CustomerNumber, ISNULL(c.CustomerName, '') AS CustomerName,
           ISNULL(c.CompanyName, '') AS CompanyName, ISNULL(c.StoreCreditBalance, 0) AS StoreCreditBalance,
           c.Address1, c.Address2, c.City, c.[State], c.PostalCode, c.Phone1, c.Phone2, c.Email, c.Notes
    FROM dbo.tblTransaction t
        LEFT JOIN dbo.tblTerminal tm ON tm.TerminalId = t.TerminalId
        LEFT JOIN dbo.tblUser u ON u.UserId = t.EnteredBy
        LEFT JOIN dbo.tblCustomer c ON c.CustomerId = t.CustomerId
    WHERE (@BusinessId IS NULL OR t.BusinessId = @BusinessId)
      AND (@TransactionId IS NULL OR t.TransactionId = @TransactionId)
      AND (@TransactionNumber IS NULL OR t.TransactionNumber = @TransactionNumber)
      AND (@CustomerId IS NULL OR t.CustomerId = @CustomerId)
      AND (@Active IS NULL OR @TransactionId IS NOT NULL OR t.[Active] = @Active)
    ORDER BY t.DateEntered DESC, t.TransactionId DESC
END
GO

-- Dates come as text 'MM/dd/yyyy HH:mm:ss'; a date left off leaves that end open.
CREATE PROCEDURE dbo.Transaction_SEL_ByDateRange
    @BusinessId BIGINT,
    @BeginDate VARCHAR(30) = NULL,
    @EndDate VARCHAR(30) = NULL,
    @CustomerId BIGINT = NULL,
    @Active BIT = 1
AS
BEGIN
    SET NOCOUNT ON
    SELECT t.TransactionId, t.TransactionNumber, t.OwnerTransactionId, t.TransactionVoidId, t.TypeDescr, t.IsTaxable,
           CASE WHEN t.TransactionVoidId <> 0 THEN 'Voided' WHEN t.[Active] = 0 THEN 'Saved' ELSE 'Complete' END AS Status,
           t.DateEntered, ISNULL(tm.TerminalDescr, '') AS TerminalDescr, ISNULL(u.UserName, '') AS UserName,
           t.SubTotal + t.SalesTaxTotal AS Total,
           t.CustomerId, ISNULL(c.CustomerNumber, '') AS CustomerNumber, ISNULL(c.CustomerName, '') AS CustomerName
    FROM dbo.tblTransaction t
        LEFT JOIN dbo.tblTerminal tm ON tm.TerminalId = t.TerminalId
        LEFT JOIN dbo.tblUser u ON u.UserId = t.EnteredBy
        LEFT JOIN dbo.tblCustomer c ON c.CustomerId = t.CustomerId
    WHERE t.BusinessId = @BusinessId
      AND (@BeginDate IS NULL OR t.DateEntered >= CAST(@BeginDate AS DATETIME))
      AND (@EndDate IS NULL OR t.DateEntered <= CAST(@EndDate AS DATETIME))
      AND (@CustomerId IS NULL OR t.CustomerId = @CustomerId)
      AND t.[Active] = ISNULL(@Active, 1)
    ORDER BY t.DateEntered DESC, t.TransactionId DESC
END
GO

-- The transaction and the refunds and credits made against it.
CREATE PROCEDURE dbo.Transaction_SEL_AllAssociated
    @TransactionId INT
AS
BEGIN
    SET NOCOUNT ON
    SELECT CASE WHEN t.TransactionVoidId <> 0 THEN 'Voided' ELSE 'Complete' END AS Status,
           t.TypeDescr, t.TransactionNumber, t.DateEntered, t.SubTotal + t.SalesTaxTotal AS Total, t.TransactionId
    FROM dbo.tblTransaction t
    WHERE (t.TransactionId = @TransactionId OR t.OwnerTransactionId = @TransactionId)
      AND t.[Active] = 1
    ORDER BY t.DateEntered, t.TransactionId
END
GO

CREATE PROCEDURE dbo.Transaction_SEL_ReceiptImage
    @TransactionId BIGINT
AS
BEGIN
    SET NOCOUNT ON
    SELECT ReceiptImage FROM dbo.tblTransaction WHERE TransactionId = @TransactionId
END
GO

-- Per type, the count and total of this terminal's transactions since DateEntered; a voided
-- transaction counts as 'Void'.
CREATE PROCEDURE dbo.Transaction_SEL_CountByTerminal
    @TerminalId BIGINT,
    @DateEntered DATETIME
AS
BEGIN
    SET NOCOUNT ON
    SELECT CASE WHEN TransactionVoidId <> 0 THEN 'Void' ELSE TypeDescr END AS TypeDescr,
           COUNT(TransactionId) AS TransactionCount, SUM(SubTotal + SalesTaxTotal) AS Amount
    FROM dbo.tblTransaction
    WHERE TerminalId = @TerminalId
      AND DateEntered >= @DateEntered
      AND [Active] = 1
    GROUP BY CASE WHEN TransactionVoidId <> 0 THEN 'Void' ELSE TypeDescr END
END
GO

-- Per payment type, what this terminal's unvoided transactions since DateEntered took in;
-- refunds and credits count against it.
CREATE PROCEDURE dbo.Transaction_SEL_SalesTotals
    @TerminalId BIGINT,
    @DateEntered DATETIME
AS
BEGIN
    SET NOCOUNT ON
    SELECT p.PaymentType, SUM(CASE WHEN t.TypeDescr = 'Sale' THEN p.Amount ELSE -p.Amount END) AS Amount
    FROM dbo.tblTransactionPayment p
        INNER JOIN dbo.tblTransaction t ON t.TransactionId = p.TransactionId
    WHERE t.TerminalId = @TerminalId
      AND t.DateEntered >= @DateEntered
      AND t.[Active] = 1
      AND t.TransactionVoidId = 0
    GROUP BY p.PaymentType
END
GO

-- Lines of unvoided sales sold below their original price, and the amount taken off.
CREATE PROCEDURE dbo.Transaction_SEL_DiscountsByTerminal
    @BusinessId BIGINT,
    @TerminalId BIGINT,
    @BeginDate DATETIME,
    @EndDate DATETIME
AS
BEGIN
    SET NOCOUNT ON
    SELECT COUNT(ti.TransactionItemId) AS DiscountCount,
           ISNULL(SUM((ti.OriginalSalesPrice - ti.ActualSalesPrice) * ti.Quantity), 0) AS Amount
    FROM dbo.tblTransactionItem ti
        INNER JOIN dbo.tblTransaction t ON t.TransactionId = ti.TransactionId
    WHERE t.BusinessId = @BusinessId
      AND t.TerminalId = @TerminalId
      AND t.DateEntered BETWEEN @BeginDate AND @EndDate
      AND t.TypeDescr = 'Sale'
      AND t.[Active] = 1
      AND t.TransactionVoidId = 0
      AND ti.ActualSalesPrice < ti.OriginalSalesPrice
END
GO

-- The taxes of a transaction, one row per tax, for the invoice.
CREATE PROCEDURE dbo.Transaction_SEL_SalesTax
    @TransactionId INT
AS
BEGIN
    SET NOCOUNT ON
    SELECT SalesTaxId, SalesTaxDescr, SalesTaxPercent, SUM(SalesTaxAmount) AS SalesTaxAmount
    FROM dbo.tblTransactionItemSalesTax
    WHERE TransactionId = @TransactionId
    GROUP BY SalesTaxId, SalesTaxDescr, SalesTaxPercent
    ORDER BY SalesTaxDescr
END
GO

-- Voids the transaction: stock and store credit go back.
CREATE PROCEDURE dbo.TransactionVoid_INS
    @TransactionId BIGINT,
    @MerchantTransactionId BIGINT = 0,
    @ReceiptImage VARCHAR(MAX) = NULL,
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    DECLARE @TransactionVoidId BIGINT
    DECLARE @StoreCredit DECIMAL(18,4)
    IF NOT EXISTS (SELECT TransactionId FROM dbo.tblTransaction WHERE TransactionId = @TransactionId AND TransactionVoidId = 0)
        RETURN 0
    INSERT INTO dbo.tblTransactionVoid (TransactionId, MerchantTransactionId, ReceiptImage, EnteredBy, DateEntered)
    VALUES (@TransactionId, ISNULL(@MerchantTransactionId, 0), @ReceiptImage, @EditUserId, GETDATE())
    SET @TransactionVoidId = SCOPE_IDENTITY()
    UPDATE dbo.tblTransaction SET TransactionVoidId = @TransactionVoidId WHERE TransactionId = @TransactionId
    IF EXISTS (SELECT TransactionId FROM dbo.tblTransaction WHERE TransactionId = @TransactionId AND [Active] = 1)
        EXEC dbo.Item_UPD_OnHandByTransaction @TransactionId, 1
    SELECT @StoreCredit = SUM(Amount) FROM dbo.tblTransactionPayment WHERE TransactionId = @TransactionId AND PaymentType = 'Store_Credit'
    IF @StoreCredit IS NOT NULL
        EXEC dbo.Customer_UPD_StoreCreditByTransaction @TransactionId, @StoreCredit, 1
    RETURN @TransactionVoidId
END
GO

CREATE PROCEDURE dbo.TransactionItem_INS
    @TransactionId BIGINT,
    @SKU VARCHAR(50),
    @ItemDescr VARCHAR(200) = NULL,
    @Quantity DECIMAL(18,6) = 0,
    @OriginalSalesPrice DECIMAL(18,4) = 0,
    @ActualSalesPrice DECIMAL(18,4) = 0,
    @IsTaxable BIT = 0,
    @SalesTaxId BIGINT = 0,
    @AvgCost DECIMAL(18,4) = 0,
    @IsEBTQualified BIT = 0,
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    INSERT INTO dbo.tblTransactionItem (TransactionId, SKU, ItemDescr, Quantity, OriginalSalesPrice, ActualSalesPrice, IsTaxable,
                                        SalesTaxId, AvgCost, IsEBTQualified, EnteredBy, DateEntered)
    VALUES (@TransactionId, @SKU, @ItemDescr, @Quantity, @OriginalSalesPrice, @ActualSalesPrice, @IsTaxable,
            @SalesTaxId, @AvgCost, @IsEBTQualified, @EditUserId, GETDATE())
    RETURN SCOPE_IDENTITY()
END
GO

CREATE PROCEDURE dbo.TransactionItem_SEL_ByTransactionId
    @TransactionId BIGINT
AS
BEGIN
    SET NOCOUNT ON
    SELECT TransactionItemId, SKU, ItemDescr, OriginalSalesPrice, ActualSalesPrice, AvgCost, IsTaxable, Quantity,
           SalesTaxId, IsEBTQualified, Quantity * ActualSalesPrice AS ExtSalesPrice
    FROM dbo.tblTransactionItem
    WHERE TransactionId = @TransactionId
    ORDER BY TransactionItemId
END
GO

-- What the unvoided refunds of a sale took back, per SKU and price.
CREATE PROCEDURE dbo.TransactionItem_SEL_RefundedItems
    @OwnerTransactionId BIGINT
AS
BEGIN
    SET NOCOUNT ON
    SELECT ti.SKU, ti.ActualSalesPrice, SUM(ti.Quantity) AS Quantity
    FROM dbo.tblTransactionItem ti
        INNER JOIN dbo.tblTransaction t ON t.TransactionId = ti.TransactionId
    WHERE t.OwnerTransactionId = @OwnerTransactionId
      AND t.TypeDescr = 'Refund'
      AND t.[Active] = 1
      AND t.TransactionVoidId = 0
    GROUP BY ti.SKU, ti.ActualSalesPrice
END
GO

CREATE PROCEDURE dbo.TransactionItemSalesTax_INS
    @TransactionId BIGINT,
    @TransactionItemId BIGINT,
    @SalesTaxId BIGINT,
    @SalesTaxAmount DECIMAL(18,6) = 0,
    @SalesTaxDescr VARCHAR(100) = NULL,
    @SalesTaxPercent DECIMAL(9,4) = 0,
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    INSERT INTO dbo.tblTransactionItemSalesTax (TransactionId, TransactionItemId, SalesTaxId, SalesTaxAmount, SalesTaxDescr, SalesTaxPercent, EnteredBy, DateEntered)
    VALUES (@TransactionId, @TransactionItemId, @SalesTaxId, @SalesTaxAmount, @SalesTaxDescr, @SalesTaxPercent, @EditUserId, GETDATE())
    RETURN SCOPE_IDENTITY()
END
GO

CREATE PROCEDURE dbo.TransactionItemSalesTax_SEL
    @TransactionItemId BIGINT
AS
BEGIN
    SET NOCOUNT ON
    SELECT SalesTaxId, SalesTaxAmount, SalesTaxPercent, SalesTaxDescr
    FROM dbo.tblTransactionItemSalesTax
    WHERE TransactionItemId = @TransactionItemId
    ORDER BY TransactionItemSalesTaxId
END
GO

CREATE PROCEDURE dbo.TransactionItemAttribute_INS
    @TransactionItemId BIGINT,
    @AttributeDescr VARCHAR(100) = NULL,
    @AttributeGroupDescr VARCHAR(100) = NULL,
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    INSERT INTO dbo.tblTransactionItemAttribute (TransactionItemId, AttributeDescr, AttributeGroupDescr, EnteredBy, DateEntered)
    VALUES (@TransactionItemId, @AttributeDescr, @AttributeGroupDescr, @EditUserId, GETDATE())
    RETURN SCOPE_IDENTITY()
END
GO

CREATE PROCEDURE dbo.TransactionItemAttribute_SEL
    @TransactionItemId BIGINT
AS
BEGIN
    SET NOCOUNT ON
    SELECT AttributeDescr, AttributeGroupDescr
    FROM dbo.tblTransactionItemAttribute
    WHERE TransactionItemId = @TransactionItemId
    ORDER BY TransactionItemAttributeId
END
GO

-- A store credit payment moves the customer's balance.
CREATE PROCEDURE dbo.TransactionPayment_INS
    @TransactionId BIGINT,
    @Amount DECIMAL(18,4),
    @PaymentType VARCHAR(20),
    @PaymentAuthCode VARCHAR(50) = NULL,
    @PaymentTransactionId BIGINT = NULL,
    @PaymentNumber VARCHAR(50) = NULL,
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    DECLARE @TransactionPaymentId BIGINT
    INSERT INTO dbo.tblTransactionPayment (TransactionId, Amount, PaymentType, PaymentAuthCode, PaymentTransactionId, PaymentNumber, EnteredBy, DateEntered)
    VALUES (@TransactionId, @Amount, @PaymentType, @PaymentAuthCode, @PaymentTransactionId, @PaymentNumber, @EditUserId, GETDATE())
    SET @TransactionPaymentId = SCOPE_IDENTITY()
    IF @PaymentType = 'Store_Credit'
        EXEC dbo.Customer_UPD_StoreCreditByTransaction @TransactionId, @Amount, 0
    RETURN @TransactionPaymentId
END
GO

CREATE PROCEDURE dbo.TransactionPayment_SEL
    @TransactionId BIGINT
AS
BEGIN
    SET NOCOUNT ON
    SELECT PaymentType, Amount, PaymentAuthCode, PaymentTransactionId, PaymentNumber
    FROM dbo.tblTransactionPayment
    WHERE TransactionId = @TransactionId
    ORDER BY TransactionPaymentId
END
GO

CREATE PROCEDURE dbo.Note_INS
    @OwnerId BIGINT,
    @Note VARCHAR(2000) = NULL,
    @NoteTypeDescr VARCHAR(50),
    @EditUserId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    INSERT INTO dbo.tblNote (OwnerId, NoteTypeDescr, Note, EnteredBy, DateEntered)
    VALUES (@OwnerId, @NoteTypeDescr, @Note, @EditUserId, GETDATE())
    RETURN SCOPE_IDENTITY()
END
GO

CREATE PROCEDURE dbo.Note_SEL
    @OwnerId BIGINT,
    @NoteTypeDescr VARCHAR(50)
AS
BEGIN
    SET NOCOUNT ON
    SELECT Note FROM dbo.tblNote WHERE OwnerId = @OwnerId AND NoteTypeDescr = @NoteTypeDescr ORDER BY NoteId
END
GO

-- ==== Reports (014 ReportData: Report_* procedures behind the report layouts) ====

-- The inventory and sales procedures take up to three attribute group names from
-- AttributeGroupDescrList ('Department,Category') and return each item's value in those groups
-- ('' when it has none) as ReportColumn1..3, which the layouts' group formulas read.

-- Inventory on hand, valued at average cost and at the sales price.
CREATE PROCEDURE dbo.Report_InventoryReport_ByAttributeList
    @BusinessId BIGINT,
    @TerminalId BIGINT = NULL,
    @AttributeGroupDescrList VARCHAR(1000) = NULL
AS
BEGIN
    SET NOCOUNT ON
    DECLARE @List VARCHAR(1010)
    DECLARE @Pos INT
    DECLARE @Group1 VARCHAR(100)
    DECLARE @Group2 VARCHAR(100)
    DECLARE @Group3 VARCHAR(100)
    SET @List = ISNULL(@AttributeGroupDescrList, '') + ',,,'
    SET @Pos = CHARINDEX(',', @List)
    SET @Group1 = LTRIM(RTRIM(SUBSTRING(@List, 1, @Pos - 1)))
    SET @List = SUBSTRING(@List, @Pos + 1, 1010)
    SET @Pos = CHARINDEX(',', @List)
    SET @Group2 = LTRIM(RTRIM(SUBSTRING(@List, 1, @Pos - 1)))
    SET @List = SUBSTRING(@List, @Pos + 1, 1010)
    SET @Pos = CHARINDEX(',', @List)
    SET @Group3 = LTRIM(RTRIM(SUBSTRING(@List, 1, @Pos - 1)))
    SELECT i.ItemId, i.SKU, i.ItemDescr, i.OnHand, i.SalesPrice, i.AvgCost,
           i.OnHand * i.AvgCost AS ExtCost, i.OnHand * i.SalesPrice AS ExtPrice,
           ISNULL((SELECT MAX(a.AttributeDescr) FROM dbo.tblItemAttribute ia
                       INNER JOIN dbo.tblAttribute a ON a.AttributeId = ia.AttributeId
                       INNER JOIN dbo.tblAttribute g ON g.AttributeId = a.OwnerAttributeId
                   WHERE ia.ItemId = i.ItemId AND ia.AttributeSelected = 1 AND g.AttributeDescr = @Group1), '') AS ReportColumn1,
           ISNULL((SELECT MAX(a.AttributeDescr) FROM dbo.tblItemAttribute ia
                       INNER JOIN dbo.tblAttribute a ON a.AttributeId = ia.AttributeId
                       INNER JOIN dbo.tblAttribute g ON g.AttributeId = a.OwnerAttributeId
                   WHERE ia.ItemId = i.ItemId AND ia.AttributeSelected = 1 AND g.AttributeDescr = @Group2), '') AS ReportColumn2,
           ISNULL((SELECT MAX(a.AttributeDescr) FROM dbo.tblItemAttribute ia
                       INNER JOIN dbo.tblAttribute a ON a.AttributeId = ia.AttributeId
                       INNER JOIN dbo.tblAttribute g ON g.AttributeId = a.OwnerAttributeId
                   WHERE ia.ItemId = i.ItemId AND ia.AttributeSelected = 1 AND g.AttributeDescr = @Group3), '') AS ReportColumn3
    FROM dbo.tblItem i
    WHERE i.BusinessId = @BusinessId
      AND i.[Active] = 1
    ORDER BY i.SKU
END
GO

-- Items marked for the re-order report whose on-hand is at or below their minimum, with the
-- quantity that brings them back to their maximum and the vendor they last came from.
CREATE PROCEDURE dbo.Report_Inventory_ReorderReport
    @BusinessId BIGINT,
    @TerminalId BIGINT = NULL,
    @AttributeGroupDescrList VARCHAR(1000) = NULL
AS
BEGIN
    SET NOCOUNT ON
    DECLARE @List VARCHAR(1010)
    DECLARE @Pos INT
    DECLARE @Group1 VARCHAR(100)
    DECLARE @Group2 VARCHAR(100)
    DECLARE @Group3 VARCHAR(100)
    SET @List = ISNULL(@AttributeGroupDescrList, '') + ',,,'
    SET @Pos = CHARINDEX(',', @List)
    SET @Group1 = LTRIM(RTRIM(SUBSTRING(@List, 1, @Pos - 1)))
    SET @List = SUBSTRING(@List, @Pos + 1, 1010)
    SET @Pos = CHARINDEX(',', @List)
    SET @Group2 = LTRIM(RTRIM(SUBSTRING(@List, 1, @Pos - 1)))
    SET @List = SUBSTRING(@List, @Pos + 1, 1010)
    SET @Pos = CHARINDEX(',', @List)
    SET @Group3 = LTRIM(RTRIM(SUBSTRING(@List, 1, @Pos - 1)))
    SELECT i.ItemId, i.SKU, i.ItemDescr, i.OnHand, i.OnHandMin, i.OnHandMax,
           CASE WHEN i.OnHandMax > i.OnHand THEN i.OnHandMax - i.OnHand ELSE 0 END AS ReorderQuantity,
           i.SalesPrice, i.AvgCost, i.LastCost, ISNULL(v.VendorName, '') AS VendorName,
           ISNULL((SELECT MAX(a.AttributeDescr) FROM dbo.tblItemAttribute ia
                       INNER JOIN dbo.tblAttribute a ON a.AttributeId = ia.AttributeId
                       INNER JOIN dbo.tblAttribute g ON g.AttributeId = a.OwnerAttributeId
                   WHERE ia.ItemId = i.ItemId AND ia.AttributeSelected = 1 AND g.AttributeDescr = @Group1), '') AS ReportColumn1,
           ISNULL((SELECT MAX(a.AttributeDescr) FROM dbo.tblItemAttribute ia
                       INNER JOIN dbo.tblAttribute a ON a.AttributeId = ia.AttributeId
                       INNER JOIN dbo.tblAttribute g ON g.AttributeId = a.OwnerAttributeId
                   WHERE ia.ItemId = i.ItemId AND ia.AttributeSelected = 1 AND g.AttributeDescr = @Group2), '') AS ReportColumn2,
           ISNULL((SELECT MAX(a.AttributeDescr) FROM dbo.tblItemAttribute ia
                       INNER JOIN dbo.tblAttribute a ON a.AttributeId = ia.AttributeId
                       INNER JOIN dbo.tblAttribute g ON g.AttributeId = a.OwnerAttributeId
                   WHERE ia.ItemId = i.ItemId AND ia.AttributeSelected = 1 AND g.AttributeDescr = @Group3), '') AS ReportColumn3
    FROM dbo.tblItem i
        LEFT JOIN dbo.tblVendor v ON v.VendorId = i.LastVendorId
    WHERE i.BusinessId = @BusinessId
      AND i.[Active] = 1
      AND i.ShowOnReorderReport = 1
      AND i.OnHand <= i.OnHandMin
    ORDER BY i.SKU
END
GO

-- The lines of one receiving.
CREATE PROCEDURE dbo.Report_InventoryReceiving_SEL
    @ReceivedId BIGINT
AS
BEGIN
    SET NOCOUNT ON
    SELECT ri.ReceivedItemId, r.ReceivedId, r.DateEntered, ri.ItemId, i.SKU, i.ItemDescr,
           ri.VendorId, ISNULL(v.VendorName, '') AS VendorName, ri.Quantity, ri.Cost, ri.Quantity * ri.Cost AS ExtCost
    FROM dbo.tblReceivedItem ri
        INNER JOIN dbo.tblReceived r ON r.ReceivedId = ri.ReceivedId
        INNER JOIN dbo.tblItem i ON i.ItemId = ri.ItemId
        LEFT JOIN dbo.tblVendor v ON v.VendorId = ri.VendorId
    WHERE ri.ReceivedId = @ReceivedId
    ORDER BY ri.ReceivedItemId
END
GO

-- Sold items of the completed transactions in the range (dates as text; either may be left out),
-- of one customer unless CustomerId is 0, either the voided transactions (VoidsOnly = 1) or the
-- others. ReportColumn1..3 are the item's values in the attribute groups listed.
CREATE PROCEDURE dbo.Report_TransactionDetail_ByDateRange
    @BusinessId BIGINT,
    @TerminalId BIGINT = NULL,
    @AttributeGroupDescrList VARCHAR(1000) = NULL,
    @BeginDate VARCHAR(30) = NULL,
    @EndDate VARCHAR(30) = NULL,
    @VoidsOnly BIT = 0,
    @CustomerId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    DECLARE @List VARCHAR(1010)
    DECLARE @Pos INT
    DECLARE @Group1 VARCHAR(100)
    DECLARE @Group2 VARCHAR(100)
    DECLARE @Group3 VARCHAR(100)
    SET @List = ISNULL(@AttributeGroupDescrList, '') + ',,,'
    SET @Pos = CHARINDEX(',', @List)
    SET @Group1 = LTRIM(RTRIM(SUBSTRING(@List, 1, @Pos - 1)))
    SET @List = SUBSTRING(@List, @Pos + 1, 1010)
    SET @Pos = CHARINDEX(',', @List)
    SET @Group2 = LTRIM(RTRIM(SUBSTRING(@List, 1, @Pos - 1)))
    SET @List = SUBSTRING(@List, @Pos + 1, 1010)
    SET @Pos = CHARINDEX(',', @List)
    SET @Group3 = LTRIM(RTRIM(SUBSTRING(@List, 1, @Pos - 1)))
    SELECT t.TransactionId, t.TransactionNumber, t.DateEntered, t.TypeDescr,
           ISNULL(tm.TerminalDescr, '') AS TerminalDescr, ISNULL(u.UserName, '') AS UserName,
           t.CustomerId, ISNULL(c.CustomerNumber, '') AS CustomerNumber, ISNULL(c.CustomerName, '') AS CustomerName,
           ti.TransactionItemId, ti.SKU, ti.ItemDescr, ti.Quantity, ti.ActualSalesPrice,
           ti.Quantity * ti.ActualSalesPrice AS ExtSalesPrice, ti.AvgCost, ti.Quantity * ti.AvgCost AS ExtCost,
           ISNULL((SELECT MAX(a.AttributeDescr) FROM dbo.tblItem i
                       INNER JOIN dbo.tblItemAttribute ia ON ia.ItemId = i.ItemId
                       INNER JOIN dbo.tblAttribute a ON a.AttributeId = ia.AttributeId
                       INNER JOIN dbo.tblAttribute g ON g.AttributeId = a.OwnerAttributeId
                   WHERE i.BusinessId = t.BusinessId AND i.SKU = ti.SKU AND ia.AttributeSelected = 1 AND g.AttributeDescr = @Group1), '') AS ReportColumn1,
           ISNULL((SELECT MAX(a.AttributeDescr) FROM dbo.tblItem i
                       INNER JOIN dbo.tblItemAttribute ia ON ia.ItemId = i.ItemId
                       INNER JOIN dbo.tblAttribute a ON a.AttributeId = ia.AttributeId
                       INNER JOIN dbo.tblAttribute g ON g.AttributeId = a.OwnerAttributeId
                   WHERE i.BusinessId = t.BusinessId AND i.SKU = ti.SKU AND ia.AttributeSelected = 1 AND g.AttributeDescr = @Group2), '') AS ReportColumn2,
           ISNULL((SELECT MAX(a.AttributeDescr) FROM dbo.tblItem i
                       INNER JOIN dbo.tblItemAttribute ia ON ia.ItemId = i.ItemId
                       INNER JOIN dbo.tblAttribute a ON a.AttributeId = ia.AttributeId
                       INNER JOIN dbo.tblAttribute g ON g.AttributeId = a.OwnerAttributeId
                   WHERE i.BusinessId = t.BusinessId AND i.SKU = ti.SKU AND ia.AttributeSelected = 1 AND g.AttributeDescr = @Group3), '') AS ReportColumn3
    FROM dbo.tblTransactionItem ti
        INNER JOIN dbo.tblTransaction t ON t.TransactionId = ti.TransactionId
        LEFT JOIN dbo.tblTerminal tm ON tm.TerminalId = t.TerminalId
        LEFT JOIN dbo.tblUser u ON u.UserId = t.EnteredBy
        LEFT JOIN dbo.tblCustomer c ON c.CustomerId = t.CustomerId
    WHERE t.BusinessId = @BusinessId
      AND t.[Active] = 1
      AND (@BeginDate IS NULL OR t.DateEntered >= CAST(@BeginDate AS DATETIME))
      AND (@EndDate IS NULL OR t.DateEntered <= CAST(@EndDate AS DATETIME))
      AND (ISNULL(@CustomerId, 0) = 0 OR t.CustomerId = @CustomerId)
      AND ((ISNULL(@VoidsOnly, 0) = 1 AND t.TransactionVoidId <> 0) OR (ISNULL(@VoidsOnly, 0) = 0 AND t.TransactionVoidId = 0))
    ORDER BY t.TransactionNumber, ti.TransactionItemId
END
GO

-- Sales tax collected per tax in the range, with the sales it was charged on; voided and held
-- transactions left out.
CREATE PROCEDURE dbo.Report_SalesTax_SEL
    @BusinessId BIGINT,
    @BeginDate VARCHAR(30) = NULL,
    @EndDate VARCHAR(30) = NULL
AS
BEGIN
    SET NOCOUNT ON
    SELECT st.SalesTaxId, st.SalesTaxDescr, st.SalesTaxPercent,
           SUM(ti.Quantity * ti.ActualSalesPrice) AS TaxableAmount, SUM(st.SalesTaxAmount) AS SalesTaxAmount
    FROM dbo.tblTransactionItemSalesTax st
        INNER JOIN dbo.tblTransactionItem ti ON ti.TransactionItemId = st.TransactionItemId
        INNER JOIN dbo.tblTransaction t ON t.TransactionId = st.TransactionId
    WHERE t.BusinessId = @BusinessId
      AND t.[Active] = 1
      AND t.TransactionVoidId = 0
      AND (@BeginDate IS NULL OR t.DateEntered >= CAST(@BeginDate AS DATETIME))
      AND (@EndDate IS NULL OR t.DateEntered <= CAST(@EndDate AS DATETIME))
    GROUP BY st.SalesTaxId, st.SalesTaxDescr, st.SalesTaxPercent
    ORDER BY st.SalesTaxDescr
END
GO

-- Payments (ChangeDue rows included, so each type nets to what stayed in the drawer) of the
-- completed transactions in the range, filtered like the sales report.
CREATE PROCEDURE dbo.Report_TransactionPayment_ByDateRange
    @BusinessId BIGINT,
    @BeginDate VARCHAR(30) = NULL,
    @EndDate VARCHAR(30) = NULL,
    @VoidsOnly BIT = 0,
    @CustomerId BIGINT = NULL
AS
BEGIN
    SET NOCOUNT ON
    SELECT t.TransactionId, t.TransactionNumber, t.TypeDescr, p.PaymentType, p.PaymentAuthCode, p.PaymentNumber,
           p.Amount, t.DateEntered, ISNULL(u.UserName, '') AS UserName
    FROM dbo.tblTransactionPayment p
        INNER JOIN dbo.tblTransaction t ON t.TransactionId = p.TransactionId
        LEFT JOIN dbo.tblUser u ON u.UserId = t.EnteredBy
    WHERE t.BusinessId = @BusinessId
      AND t.[Active] = 1
      AND (@BeginDate IS NULL OR t.DateEntered >= CAST(@BeginDate AS DATETIME))
      AND (@EndDate IS NULL OR t.DateEntered <= CAST(@EndDate AS DATETIME))
      AND (ISNULL(@CustomerId, 0) = 0 OR t.CustomerId = @CustomerId)
      AND ((ISNULL(@VoidsOnly, 0) = 1 AND t.TransactionVoidId <> 0) OR (ISNULL(@VoidsOnly, 0) = 0 AND t.TransactionVoidId = 0))
    ORDER BY t.TransactionNumber, p.TransactionPaymentId
END
GO
