IF OBJECT_ID(N'[dbo].[sp_GetLastSyncRowVersion]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[sp_GetLastSyncRowVersion]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[sp_GetLastSyncRowVersion]
AS
BEGIN
 SET NOCOUNT ON;
 SELECT [TableName], COUNT(*) AS [ChangeCount], MAX([RowChangedUTCDateTime]) AS [LastChanged]
 FROM [ASync]
 GROUP BY [TableName]
END
