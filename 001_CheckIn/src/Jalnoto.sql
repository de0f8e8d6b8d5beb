-- The Jalnoto database of the CheckIn time clock, in the dialect of the Access stand-in (SQLite).
CREATE TABLE Employee (staffID INTEGER PRIMARY KEY, Fname VARCHAR(50), Lname VARCHAR(50), Password VARCHAR(50), role INTEGER, phone VARCHAR(50), comments VARCHAR(255), Gender BIT);
CREATE TABLE EmployeeCard (cardID VARCHAR(50) PRIMARY KEY, staffID INTEGER, lastactionid INTEGER, wage DOUBLE, ischeckedin BIT);
CREATE TABLE EmployeeLog (ID INTEGER PRIMARY KEY AUTOINCREMENT, cardID VARCHAR(50), intime DATETIME, outtime DATETIME);
INSERT INTO Employee (staffID, Fname, Lname, Password, role, phone, comments, Gender) VALUES (0, 'Super', 'User', '1234', 0, '', '', 1);
