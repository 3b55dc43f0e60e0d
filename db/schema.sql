-- The tables of the POS database that the sale-by-product report reads.
CREATE TABLE Languages (LangID INT PRIMARY KEY, LangName VARCHAR(50) NOT NULL, CultureString VARCHAR(10) NOT NULL);
CREATE TABLE BackOfficeSetting (SettingName VARCHAR(100) PRIMARY KEY, SettingValue VARCHAR(255) NOT NULL);
CREATE TABLE ProgramPropertyValue (ProgramTypeID INT, PropertyID INT, KeyID INT, PropertyValue INT NOT NULL,
    PRIMARY KEY (ProgramTypeID, PropertyID, KeyID));
CREATE TABLE MasterShop (MasterShopID INT PRIMARY KEY, MasterShopName VARCHAR(100) NOT NULL);
CREATE TABLE ProductLevel (ProductLevelID INT PRIMARY KEY, ProductLevelName VARCHAR(100) NOT NULL,
    MasterShopID INT NOT NULL REFERENCES MasterShop (MasterShopID));
CREATE TABLE StaffRoleAccess (StaffRoleID INT, ProductLevelID INT REFERENCES ProductLevel (ProductLevelID),
    PRIMARY KEY (StaffRoleID, ProductLevelID));
CREATE TABLE ProductGroup (ProductGroupID INT PRIMARY KEY, ProductGroupName VARCHAR(100) NOT NULL);
CREATE TABLE ProductCategory (ProductCategoryID INT PRIMARY KEY, ProductCategoryName VARCHAR(100) NOT NULL,
    ProductGroupID INT NOT NULL REFERENCES ProductGroup (ProductGroupID));
CREATE TABLE Products (ProductID INT PRIMARY KEY, ProductCode VARCHAR(20) NOT NULL, ProductName VARCHAR(100) NOT NULL,
    ProductCategoryID INT NOT NULL REFERENCES ProductCategory (ProductCategoryID));
-- One line of a sale: Discount, Cost, Tax and ServiceCharge are amounts for the whole line.
CREATE TABLE SaleLine (SaleLineID INT AUTO_INCREMENT PRIMARY KEY, ShopID INT NOT NULL REFERENCES ProductLevel (ProductLevelID),
    SaleDateTime DATETIME NOT NULL, ProductID INT NOT NULL REFERENCES Products (ProductID), Qty DECIMAL(10,2) NOT NULL,
    Price DECIMAL(10,2) NOT NULL, Discount DECIMAL(10,2) NOT NULL, Cost DECIMAL(10,2) NOT NULL, Tax DECIMAL(10,2) NOT NULL,
    ServiceCharge DECIMAL(10,2) NOT NULL);

INSERT INTO Languages VALUES (1, 'English (US)', 'en-US'), (2, 'English (UK)', 'en-GB');
