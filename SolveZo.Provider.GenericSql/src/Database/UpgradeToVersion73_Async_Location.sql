IF OBJECT_ID(N'[dbo].[usp_sync_Location]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[usp_sync_Location]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[usp_sync_Location]
AS
BEGIN
 SET NOCOUNT ON;
 SELECT [location].*, [ASync].[IsRowDeleted], [ASync].[RowChangedUTCDateTime]
 FROM [ASync] LEFT JOIN [location] ON [location].[id] = [ASync].[TableID]
 WHERE [ASync].[TableName] = N'location'
 ORDER BY [ASync].[id]
END
