-- Stand-in for the RightFax server's own database (served by the SQL Server stand-in as database
-- rightfax): the Documents, Users and Groups tables with the columns that BradaBex, Importfaxes
-- and the RightFax stand-in use, typed as Document.vb, User.vb and Group.designer.vb map them.

CREATE TABLE dbo.[Documents] (
    [handle] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [OwnerID] int NOT NULL,
    [Destination] varchar(32) NULL,
    [FromPhoneNum] varchar(32) NULL,
    [CreationTime] datetime NULL,
    [ElapsedSendTime] bigint NULL,
    [Status] int NULL,
    [SendChannel] int NULL,
    [ServerGUID] uniqueidentifier NULL
)
GO

CREATE TABLE dbo.[Users] (
    [handle] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [GroupID] int NULL,
    [UserID] varchar(22) NULL,
    [UserName] varchar(29) NULL
)
GO

CREATE TABLE dbo.[Groups] (
    [handle] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [GroupID] varchar(22) NULL,
    [NotifyType] int NULL,
    [RecvDocAge] int NULL,
    [SentDocAge] int NULL,
    [DelDocAge] int NULL,
    [GroupRoutingCode] bigint NULL,
    [NewDocAge] int NULL,
    [FailedDocAge] int NULL,
    [INCSentDocAge] int NULL
)
GO
