IF OBJECT_ID(N'[dbo].[usp_Async_Commit]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[usp_Async_Commit]
/*EXECUTE*/
IF TYPE_ID(N'[dbo].[AsyncUDT]') IS NOT NULL DROP TYPE [dbo].[AsyncUDT]
/*EXECUTE*/
CREATE TYPE [dbo].[AsyncUDT] AS TABLE (
 [UniqueGUID] uniqueidentifier NULL,
 [SyncRowVersion] bigint NULL)
/*EXECUTE*/
IF OBJECT_ID(N'[dbo].[usp_Async_Commit]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[usp_Async_Commit]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[usp_Async_Commit]
 @AsyncUDT AsyncUDT READONLY,
 @TableName nvarchar(100)
AS
BEGIN
 SET NOCOUNT ON;
 SELECT [UniqueGUID], [SyncRowVersion] INTO #AsyncCommit FROM @AsyncUDT;

 DECLARE @sql nvarchar(max);
 SET @sql = N'UPDATE ' + QUOTENAME(@TableName) + N' SET [needtosync] = 0, [syncrowversion] = (SELECT MAX(c.[SyncRowVersion]) FROM #AsyncCommit c WHERE c.[UniqueGUID] = ' + QUOTENAME(@TableName) + N'.[uniqueGUID]) WHERE [uniqueGUID] IN (SELECT [UniqueGUID] FROM #AsyncCommit)';
 EXEC (@sql);

 DROP TABLE #AsyncCommit;
END
