IF OBJECT_ID(N'[dbo].[usp_User_Import]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[usp_User_Import]
/*EXECUTE*/
IF TYPE_ID(N'[dbo].[UserImportUDT]') IS NOT NULL DROP TYPE [dbo].[UserImportUDT]
/*EXECUTE*/
CREATE TYPE [dbo].[UserImportUDT] AS TABLE (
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
 [DefaultLocationID] bigint NULL,
 [DefaultGroupID] bigint NULL)
/*EXECUTE*/
IF OBJECT_ID(N'[dbo].[usp_User_Import]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[usp_User_Import]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[usp_User_Import]
 @UserUDT UserImportUDT READONLY,
 @GroupID bigint
AS
BEGIN
 SET NOCOUNT ON;
 UPDATE [user] SET
  [displayname] = u.[DisplayName],
  [email] = u.[Email],
  [phonenumber] = u.[PhoneNumber],
  [cellphone] = u.[Cellphone],
  [comments] = u.[Comments],
  [enableautologin] = u.[EnableAutoLogin],
  [enableadsamelogon] = u.[EnableADSameLogon],
  [issuperuser] = u.[IsSuperUser],
  [dnpath] = u.[DNPath],
  [defaultlocationid] = u.[DefaultLocationID],
  [defaultgroupid] = u.[DefaultGroupID]
 FROM @UserUDT u
 WHERE u.[Username] = [user].[username];

 INSERT INTO [user] ([username], [password], [displayname], [email], [phonenumber], [cellphone], [comments], [enableautologin], [enableadsamelogon], [issuperuser], [dnpath], [defaultlocationid], [defaultgroupid])
 SELECT u.[Username], u.[Password], u.[DisplayName], u.[Email], u.[PhoneNumber], u.[Cellphone], u.[Comments], u.[EnableAutoLogin], u.[EnableADSameLogon], u.[IsSuperUser], u.[DNPath], u.[DefaultLocationID], u.[DefaultGroupID]
 FROM @UserUDT u
 WHERE NOT EXISTS (SELECT 1 FROM [user] WHERE [user].[username] = u.[Username]);

 INSERT INTO [usergroup] ([userid], [groupid])
 SELECT [user].[id], @GroupID
 FROM [user]
 WHERE EXISTS (SELECT 1 FROM @UserUDT u WHERE u.[Username] = [user].[username])
  AND NOT EXISTS (SELECT 1 FROM [usergroup] WHERE [usergroup].[userid] = [user].[id] AND [usergroup].[groupid] = @GroupID);
END
