-- DrabeDexVB: the database of DrabeDex VB.Net (NorbeVan) and Consolidated Reporting (FWConDemo).
-- One T-SQL script, run in order; the build turns it into DrabeDexVB.MDF, which both sign-ons attach.
-- Derived from the code itself: the columns each part names in its SQL, typed by the SqlParameter
-- definitions of the table classes (GarroRo), keyed by the column each class reads back with
-- @@IDENTITY, NULL only where the classes' concurrency checks allow a NULL original (the dates),
-- defaults from the values the classes give a new record. Text columns compare case-insensitively.

CREATE TABLE AdjustmentDetailTable (
    AdjustmentDetailID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AdjustmentHeaderID int NOT NULL DEFAULT 0,
    InventoryID int NOT NULL DEFAULT 1,
    Comment nvarchar(60) NOT NULL DEFAULT '',
    QuantityAdjustment bit NOT NULL DEFAULT 1,
    NewQuantity money NOT NULL DEFAULT 0,
    NewPartCost money NOT NULL DEFAULT 0
)
GO

CREATE TABLE AdjustmentHeaderTable (
    AdjustmentHeaderID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SystemID int NOT NULL DEFAULT 0,
    Status nvarchar(10) NOT NULL DEFAULT 'OPEN',
    UserName nvarchar(30) NOT NULL DEFAULT '',
    AdjustmentDate datetime NULL,
    LocationID int NOT NULL DEFAULT 1
)
GO

