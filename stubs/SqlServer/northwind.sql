-- Stand-in for SQL Server's northwind database: the employees table, loaded into SQLite.
CREATE TABLE employees (employeeid INTEGER PRIMARY KEY, lastname TEXT, firstname TEXT, title TEXT, country TEXT);
INSERT INTO employees VALUES
(1, 'Davolio', 'Nancy', 'Sales Representative', 'USA'),
(2, 'Fuller', 'Andrew', 'Vice President, Sales', 'USA'),
(3, 'Leverling', 'Janet', 'Sales Representative', 'USA'),
(4, 'Peacock', 'Margaret', 'Sales Representative', 'USA'),
(5, 'Buchanan', 'Steven', 'Sales Manager', 'UK'),
(6, 'Suyama', 'Michael', 'Sales Representative', 'UK'),
(7, 'King', 'Robert', 'Sales Representative', 'UK'),
(8, 'Callahan', 'Laura', 'Inside Sales Coordinator', 'USA'),
(9, 'Dodsworth', 'Anne', 'Sales Representative', 'UK');
