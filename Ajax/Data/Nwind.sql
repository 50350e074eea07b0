-- Orders of the sample trading company (Ajax/Data/Nwind.mdb), read by LibraryService.LookUp.
CREATE TABLE Orders (OrderID INT PRIMARY KEY, CustomerID TEXT, EmployeeID INT, OrderDate TEXT,
  ShipName TEXT, ShipCity TEXT, ShipCountry TEXT, Freight REAL);
INSERT INTO Orders VALUES (10248, 'NORTH', 5, '1996-07-04', 'North Street Foods', 'Oslo', 'Norway', 32.38);
INSERT INTO Orders VALUES (10249, 'HILLS', 6, '1996-07-05', 'Hillside Grocers', 'Leeds', 'UK', 11.61);
INSERT INTO Orders VALUES (10250, 'RIVER', 4, '1996-07-08', 'River Market', 'Lyon', 'France', 65.83);
INSERT INTO Orders VALUES (10500, 'LAKES', 6, '1997-04-09', 'Lakes Delicatessen', 'Geneva', 'Switzerland', 42.68);
INSERT INTO Orders VALUES (11000, 'HILLS', 2, '1998-04-06', 'Hillside Grocers', 'Leeds', 'UK', 55.12);
INSERT INTO Orders VALUES (11077, 'RIVER', 1, '1998-05-06', 'River Market', 'Lyon', 'France', 8.53);
