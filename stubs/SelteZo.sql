-- A small sample SelteZo database for the stand-in (stubs/OleDb.vb), run after
-- src/tblSavedSQL.sql: customers, their orders and the lines of each order, linked by foreign
-- keys, and saved queries for sites 1 and 2.
CREATE TABLE Customers (
    Id INTEGER PRIMARY KEY,
    Name VARCHAR(50) NOT NULL,
    City VARCHAR(50),
    Joined DATE
);

CREATE TABLE Orders (
    Id INTEGER PRIMARY KEY,
    CustomerId INTEGER NOT NULL REFERENCES Customers(Id),
    [Ship Date] DATE,
    Amount REAL
);

CREATE TABLE OrderLines (
    Id INTEGER PRIMARY KEY,
    OrderId INTEGER NOT NULL REFERENCES Orders(Id),
    Product VARCHAR(50) NOT NULL,
    Quantity INTEGER NOT NULL
);

INSERT INTO Customers VALUES (1, 'Bob', 'Leeds', '2021-03-14');
INSERT INTO Customers VALUES (2, 'Ann', 'York', '2022-07-01');
INSERT INTO Customers VALUES (3, 'Carl', 'Leeds', '2023-11-20');

INSERT INTO Orders VALUES (1, 1, '2024-01-05', 120.5);
INSERT INTO Orders VALUES (2, 1, '2024-02-10', 35);
INSERT INTO Orders VALUES (3, 2, '2024-01-05', 80.25);
INSERT INTO Orders VALUES (4, 3, '2024-03-01', 210);

INSERT INTO OrderLines VALUES (1, 1, 'Bolts', 100);
INSERT INTO OrderLines VALUES (2, 1, 'Nuts', 100);
INSERT INTO OrderLines VALUES (3, 2, 'Washers', 50);
INSERT INTO OrderLines VALUES (4, 3, 'Bolts', 40);
INSERT INTO OrderLines VALUES (5, 4, 'Hinges', 12);

INSERT INTO tblSavedSQL VALUES (1, 1, 'Customers in Leeds', 'SELECT * FROM Customers WHERE Customers.City = ''Leeds''');
INSERT INTO tblSavedSQL VALUES (2, 1, 'Orders shipped on 5 January 2024', 'SELECT * FROM Orders WHERE Orders.[Ship Date] = #2024-01-05#');
INSERT INTO tblSavedSQL VALUES (3, 2, 'Orders over 100', 'SELECT * FROM Orders WHERE Orders.Amount > 100 ORDER BY Orders.Amount DESC');
