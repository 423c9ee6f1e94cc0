-- The mark_public database: the users (MyUser) and the unit codes (DM), as PUB_SqlDB's
-- CreateUserTable and CreateDMTable make them, and the log of deleted exam projects (DEL_LOG)
-- that 考试项目 writes. Run by the SQL Server stand-in's script runner:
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
IF NOT EXISTS (SELECT * FROM sysobjects WHERE name = 'DEL_LOG')
CREATE TABLE DEL_LOG (
    DATE1 Date,
    MAC VARCHAR(100),
    DW VARCHAR(30),
    XM VARCHAR(10),
    ADMIN VARCHAR(10),
    TABLENAME VARCHAR(20),
    KSMC NVARCHAR(30))
GO
