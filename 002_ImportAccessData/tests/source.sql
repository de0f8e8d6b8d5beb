-- A small Access source for the importer, in the Access stand-in's dialect (SQLite): the tables and
-- columns that frmMain reads.
CREATE TABLE "comboinfo" (ID VARCHAR(50), MenuID VARCHAR(50), CategoryID INTEGER, ItemCount INTEGER, SectionId INTEGER);
CREATE TABLE "coupon" (couponID VARCHAR(50), minamount DOUBLE, type INTEGER, disvalue DOUBLE, cdcrption VARCHAR(50), expire DATETIME);
CREATE TABLE "coupondetails" (couponID VARCHAR(50), orderid INTEGER);
CREATE TABLE "description" (ID INTEGER, specialtext VARCHAR(50), taxrate DOUBLE, tiprate DOUBLE, bagprinter INTEGER, autoprintmap BIT, DminForcharge DOUBLE, DBversion DATETIME, reportprinter INTEGER, specialtext2 VARCHAR(50), PrintSeq BIT, ShowSeq BIT, ComboSeparator VARCHAR(50), PrefixString VARCHAR(50), MaxNumber INTEGER);
CREATE TABLE "employee" (staffID INTEGER, Fname VARCHAR(50), Lname VARCHAR(50), role INTEGER, phone VARCHAR(50), StartDate DATETIME, EndDate DATETIME, comments VARCHAR(50), Gender BIT, password VARCHAR(50));
CREATE TABLE "customer" (CustomerID INTEGER, Name VARCHAR(50), Street VARCHAR(50), city VARCHAR(50), phone1 VARCHAR(50), zip VARCHAR(50), comments VARCHAR(50));
CREATE TABLE "employeecard" (cardID VARCHAR(50), staffID INTEGER, wage DOUBLE, lastactionid INTEGER, ischeckedin BIT);
CREATE TABLE "invoice" (InvoiceID INTEGER, OrderID INTEGER, Amount DOUBLE, Tip DOUBLE, CashierID INTEGER, paytime DATETIME, paymenttype INTEGER, voidflag BIT);
CREATE TABLE "managerright" (enName VARCHAR(50), cnName VARCHAR(50), Flag INTEGER, Allowed BIT);
CREATE TABLE "menucatagory" (MenuCatagoryID INTEGER, EnName VARCHAR(50), CNCatagoryName VARCHAR(50), disabled BIT, section INTEGER, PrintSeq INTEGER, ShowSeq INTEGER);
CREATE TABLE "menuitemspecial" (ID INTEGER, MenuItemID VARCHAR(50), methodid INTEGER, specialid INTEGER);
CREATE TABLE "orderdetails" (indexs VARCHAR(50), DishID VARCHAR(50), OrderID INTEGER, quantity INTEGER, Fee DOUBLE, dishprice DOUBLE, finished BIT, deleted BIT, printtime DATETIME, taxable BIT, freedish BIT, PrintSeq INTEGER);
CREATE TABLE "orderntable" (OrderID INTEGER, TbID VARCHAR(50));
CREATE TABLE "orders" (OrderID INTEGER, TimStamp DATETIME, WaiterID INTEGER, Orderdate DATETIME, OrderType INTEGER, CustomerID INTEGER, PayStatus BIT, Tables VARCHAR(50), Subtotal DOUBLE, Tax DOUBLE, dcharge DOUBLE, taxable BIT, numPerson INTEGER, todaysID INTEGER, finished BIT, paidamount DOUBLE, discount DOUBLE, locked BIT, tipRateBeforePay INTEGER, CustName VARCHAR(50));
CREATE TABLE "phoneinfo" (ID INTEGER, PhoneNo VARCHAR(50), Name VARCHAR(50), Line INTEGER, CallTime DATETIME, CallDate DATETIME);
CREATE TABLE "printset" (dishid VARCHAR(50), printerid INTEGER);
CREATE TABLE "quickspecial" (ID INTEGER, menucatid INTEGER, methodid INTEGER, specialid INTEGER);
CREATE TABLE "reservation" (ReserveID INTEGER, cid INTEGER, DinnerTime DATETIME, DinnerDate DATETIME);
CREATE TABLE "sections" (roomid INTEGER, cnname VARCHAR(50), enname VARCHAR(50), autolock BIT, enable BIT);
CREATE TABLE "selfcustinfo" (CustomerID VARCHAR(50), Name VARCHAR(50), Street VARCHAR(50), City VARCHAR(50), State VARCHAR(50), phone1 VARCHAR(50), zip VARCHAR(50), comments VARCHAR(50));
CREATE TABLE "spcat" (spcatid INTEGER, cnname VARCHAR(50), enname VARCHAR(50), disabled BIT);
CREATE TABLE "special" (S_ID INTEGER, Content VARCHAR(50), enContent VARCHAR(50), Catagory INTEGER, p1 DOUBLE, p2 DOUBLE, p3 DOUBLE, p4 DOUBLE, p5 DOUBLE, p6 DOUBLE, NotPrintTo VARCHAR(50), ShowInCUSTMode BIT, p11 DOUBLE, p12 DOUBLE, p13 DOUBLE, p14 DOUBLE, p15 DOUBLE, p16 DOUBLE);
CREATE TABLE "specialdetails" (oid INTEGER, dishidindex INTEGER, specialid INTEGER, methodid INTEGER, subfee DOUBLE, item INTEGER);
CREATE TABLE "sprequestinfo" (ID INTEGER, SubMenuID VARCHAR(50), CategoryID VARCHAR(50), NoOfFree INTEGER, Price DOUBLE);
CREATE TABLE "submenu" (SubmenuID VARCHAR(50), EnDishName VARCHAR(50), CnDishName VARCHAR(50), Price1 DOUBLE, menucatagoryID INTEGER, Price2 DOUBLE, spcat INTEGER, taxable BIT, parentid VARCHAR(50), nextcat INTEGER, ItemDesc VARCHAR(50), smPic VARCHAR(50), lgPic VARCHAR(50), isComboDish BIT, Hide BIT, isSubItem BIT, NextCatCount INTEGER, AutoAppend BIT);
CREATE TABLE "tablesections" (roomid INTEGER, cnname VARCHAR(50), enname VARCHAR(50), autolock BIT);
CREATE TABLE "tablesetting" (Section INTEGER, x INTEGER, y INTEGER, TbID VARCHAR(50), size INTEGER);
CREATE TABLE "zipmap" (zipcode VARCHAR(50), cityname VARCHAR(50), charge INTEGER);
INSERT INTO comboinfo VALUES ('1', 'M''1', 2, 3, NULL);
INSERT INTO employee VALUES (0, 'Boss', NULL, 0, '555-0100', '2024-03-05 09:07:03', NULL, 'a\b''c', 1, '1234');
INSERT INTO employee VALUES (7, 'Ann', 'Lee', 1, NULL, NULL, NULL, NULL, NULL, NULL);
INSERT INTO submenu VALUES ('A1', 'Soup', NULL, 2.5, 1, NULL, 0, 1, '0', 0, 'Hot \ fresh', NULL, NULL, 0, 0, 0, 0, 0);
INSERT INTO customer VALUES (1, 'O''Brien', '12 Back\Slash St', 'Springfield', '5550001', NULL, NULL);
WITH RECURSIVE n(i) AS (SELECT 2 UNION ALL SELECT i + 1 FROM n WHERE i < 305)
INSERT INTO customer SELECT i, 'Customer ' || i, i || ' Main St', 'Springfield', '555' || (1000 + i), '62701', '' FROM n;
