IF OBJECT_ID(N'[dbo].[usp_sync_User]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[usp_sync_User]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[usp_sync_User]
AS
BEGIN
 SET NOCOUNT ON;
 SELECT [user].*, [ASync].[IsRowDeleted], [ASync].[RowChangedUTCDateTime]
 FROM [ASync] LEFT JOIN [user] ON [user].[id] = [ASync].[TableID]
 WHERE [ASync].[TableName] = N'user'
 ORDER BY [ASync].[id]
END
