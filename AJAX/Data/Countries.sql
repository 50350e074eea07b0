-- The continents, countries and cities of Functionality/SettingFocus (AJAX/Data/Countries.mdb).
CREATE TABLE Continents (ID INT PRIMARY KEY, Name TEXT);
CREATE TABLE Countries (ID INT PRIMARY KEY, ContinentID INT, Name TEXT);
CREATE TABLE Cities (ID INT PRIMARY KEY, CountryID INT, Name TEXT);
INSERT INTO Continents VALUES (1, 'Europe'), (2, 'North America'), (3, 'Asia');
INSERT INTO Countries VALUES (1, 1, 'France'), (2, 1, 'Germany'), (3, 1, 'Bulgaria'),
  (4, 2, 'Canada'), (5, 2, 'United States'), (6, 3, 'Japan'), (7, 3, 'India');
INSERT INTO Cities VALUES (1, 1, 'Paris'), (2, 1, 'Lyon'), (3, 2, 'Berlin'), (4, 2, 'Munich'),
  (5, 3, 'Sofia'), (6, 3, 'Plovdiv'), (7, 4, 'Toronto'), (8, 4, 'Vancouver'), (9, 5, 'New York'),
  (10, 5, 'Chicago'), (11, 6, 'Tokyo'), (12, 6, 'Osaka'), (13, 7, 'Delhi'), (14, 7, 'Mumbai');
