-- The Northwind sample database: the eight tables that the Northwind sample program uses, with a
-- few rows each. The build runs this script with sqlite3 to make northwind.mdb and Northwind.mdb
-- (for the Jet stand-in) and localhost/Northwind.mdf (for the SQL Server stand-in).
-- Declared types give the column types that Jet gives: INTEGER (AutoNumber) and INT numbers,
-- VARCHAR and TEXT String, DATETIME DateTime, CURRENCY Decimal, BIT Boolean, IMAGE Byte[].
CREATE TABLE [Categories] (
  [CategoryID] INTEGER PRIMARY KEY AUTOINCREMENT,
  [CategoryName] VARCHAR NOT NULL,
  [Description] TEXT,
  [Picture] IMAGE);
INSERT INTO [Categories] VALUES (1, 'Beverages', 'Soft drinks, coffees, teas, beers, and ales', NULL);
INSERT INTO [Categories] VALUES (2, 'Condiments', 'Sweet and savory sauces, relishes, spreads, and seasonings', NULL);
INSERT INTO [Categories] VALUES (3, 'Confections', 'Desserts, candies, and sweet breads', NULL);

CREATE TABLE [Customers] (
  [CustomerID] VARCHAR PRIMARY KEY NOT NULL,
  [CompanyName] VARCHAR NOT NULL,
  [ContactName] VARCHAR,
  [ContactTitle] VARCHAR,
  [Address] VARCHAR,
  [City] VARCHAR,
  [Region] VARCHAR,
  [PostalCode] VARCHAR,
  [Country] VARCHAR,
  [Phone] VARCHAR,
  [Fax] VARCHAR);
INSERT INTO [Customers] VALUES ('ALFKI', 'Alfreds Futterkiste', 'Maria Anders', 'Sales Representative', 'Obere Str. 57', 'Berlin', NULL, '12209', 'Germany', '030-0074321', '030-0076545');
INSERT INTO [Customers] VALUES ('BONAP', 'Bon app''', 'Laurence Lebihan', 'Owner', '12, rue des Bouchers', 'Marseille', NULL, '13008', 'France', '91.24.45.40', '91.24.45.41');
INSERT INTO [Customers] VALUES ('VINET', 'Vins et alcools Chevalier', 'Paul Henriot', 'Accounting Manager', '59 rue de l''Abbaye', 'Reims', NULL, '51100', 'France', '26.47.15.10', '26.47.15.11');
INSERT INTO [Customers] VALUES ('TOMSP', 'Toms Spezialitaeten', 'Karin Josephs', 'Marketing Manager', 'Luisenstr. 48', 'Muenster', NULL, '44087', 'Germany', '0251-031259', '0251-035695');

CREATE TABLE [Employees] (
  [EmployeeID] INTEGER PRIMARY KEY AUTOINCREMENT,
  [LastName] VARCHAR NOT NULL,
  [FirstName] VARCHAR NOT NULL,
  [Title] VARCHAR,
  [TitleOfCourtesy] VARCHAR,
  [BirthDate] DATETIME,
  [HireDate] DATETIME,
  [Address] VARCHAR,
  [City] VARCHAR,
  [Region] VARCHAR,
  [PostalCode] VARCHAR,
  [Country] VARCHAR,
  [HomePhone] VARCHAR,
  [Extension] VARCHAR,
  [Photo] IMAGE,
  [Notes] TEXT,
  [ReportsTo] INT);
INSERT INTO [Employees] VALUES (1, 'Davolio', 'Nancy', 'Sales Representative', 'Ms.', '1968-12-08 00:00:00', '1992-05-01 00:00:00', '507 - 20th Ave. E.', 'Seattle', 'WA', '98122', 'USA', '(206) 555-9857', '5467', NULL, 'Education includes a BA in psychology.', 2);
INSERT INTO [Employees] VALUES (2, 'Fuller', 'Andrew', 'Vice President, Sales', 'Dr.', '1952-02-19 00:00:00', '1992-08-14 00:00:00', '908 W. Capital Way', 'Tacoma', 'WA', '98401', 'USA', '(206) 555-9482', '3457', NULL, 'Andrew received his BTS commercial in 1974.', NULL);
INSERT INTO [Employees] VALUES (3, 'Leverling', 'Janet', 'Sales Representative', 'Ms.', '1963-08-30 00:00:00', '1992-04-01 00:00:00', '722 Moss Bay Blvd.', 'Kirkland', 'WA', '98033', 'USA', '(206) 555-3412', '3355', NULL, 'Janet has a BS degree in chemistry.', 2);

CREATE TABLE [Shippers] (
  [ShipperID] INTEGER PRIMARY KEY AUTOINCREMENT,
  [CompanyName] VARCHAR NOT NULL,
  [Phone] VARCHAR);
INSERT INTO [Shippers] VALUES (1, 'Speedy Express', '(503) 555-9831');
INSERT INTO [Shippers] VALUES (2, 'United Package', '(503) 555-3199');
INSERT INTO [Shippers] VALUES (3, 'Federal Shipping', '(503) 555-9931');

