CREATE TABLE [dbo].[Customers] (
    [CustomerID] int IDENTITY(1,1) NOT NULL PRIMARY KEY,
    [Name] nvarchar(50) NOT NULL,
    [Email] nvarchar(100) NULL
)
GO
CREATE TABLE [dbo].[Orders] (
    [OrderID] int NOT NULL,
    [LineNumber] int NOT NULL,
    [Amount] decimal(10, 2) NULL,
    CONSTRAINT [PK_Orders] PRIMARY KEY CLUSTERED ([OrderID] ASC, [LineNumber] ASC)
)
GO
CREATE TABLE [dbo].[AuditLog] (
    [Entry] nvarchar(max) NULL,
    [Logged] datetime NOT NULL
)
GO
