IF OBJECT_ID(N'[dbo].[usp_sync_Visitor]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[usp_sync_Visitor]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[usp_sync_Visitor]
AS
BEGIN
 SET NOCOUNT ON;
 SELECT [visitor].*, [ASync].[IsRowDeleted], [ASync].[RowChangedUTCDateTime]
 FROM [ASync] LEFT JOIN [visitor] ON [visitor].[id] = [ASync].[TableID]
 WHERE [ASync].[TableName] = N'visitor'
 ORDER BY [ASync].[id]
END
