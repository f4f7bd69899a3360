-- The Cube database of BradaBex2: a table for each entity class that the service reads or writes,
-- named and typed as their Table and Column attributes map them, the procedures Importfaxes and
-- GetSetting, and the default Settings_Global row. Run it in the Cube database.

CREATE TABLE dbo.[Level] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(500) NULL,
    [Value] int NULL,
    [Deleted] bit NULL
)
GO

CREATE TABLE dbo.[CompanyType] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(500) NULL,
    [Deleted] bit NULL
)
GO

CREATE TABLE dbo.[CommissionType] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(500) NULL,
    [Deleted] bit NULL
)
GO

CREATE TABLE dbo.[Format] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(500) NULL,
    [Extension] nvarchar(50) NULL,
    [Deleted] bit NULL
)
GO

CREATE TABLE dbo.[Direction] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(500) NULL,
    [Deleted] bit NULL
)
GO

CREATE TABLE dbo.[ProductType] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] varchar(500) NULL,
    [Deleted] bit NULL
)
GO

CREATE TABLE dbo.[Status] (
    [Status] nvarchar(500) NULL,
    [IsBillable] bit NULL,
    [ID] bigint NOT NULL PRIMARY KEY
)
GO

CREATE TABLE dbo.[ServerType] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(500) NULL,
    [IsAlternate] bit NULL,
    [IsExtension] bit NULL
)
GO

CREATE TABLE dbo.[Server] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(500) NULL,
    [IPAddress] nvarchar(50) NULL,
    [Username] nvarchar(50) NULL,
    [Password] nvarchar(50) NULL,
    [MaxUsers] bigint NULL,
    [ConnectionString] nvarchar(500) NULL
)
GO

CREATE TABLE dbo.[Company] (
    [ID] bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ParentID] bigint NULL,
    [LevelID] int NULL,
    [CompanyTypeID] int NULL,
    [FormatID] int NULL,
    [Name] varchar(500) NULL,
    [VATNumber] nvarchar(50) NULL,
    [IDNumber] nvarchar(50) NULL,
    [Phone] nvarchar(50) NULL,
    [ContactPerson] nvarchar(500) NULL,
    [PostalAddress] text NULL,
    [PhysicalAddress] text NULL,
    [GroupCode] nvarchar(500) NULL,
    [IsAgent] bit NULL,
    [IsActive] bit NULL,
    [RequestConfirmation] bit NULL,
    [CreatedBy] nvarchar(500) NULL,
    [DateCreated] datetime NULL,
    [UpdatedBy] nvarchar(500) NULL,
    [DateUpdated] datetime NULL,
    [Deleted] bit NULL,
    [OutboundConfirmed] bit NULL,
    [URL] varchar(500) NULL,
    [Skin] varchar(50) NULL,
    [MaxImportRecords] int NULL,
    [ImportedRecords] int NULL,
    [Target] bigint NULL,
    [Reference] nvarchar(50) NULL,
    [Enable087] bit NULL,
    [MinimumBilling] money NULL,
    [MinimumBillingCode] nvarchar(50) NULL,
    [ServerID] int NULL,
    [SalesPersonID] int NULL,
    [OverrideInbound] float NULL,
    [OverrideOutbound] float NULL,
    [OverrideInboundCommissionTypeID] int NULL,
    [OverrideOutboundCommissionTypeID] int NULL,
    [EnableCustomUsernames] bit NULL,
    [StartChannel] int NULL,
    [Suspended] bit NULL,
    [Isv] bit NULL,
    [Credit_Balance] float NULL,
    [Credit_Limit] float NULL,
    [Credit_Level] int NULL,
    [MinimumPages] int NULL,
    [BusinessPartner] bit NULL,
    [Billable087] bit NULL
)
GO

