IF OBJECT_ID(N'[dbo].[usp_Async_Location]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[usp_Async_Location]
/*EXECUTE*/
IF TYPE_ID(N'[dbo].[LocationUDT]') IS NOT NULL DROP TYPE [dbo].[LocationUDT]
/*EXECUTE*/
CREATE TYPE [dbo].[LocationUDT] AS TABLE (
 [UniqueGUID] uniqueidentifier NULL,
 [LocationName] nvarchar(50) NULL,
 [IsDefault] smallint NULL,
 [IsRowDeleted] bit NULL,
 [SyncRowVersion] bigint NULL)
/*EXECUTE*/
CREATE PROCEDURE [dbo].[usp_Async_Location]
 @LocationUDT LocationUDT READONLY
AS
BEGIN
 SET NOCOUNT ON;
 UPDATE [location] SET
  [locationname] = u.[LocationName],
  [isdefault] = u.[IsDefault],
  [isrowdeleted] = u.[IsRowDeleted],
  [syncrowversion] = u.[SyncRowVersion],
  [needtosync] = 0
 FROM @LocationUDT u
 WHERE u.[UniqueGUID] = [location].[uniqueGUID];

 INSERT INTO [location] ([uniqueGUID], [locationname], [isdefault], [isrowdeleted], [syncrowversion], [needtosync])
 SELECT u.[UniqueGUID], u.[LocationName], u.[IsDefault], u.[IsRowDeleted], u.[SyncRowVersion], 0
 FROM @LocationUDT u
 WHERE NOT EXISTS (SELECT 1 FROM [location] WHERE [location].[uniqueGUID] = u.[UniqueGUID]);
END