CREATE TABLE [Suppliers] (
  [SupplierID] INTEGER PRIMARY KEY AUTOINCREMENT,
  [CompanyName] VARCHAR NOT NULL,
  [ContactName] VARCHAR,
  [ContactTitle] VARCHAR,
  [Address] VARCHAR,
  [City] VARCHAR,
  [Region] VARCHAR,
  [PostalCode] VARCHAR,
  [Country] VARCHAR,
  [Phone] VARCHAR,
  [Fax] VARCHAR,
  [HomePage] TEXT);
INSERT INTO [Suppliers] VALUES (1, 'Exotic Liquids', 'Charlotte Cooper', 'Purchasing Manager', '49 Gilbert St.', 'London', NULL, 'EC1 4SD', 'UK', '(171) 555-2222', NULL, NULL);
INSERT INTO [Suppliers] VALUES (2, 'New Orleans Cajun Delights', 'Shelley Burke', 'Order Administrator', 'P.O. Box 78934', 'New Orleans', 'LA', '70117', 'USA', '(100) 555-4822', NULL, '#CAJUN.HTM#');
INSERT INTO [Suppliers] VALUES (3, 'Grandma Kelly''s Homestead', 'Regina Murphy', 'Sales Representative', '707 Oxford Rd.', 'Ann Arbor', 'MI', '48104', 'USA', '(313) 555-5735', '(313) 555-3349', NULL);

CREATE TABLE [Products] (
  [ProductID] INTEGER PRIMARY KEY AUTOINCREMENT,
  [ProductName] VARCHAR NOT NULL,
  [SupplierID] INT,
  [CategoryID] INT,
  [QuantityPerUnit] VARCHAR,
  [UnitPrice] CURRENCY,
  [UnitsInStock] SMALLINT,
  [UnitsOnOrder] SMALLINT,
  [ReorderLevel] SMALLINT,
  [Discontinued] BIT NOT NULL);
INSERT INTO [Products] VALUES (1, 'Chai', 1, 1, '10 boxes x 20 bags', 18, 39, 0, 10, 0);
INSERT INTO [Products] VALUES (2, 'Chang', 1, 1, '24 - 12 oz bottles', 19, 17, 40, 25, 1);
INSERT INTO [Products] VALUES (3, 'Aniseed Syrup', 1, 2, '12 - 550 ml bottles', 10, 13, 70, 25, 0);
INSERT INTO [Products] VALUES (4, 'Chef Anton''s Cajun Seasoning', 2, 2, '48 - 6 oz jars', 22, 53, 0, 0, 0);
INSERT INTO [Products] VALUES (5, 'Grandma''s Boysenberry Spread', 3, 2, '12 - 8 oz jars', 25, 120, 0, 25, 0);

CREATE TABLE [Orders] (
  [OrderID] INTEGER PRIMARY KEY AUTOINCREMENT,
  [CustomerID] VARCHAR,
  [EmployeeID] INT,
  [OrderDate] DATETIME,
  [RequiredDate] DATETIME,
  [ShippedDate] DATETIME,
  [ShipVia] INT,
  [Freight] CURRENCY,
  [ShipName] VARCHAR,
  [ShipAddress] VARCHAR,
  [ShipCity] VARCHAR,
  [ShipRegion] VARCHAR,
  [ShipPostalCode] VARCHAR,
  [ShipCountry] VARCHAR);
INSERT INTO [Orders] VALUES (10248, 'VINET', 3, '1996-07-04 00:00:00', '1996-08-01 00:00:00', '1996-07-16 00:00:00', 3, 32.38, 'Vins et alcools Chevalier', '59 rue de l''Abbaye', 'Reims', NULL, '51100', 'France');
INSERT INTO [Orders] VALUES (10249, 'TOMSP', 1, '1996-07-05 00:00:00', '1996-08-16 00:00:00', '1996-07-10 00:00:00', 1, 11.61, 'Toms Spezialitaeten', 'Luisenstr. 48', 'Muenster', NULL, '44087', 'Germany');
INSERT INTO [Orders] VALUES (10250, 'ALFKI', 2, '1996-07-08 00:00:00', '1996-08-05 00:00:00', NULL, 2, 65.83, 'Alfreds Futterkiste', 'Obere Str. 57', 'Berlin', NULL, '12209', 'Germany');

CREATE TABLE [Order Details] (
  [OrderID] INT NOT NULL,
  [ProductID] INT NOT NULL,
  [UnitPrice] CURRENCY NOT NULL,
  [Quantity] SMALLINT NOT NULL,
  [Discount] DOUBLE NOT NULL,
  PRIMARY KEY ([OrderID], [ProductID]));
INSERT INTO [Order Details] VALUES (10248, 1, 14, 12, 0);
INSERT INTO [Order Details] VALUES (10248, 2, 9.8, 10, 0);
INSERT INTO [Order Details] VALUES (10249, 3, 18.6, 9, 0);
INSERT INTO [Order Details] VALUES (10250, 4, 16.8, 15, 0.15);
INSERT INTO [Order Details] VALUES (10250, 5, 7.7, 10, 0.15);