CREATE TABLE dbo.[UserData] (
    [UserDataID] bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Userid] uniqueidentifier NULL,
    [Firstname] nvarchar(500) NULL,
    [Surname] nvarchar(500) NULL,
    [Reference] nvarchar(50) NULL,
    [Fax] nvarchar(500) NULL,
    [Phone] nvarchar(50) NULL,
    [Username] nvarchar(50) NULL,
    [CreatedBy] nvarchar(50) NULL,
    [UpdatedBy] nvarchar(50) NULL,
    [DateUpdated] nvarchar(50) NULL,
    [ID] nvarchar(500) NULL,
    [CompanyID] bigint NULL,
    [FormatID] int NULL,
    [Deleted] bit NULL,
    [SendLoginDetails] bit NULL,
    [NumberBank] nvarchar(500) NULL,
    [OutboundCreatedDate] datetime NULL,
    [CompanyTypeID] int NULL,
    [Notify] bit NULL,
    [NotificationEmail] nvarchar(500) NULL,
    [Promotions] bit NOT NULL,
    [FaxForward] nvarchar(500) NULL,
    [Credit_Balance] float NULL,
    [Credit_Limit] float NULL,
    [Suspended] bit NULL,
    [Credit_Level] int NULL
)
GO

CREATE TABLE dbo.[GroupCodeLimit] (
    [ID] bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [GroupCode] nvarchar(500) NULL,
    [Limit] float NULL,
    [Balance] float NULL,
    [Suspended] bit NULL,
    [Date_Updated] datetime NULL,
    [Updated_By] nvarchar(max) NULL,
    [Credit_Level] int NULL
)
GO

CREATE TABLE dbo.[Product] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [DirectionID] int NULL,
    [CommissionTypeID] int NULL,
    [Name] nvarchar(50) NULL,
    [Value] float NULL,
    [RegularExpression] nvarchar(max) NULL,
    [Deleted] bit NULL,
    [ProductTypeID] int NULL,
    [Code] nvarchar(50) NULL,
    [Revenue] money NULL
)
GO

CREATE TABLE dbo.[ProductLevel] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ProductID] int NULL,
    [LevelID] int NULL,
    [Commission] float NULL,
    [SubCommission] float NULL,
    [Deleted] bit NULL,
    [Target] float NULL
)
GO

CREATE TABLE dbo.[ProductStartsWith] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ProductID] int NULL,
    [StartsWith] nvarchar(50) NULL
)
GO

CREATE TABLE dbo.[International] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Country] nvarchar(500) NULL,
    [Code] nvarchar(50) NULL,
    [Price] money NULL
)
GO

CREATE TABLE dbo.[Stratus_Profax_Rating] (
    [ID] bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Stratus_ID] bigint NOT NULL,
    [Profax_ID] bigint NOT NULL
)
GO

CREATE TABLE dbo.[Conversions] (
    [ID] bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [StartNumber] bigint NULL,
    [EndNumber] bigint NULL,
    [Code] nvarchar(6) NULL,
    [NumberBank] nvarchar(500) NULL
)
GO

CREATE TABLE dbo.[Fax] (
    [FID] bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ID] bigint NULL,
    [Username] nvarchar(50) NULL,
    [FromNumber] nvarchar(50) NULL,
    [ToNumber] nvarchar(50) NULL,
    [StatusID] bigint NULL,
    [Pages] int NULL,
    [Minutes] int NULL,
    [DateSent] datetime NULL,
    [Coversheet] bit NULL,
    [CompanyID] bigint NULL,
    [Received] bit NULL,
    [LevelID] int NULL,
    [Price] money NULL,
    [ProductID] int NULL,
    [GroupCode] varchar(500) NULL,
    [Email] varchar(500) NULL,
    [Cost] money NULL,
    [Commission] money NULL,
    [SubCommission] money NULL,
    [Seconds] bigint NULL,
    [CompanyTypeID] int NULL,
    [Rated] bit NULL,
    [Delivered] bit NULL,
    [Revenue] money NULL,
    [Channel] int NULL,
    [ServerGUID] uniqueidentifier NULL
)
GO

