CREATE TABLE CTS (ID INTEGER PRIMARY KEY, OnLocalComputer BIT, OnComputerServer BIT, ServerIPAddress VARCHAR(50), [user] VARCHAR(50), Pass VARCHAR(50));
INSERT INTO CTS VALUES (1, 1, 0, '', '', '');
