CREATE TABLE [dbo].[visitor](
 [id] [bigint] IDENTITY(1,1) NOT NULL,
 [fullname] [nvarchar](100) NULL,
 [company] [nvarchar](100) NULL,
 CONSTRAINT [PK_visitor] PRIMARY KEY ([id]))
/*EXECUTE*/
CREATE TABLE [dbo].[host](
 [id] [bigint] IDENTITY(1,1) NOT NULL,
 [fullname] [nvarchar](100) NULL,
 [email] [nvarchar](100) NULL,
 [phone] [nvarchar](100) NULL,
 [department] [nvarchar](100) NULL,
 [location] [nvarchar](100) NULL,
 [state] [int] NULL,
 CONSTRAINT [PK_host] PRIMARY KEY ([id]))
/*EXECUTE*/
CREATE TABLE [dbo].[visitoccasion](
 [id] [bigint] IDENTITY(1,1) NOT NULL,
 [visitorid] [bigint] NOT NULL,
 [hostid] [bigint] NOT NULL,
 [starttime] [datetime] NULL,
 [endtime] [datetime] NULL,
 [imagesnapshot] [image] NULL,
 [sourceid] [nvarchar](20) NULL,
 [sourceusername] [nvarchar](50) NULL,
 [sourcecomputername] [nvarchar](50) NULL,
 [udftext1] [nvarchar](50) NULL,
 [udftext2] [nvarchar](50) NULL,
 [udftext3] [nvarchar](50) NULL,
 [udflistvalueid1] [nvarchar](50) NULL,
 [udflistvalueid2] [nvarchar](50) NULL,
 [udflistvalueid3] [nvarchar](50) NULL,
 [checkouttype] [smallint] NULL,
 CONSTRAINT [PK_visitoccasion] PRIMARY KEY ([id]))
/*EXECUTE*/
CREATE TABLE [dbo].[xmlconfigdata](
 [configkey] [nvarchar](100) NOT NULL,
 [configparentkey] [nvarchar](100) NULL,
 [configdata] [nvarchar](max) NULL,
 [lastupdated] [datetime] NULL,
 [configversion] [int] NULL)
/*EXECUTE*/
CREATE TABLE [dbo].[binaryconfigdata](
 [configkey] [nvarchar](100) NOT NULL,
 [configparentkey] [nvarchar](100) NULL,
 [configdata] [varbinary](max) NULL,
 [lastupdated] [datetime] NULL,
 [configversion] [int] NULL)
/*EXECUTE*/
INSERT INTO [dbo].[xmlconfigdata] ([configkey], [configparentkey], [configdata], [lastupdated], [configversion]) VALUES (N'globalsettings', NULL, N'<SolveZoGlobalSettings />', GETDATE(), 0)
/*EXECUTE*/
INSERT INTO [dbo].[xmlconfigdata] ([configkey], [configparentkey], [configdata], [lastupdated], [configversion]) VALUES (N'cloudsync', NULL, NULL, GETDATE(), 0)
