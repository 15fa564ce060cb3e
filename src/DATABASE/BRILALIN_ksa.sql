CREATE TABLE Employee (Auto_Emp INTEGER PRIMARY KEY, Username NVARCHAR(50), password INT);
