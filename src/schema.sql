CREATE TABLE ProductLevel (ProductLevelId INT PRIMARY KEY, ProductLevelName VARCHAR(50) NOT NULL);
CREATE TABLE StaffProductLevel (StaffId INT NOT NULL, ProductLevelId INT NOT NULL, PRIMARY KEY (StaffId, ProductLevelId));
CREATE TABLE ProductDept (ProductDeptId INT PRIMARY KEY, ProductDeptName VARCHAR(50) NOT NULL);
CREATE TABLE Product (ProductId INT PRIMARY KEY, ProductName VARCHAR(50) NOT NULL, ProductDeptId INT NOT NULL, CashType INT NOT NULL);
