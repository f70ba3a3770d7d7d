IF OBJECT_ID(N'[dbo].[usp_sync_VisitOccasion]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[usp_sync_VisitOccasion]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[usp_sync_VisitOccasion]
AS
BEGIN
 SET NOCOUNT ON;
 SELECT [visitoccasion].*, [ASync].[IsRowDeleted], [ASync].[RowChangedUTCDateTime]
 FROM [ASync] LEFT JOIN [visitoccasion] ON [visitoccasion].[id] = [ASync].[TableID]
 WHERE [ASync].[TableName] = N'visitoccasion'
 ORDER BY [ASync].[id]
END
