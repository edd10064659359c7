-- The sample pages' table (TestDB, ch11_*, ch12_*), created as App_Data/Sample.db by host/start.
CREATE TABLE Products (ProductID INTEGER PRIMARY KEY AUTOINCREMENT, ProductName TEXT NOT NULL, UnitPrice REAL NOT NULL);
INSERT INTO Products (ProductName, UnitPrice) VALUES ('Desk phone', 89.0);
INSERT INTO Products (ProductName, UnitPrice) VALUES ('Softphone licence', 19.5);
INSERT INTO Products (ProductName, UnitPrice) VALUES ('Headset', 35.0);
