CREATE TABLE [User] (Id int PRIMARY KEY, Password nvarchar(200));
