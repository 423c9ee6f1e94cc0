-- The mark_public database: the users (MyUser) and the unit codes (DM), as PUB_SqlDB's
-- CreateUserTable and CreateDMTable make them. Run by the SQL Server stand-in's script runner:
--   dotnet run --project stubs/SqlServer -- -i src/mark_public.sql
IF NOT EXISTS (SELECT * FROM sysdatabases WHERE name = 'mark_public') CREATE DATABASE mark_public
GO
USE mark_public
GO
IF NOT EXISTS (SELECT * FROM sysobjects WHERE name = 'MyUser')
CREATE TABLE MyUser (
    ID VARCHAR(10) NOT NULL PRIMARY KEY,
    XM VARCHAR(10) NOT NULL,
    DW VARCHAR(30) NOT NULL,
    TEL VARCHAR(15),
    FUN Float,
    PASSWORD VARCHAR(15),
    OP bit DEFAULT 1,
    SFZH VARCHAR(24))
GO
IF NOT EXISTS (SELECT * FROM sysobjects WHERE name = 'DM')
CREATE TABLE DM (
    ID VARCHAR(12) NOT NULL,
    MC NVARCHAR(30),
    SX INT,
    XD NVARCHAR(10))
GO
