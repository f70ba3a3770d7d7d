IF OBJECT_ID(N'[dbo].[usp_Async_Visitor]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[usp_Async_Visitor]
/*EXECUTE*/
IF TYPE_ID(N'[dbo].[VisitorUDT]') IS NOT NULL DROP TYPE [dbo].[VisitorUDT]
/*EXECUTE*/
CREATE TYPE [dbo].[VisitorUDT] AS TABLE (
 [UniqueGUID] uniqueidentifier NULL,
 [FullName] nvarchar(100) NULL,
 [Company] nvarchar(100) NULL,
 [Email] nvarchar(100) NULL,
 [Phone] nvarchar(100) NULL,
 [Department] nvarchar(100) NULL,
 [Location] nvarchar(100) NULL,
 [Cellphone] nvarchar(100) NULL,
 [Description] nvarchar(max) NULL,
 [VisitorIDNumber] nvarchar(256) NULL,
 [Citizenship] nvarchar(100) NULL,
 [CarRegistrationNo] nvarchar(100) NULL,
 [UserState] int NULL,
 [IsRowDeleted] bit NULL,
 [SyncRowVersion] bigint NULL)
/*EXECUTE*/
CREATE PROCEDURE [dbo].[usp_Async_Visitor]
 @VisitorUDT VisitorUDT READONLY
AS
BEGIN
 SET NOCOUNT ON;
 UPDATE [visitor] SET
  [fullname] = u.[FullName],
  [company] = u.[Company],
  [email] = u.[Email],
  [phone] = u.[Phone],
  [department] = u.[Department],
  [location] = u.[Location],
  [cellphone] = u.[Cellphone],
  [description] = u.[Description],
  [visitoridnumber] = u.[VisitorIDNumber],
  [citizenship] = u.[Citizenship],
  [carregistrationno] = u.[CarRegistrationNo],
  [userstate] = u.[UserState],
  [isrowdeleted] = u.[IsRowDeleted],
  [syncrowversion] = u.[SyncRowVersion],
  [needtosync] = 0
 FROM @VisitorUDT u
 WHERE u.[UniqueGUID] = [visitor].[uniqueGUID];

 INSERT INTO [visitor] ([uniqueGUID], [fullname], [company], [email], [phone], [department], [location], [cellphone], [description], [visitoridnumber], [citizenship], [carregistrationno], [userstate], [isrowdeleted], [syncrowversion], [needtosync])
 SELECT u.[UniqueGUID], u.[FullName], u.[Company], u.[Email], u.[Phone], u.[Department], u.[Location], u.[Cellphone], u.[Description], u.[VisitorIDNumber], u.[Citizenship], u.[CarRegistrationNo], u.[UserState], u.[IsRowDeleted], u.[SyncRowVersion], 0
 FROM @VisitorUDT u
 WHERE NOT EXISTS (SELECT 1 FROM [visitor] WHERE [visitor].[uniqueGUID] = u.[UniqueGUID]);
END
