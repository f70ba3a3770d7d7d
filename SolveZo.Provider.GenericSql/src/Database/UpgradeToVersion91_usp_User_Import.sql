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
  [defaultgroupid] = u.[DefaultGroupID],
  [needtosync] = 1
 FROM @UserUDT u
 WHERE u.[Username] = [user].[username] AND [user].[isrowdeleted] = 0;

 INSERT INTO [user] ([username], [password], [displayname], [email], [phonenumber], [cellphone], [comments], [enableautologin], [enableadsamelogon], [issuperuser], [dnpath], [defaultlocationid], [defaultgroupid])
 SELECT u.[Username], u.[Password], u.[DisplayName], u.[Email], u.[PhoneNumber], u.[Cellphone], u.[Comments], u.[EnableAutoLogin], u.[EnableADSameLogon], u.[IsSuperUser], u.[DNPath], u.[DefaultLocationID], u.[DefaultGroupID]
 FROM @UserUDT u
 WHERE NOT EXISTS (SELECT 1 FROM [user] WHERE [user].[username] = u.[Username] AND [user].[isrowdeleted] = 0);

 INSERT INTO [usergroup] ([userid], [groupid])
 SELECT [user].[id], @GroupID
 FROM [user]
 WHERE EXISTS (SELECT 1 FROM @UserUDT u WHERE u.[Username] = [user].[username]) AND [user].[isrowdeleted] = 0
  AND NOT EXISTS (SELECT 1 FROM [usergroup] WHERE [usergroup].[userid] = [user].[id] AND [usergroup].[groupid] = @GroupID AND [usergroup].[isrowdeleted] = 0);
END
