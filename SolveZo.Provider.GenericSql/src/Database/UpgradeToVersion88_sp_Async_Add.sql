IF OBJECT_ID(N'[dbo].[sp_Async_Add_TableIDs]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[sp_Async_Add_TableIDs]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[sp_Async_Add_TableIDs]
 @TableName nvarchar(100),
 @TableID bigint,
 @TableUniqueGUID uniqueidentifier,
 @IsRowDeleted smallint
AS
BEGIN
 SET NOCOUNT ON;
 INSERT INTO [ASync] ([TableName], [TableID], [TableUniqueGUID], [IsRowDeleted], [RowChangedUTCDateTime])
 VALUES (@TableName, @TableID, @TableUniqueGUID, @IsRowDeleted, GETUTCDATE())
END
/*EXECUTE*/
IF OBJECT_ID(N'[dbo].[sp_Async_Add_TableRowVersion]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[sp_Async_Add_TableRowVersion]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[sp_Async_Add_TableRowVersion]
 @TableName nvarchar(100),
 @TableRowVersion bigint
AS
BEGIN
 SET NOCOUNT ON;
 UPDATE [ASync] SET [TableRowVersion] = @TableRowVersion
 WHERE [TableName] = @TableName AND [TableRowVersion] IS NULL
END
