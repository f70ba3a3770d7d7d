IF OBJECT_ID(N'[dbo].[usp_Async_SurveyLocation]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[usp_Async_SurveyLocation]
/*EXECUTE*/
IF TYPE_ID(N'[dbo].[SurveyLocationUDT]') IS NOT NULL DROP TYPE [dbo].[SurveyLocationUDT]
/*EXECUTE*/
CREATE TYPE [dbo].[SurveyLocationUDT] AS TABLE (
 [UniqueGUID] uniqueidentifier NULL,
 [surveyUniqueGUID] uniqueidentifier NULL,
 [locationUniqueGUID] uniqueidentifier NULL,
 [IsRowDeleted] bit NULL,
 [SyncRowVersion] bigint NULL)
/*EXECUTE*/
CREATE PROCEDURE [dbo].[usp_Async_SurveyLocation]
 @SurveyLocationUDT SurveyLocationUDT READONLY
AS
BEGIN
 SET NOCOUNT ON;
 UPDATE [surveylocation] SET
  [surveyUniqueGUID] = u.[surveyUniqueGUID],
  [surveyid] = (SELECT r.[id] FROM [survey] r WHERE r.[uniqueGUID] = u.[surveyUniqueGUID]),
  [locationUniqueGUID] = u.[locationUniqueGUID],
  [locationid] = (SELECT r.[id] FROM [location] r WHERE r.[uniqueGUID] = u.[locationUniqueGUID]),
  [isrowdeleted] = u.[IsRowDeleted],
  [syncrowversion] = u.[SyncRowVersion],
  [needtosync] = 0
 FROM @SurveyLocationUDT u
 WHERE u.[UniqueGUID] = [surveylocation].[uniqueGUID];

 INSERT INTO [surveylocation] ([uniqueGUID], [surveyUniqueGUID], [surveyid], [locationUniqueGUID], [locationid], [isrowdeleted], [syncrowversion], [needtosync])
 SELECT u.[UniqueGUID], u.[surveyUniqueGUID], (SELECT r.[id] FROM [survey] r WHERE r.[uniqueGUID] = u.[surveyUniqueGUID]), u.[locationUniqueGUID], (SELECT r.[id] FROM [location] r WHERE r.[uniqueGUID] = u.[locationUniqueGUID]), u.[IsRowDeleted], u.[SyncRowVersion], 0
 FROM @SurveyLocationUDT u
 WHERE NOT EXISTS (SELECT 1 FROM [surveylocation] WHERE [surveylocation].[uniqueGUID] = u.[UniqueGUID]);
END
