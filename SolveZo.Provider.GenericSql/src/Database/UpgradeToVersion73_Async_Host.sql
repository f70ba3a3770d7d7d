IF OBJECT_ID(N'[dbo].[usp_sync_Host]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[usp_sync_Host]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[usp_sync_Host]
AS
BEGIN
 SET NOCOUNT ON;
 SELECT [host].*, [ASync].[IsRowDeleted], [ASync].[RowChangedUTCDateTime]
 FROM [ASync] LEFT JOIN [host] ON [host].[id] = [ASync].[TableID]
 WHERE [ASync].[TableName] = N'host'
 ORDER BY [ASync].[id]
END