CREATE TABLE dbo.[FaxCommission] (
    [ID] bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [FaxID] bigint NULL,
    [LevelID] int NULL,
    [Commission] money NULL
)
GO

CREATE TABLE dbo.[CompanyFax] (
    [ID] bigint IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CompanyID] bigint NULL,
    [FaxID] int NULL,
    [Minutes] int NULL,
    [Cost] money NULL,
    [TelkomRebate] money NULL,
    [VoxRebate] money NULL,
    [Commission] money NULL,
    [ProductID] int NULL,
    [LevelID] int NULL,
    [DateSent] datetime NULL,
    [Received] bit NULL
)
GO

CREATE TABLE dbo.[CoverPage] (
    [CoverPageID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CoverPage] nvarchar(500) NULL,
    [HTMLContent] ntext NULL,
    [CompanyID] bigint NULL,
    [Deleted] bit NULL
)
GO

CREATE TABLE dbo.[Setting] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [CompanyID] bigint NOT NULL,
    [LastDate] datetime NULL,
    [Email_Header] ntext NULL,
    [Email_Footer] ntext NULL,
    [Invitation_Email_Body] ntext NULL,
    [Welcome_Email] ntext NULL,
    [Product_Request_Email] ntext NULL,
    [Product_Activation_Email] ntext NULL,
    [Website_Header] ntext NULL,
    [Technical_Support] ntext NULL,
    [Page_Title] varchar(500) NULL,
    [Fax_Notification_Body] ntext NULL,
    [Product_Request_Email_Address] varchar(500) NULL,
    [From_Email_Address] nvarchar(50) NULL,
    [Administrator_Email_Address] nvarchar(50) NULL,
    [Support_Email_Address] nvarchar(50) NULL,
    [Login_Template] ntext NULL,
    [Terms_And_Conditions] ntext NULL,
    [Application_Notification] ntext NULL,
    [Application_Notification_Expiry] date NULL,
    [Sixty_Day_Notification_Email] text NULL,
    [Ninety_Day_Notification_Email] text NULL,
    [Deleted_Notification_Email] text NULL
)
GO

CREATE TABLE dbo.[Error] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Details] ntext NULL,
    [Message] ntext NULL,
    [ErrorDate] datetime NULL,
    [CompanyID] bigint NULL,
    [Username] nvarchar(250) NULL
)
GO

CREATE TABLE dbo.[AlternateServer] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ServerID] int NULL,
    [Name] nvarchar(500) NULL,
    [IPAddress] nvarchar(50) NULL,
    [ServerTypeID] int NULL,
    [Priority] int NULL,
    [ConnectionString] nvarchar(500) NULL
)
GO

