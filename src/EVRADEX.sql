-- EVRADEX database: tables and seed rows (SQL Server DDL).
CREATE TABLE CompanySetup (CompanySetupID INT IDENTITY(1,1) PRIMARY KEY, CompanyName1 NVARCHAR(100), CompanyAddress1 NVARCHAR(100), CompanyAddress2 NVARCHAR(100), CompanyCity NVARCHAR(50), CompanyState NVARCHAR(20), CompanyZip NVARCHAR(20), CompanyPhone NVARCHAR(30), CompanyFax NVARCHAR(30), CompanyEmail NVARCHAR(100), CompanyWebsite NVARCHAR(100), CompanyFID NVARCHAR(30), CompanyReceiptMessage NVARCHAR(500), QBItemName NVARCHAR(50), QBTaxCode NVARCHAR(20));
CREATE TABLE Users (UserID INT IDENTITY(1,1) PRIMARY KEY, UserName NVARCHAR(50) NOT NULL, Password NVARCHAR(50) NOT NULL);
CREATE TABLE Permissions (PermissionID INT IDENTITY(1,1) PRIMARY KEY, PermissionName NVARCHAR(50) NOT NULL);
CREATE TABLE UserPermissions (UserPermissionID INT IDENTITY(1,1) PRIMARY KEY, UserID INT NOT NULL, PermissionID INT NOT NULL);
CREATE TABLE Terms (TermsID INT IDENTITY(1,1) PRIMARY KEY, TermsDescription NVARCHAR(50), DueDays INT);
CREATE TABLE Customers (CustomerID INT IDENTITY(1,1) PRIMARY KEY, CustomerName NVARCHAR(100) NOT NULL, Address1 NVARCHAR(100), Address2 NVARCHAR(100), City NVARCHAR(50), State NVARCHAR(20), Zip NVARCHAR(20), Phone NVARCHAR(30), TermsID INT, Active BIT NOT NULL DEFAULT 1);
CREATE TABLE Vendors (VendorID INT IDENTITY(1,1) PRIMARY KEY, VendorName NVARCHAR(100) NOT NULL, Address1 NVARCHAR(100), City NVARCHAR(50), State NVARCHAR(20), Zip NVARCHAR(20), Phone NVARCHAR(30));
CREATE TABLE Plants (PlantID INT IDENTITY(1,1) PRIMARY KEY, PlantName NVARCHAR(100) NOT NULL, City NVARCHAR(50), State NVARCHAR(20));
CREATE TABLE Fiber (FiberID INT IDENTITY(1,1) PRIMARY KEY, FiberDescription NVARCHAR(100) NOT NULL, VendorID INT, CostPerPound DECIMAL(18,4) NOT NULL DEFAULT 0);
CREATE TABLE Polyfoam (PolyfoamID INT IDENTITY(1,1) PRIMARY KEY, PolyfoamDescription NVARCHAR(100) NOT NULL, VendorID INT, CostPerBoardFoot DECIMAL(18,4) NOT NULL DEFAULT 0);
CREATE TABLE Styles (StyleID INT IDENTITY(1,1) PRIMARY KEY, StyleNumber NVARCHAR(50) NOT NULL, StyleDescription NVARCHAR(200), CustomerID INT, ProductionDescription NVARCHAR(2000), CoilCushion BIT NOT NULL DEFAULT 0, Markup DECIMAL(18,2) NOT NULL DEFAULT 0, Cost DECIMAL(18,2) NOT NULL DEFAULT 0, Price DECIMAL(18,2) NOT NULL DEFAULT 0, Active BIT NOT NULL DEFAULT 1);
CREATE TABLE StyleItems (StyleItemID INT IDENTITY(1,1) PRIMARY KEY, StyleID INT NOT NULL, FiberID INT NULL, PolyfoamID INT NULL, Quantity DECIMAL(18,2) NOT NULL DEFAULT 0, Cost DECIMAL(18,2) NOT NULL DEFAULT 0, Price DECIMAL(18,2) NOT NULL DEFAULT 0);
CREATE TABLE Orders (OrderID INT IDENTITY(1,1) PRIMARY KEY, CustomerID INT, OrderDate DATETIME, PONumber NVARCHAR(50), OrderStatus NVARCHAR(20), TransferredToQB BIT NOT NULL DEFAULT 0);
CREATE TABLE OrderLines (OrderLineID INT IDENTITY(1,1) PRIMARY KEY, OrderID INT NOT NULL, StyleID INT, Quantity DECIMAL(18,2) NOT NULL DEFAULT 0, Price DECIMAL(18,2) NOT NULL DEFAULT 0);
CREATE TABLE Payments (PaymentID INT IDENTITY(1,1) PRIMARY KEY, OrderID INT NOT NULL, PaymentDate DATETIME, Amount DECIMAL(18,2) NOT NULL DEFAULT 0, CheckNumber NVARCHAR(30));
CREATE TABLE CoilInventory (CoilID INT IDENTITY(1,1) PRIMARY KEY, CoilDescription NVARCHAR(100) NOT NULL, Quantity DECIMAL(18,2) NOT NULL DEFAULT 0);

INSERT INTO CompanySetup (CompanyName1, CompanyAddress1, CompanyCity, CompanyState, CompanyZip, CompanyPhone, QBItemName, QBTaxCode) VALUES ('Company Name', 'Address', 'City', 'NC', '00000', '000-000-0000', 'Cushions', 'Non');
INSERT INTO Users (UserName, Password) VALUES ('admin', 'admin');
INSERT INTO Permissions (PermissionName) VALUES ('Coil Cushion Sales Report'), ('Coil Inventory Adjust'), ('Coil Inventory Report'), ('Company Setup'), ('Customer Entry'), ('Customer Listing Report'), ('Fiber Entry'), ('Fiber Listing Report'), ('Open Invoices Report'), ('Order Entry/Edit'), ('Order Navigator'), ('Order View'), ('Plant Entry'), ('Polyfoam Entry'), ('Polyfoam Listing Report'), ('Printer Setup'), ('Receive Payments'), ('Sales By Customer Report'), ('Style Entry'), ('Style Listing Report'), ('Style View'), ('Terms Entry'), ('Terms Listing Report'), ('Transfer Invoices To Quickbooks'), ('Update Style Cost'), ('User Entry'), ('Vendor Entry');
INSERT INTO UserPermissions (UserID, PermissionID) SELECT 1, PermissionID FROM Permissions;