CREATE TABLE AssemblyCodeTable (
    AssemblyID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    AssemblyCode varchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE BinShelfCodeTable (
    BinShelfID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    BinShelfCode varchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE CategoryCodeTable (
    CategoryID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CategoryCode varchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE ClassCodeTable (
    ClassID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ClassCode varchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE ComponentCodeTable (
    ComponentID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ComponentCode varchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE ContractCodeTable (
    ContractID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SystemID int NOT NULL DEFAULT 0,
    ContractCode nvarchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1,
    Allocation decimal(18,4) NOT NULL DEFAULT 0,
    Notes text NULL DEFAULT ''
)
GO

CREATE TABLE CostCodeTable (
    CostID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    CostCode varchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE CustomerCodeTable (
    CustomerID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SystemID int NOT NULL DEFAULT 0,
    CustomerCode nvarchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1,
    CustomerNumber nvarchar(12) NOT NULL DEFAULT '',
    CustomerPO nvarchar(12) NOT NULL DEFAULT '',
    CustomerName nvarchar(30) NOT NULL DEFAULT '',
    Address1 nvarchar(30) NOT NULL DEFAULT '',
    Address2 nvarchar(30) NOT NULL DEFAULT '',
    City nvarchar(20) NOT NULL DEFAULT '',
    State nvarchar(4) NOT NULL DEFAULT '',
    PostalCode nvarchar(10) NOT NULL DEFAULT '',
    Country nvarchar(30) NOT NULL DEFAULT '',
    TermsID int NOT NULL DEFAULT 1,
    PriceID int NOT NULL DEFAULT 1,
    TaxID int NOT NULL DEFAULT 1,
    Contact nvarchar(40) NOT NULL DEFAULT '',
    Phone nvarchar(14) NOT NULL DEFAULT '',
    Fax nvarchar(14) NOT NULL DEFAULT '',
    NightPhone nvarchar(14) NOT NULL DEFAULT '',
    EMail nvarchar(30) NOT NULL DEFAULT '',
    FederalID nvarchar(15) NOT NULL DEFAULT '',
    Notes text NULL DEFAULT ''
)
GO

CREATE TABLE DepartmentCodeTable (
    DepartmentID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    DepartmentCode varchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE EmployeeLicenseTable (
    EmployeeLicenseID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Comments varchar(60) NOT NULL DEFAULT '',
    EmployeeID int NOT NULL DEFAULT 1,
    Expires datetime NULL,
    Issued datetime NULL,
    LicenseNumber varchar(30) NOT NULL DEFAULT '',
    LicenseTypeID int NOT NULL DEFAULT 1,
    SystemID int NOT NULL DEFAULT 0,
    TaxID int NOT NULL DEFAULT 1
)
GO

CREATE TABLE EmployeeMasterTable (
    EmployeeID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ActiveEmployee bit NOT NULL DEFAULT 1,
    Address varchar(50) NOT NULL DEFAULT '',
    BirthDate datetime NULL,
    CellPhone varchar(14) NOT NULL DEFAULT '',
    City varchar(20) NOT NULL DEFAULT '',
    Country varchar(20) NOT NULL DEFAULT '',
    DateHired datetime NULL,
    DateTerminated datetime NULL,
    DepartmentID int NOT NULL DEFAULT 1,
    EMail varchar(40) NOT NULL DEFAULT '',
    EmergencyContact varchar(30) NOT NULL DEFAULT '',
    EmergencyPhone varchar(14) NOT NULL DEFAULT '',
    EmployeeCode varchar(30) NOT NULL DEFAULT '',
    EmployeeNumber varchar(10) NOT NULL DEFAULT '',
    FirstName varchar(15) NOT NULL DEFAULT '',
    HomePhone varchar(14) NOT NULL DEFAULT '',
    LastName varchar(20) NOT NULL DEFAULT '',
    LocationID int NOT NULL DEFAULT 1,
    Mechanic bit NOT NULL DEFAULT 0,
    MiddleInitial varchar(1) NOT NULL DEFAULT '',
    Notes text NULL DEFAULT '',
    PagerPhone varchar(14) NOT NULL DEFAULT '',
    PhoneExtension varchar(5) NOT NULL DEFAULT '',
    PostalCode varchar(10) NOT NULL DEFAULT '',
    ROBillingRate money NOT NULL DEFAULT 0,
    SocialSecurityNumber varchar(15) NOT NULL DEFAULT '',
    State varchar(10) NOT NULL DEFAULT '',
    SystemID int NOT NULL DEFAULT 0,
    Title varchar(30) NOT NULL DEFAULT '',
    WorkPhone varchar(14) NOT NULL DEFAULT ''
)
GO

CREATE TABLE FluidTicketEntryTable (
    TicketID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Tagged bit NOT NULL DEFAULT 1,
    PumpTransactionNo nvarchar(15) NOT NULL DEFAULT '',
    SystemID int NOT NULL DEFAULT 0,
    UnitID int NOT NULL DEFAULT 0,
    ReadingDate datetime NULL,
    TicketDate datetime NULL,
    VendorID int NOT NULL DEFAULT 0,
    TankID int NOT NULL DEFAULT 0,
    TypeFluidID int NOT NULL DEFAULT 0,
    FluidCategory nvarchar(20) NOT NULL DEFAULT '',
    TaxID int NOT NULL DEFAULT 0,
    DepartmentID int NOT NULL DEFAULT 0,
    ContractID int NOT NULL DEFAULT 0,
    EmployeeID int NOT NULL DEFAULT 0,
    OnOffRoadUse nvarchar(8) NOT NULL DEFAULT 'ROAD',
    FuelTaxReport bit NOT NULL DEFAULT 1,
    OutSidePurchase bit NOT NULL DEFAULT 0,
    CostPerUnit money NOT NULL DEFAULT 0,
    TotalCost money NOT NULL DEFAULT 0,
    Quantity money NOT NULL DEFAULT 0,
    FluidUnitOfMeasure nvarchar(10) NOT NULL DEFAULT 'GALLONS',
    CostPerUnitEntered bit NOT NULL DEFAULT 1,
    MeterReading bit NOT NULL DEFAULT 1,
    MeterType nvarchar(12) NOT NULL DEFAULT 'ODOMETER',
    MeterNumber int NOT NULL DEFAULT 0,
    NewReading money NOT NULL DEFAULT 0,
    LastReading money NOT NULL DEFAULT 0,
    ReadingChange money NOT NULL DEFAULT 0
)
GO

CREATE TABLE HoseCodeTable (
    SystemID int NOT NULL DEFAULT 0,
    TankID int NOT NULL DEFAULT 0,
    HoseNo int NOT NULL DEFAULT 0,
    Active bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE InventoryMasterTable (
    InventoryID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    SystemID int NOT NULL DEFAULT 0,
    PartID int NOT NULL DEFAULT 1,
    LocationID int NOT NULL DEFAULT 1,
    BinShelfID int NOT NULL DEFAULT 1,
    QtyOnHand money NOT NULL DEFAULT 0,
    PartCost money NOT NULL DEFAULT 0,
    LowLevel money NOT NULL DEFAULT 0,
    HighLevel money NOT NULL DEFAULT 0,
    LastUpdate datetime NULL,
    PrimaryVendorID int NOT NULL DEFAULT 1,
    AlternateVendorID int NOT NULL DEFAULT 1,
    QtyOnOrder money NOT NULL DEFAULT 0,
    QtyOnRO money NOT NULL DEFAULT 0
)
GO

CREATE TABLE InventoryTransactionTable (
    TransactionID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    InventoryID int NOT NULL DEFAULT 0,
    SystemID int NOT NULL DEFAULT 0,
    TicketID int NOT NULL DEFAULT 0,
    VendorID int NOT NULL DEFAULT 0,
    EmployeeID int NOT NULL DEFAULT 0,
    TranDate datetime NULL,
    Source nvarchar(15) NOT NULL DEFAULT '',
    UserName nvarchar(30) NOT NULL DEFAULT '',
    PONumber nvarchar(15) NOT NULL DEFAULT '',
    OldQtyOnHand money NOT NULL DEFAULT 0,
    OldPartCost money NOT NULL DEFAULT 0,
    NewQtyOnHand money NOT NULL DEFAULT 0,
    NewPartCost money NOT NULL DEFAULT 0,
    TranQty money NOT NULL DEFAULT 0,
    TranCost money NOT NULL DEFAULT 0,
    TranFreight money NOT NULL DEFAULT 0,
    TranTax money NOT NULL DEFAULT 0
)
GO

CREATE TABLE InvoiceDetailTable (
    InvoiceDetailID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    InvoiceFreight decimal(18,2) NOT NULL DEFAULT 0,
    InvoiceHeaderID int NOT NULL DEFAULT 0,
    InvoicePartCost decimal(18,4) NOT NULL DEFAULT 0,
    InvoiceQuantity decimal(18,1) NOT NULL DEFAULT 0,
    InvoiceSalesTax decimal(18,4) NOT NULL DEFAULT 0,
    InvoiceTaxable bit NOT NULL DEFAULT 1,
    ReceivePODetailID int NOT NULL DEFAULT 0
)
GO

CREATE TABLE InvoiceHeaderTable (
    InvoiceHeaderID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SystemID int NULL DEFAULT 0,
    POHeaderID int NULL DEFAULT 0,
    ReceivePOHeaderID int NULL DEFAULT 0,
    UserName nvarchar(30) NULL DEFAULT '',
    InvoiceDate datetime NULL,
    DueDate datetime NULL,
    VendorInvoiceNumber nvarchar(15) NULL DEFAULT '',
    ShippingNumber nvarchar(15) NULL DEFAULT '',
    InvoiceTotalFreight money NULL DEFAULT 0,
    TermsID int NULL DEFAULT 0,
    Imported bit NOT NULL DEFAULT 0,
    InvoiceTotalPartCost money NOT NULL DEFAULT 0,
    InvoiceTotalSalesTax money NOT NULL DEFAULT 0,
    Status nvarchar(10) NOT NULL DEFAULT ''
)
GO
-- The invoice totals are kept by the database (012 clsInvoiceHeaderTable reads them; no insert or
-- update of the program writes them): part cost and sales tax summed over the invoice's lines.
CREATE TRIGGER InvoiceDetailTotals ON InvoiceDetailTable AFTER INSERT, UPDATE, DELETE AS
UPDATE InvoiceHeaderTable SET
    InvoiceTotalPartCost = ISNULL((SELECT SUM(InvoiceDetailTable.InvoiceQuantity * InvoiceDetailTable.InvoicePartCost) FROM InvoiceDetailTable WHERE InvoiceDetailTable.InvoiceHeaderID = InvoiceHeaderTable.InvoiceHeaderID), 0),
    InvoiceTotalSalesTax = ISNULL((SELECT SUM(InvoiceDetailTable.InvoiceSalesTax) FROM InvoiceDetailTable WHERE InvoiceDetailTable.InvoiceHeaderID = InvoiceHeaderTable.InvoiceHeaderID), 0)
WHERE InvoiceHeaderID IN (SELECT InvoiceHeaderID FROM inserted UNION SELECT InvoiceHeaderID FROM deleted)
GO

CREATE TABLE JobCodeTable (
    JobID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SystemID int NOT NULL DEFAULT 0,
    CustomerID int NOT NULL DEFAULT 1,
    Active bit NOT NULL DEFAULT 1,
    JobCode nvarchar(30) NOT NULL DEFAULT '',
    Address1 nvarchar(30) NOT NULL DEFAULT '',
    Address2 nvarchar(30) NOT NULL DEFAULT '',
    City nvarchar(20) NOT NULL DEFAULT '',
    State nvarchar(4) NOT NULL DEFAULT '',
    PostalCode nvarchar(10) NOT NULL DEFAULT '',
    Country nvarchar(30) NOT NULL DEFAULT '',
    Contact nvarchar(40) NOT NULL DEFAULT '',
    Phone nvarchar(14) NOT NULL DEFAULT '',
    Fax nvarchar(14) NOT NULL DEFAULT '',
    NightPhone nvarchar(14) NOT NULL DEFAULT '',
    CellPhone nvarchar(14) NOT NULL DEFAULT '',
    EMail nvarchar(30) NOT NULL DEFAULT '',
    Discount decimal(18,4) NOT NULL DEFAULT 0,
    Notes text NULL DEFAULT ''
)
GO

CREATE TABLE LicenseTypeCodeTable (
    LicenseTypeID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    LicenseTypeCode varchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE LocationCodeTable (
    LocationID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    LocationCode nvarchar(30) NOT NULL DEFAULT '',
    SystemID int NOT NULL DEFAULT 0,
    Active bit NOT NULL DEFAULT 1,
    Inventory bit NOT NULL DEFAULT 1,
    Shop bit NOT NULL DEFAULT 1,
    CompanyName nvarchar(40) NOT NULL DEFAULT '',
    Address nvarchar(120) NOT NULL DEFAULT '',
    PhoneNumber nvarchar(14) NOT NULL DEFAULT '',
    FaxNumber nvarchar(14) NOT NULL DEFAULT '',
    EMail nvarchar(40) NOT NULL DEFAULT '',
    Contact nvarchar(40) NOT NULL DEFAULT ''
)
GO

CREATE TABLE ManufacturerCodeTable (
    ManufacturerID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ManufacturerCode varchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE ModelCodeTable (
    ModelID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ModelCode varchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE PartCodeTable (
    PartID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Active bit NOT NULL DEFAULT 1,
    CategoryID int NOT NULL DEFAULT 1,
    Description nvarchar(120) NOT NULL DEFAULT '',
    PartCode nvarchar(60) NOT NULL DEFAULT '',
    WarrantyDays int NOT NULL DEFAULT 0,
    WarrantyHours int NOT NULL DEFAULT 0,
    WarrantyMiles int NOT NULL DEFAULT 0
)
GO

CREATE TABLE PayRollTimeTable (
    PayrollID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    EmployeeID int NOT NULL DEFAULT 0,
    SystemID int NOT NULL DEFAULT 0,
    BeginningDate datetime NULL,
    EndingDate datetime NULL,
    Hours decimal(18,2) NOT NULL DEFAULT 0,
    Comments varchar(60) NOT NULL DEFAULT ''
)
GO

CREATE TABLE PMGroupCodeTable (
    PMGroupID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PMGroupCode varchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE PMGroupScheduleTable (
    PMGroupScheduleID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PMGroupID int NOT NULL DEFAULT 1,
    RepairID int NOT NULL DEFAULT 1,
    Frequency varchar(20) NOT NULL DEFAULT 'EACH',
    TypeSchedule varchar(20) NOT NULL DEFAULT 'FLOATING',
    ServiceLevel varchar(50) NOT NULL DEFAULT '0 - NO OTHER LEVELS INCLUDED',
    ServiceDays int NOT NULL DEFAULT 0,
    ServiceHours int NOT NULL DEFAULT 0,
    ServiceMiles int NOT NULL DEFAULT 0,
    ServiceFuel int NOT NULL DEFAULT 0,
    ServiceOther int NOT NULL DEFAULT 0
)
GO

CREATE TABLE PODetailTable (
    PODetailID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    POHeaderID int NOT NULL DEFAULT 0,
    ItemStatus nvarchar(15) NOT NULL DEFAULT 'OPEN',
    InventoryID int NOT NULL DEFAULT 0,
    Comment nvarchar(60) NOT NULL DEFAULT '',
    Quantity float NOT NULL DEFAULT 0,
    PartCost float NOT NULL DEFAULT 0,
    SalesTax float NOT NULL DEFAULT 0,
    Freight float NOT NULL DEFAULT 0,
    QtyReceived float NOT NULL DEFAULT 0,
    Taxable bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE POHeaderTable (
    POHeaderID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SystemID int NOT NULL DEFAULT 0,
    UserName varchar(30) NOT NULL DEFAULT '',
    PODate datetime NULL,
    PONumber varchar(15) NOT NULL DEFAULT '',
    Contact varchar(20) NOT NULL DEFAULT '',
    Note varchar(80) NOT NULL DEFAULT '',
    Status varchar(15) NOT NULL DEFAULT 'OPEN',
    VendorID int NOT NULL DEFAULT 0,
    LocationID int NOT NULL DEFAULT 0,
    POFreight real NOT NULL DEFAULT 0,
    POPartCost money NOT NULL DEFAULT 0,
    POSalesTax money NOT NULL DEFAULT 0
)
GO
-- The purchase order totals are kept by the database (012 clsPOHeaderTable reads them; no insert
-- or update of the program writes them): part cost (quantity x cost) and sales tax of the lines.
CREATE TRIGGER PODetailTotals ON PODetailTable AFTER INSERT, UPDATE, DELETE AS
UPDATE POHeaderTable SET
    POPartCost = ISNULL((SELECT SUM(PODetailTable.Quantity * PODetailTable.PartCost) FROM PODetailTable WHERE PODetailTable.POHeaderID = POHeaderTable.POHeaderID), 0),
    POSalesTax = ISNULL((SELECT SUM(PODetailTable.SalesTax) FROM PODetailTable WHERE PODetailTable.POHeaderID = POHeaderTable.POHeaderID), 0)
WHERE POHeaderID IN (SELECT POHeaderID FROM inserted UNION SELECT POHeaderID FROM deleted)
GO

CREATE TABLE PostedFluidTicketTable (
    TicketID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ContractID int NOT NULL DEFAULT 0,
    CostPerUnit float NOT NULL DEFAULT 0,
    CostPerUnitEntered bit NOT NULL DEFAULT 1,
    DepartmentID int NOT NULL DEFAULT 0,
    EmployeeID int NOT NULL DEFAULT 0,
    FluidCategory varchar(20) NOT NULL DEFAULT '',
    FluidUnitOfMeasure varchar(10) NOT NULL DEFAULT '',
    FuelTaxReport bit NOT NULL DEFAULT 1,
    LastReading float NOT NULL DEFAULT 0,
    MeterNumber int NOT NULL DEFAULT 0,
    MeterReading bit NOT NULL DEFAULT 1,
    MeterType varchar(12) NOT NULL DEFAULT '',
    NewReading float NOT NULL DEFAULT 0,
    OnOffRoadUse varchar(8) NOT NULL DEFAULT 'ROAD',
    OutSidePurchase bit NOT NULL DEFAULT 1,
    PumpTransactionNo varchar(15) NOT NULL DEFAULT '',
    Quantity float NOT NULL DEFAULT 0,
    ReadingChange float NOT NULL DEFAULT 0,
    ReadingDate datetime NULL,
    SystemID int NOT NULL DEFAULT 0,
    TankID int NOT NULL DEFAULT 0,
    TaxID int NOT NULL DEFAULT 0,
    TicketDate datetime NULL,
    TotalCost float NOT NULL DEFAULT 0,
    TransactionNO int NOT NULL DEFAULT 0,
    TypeFluidID int NOT NULL DEFAULT 0,
    UnitID int NOT NULL DEFAULT 0,
    VendorID int NOT NULL DEFAULT 0
)
GO

CREATE TABLE PreTripInspectionTable (
    InspectionID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    UnitID int NOT NULL DEFAULT 1,
    SystemID int NOT NULL DEFAULT 0,
    EmployeeID int NOT NULL DEFAULT 1,
    InspectionDateTime datetime NULL,
    PassedInspection bit NOT NULL DEFAULT 0,
    Comments varchar(60) NOT NULL DEFAULT ''
)
GO

CREATE TABLE PriceLevelTable (
    PriceID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PriceCode nvarchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1,
    PricePartsMarkup real NOT NULL DEFAULT 0,
    PriceLaborRate real NOT NULL DEFAULT 0
)
GO

CREATE TABLE ReasonCodeTable (
    ReasonID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ReasonCode varchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE ReceiveInventoryDetailTable (
    ReceiveInventoryDetailID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ReceiveInventoryHeaderID int NOT NULL DEFAULT 0,
    InventoryID int NOT NULL DEFAULT 0,
    Comment varchar(60) NOT NULL DEFAULT '',
    Quantity float NOT NULL DEFAULT 0,
    PartCost float NOT NULL DEFAULT 0,
    SalesTax float NOT NULL DEFAULT 0,
    Freight float NOT NULL DEFAULT 0,
    Taxable bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE ReceiveInventoryHeaderTable (
    ReceiveInventoryHeaderID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SystemID int NOT NULL DEFAULT 0,
    UserName nvarchar(30) NOT NULL DEFAULT '',
    ReceiptDate datetime NULL,
    PONumber nvarchar(15) NOT NULL DEFAULT '',
    Status nvarchar(10) NOT NULL DEFAULT 'OPEN',
    ShippingNumber nvarchar(15) NOT NULL DEFAULT '',
    Note nvarchar(80) NOT NULL DEFAULT '',
    VendorID int NOT NULL DEFAULT 0,
    LocationID int NOT NULL DEFAULT 0,
    TotalFreight money NOT NULL DEFAULT 0,
    TotalPartCost money NOT NULL DEFAULT 0,
    TotalSalesTax money NOT NULL DEFAULT 0
)
GO
-- The quick receipt totals are kept by the database (012 clsReceiveInventoryHeaderTable reads them;
-- 013 frmReceiveInventory spreads the freight by the part cost): sums over the receipt's lines.
CREATE TRIGGER ReceiveInventoryDetailTotals ON ReceiveInventoryDetailTable AFTER INSERT, UPDATE, DELETE AS
UPDATE ReceiveInventoryHeaderTable SET
    TotalPartCost = ISNULL((SELECT SUM(ReceiveInventoryDetailTable.Quantity * ReceiveInventoryDetailTable.PartCost) FROM ReceiveInventoryDetailTable WHERE ReceiveInventoryDetailTable.ReceiveInventoryHeaderID = ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID), 0),
    TotalSalesTax = ISNULL((SELECT SUM(ReceiveInventoryDetailTable.SalesTax) FROM ReceiveInventoryDetailTable WHERE ReceiveInventoryDetailTable.ReceiveInventoryHeaderID = ReceiveInventoryHeaderTable.ReceiveInventoryHeaderID), 0)
WHERE ReceiveInventoryHeaderID IN (SELECT ReceiveInventoryHeaderID FROM inserted UNION SELECT ReceiveInventoryHeaderID FROM deleted)
GO

CREATE TABLE ReceivePODetailTable (
    ReceivePODetailID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PODetailID int NOT NULL DEFAULT 0,
    QtyBackOrdered decimal(18,1) NOT NULL DEFAULT 0,
    ReceivePOHeaderID int NOT NULL DEFAULT 0,
    RecFreight decimal(18,2) NOT NULL DEFAULT 0,
    RecPartCost decimal(18,4) NOT NULL DEFAULT 0,
    RecQuantity decimal(18,1) NOT NULL DEFAULT 0,
    RecSalesTax decimal(18,4) NOT NULL DEFAULT 0,
    RecTaxable bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE ReceivePOHeaderTable (
    ReceivePOHeaderID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SystemID int NOT NULL DEFAULT 0,
    POHeaderID int NOT NULL DEFAULT 0,
    UserName varchar(30) NOT NULL DEFAULT '',
    Status varchar(10) NOT NULL DEFAULT '',
    ReceiptDate datetime NULL,
    ShippingNumber varchar(15) NOT NULL DEFAULT '',
    QC_ID int NOT NULL DEFAULT 0,
    AssistantID int NOT NULL DEFAULT 0,
    ManagerID int NOT NULL DEFAULT 0,
    RecTotalFreight money NOT NULL DEFAULT 0,
    Note varchar(80) NOT NULL DEFAULT '',
    RecTotalPartCost money NOT NULL DEFAULT 0,
    RecTotalSalesTax money NOT NULL DEFAULT 0
)
GO
-- The receipt totals are kept by the database (012 clsReceivePOHeaderTable reads them; no insert or
-- update of the program writes them; 013 frmReceivePO spreads the freight by the part cost): part
-- cost (quantity x cost) and sales tax of the receipt's lines.
CREATE TRIGGER ReceivePODetailTotals ON ReceivePODetailTable AFTER INSERT, UPDATE, DELETE AS
UPDATE ReceivePOHeaderTable SET
    RecTotalPartCost = ISNULL((SELECT SUM(ReceivePODetailTable.RecQuantity * ReceivePODetailTable.RecPartCost) FROM ReceivePODetailTable WHERE ReceivePODetailTable.ReceivePOHeaderID = ReceivePOHeaderTable.ReceivePOHeaderID), 0),
    RecTotalSalesTax = ISNULL((SELECT SUM(ReceivePODetailTable.RecSalesTax) FROM ReceivePODetailTable WHERE ReceivePODetailTable.ReceivePOHeaderID = ReceivePOHeaderTable.ReceivePOHeaderID), 0)
WHERE ReceivePOHeaderID IN (SELECT ReceivePOHeaderID FROM inserted UNION SELECT ReceivePOHeaderID FROM deleted)
GO

CREATE TABLE RepairCodeTable (
    RepairID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    RepairCode nvarchar(60) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1,
    CostID int NOT NULL DEFAULT 1,
    AssemblyID int NOT NULL DEFAULT 1,
    TireProcedure bit NOT NULL DEFAULT 0,
    StandardTime money NOT NULL DEFAULT 0,
    Notes text NULL DEFAULT ''
)
GO

CREATE TABLE ReturnDetailTable (
    ReturnDetailID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ReturnHeaderID int NOT NULL DEFAULT 0,
    InventoryID int NOT NULL DEFAULT 0,
    Comment nvarchar(60) NOT NULL DEFAULT '',
    Quantity money NOT NULL DEFAULT 0,
    PartCost money NOT NULL DEFAULT 0,
    SalesTax money NOT NULL DEFAULT 0,
    Taxable bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE ReturnHeaderTable (
    ReturnHeaderID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    UserName nvarchar(30) NOT NULL DEFAULT '',
    SystemID int NOT NULL DEFAULT 0,
    Status nvarchar(10) NOT NULL DEFAULT '',
    ReturnDate datetime NULL,
    PONumber nvarchar(15) NOT NULL DEFAULT '',
    Contact nvarchar(20) NOT NULL DEFAULT '',
    LocationID int NOT NULL DEFAULT 0,
    VendorID int NOT NULL DEFAULT 0,
    ReturnFreight money NOT NULL DEFAULT 0,
    ReturnPartCost money NOT NULL DEFAULT 0,
    ReturnSalesTax money NOT NULL DEFAULT 0
)
GO
-- The return totals are kept by the database (012 clsReturnHeaderTable reads them; no insert or
-- update of the program writes them; 013 frmReturnInventory spreads the freight by the part cost):
-- part cost (quantity x cost) and sales tax of the return's lines.
CREATE TRIGGER ReturnDetailTotals ON ReturnDetailTable AFTER INSERT, UPDATE, DELETE AS
UPDATE ReturnHeaderTable SET
    ReturnPartCost = ISNULL((SELECT SUM(ReturnDetailTable.Quantity * ReturnDetailTable.PartCost) FROM ReturnDetailTable WHERE ReturnDetailTable.ReturnHeaderID = ReturnHeaderTable.ReturnHeaderID), 0),
    ReturnSalesTax = ISNULL((SELECT SUM(ReturnDetailTable.SalesTax) FROM ReturnDetailTable WHERE ReturnDetailTable.ReturnHeaderID = ReturnHeaderTable.ReturnHeaderID), 0)
WHERE ReturnHeaderID IN (SELECT ReturnHeaderID FROM inserted UNION SELECT ReturnHeaderID FROM deleted)
GO

CREATE TABLE RODetailTable (
    RODetailID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    ROHeaderID int NOT NULL DEFAULT 0,
    InsideRepair bit NOT NULL DEFAULT 1,
    LocationID int NOT NULL DEFAULT 0,
    RepairID int NOT NULL DEFAULT 0,
    AssemblyID int NOT NULL DEFAULT 0,
    CostID int NOT NULL DEFAULT 0,
    Quantity int NOT NULL DEFAULT 1,
    Comment nvarchar(40) NOT NULL DEFAULT '',
    RODetailOther money NOT NULL DEFAULT 0,
    DetailMemo text NULL DEFAULT '',
    RODetailLabor money NOT NULL DEFAULT 0,
    RODetailParts money NOT NULL DEFAULT 0
)
GO

CREATE TABLE ROHeaderTable (
    ROHeaderID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    UserName nvarchar(30) NOT NULL DEFAULT '',
    SystemID int NOT NULL DEFAULT 0,
    AlternateRONumber nvarchar(15) NOT NULL DEFAULT '',
    DateScheduled datetime NULL,
    EstimatedCompletion datetime NULL,
    DateCompleted datetime NULL,
    DownTime int NOT NULL DEFAULT 0,
    Status nvarchar(15) NOT NULL DEFAULT 'OPEN',
    UnitID int NOT NULL DEFAULT 0,
    RENumber nvarchar(15) NOT NULL DEFAULT '',
    DepartmentID int NOT NULL DEFAULT 0,
    LocationID int NOT NULL DEFAULT 0,
    EmployeeID int NOT NULL DEFAULT 0,
    TaxID int NOT NULL DEFAULT 0,
    HeaderMemo text NULL DEFAULT '',
    HourMeter money NOT NULL DEFAULT 0,
    Odometer money NOT NULL DEFAULT 0,
    OtherMeter money NOT NULL DEFAULT 0,
    Reason nvarchar(40) NOT NULL DEFAULT '',
    Requestor nvarchar(40) NOT NULL DEFAULT '',
    DateCreated datetime NULL DEFAULT (getdate()),
    ROLabor money NOT NULL DEFAULT 0,
    ROOther money NOT NULL DEFAULT 0,
    ROParts money NOT NULL DEFAULT 0
)
GO

CREATE TABLE ROInventoryPartsTable (
    ROPartID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    RODetailID int NOT NULL DEFAULT 0,
    PartDate datetime NULL,
    InventoryID int NOT NULL DEFAULT 0,
    WarrantyExpires datetime NULL,
    WarrantyMiles int NOT NULL DEFAULT 0,
    WarrantyHours int NOT NULL DEFAULT 0,
    SerialNumber nvarchar(20) NOT NULL DEFAULT '',
    Taxable bit NOT NULL DEFAULT 0,
    MarkUp money NOT NULL DEFAULT 0,
    ROQty money NOT NULL DEFAULT 0,
    ROCost money NOT NULL DEFAULT 0,
    ROTax money NOT NULL DEFAULT 0
)
GO

CREATE TABLE ROLaborTable (
    ROLaborID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    RODetailID int NOT NULL DEFAULT 0,
    LaborDate datetime NULL,
    EmployeeID int NOT NULL DEFAULT 0,
    Comment nvarchar(60) NOT NULL DEFAULT '',
    RORate money NOT NULL DEFAULT 0,
    ROTime money NOT NULL DEFAULT 0
)
GO

CREATE TABLE ROOutsidePartsTable (
    ROPartID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    PartDate datetime NULL,
    PartID int NOT NULL DEFAULT 0,
    ROCost money NOT NULL DEFAULT 0,
    RODetailID int NOT NULL DEFAULT 0,
    ROFreight money NOT NULL DEFAULT 0,
    ROQty money NOT NULL DEFAULT 0,
    ROTax money NOT NULL DEFAULT 0,
    SerialNumber nvarchar(20) NOT NULL DEFAULT '',
    Taxable bit NOT NULL DEFAULT 0,
    VendorID int NOT NULL DEFAULT 0,
    WarrantyExpires datetime NULL,
    WarrantyHours int NOT NULL DEFAULT 0,
    WarrantyMiles int NOT NULL DEFAULT 0
)
GO

CREATE TABLE ROVendorTable (
    ROVendorID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    RODetailID int NOT NULL DEFAULT 0,
    VendorDate datetime NULL,
    VendorID int NOT NULL DEFAULT 0,
    InvoiceNumber nvarchar(20) NOT NULL DEFAULT '',
    Comment nvarchar(60) NOT NULL DEFAULT '',
    VendorAmount money NOT NULL DEFAULT 0,
    Taxable bit NOT NULL DEFAULT 1,
    ROVendorTax money NOT NULL DEFAULT 0
)
GO

-- The repair order's amounts that 012 clsRODetailTable and clsROHeaderTable read but never write
-- (RODetailLabor, RODetailParts; ROLabor, ROParts, ROOther): kept here from the lines under them,
-- counted as the forms and clsRepairOrderRpts count a line (labor rate x time, vendor amount + tax;
-- part qty x cost + tax, outside parts + freight).
CREATE TRIGGER ROLaborTotals ON ROLaborTable AFTER INSERT, UPDATE, DELETE AS
UPDATE RODetailTable SET RODetailLabor =
    ISNULL((SELECT SUM(ROLaborTable.RORate * ROLaborTable.ROTime) FROM ROLaborTable WHERE ROLaborTable.RODetailID = RODetailTable.RODetailID), 0)
    + ISNULL((SELECT SUM(ROVendorTable.VendorAmount + ROVendorTable.ROVendorTax) FROM ROVendorTable WHERE ROVendorTable.RODetailID = RODetailTable.RODetailID), 0)
WHERE RODetailID IN (SELECT RODetailID FROM inserted UNION SELECT RODetailID FROM deleted)
GO
CREATE TRIGGER ROVendorTotals ON ROVendorTable AFTER INSERT, UPDATE, DELETE AS
UPDATE RODetailTable SET RODetailLabor =
    ISNULL((SELECT SUM(ROLaborTable.RORate * ROLaborTable.ROTime) FROM ROLaborTable WHERE ROLaborTable.RODetailID = RODetailTable.RODetailID), 0)
    + ISNULL((SELECT SUM(ROVendorTable.VendorAmount + ROVendorTable.ROVendorTax) FROM ROVendorTable WHERE ROVendorTable.RODetailID = RODetailTable.RODetailID), 0)
WHERE RODetailID IN (SELECT RODetailID FROM inserted UNION SELECT RODetailID FROM deleted)
GO
CREATE TRIGGER ROInventoryPartsTotals ON ROInventoryPartsTable AFTER INSERT, UPDATE, DELETE AS
UPDATE RODetailTable SET RODetailParts =
    ISNULL((SELECT SUM(ROInventoryPartsTable.ROQty * ROInventoryPartsTable.ROCost + ROInventoryPartsTable.ROTax) FROM ROInventoryPartsTable WHERE ROInventoryPartsTable.RODetailID = RODetailTable.RODetailID), 0)
    + ISNULL((SELECT SUM(ROOutsidePartsTable.ROQty * ROOutsidePartsTable.ROCost + ROOutsidePartsTable.ROTax + ROOutsidePartsTable.ROFreight) FROM ROOutsidePartsTable WHERE ROOutsidePartsTable.RODetailID = RODetailTable.RODetailID), 0)
WHERE RODetailID IN (SELECT RODetailID FROM inserted UNION SELECT RODetailID FROM deleted)
GO
CREATE TRIGGER ROOutsidePartsTotals ON ROOutsidePartsTable AFTER INSERT, UPDATE, DELETE AS
UPDATE RODetailTable SET RODetailParts =
    ISNULL((SELECT SUM(ROInventoryPartsTable.ROQty * ROInventoryPartsTable.ROCost + ROInventoryPartsTable.ROTax) FROM ROInventoryPartsTable WHERE ROInventoryPartsTable.RODetailID = RODetailTable.RODetailID), 0)
    + ISNULL((SELECT SUM(ROOutsidePartsTable.ROQty * ROOutsidePartsTable.ROCost + ROOutsidePartsTable.ROTax + ROOutsidePartsTable.ROFreight) FROM ROOutsidePartsTable WHERE ROOutsidePartsTable.RODetailID = RODetailTable.RODetailID), 0)
WHERE RODetailID IN (SELECT RODetailID FROM inserted UNION SELECT RODetailID FROM deleted)
GO
CREATE TRIGGER RODetailTotals ON RODetailTable AFTER INSERT, UPDATE, DELETE AS
UPDATE ROHeaderTable SET
    ROLabor = ISNULL((SELECT SUM(RODetailTable.RODetailLabor) FROM RODetailTable WHERE RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID), 0),
    ROParts = ISNULL((SELECT SUM(RODetailTable.RODetailParts) FROM RODetailTable WHERE RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID), 0),
    ROOther = ISNULL((SELECT SUM(RODetailTable.RODetailOther) FROM RODetailTable WHERE RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID), 0)
WHERE ROHeaderID IN (SELECT ROHeaderID FROM inserted UNION SELECT ROHeaderID FROM deleted)
GO

CREATE TABLE SecurityCodeTable (
    SecurityID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SystemID int NOT NULL DEFAULT 0,
    Password nvarchar(10) NOT NULL DEFAULT '',
    UserName nvarchar(30) NOT NULL DEFAULT ''
)
GO

CREATE TABLE SecurityOtherTable (
    OtherID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SecurityID int NOT NULL DEFAULT 0,
    SecurityItem nvarchar(40) NOT NULL DEFAULT '',
    Granted bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE SecurityPermissionTable (
    PermissionID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SecurityID int NOT NULL DEFAULT 0,
    SecurityItem nvarchar(40) NOT NULL DEFAULT '',
    Granted bit NOT NULL DEFAULT 1,
    ReadOnly bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE SecurityReportsTable (
    ReportID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SecurityID int NOT NULL DEFAULT 0,
    SecurityItem varchar(40) NOT NULL DEFAULT '',
    Granted bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE SecurityUtilitiesTable (
    UtilityID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SecurityID int NOT NULL DEFAULT 0,
    SecurityItem nvarchar(40) NOT NULL DEFAULT '',
    Granted bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE SuppliesDetailTable (
    SuppliesDetailID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SuppliesHeaderID int NOT NULL DEFAULT 0,
    InventoryID int NOT NULL DEFAULT 1,
    Comment nvarchar(60) NOT NULL DEFAULT '',
    Quantity money NOT NULL DEFAULT 0
)
GO

CREATE TABLE SuppliesHeaderTable (
    SuppliesHeaderID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    UserName nvarchar(30) NOT NULL DEFAULT '',
    SystemID int NOT NULL DEFAULT 0,
    Status nvarchar(10) NOT NULL DEFAULT 'OPEN',
    SuppliesDate datetime NULL,
    EmployeeID int NOT NULL DEFAULT 1,
    LocationID int NOT NULL DEFAULT 1
)
GO

CREATE TABLE SystemControlTable (
    SystemID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SystemCode varchar(30) NOT NULL DEFAULT '',
    CompanyName varchar(40) NOT NULL DEFAULT '',
    Address1 varchar(40) NOT NULL DEFAULT '',
    Address2 varchar(40) NOT NULL DEFAULT '',
    Address3 varchar(40) NOT NULL DEFAULT '',
    PhoneNumber varchar(14) NOT NULL DEFAULT '',
    FaxNumber varchar(14) NOT NULL DEFAULT '',
    CheckRecurringCharges bit NOT NULL DEFAULT 1,
    LastRecurringChargeDate datetime NULL,
    DBVersion varchar(14) NOT NULL DEFAULT '',
    BackupDays int NOT NULL DEFAULT 4,
    LastBackupDate datetime NULL,
    CompactDays int NOT NULL DEFAULT 7,
    LastCompactDate datetime NULL,
    CheckPMs bit NOT NULL DEFAULT 1,
    BufferMiles int NOT NULL DEFAULT 0,
    BufferHours int NOT NULL DEFAULT 0,
    BufferDays int NOT NULL DEFAULT 0,
    BufferGallons int NOT NULL DEFAULT 0,
    BufferOther int NOT NULL DEFAULT 0,
    TaxInventory bit NOT NULL DEFAULT 0,
    TaxNonStock bit NOT NULL DEFAULT 1,
    UseUnitTaxRate bit NOT NULL DEFAULT 0,
    FuelOutsidePurchase bit NOT NULL DEFAULT 0,
    FuelCostPerUnit bit NOT NULL DEFAULT 1,
    FuelMaxMiles int NOT NULL DEFAULT 0,
    FuelMaxHours int NOT NULL DEFAULT 0,
    FuelMaxOther int NOT NULL DEFAULT 0,
    CountryCode varchar(14) NOT NULL DEFAULT 'USA',
    PictureFilePath nvarchar(120) NOT NULL DEFAULT '',
    DefaultPartLabel nvarchar(30) NOT NULL DEFAULT 'AVERY - DOT MATRIX - 4011',
    UserName1 varchar(30) NOT NULL DEFAULT 'User Defined 1:',
    UserName2 varchar(30) NOT NULL DEFAULT 'User Defined 2:',
    UserName3 varchar(30) NOT NULL DEFAULT 'User Defined 3:',
    UserName4 varchar(30) NOT NULL DEFAULT 'User Defined 4:',
    UserName5 varchar(30) NOT NULL DEFAULT 'User Defined 5:',
    UserName6 varchar(30) NOT NULL DEFAULT 'User Defined 6:',
    UserName7 varchar(30) NOT NULL DEFAULT 'User Defined 7:',
    UserName8 varchar(30) NOT NULL DEFAULT 'User Defined 8:',
    UserName9 varchar(30) NOT NULL DEFAULT 'User Defined 9:',
    DefaultRONote text NULL DEFAULT '',
    BillOnSaturday bit NOT NULL DEFAULT 1,
    BillOnSunday bit NOT NULL DEFAULT 1,
    TrackerStartTime datetime NULL DEFAULT '1900-01-01 12:00:00',
    TrackerStopTime datetime NULL DEFAULT '1900-01-01 12:00:00',
    HoursForDailyRate int NOT NULL DEFAULT 24,
    DaysForWeeklyRate int NOT NULL DEFAULT 7,
    WeeksForMonthlyRate int NOT NULL DEFAULT 4
)
GO

CREATE TABLE TankCodeTable (
    TankID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TankCode varchar(30) NOT NULL DEFAULT '',
    SystemID int NOT NULL DEFAULT 0,
    Active bit NOT NULL DEFAULT 1,
    TypeFluidID int NOT NULL DEFAULT 0,
    InventoryID int NOT NULL DEFAULT 0
)
GO

CREATE TABLE TaxCodeTable (
    TaxID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TaxCode nvarchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1,
    TaxLaborRate decimal(18,4) NOT NULL DEFAULT 0,
    TaxPartsRate decimal(18,4) NOT NULL DEFAULT 0
)
GO

CREATE TABLE TermsCodeTable (
    TermsID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TermsCode nvarchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1,
    DueDays int NOT NULL DEFAULT 30
)
GO

CREATE TABLE TimeTrackerTable (
    TimeID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    EmployeeID int NOT NULL DEFAULT 0,
    SystemID int NOT NULL DEFAULT 0,
    TrackDate datetime NULL,
    ReasonID int NOT NULL DEFAULT 0,
    TrackTime decimal(18,2) NOT NULL DEFAULT 0,
    Notes nvarchar(60) NULL DEFAULT ''
)
GO

CREATE TABLE TireDefinitionCodeTable (
    TireDefinitionID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TireDefinitionCode varchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE TireFlatTable (
    TireFlatID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TireID int NOT NULL DEFAULT 1,
    SystemID int NOT NULL DEFAULT 0,
    TireLocationID int NOT NULL DEFAULT 1,
    UnitID int NOT NULL DEFAULT 1,
    VendorID int NOT NULL DEFAULT 1,
    FlatDate datetime NULL,
    FlatCost money NOT NULL DEFAULT 0,
    FlatMiles money NOT NULL DEFAULT 0,
    FlatInvoice nvarchar(15) NOT NULL DEFAULT '',
    FlatNote nvarchar(30) NOT NULL DEFAULT ''
)
GO

CREATE TABLE TireInventoryTable (
    TireID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SystemID int NOT NULL DEFAULT 0,
    TireCode nvarchar(15) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1,
    TireDefinitionID int NOT NULL DEFAULT 1,
    TireLocationID int NOT NULL DEFAULT 1,
    TireManufacturerID int NOT NULL DEFAULT 1,
    UnitID int NOT NULL DEFAULT 1,
    PurchaseDate datetime NULL,
    PurchasePrice money NOT NULL DEFAULT 0,
    AnticipatedMiles money NOT NULL DEFAULT 0,
    ActualMiles money NOT NULL DEFAULT 0,
    TreadDepth int NOT NULL DEFAULT 0,
    StartDepth int NOT NULL DEFAULT 0,
    EndDepth int NOT NULL DEFAULT 0,
    DateScrapped datetime NULL,
    LastUpdate datetime NULL,
    WarrantyDate datetime NULL,
    WarrantyMiles money NOT NULL DEFAULT 0,
    FlatCost money NOT NULL DEFAULT 0,
    NumberFlats int NOT NULL DEFAULT 0,
    NumberRetreads int NOT NULL DEFAULT 0,
    RetreadCost money NOT NULL DEFAULT 0
)
GO
-- A tire's flat and retread counts and costs are kept by the database (012 clsTireInventoryTable
-- reads them, the tire form shows them and works its cost per mile from them, the tire cost
-- analysis report adds them; no insert or update of the program writes them).
CREATE TRIGGER TireFlatTotals ON TireFlatTable AFTER INSERT, UPDATE, DELETE AS
UPDATE TireInventoryTable SET
    NumberFlats = (SELECT COUNT(*) FROM TireFlatTable WHERE TireFlatTable.TireID = TireInventoryTable.TireID),
    FlatCost = ISNULL((SELECT SUM(TireFlatTable.FlatCost) FROM TireFlatTable WHERE TireFlatTable.TireID = TireInventoryTable.TireID), 0)
WHERE TireID IN (SELECT TireID FROM inserted UNION SELECT TireID FROM deleted)
GO

CREATE TABLE TireLocationTable (
    TireLocationID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TireLocationCode varchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1,
    Mounted bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE TireManufacturerCodeTable (
    TireManufacturerID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TireManufacturerCode varchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE TireRetreadTable (
    TireRetreadID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TireID int NOT NULL DEFAULT 0,
    SystemID int NOT NULL DEFAULT 0,
    VendorID int NOT NULL DEFAULT 0,
    RetreadDate datetime NULL,
    RetreadCost money NOT NULL DEFAULT 0,
    RetreadMiles money NOT NULL DEFAULT 0,
    RetreadInvoice nvarchar(15) NOT NULL DEFAULT '',
    RetreadNote nvarchar(30) NOT NULL DEFAULT ''
)
GO
CREATE TRIGGER TireRetreadTotals ON TireRetreadTable AFTER INSERT, UPDATE, DELETE AS
UPDATE TireInventoryTable SET
    NumberRetreads = (SELECT COUNT(*) FROM TireRetreadTable WHERE TireRetreadTable.TireID = TireInventoryTable.TireID),
    RetreadCost = ISNULL((SELECT SUM(TireRetreadTable.RetreadCost) FROM TireRetreadTable WHERE TireRetreadTable.TireID = TireInventoryTable.TireID), 0)
WHERE TireID IN (SELECT TireID FROM inserted UNION SELECT TireID FROM deleted)
GO

CREATE TABLE TrackerHistoryTable (
    TrackerID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    Comments nvarchar(80) NOT NULL DEFAULT '',
    CustomerID int NOT NULL DEFAULT 0,
    DailyRate decimal(18,2) NOT NULL DEFAULT 0,
    DiscountPercent decimal(18,4) NOT NULL DEFAULT 0,
    HourlyRate decimal(18,2) NOT NULL DEFAULT 0,
    JobID int NOT NULL DEFAULT 0,
    LocationID int NOT NULL DEFAULT 0,
    LocationType nvarchar(30) NOT NULL DEFAULT '',
    MonthlyRate decimal(18,2) NOT NULL DEFAULT 0,
    OnRent bit NOT NULL DEFAULT 0,
    StartDateTime datetime NULL,
    StartHourMeter decimal(18,1) NOT NULL DEFAULT 0,
    StartOdometer decimal(18,1) NOT NULL DEFAULT 0,
    StartOtherMeter decimal(18,1) NOT NULL DEFAULT 0,
    StopDateTime datetime NULL,
    StopHourMeter decimal(18,1) NOT NULL DEFAULT 0,
    StopOdometer decimal(18,1) NOT NULL DEFAULT 0,
    StopOtherMeter decimal(18,1) NOT NULL DEFAULT 0,
    SystemID int NOT NULL DEFAULT 0,
    TotalDays int NOT NULL DEFAULT 0,
    TotalHours int NOT NULL DEFAULT 0,
    TotalMonths int NOT NULL DEFAULT 0,
    TotalWeeks int NOT NULL DEFAULT 0,
    TrackerOtherID int NOT NULL DEFAULT 0,
    UnitID int NOT NULL DEFAULT 0,
    VendorID int NOT NULL DEFAULT 0,
    WeeklyRate decimal(18,2) NOT NULL DEFAULT 0
)
GO

CREATE TABLE TrackerMasterTable (
    UnitID int NOT NULL PRIMARY KEY,
    Comments varchar(80) NOT NULL DEFAULT '',
    CustomerID int NOT NULL DEFAULT 1,
    DailyRate decimal(18,2) NOT NULL DEFAULT 0,
    DiscountPercent decimal(18,4) NOT NULL DEFAULT 0,
    HourlyRate decimal(18,2) NOT NULL DEFAULT 0,
    JobID int NOT NULL DEFAULT 1,
    LocationID int NOT NULL DEFAULT 1,
    LocationType varchar(30) NOT NULL DEFAULT '',
    MonthlyRate decimal(18,2) NOT NULL DEFAULT 0,
    OnRent bit NOT NULL DEFAULT 0,
    StartDateTime datetime NULL DEFAULT (getdate()),
    StartHourMeter decimal(18,1) NOT NULL DEFAULT 0,
    StartOdometer decimal(18,1) NOT NULL DEFAULT 0,
    StartOtherMeter decimal(18,1) NOT NULL DEFAULT 0,
    SystemID int NOT NULL DEFAULT 0,
    TotalDays int NOT NULL DEFAULT 0,
    TotalHours int NOT NULL DEFAULT 0,
    TotalMonths int NOT NULL DEFAULT 0,
    TotalWeeks int NOT NULL DEFAULT 0,
    TrackerOtherID int NOT NULL DEFAULT 1,
    VendorID int NOT NULL DEFAULT 1,
    WeeklyRate decimal(18,2) NOT NULL DEFAULT 0
)
GO

CREATE TABLE TrackerOtherCodeTable (
    TrackerOtherID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TrackerOtherCode varchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE TransferDetailTable (
    TransferDetailID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TransferHeaderID int NOT NULL DEFAULT 0,
    FromInventoryID int NOT NULL DEFAULT 1,
    ToInventoryID int NOT NULL DEFAULT 1,
    Comment nvarchar(60) NOT NULL DEFAULT '',
    Quantity money NOT NULL DEFAULT 0
)
GO

CREATE TABLE TransferHeaderTable (
    TransferHeaderID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SystemID int NOT NULL DEFAULT 0,
    Status varchar(10) NOT NULL DEFAULT 'OPEN',
    UserName varchar(30) NOT NULL DEFAULT '',
    TransferDate datetime NULL,
    FromLocationID int NOT NULL DEFAULT 1,
    ToLocationID int NOT NULL DEFAULT 1
)
GO

CREATE TABLE TypeFluidCodeTable (
    TypeFluidID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    TypeFluidCode varchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1,
    FluidCategory varchar(20) NOT NULL DEFAULT 'FUEL',
    UnitOfMeasure varchar(20) NOT NULL DEFAULT 'GALLONS',
    FuelTaxReport bit NOT NULL DEFAULT 1,
    FuelConsumptionReport bit NOT NULL DEFAULT 1
)
GO

CREATE TABLE UnitComponentTable (
    UnitComponentID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SystemID int NOT NULL DEFAULT 0,
    UnitID int NOT NULL DEFAULT 0,
    AssemblyID int NOT NULL DEFAULT 1,
    ComponentID int NOT NULL DEFAULT 1,
    SerialNumber nvarchar(15) NOT NULL DEFAULT '',
    Notes text NULL DEFAULT '',
    WarrantyDate datetime NULL,
    WarrantyMiles int NOT NULL DEFAULT 0,
    WarrantyHours int NOT NULL DEFAULT 0
)
GO

CREATE TABLE UnitLicenseTable (
    UnitLicenseID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SystemID int NOT NULL DEFAULT 0,
    UnitID int NOT NULL DEFAULT 1,
    TaxID int NOT NULL DEFAULT 1,
    LicenseTypeID int NOT NULL DEFAULT 1,
    Notes varchar(100) NOT NULL DEFAULT '',
    LicenseNumber varchar(50) NOT NULL DEFAULT '',
    ExpirationDate datetime NULL,
    Amount real NOT NULL DEFAULT 0
)
GO

CREATE TABLE UnitMasterTable (
    UnitID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SystemID int NOT NULL DEFAULT 0,
    UnitCode varchar(12) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1,
    CompanyOwned bit NOT NULL DEFAULT 1,
    VINNumber varchar(45) NOT NULL DEFAULT '',
    UnitStatusID int NOT NULL DEFAULT 1,
    ModelID int NOT NULL DEFAULT 1,
    ModelYear varchar(4) NOT NULL DEFAULT '',
    ManufacturerID int NOT NULL DEFAULT 1,
    DepartmentID int NOT NULL DEFAULT 1,
    LocationID int NOT NULL DEFAULT 0,
    ClassID int NOT NULL DEFAULT 1,
    ContractID int NOT NULL DEFAULT 1,
    PMGroupID int NOT NULL DEFAULT 1,
    EmployeeID int NOT NULL DEFAULT 0,
    TaxID int NOT NULL DEFAULT 1,
    CustomerID int NOT NULL DEFAULT 0,
    OnOffRoadUse varchar(8) NOT NULL DEFAULT 'ROAD',
    FuelCard varchar(15) NOT NULL DEFAULT '',
    TypeFluidID int NOT NULL DEFAULT 1,
    FuelTaxReport bit NOT NULL DEFAULT 1,
    PrimaryMeter varchar(11) NOT NULL DEFAULT 'ODOMETER',
    OdometerID int NOT NULL DEFAULT 1,
    OdometerDate datetime NULL DEFAULT (getdate()),
    LastOdometer money NOT NULL DEFAULT 0,
    HourMeterID int NOT NULL DEFAULT 1,
    HourMeterDate datetime NULL DEFAULT (getdate()),
    LastHourMeter money NOT NULL DEFAULT 0,
    FuelMeterID int NOT NULL DEFAULT 1,
    FuelMeterDate datetime NULL DEFAULT (getdate()),
    LastFuelMeter money NOT NULL DEFAULT 0,
    OtherMeterID int NOT NULL DEFAULT 1,
    OtherMeterDate datetime NULL DEFAULT (getdate()),
    LastOtherMeter money NOT NULL DEFAULT 0,
    TitleState varchar(10) NOT NULL DEFAULT '',
    TitleNumber varchar(30) NOT NULL DEFAULT '',
    PurchaseDate datetime NULL,
    PurchaseCost money NOT NULL DEFAULT 0,
    ResidualValue money NOT NULL DEFAULT 0,
    Payment money NOT NULL DEFAULT 0,
    Leased bit NOT NULL DEFAULT 0,
    Term int NOT NULL DEFAULT 0,
    OriginalOdometer int NOT NULL DEFAULT 0,
    DealerID int NOT NULL DEFAULT 1,
    SaleDate datetime NULL,
    SalePrice money NOT NULL DEFAULT 0,
    MarketValue money NOT NULL DEFAULT 0,
    InsuranceID int NOT NULL DEFAULT 1,
    InsurancePolicy varchar(50) NOT NULL DEFAULT '',
    InsuranceExpiration datetime NULL,
    InsuranceAmount money NOT NULL DEFAULT 0,
    GrossVehicleWeight int NOT NULL DEFAULT 0,
    NetVehicleWeight int NOT NULL DEFAULT 0,
    UnitHeight decimal(9,2) NOT NULL DEFAULT 0,
    UnitWidth decimal(9,2) NOT NULL DEFAULT 0,
    UnitLength decimal(9,2) NOT NULL DEFAULT 0,
    GVWFrontAxle int NOT NULL DEFAULT 0,
    GVWRearAxle int NOT NULL DEFAULT 0,
    FrontTireDefinitionID int NOT NULL DEFAULT 1,
    RearTireDefinitionID int NOT NULL DEFAULT 1,
    WarrantyEndDate datetime NULL,
    WarrantyEndMile int NOT NULL DEFAULT 0,
    WarrantyEndHour int NOT NULL DEFAULT 0,
    ExtendedWarrantyEndDate datetime NULL,
    ExtendedWarrantyEndMile int NOT NULL DEFAULT 0,
    ExtendedWarrantyEndHour int NOT NULL DEFAULT 0,
    UserDefined1 varchar(45) NOT NULL DEFAULT '',
    UserDefined2 varchar(45) NOT NULL DEFAULT '',
    UserDefined3 varchar(45) NOT NULL DEFAULT '',
    UserDefined4 varchar(45) NOT NULL DEFAULT '',
    UserDefined5 varchar(45) NOT NULL DEFAULT '',
    UserDefined6 varchar(45) NOT NULL DEFAULT '',
    UserDefined7 varchar(45) NOT NULL DEFAULT '',
    UserDefined8 varchar(45) NOT NULL DEFAULT '',
    UserDefined9 varchar(45) NOT NULL DEFAULT '',
    Notes text NULL DEFAULT '',
    -- A unit code is kept once per company: a second one is refused with error 2627, which
    -- frmDisplayError shows as "This code already exists in the table."
    CONSTRAINT UQ_UnitMasterTable_UnitCode UNIQUE (SystemID, UnitCode)
)
GO

CREATE TABLE UnitMeterTable (
    UnitMeterID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SystemID int NOT NULL DEFAULT 0,
    UnitID int NOT NULL DEFAULT 1,
    MeterType nvarchar(11) NOT NULL DEFAULT 'ODOMETER',
    MeterNumber int NOT NULL DEFAULT 0,
    StartDate datetime NULL,
    StopDate datetime NULL,
    Description nvarchar(60) NOT NULL DEFAULT '',
    Reading money NOT NULL DEFAULT 0
)
GO

CREATE TABLE UnitPictureTable (
    UnitPictureID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SystemID int NOT NULL DEFAULT 0,
    UnitID int NOT NULL DEFAULT 1,
    AssemblyID int NOT NULL DEFAULT 1,
    Description varchar(60) NOT NULL DEFAULT '',
    FileName varchar(20) NOT NULL DEFAULT ''
)
GO

CREATE TABLE UnitPMScheduleTable (
    ScheduleID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SystemID int NOT NULL DEFAULT 0,
    UnitID int NOT NULL DEFAULT 0,
    RepairID int NOT NULL DEFAULT 1,
    Frequency nvarchar(8) NOT NULL DEFAULT 'EACH',
    TypeSchedule nvarchar(8) NOT NULL DEFAULT 'FLOATING',
    ServiceLevel nvarchar(50) NOT NULL DEFAULT '0 - NO OTHER LEVELS INCLUDED',
    ServiceMiles int NOT NULL DEFAULT 0,
    ServiceHours int NOT NULL DEFAULT 0,
    ServiceDays int NOT NULL DEFAULT 0,
    ServiceGallons int NOT NULL DEFAULT 0,
    ServiceOther int NOT NULL DEFAULT 0,
    LastMiles int NOT NULL DEFAULT 0,
    LastHours int NOT NULL DEFAULT 0,
    LastDate datetime NULL,
    LastGallons int NOT NULL DEFAULT 0,
    LastOther int NOT NULL DEFAULT 0
)
GO

CREATE TABLE UnitRecurringChargeTable (
    UnitRecurringChargeID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SystemID int NOT NULL DEFAULT 0,
    UnitID int NOT NULL DEFAULT 1,
    CostID int NOT NULL DEFAULT 1,
    StartDate datetime NULL,
    StopDate datetime NULL,
    Description nvarchar(60) NOT NULL DEFAULT '',
    Amount money NOT NULL DEFAULT 0
)
GO

CREATE TABLE UnitStatisticsTable (
    UnitStatisticsID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SystemID int NOT NULL DEFAULT 0,
    UnitID int NOT NULL DEFAULT 0,
    StatDate datetime NULL,
    PartCost money NOT NULL DEFAULT 0,
    LaborCost money NOT NULL DEFAULT 0,
    OtherCost money NOT NULL DEFAULT 0,
    AccountingCost money NOT NULL DEFAULT 0,
    OilCost money NOT NULL DEFAULT 0,
    OilQty money NOT NULL DEFAULT 0,
    OtherFluidCost money NOT NULL DEFAULT 0,
    OtherFluidQty money NOT NULL DEFAULT 0,
    FuelCost money NOT NULL DEFAULT 0,
    FuelQty money NOT NULL DEFAULT 0,
    TransmissionCost money NOT NULL DEFAULT 0,
    TransmissionQty money NOT NULL DEFAULT 0,
    DifferentialCost money NOT NULL DEFAULT 0,
    DifferentialQty money NOT NULL DEFAULT 0,
    HydraulicCost money NOT NULL DEFAULT 0,
    HydraulicQty money NOT NULL DEFAULT 0,
    Miles money NOT NULL DEFAULT 0,
    Hours money NOT NULL DEFAULT 0,
    Other money NOT NULL DEFAULT 0,
    DownMinutes money NOT NULL DEFAULT 0,
    Revenue money NOT NULL DEFAULT 0
)
GO

CREATE TABLE UnitStatusCodeTable (
    UnitStatusID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    UnitStatusCode nvarchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1,
    ActivePMs bit NOT NULL DEFAULT 1,
    CONSTRAINT UQ_UnitStatusCodeTable_UnitStatusCode UNIQUE (UnitStatusCode)
)
GO

CREATE TABLE UnitTicklerTable (
    UnitTicklerID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    SystemID int NOT NULL DEFAULT 0,
    UnitID int NOT NULL DEFAULT 1,
    RepairID int NOT NULL DEFAULT 1,
    EnteredDate datetime NULL,
    ScheduledDate datetime NULL,
    Notes text NULL DEFAULT '',
    Odometer int NOT NULL DEFAULT 0,
    HourMeter int NOT NULL DEFAULT 0,
    OtherMeter int NOT NULL DEFAULT 0
)
GO

CREATE TABLE VendorCodeTable (
    VendorID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    VendorCode nvarchar(30) NOT NULL DEFAULT '',
    Active bit NOT NULL DEFAULT 1,
    VendorNumber nvarchar(12) NOT NULL DEFAULT '',
    VendorPO nvarchar(12) NOT NULL DEFAULT '',
    VendorName nvarchar(30) NOT NULL DEFAULT '',
    Address1 nvarchar(30) NOT NULL DEFAULT '',
    Address2 nvarchar(30) NOT NULL DEFAULT '',
    City nvarchar(20) NOT NULL DEFAULT '',
    State nvarchar(4) NOT NULL DEFAULT '',
    PostalCode nvarchar(10) NOT NULL DEFAULT '',
    Country nvarchar(30) NOT NULL DEFAULT '',
    TermsID int NOT NULL DEFAULT 1,
    Contact nvarchar(40) NOT NULL DEFAULT '',
    Phone nvarchar(14) NOT NULL DEFAULT '',
    Fax nvarchar(14) NOT NULL DEFAULT '',
    NightPhone nvarchar(14) NOT NULL DEFAULT '',
    EMail nvarchar(30) NOT NULL DEFAULT '',
    FederalID nvarchar(15) NOT NULL DEFAULT '',
    LaborRate money NOT NULL DEFAULT 0,
    PartsTaxRate decimal(18,4) NOT NULL DEFAULT 0,
    LaborTaxRate decimal(18,4) NOT NULL DEFAULT 0,
    Notes text NULL DEFAULT ''
)
GO

CREATE TABLE UserTable (
    UserID int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    UserName nvarchar(30) NOT NULL DEFAULT '',
    Workstation nvarchar(128) NOT NULL DEFAULT ''
)
GO

-- Parts fitted to each unit on its repair orders, from inventory or bought outside (Unit Parts
-- Table, unit parts reports).
CREATE VIEW UnitPartsView AS
SELECT ROHeaderTable.UnitID, PartCodeTable.PartID, PartCodeTable.PartCode, CategoryCodeTable.CategoryCode,
    PartCodeTable.Description, PartCodeTable.WarrantyDays, PartCodeTable.WarrantyMiles, PartCodeTable.WarrantyHours
FROM ROInventoryPartsTable
    INNER JOIN RODetailTable ON ROInventoryPartsTable.RODetailID = RODetailTable.RODetailID
    INNER JOIN ROHeaderTable ON RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID
    INNER JOIN InventoryMasterTable ON ROInventoryPartsTable.InventoryID = InventoryMasterTable.InventoryID
    INNER JOIN PartCodeTable ON InventoryMasterTable.PartID = PartCodeTable.PartID
    INNER JOIN CategoryCodeTable ON PartCodeTable.CategoryID = CategoryCodeTable.CategoryID
UNION
SELECT ROHeaderTable.UnitID, PartCodeTable.PartID, PartCodeTable.PartCode, CategoryCodeTable.CategoryCode,
    PartCodeTable.Description, PartCodeTable.WarrantyDays, PartCodeTable.WarrantyMiles, PartCodeTable.WarrantyHours
FROM ROOutsidePartsTable
    INNER JOIN RODetailTable ON ROOutsidePartsTable.RODetailID = RODetailTable.RODetailID
    INNER JOIN ROHeaderTable ON RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID
    INNER JOIN PartCodeTable ON ROOutsidePartsTable.PartID = PartCodeTable.PartID
    INNER JOIN CategoryCodeTable ON PartCodeTable.CategoryID = CategoryCodeTable.CategoryID
GO

-- Each employee's time: repair order labor (ItemCode = repair code) and time tracker entries
-- (ItemCode = reason code) (Time Tracker Reports).
CREATE VIEW TimeTrackerReportView AS
SELECT ROHeaderTable.SystemID, SystemControlTable.SystemCode, EmployeeMasterTable.EmployeeID,
    EmployeeMasterTable.EmployeeCode, EmployeeMasterTable.FirstName, EmployeeMasterTable.LastName,
    RepairCodeTable.RepairCode AS ItemCode, ROLaborTable.LaborDate AS ItemDate, ROLaborTable.ROTime AS ItemTime,
    ROLaborTable.Comment AS Comment
FROM ROLaborTable
    INNER JOIN RODetailTable ON ROLaborTable.RODetailID = RODetailTable.RODetailID
    INNER JOIN ROHeaderTable ON RODetailTable.ROHeaderID = ROHeaderTable.ROHeaderID
    INNER JOIN RepairCodeTable ON RODetailTable.RepairID = RepairCodeTable.RepairID
    INNER JOIN EmployeeMasterTable ON ROLaborTable.EmployeeID = EmployeeMasterTable.EmployeeID
    INNER JOIN SystemControlTable ON ROHeaderTable.SystemID = SystemControlTable.SystemID
UNION ALL
SELECT TimeTrackerTable.SystemID, SystemControlTable.SystemCode, EmployeeMasterTable.EmployeeID,
    EmployeeMasterTable.EmployeeCode, EmployeeMasterTable.FirstName, EmployeeMasterTable.LastName,
    ReasonCodeTable.ReasonCode AS ItemCode, TimeTrackerTable.TrackDate AS ItemDate, TimeTrackerTable.TrackTime AS ItemTime,
    TimeTrackerTable.Notes AS Comment
FROM TimeTrackerTable
    INNER JOIN ReasonCodeTable ON TimeTrackerTable.ReasonID = ReasonCodeTable.ReasonID
    INNER JOIN EmployeeMasterTable ON TimeTrackerTable.EmployeeID = EmployeeMasterTable.EmployeeID
    INNER JOIN SystemControlTable ON TimeTrackerTable.SystemID = SystemControlTable.SystemID
GO

-- Payroll hours of each pay period against the time the employee logged in it (Payroll Time
-- Variance Report).
CREATE VIEW PayrollTimeVarianceView AS
SELECT PayRollTimeTable.SystemID, SystemControlTable.SystemCode, EmployeeMasterTable.EmployeeID,
    EmployeeMasterTable.EmployeeCode, EmployeeMasterTable.FirstName, EmployeeMasterTable.LastName,
    PayRollTimeTable.BeginningDate AS StartDate, PayRollTimeTable.EndingDate AS EndDate,
    PayRollTimeTable.Hours AS PayrollHours,
    COALESCE((SELECT SUM(ROLaborTable.ROTime) FROM ROLaborTable
        WHERE ROLaborTable.EmployeeID = PayRollTimeTable.EmployeeID
        AND ROLaborTable.LaborDate BETWEEN PayRollTimeTable.BeginningDate AND PayRollTimeTable.EndingDate), 0) AS RepairHours,
    COALESCE((SELECT SUM(TimeTrackerTable.TrackTime) FROM TimeTrackerTable
        WHERE TimeTrackerTable.EmployeeID = PayRollTimeTable.EmployeeID
        AND TimeTrackerTable.TrackDate BETWEEN PayRollTimeTable.BeginningDate AND PayRollTimeTable.EndingDate), 0) AS OtherHours
FROM PayRollTimeTable
    INNER JOIN EmployeeMasterTable ON PayRollTimeTable.EmployeeID = EmployeeMasterTable.EmployeeID
    INNER JOIN SystemControlTable ON PayRollTimeTable.SystemID = SystemControlTable.SystemID
GO


-- Row 1 of each code table that all companies share: the UNKNOWN code that the code fields of a new
-- record point at (the classes start them at 1), that clsTrackerMasterTable gives the slots a unit's
-- location leaves unused ("or the unit drops out of the list"), and that 006 CreateCompany's
-- inventory row names (PartID 1). The lists join these tables with INNER JOIN, so a record whose
-- code has no row is never listed.
INSERT INTO AssemblyCodeTable (AssemblyCode) VALUES ('UNKNOWN')
GO
INSERT INTO BinShelfCodeTable (BinShelfCode) VALUES ('UNKNOWN')
GO
INSERT INTO CategoryCodeTable (CategoryCode) VALUES ('UNKNOWN')
GO
INSERT INTO ClassCodeTable (ClassCode) VALUES ('UNKNOWN')
GO
INSERT INTO ComponentCodeTable (ComponentCode) VALUES ('UNKNOWN')
GO
INSERT INTO CostCodeTable (CostCode) VALUES ('UNKNOWN')
GO
INSERT INTO DepartmentCodeTable (DepartmentCode) VALUES ('UNKNOWN')
GO
INSERT INTO LicenseTypeCodeTable (LicenseTypeCode) VALUES ('UNKNOWN')
GO
INSERT INTO ManufacturerCodeTable (ManufacturerCode) VALUES ('UNKNOWN')
GO
INSERT INTO ModelCodeTable (ModelCode) VALUES ('UNKNOWN')
GO
INSERT INTO PMGroupCodeTable (PMGroupCode) VALUES ('UNKNOWN')
GO
INSERT INTO ReasonCodeTable (ReasonCode) VALUES ('UNKNOWN')
GO
INSERT INTO TireDefinitionCodeTable (TireDefinitionCode) VALUES ('UNKNOWN')
GO
INSERT INTO TireManufacturerCodeTable (TireManufacturerCode) VALUES ('UNKNOWN')
GO
INSERT INTO TrackerOtherCodeTable (TrackerOtherCode) VALUES ('UNKNOWN')
GO
INSERT INTO PartCodeTable (PartCode) VALUES ('UNKNOWN')
GO
INSERT INTO PriceLevelTable (PriceCode) VALUES ('UNKNOWN')
GO
INSERT INTO RepairCodeTable (RepairCode) VALUES ('UNKNOWN')
GO
INSERT INTO TaxCodeTable (TaxCode) VALUES ('UNKNOWN')
GO
INSERT INTO TermsCodeTable (TermsCode) VALUES ('UNKNOWN')
GO
INSERT INTO TireLocationTable (TireLocationCode) VALUES ('UNKNOWN')
GO
INSERT INTO TypeFluidCodeTable (TypeFluidCode) VALUES ('UNKNOWN')
GO
INSERT INTO UnitStatusCodeTable (UnitStatusCode) VALUES ('UNKNOWN')
GO
INSERT INTO VendorCodeTable (VendorCode) VALUES ('UNKNOWN')
GO

-- The company that sign-on's [DEFAULT] choice opens (011 frmSignOn.CheckCompany takes the first
-- SystemControlTable row; with none, sign-on cannot pass and no screen can add one), with the
-- UNKNOWN rows that 006 CreateCompany writes for every new company.
INSERT INTO SystemControlTable (SystemCode, CompanyName) VALUES ('DEFAULT', 'DEFAULT COMPANY')
GO
INSERT INTO CustomerCodeTable (SystemID, CustomerCode) VALUES (1, 'UNKNOWN')
GO
INSERT INTO ContractCodeTable (SystemID, ContractCode) VALUES (1, 'UNKNOWN')
GO
INSERT INTO EmployeeMasterTable (SystemID, EmployeeCode) VALUES (1, 'UNKNOWN')
GO
INSERT INTO JobCodeTable (SystemID, JobCode) VALUES (1, 'UNKNOWN')
GO
INSERT INTO LocationCodeTable (SystemID, LocationCode) VALUES (1, 'UNKNOWN')
GO
INSERT INTO InventoryMasterTable (SystemID, PartID, LocationID, QtyOnHand) VALUES (1, 1, 1, 0)
GO
-- The UNKNOWN tank holds the UNKNOWN fluid in the inventory row above; the tank lists join both.
INSERT INTO TankCodeTable (SystemID, TankCode, TypeFluidID, InventoryID) VALUES (1, 'UNKNOWN', 1, 1)
GO
-- The UNKNOWN unit, on which a fuel ticket of an unknown unit code lands (clsGetLastMeter.GetUnitCode),
-- joins the UNKNOWN employee, location and customer.
INSERT INTO UnitMasterTable (SystemID, UnitCode, EmployeeID, LocationID, CustomerID) VALUES (1, 'UNKNOWN', 1, 1, 1)
GO
INSERT INTO TrackerMasterTable (SystemID, UnitID) VALUES (1, 1)
GO