CREATE TABLE dbo.[Settings_Global] (
    [ID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [ApplicationDBName] nvarchar(255) NULL,
    [BaseURL] nvarchar(255) NULL,
    [DefaultCompanyID] int NOT NULL DEFAULT (0),
    [RightFaxServerIP] nvarchar(255) NULL,
    [RightFaxDBNAme] nvarchar(255) NULL,
    [InboundGroupcode] nvarchar(255) NULL,
    [ADusername] nvarchar(255) NULL,
    [ADDomainString] nvarchar(255) NULL,
    [ADPass] nvarchar(255) NULL,
    [EmailServer] nvarchar(255) NULL,
    [EmailPassword] nvarchar(255) NULL,
    [EmailUsername] nvarchar(255) NULL,
    [FromEmail] nvarchar(255) NULL,
    [BulkFaxRecipients] nvarchar(255) NULL,
    [AccountsDeptEmail] nvarchar(255) NULL,
    [TimerInterval] int NOT NULL DEFAULT (0),
    [PolicyURL] nvarchar(255) NULL,
    [ReportFileSizeLimit] float NOT NULL DEFAULT (0),
    [InvitationExpiryDays] int NOT NULL DEFAULT (0),
    [LimitGroupCodes] bit NOT NULL DEFAULT (0),
    [DefaultRouteType] nvarchar(255) NULL,
    [ReleaseNotesPath] nvarchar(255) NULL,
    [OffineExcelPath] nvarchar(255) NULL,
    [ManualsPath] nvarchar(255) NULL,
    [ReportFilesPath] nvarchar(255) NULL,
    [EnableBilling] nvarchar(255) NULL,
    [Corporate] nvarchar(255) NULL,
    [EnableNumberBank] nvarchar(255) NULL,
    [EnableNumberBankSelection] nvarchar(255) NULL,
    [EnableProvisionImmediately] nvarchar(255) NULL,
    [SendEmails] nvarchar(255) NULL,
    [Callback_url] nvarchar(255) NULL,
    [API_URL] nvarchar(255) NULL,
    [EnableUsername] nvarchar(255) NULL,
    [SendInvitationsToAdministrator] nvarchar(255) NULL,
    [ContactSubject] nvarchar(255) NULL
)
GO

INSERT INTO dbo.[Settings_Global] ([TimerInterval]) VALUES (5)
GO

-- Imports each RightFax document (rightfax..Documents) that is not yet in Fax (Fax.ID = handle)
-- as a sent fax, not yet rated. The owner is the RightFax user (Users.handle = OwnerID) whose
-- UserID is the Cube Username; CompanyID comes from UserData, GroupCode, CompanyTypeID and LevelID
-- from the Company.
--   Fax.ID          <- Documents.handle          Fax.DateSent   <- Documents.CreationTime
--   Fax.Username    <- Users.UserID              Fax.StatusID   <- Documents.Status
--   Fax.ToNumber    <- Documents.Destination     Fax.Seconds    <- Documents.ElapsedSendTime
--   Fax.FromNumber  <- Documents.FromPhoneNum    Fax.Channel    <- Documents.SendChannel
--   Fax.ServerGUID  <- Documents.ServerGUID      Received, Rated, Coversheet 0; Pages 0
CREATE PROCEDURE dbo.Importfaxes
AS
BEGIN
    SET NOCOUNT ON;
    INSERT INTO dbo.[Fax] ([ID], [Username], [FromNumber], [ToNumber], [StatusID], [DateSent], [Seconds], [Channel], [ServerGUID],
        [CompanyID], [GroupCode], [CompanyTypeID], [LevelID], [Received], [Rated], [Coversheet], [Pages])
    SELECT d.[handle], u.[UserID], d.[FromPhoneNum], d.[Destination], d.[Status], d.[CreationTime], d.[ElapsedSendTime], d.[SendChannel], d.[ServerGUID],
        ud.[CompanyID], c.[GroupCode], c.[CompanyTypeID], c.[LevelID], 0, 0, 0, 0
    FROM rightfax.dbo.[Documents] d
    INNER JOIN rightfax.dbo.[Users] u ON u.[handle] = d.[OwnerID]
    LEFT OUTER JOIN dbo.[UserData] ud ON ud.[Username] = u.[UserID]
    LEFT OUTER JOIN dbo.[Company] c ON c.[ID] = ud.[CompanyID]
    WHERE NOT EXISTS (SELECT 1 FROM dbo.[Fax] f WHERE f.[ID] = d.[handle]);
END
GO

-- A company's settings (its dbo.Setting row, if any) with the company's ParentID, in one row.
CREATE PROCEDURE dbo.GetSetting
    @CompanyID bigint
AS
BEGIN
    SET NOCOUNT ON;
    SELECT s.*, c.[ParentID]
    FROM dbo.[Company] c
    LEFT OUTER JOIN dbo.[Setting] s ON s.[CompanyID] = c.[ID]
    WHERE c.[ID] = @CompanyID;
END
GO
