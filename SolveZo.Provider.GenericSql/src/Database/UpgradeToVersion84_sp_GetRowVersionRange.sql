IF OBJECT_ID(N'[dbo].[sp_GetRowVersionRange]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[sp_GetRowVersionRange]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[sp_GetRowVersionRange]
 @TableName nvarchar(100),
 @FromTime datetime,
 @ToTime datetime
AS
BEGIN
 SET NOCOUNT ON;
 SELECT [TableID], [TableUniqueGUID], [IsRowDeleted], [RowChangedUTCDateTime]
 FROM [ASync]
 WHERE [TableName] = @TableName AND [RowChangedUTCDateTime] > @FromTime AND [RowChangedUTCDateTime] <= @ToTime
 ORDER BY [id]
END
