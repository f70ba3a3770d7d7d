IF OBJECT_ID(N'[dbo].[usp_Async_User]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[usp_Async_User]
/*EXECUTE*/
IF TYPE_ID(N'[dbo].[UserUDT]') IS NOT NULL DROP TYPE [dbo].[UserUDT]
/*EXECUTE*/
CREATE TYPE [dbo].[UserUDT] AS TABLE (
 [UniqueGUID] uniqueidentifier NULL,
 [Username] nvarchar(100) NULL,
 [Password] nvarchar(max) NULL,
 [DisplayName] nvarchar(100) NULL,
 [Email] nvarchar(256) NULL,
 [PhoneNumber] nvarchar(256) NULL,
 [Cellphone] nvarchar(256) NULL,
 [Comments] nvarchar(256) NULL,
 [EnableAutoLogin] smallint NULL,
 [EnableADSameLogon] smallint NULL,
 [IsSuperUser] smallint NULL,
 [DNPath] nvarchar(500) NULL,
 [DefaultLocationUniqueGUID] uniqueidentifier NULL,
 [DefaultGroupUniqueGUID] uniqueidentifier NULL,
 [IsRowDeleted] bit NULL,
 [SyncRowVersion] bigint NULL)
/*EXECUTE*/
CREATE PROCEDURE [dbo].[usp_Async_User]
 @UserUDT UserUDT READONLY
AS
BEGIN
 SET NOCOUNT ON;
 UPDATE [user] SET
  [username] = u.[Username],
  [password] = u.[Password],
  [displayname] = u.[DisplayName],
  [email] = u.[Email],
  [phonenumber] = u.[PhoneNumber],
  [cellphone] = u.[Cellphone],
  [comments] = u.[Comments],
  [enableautologin] = u.[EnableAutoLogin],
  [enableadsamelogon] = u.[EnableADSameLogon],
  [issuperuser] = u.[IsSuperUser],
  [dnpath] = u.[DNPath],
  [defaultlocationUniqueGUID] = u.[DefaultLocationUniqueGUID],
  [defaultlocationid] = (SELECT r.[id] FROM [location] r WHERE r.[uniqueGUID] = u.[DefaultLocationUniqueGUID]),
  [defaultgroupUniqueGUID] = u.[DefaultGroupUniqueGUID],
  [defaultgroupid] = (SELECT r.[id] FROM [group] r WHERE r.[uniqueGUID] = u.[DefaultGroupUniqueGUID]),
  [isrowdeleted] = u.[IsRowDeleted],
  [syncrowversion] = u.[SyncRowVersion],
  [needtosync] = 0
 FROM @UserUDT u
 WHERE u.[UniqueGUID] = [user].[uniqueGUID];

 INSERT INTO [user] ([uniqueGUID], [username], [password], [displayname], [email], [phonenumber], [cellphone], [comments], [enableautologin], [enableadsamelogon], [issuperuser], [dnpath], [defaultlocationUniqueGUID], [defaultlocationid], [defaultgroupUniqueGUID], [defaultgroupid], [isrowdeleted], [syncrowversion], [needtosync])
 SELECT u.[UniqueGUID], u.[Username], u.[Password], u.[DisplayName], u.[Email], u.[PhoneNumber], u.[Cellphone], u.[Comments], u.[EnableAutoLogin], u.[EnableADSameLogon], u.[IsSuperUser], u.[DNPath], u.[DefaultLocationUniqueGUID], (SELECT r.[id] FROM [location] r WHERE r.[uniqueGUID] = u.[DefaultLocationUniqueGUID]), u.[DefaultGroupUniqueGUID], (SELECT r.[id] FROM [group] r WHERE r.[uniqueGUID] = u.[DefaultGroupUniqueGUID]), u.[IsRowDeleted], u.[SyncRowVersion], 0
 FROM @UserUDT u
 WHERE NOT EXISTS (SELECT 1 FROM [user] WHERE [user].[uniqueGUID] = u.[UniqueGUID]);
END
