IF OBJECT_ID(N'[dbo].[usp_sync_CloudMessage]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[usp_sync_CloudMessage]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[usp_sync_CloudMessage]
AS
BEGIN
 SET NOCOUNT ON;
 SELECT [CloudMessage].*, [ASync].[IsRowDeleted], [ASync].[RowChangedUTCDateTime]
 FROM [ASync] LEFT JOIN [CloudMessage] ON [CloudMessage].[id] = [ASync].[TableID]
 WHERE [ASync].[TableName] = N'CloudMessage'
 ORDER BY [ASync].[id]
END
