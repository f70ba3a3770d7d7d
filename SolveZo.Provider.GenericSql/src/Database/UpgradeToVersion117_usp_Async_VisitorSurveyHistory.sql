IF OBJECT_ID(N'[dbo].[usp_Async_VisitorSurveyHistory]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[usp_Async_VisitorSurveyHistory]
/*EXECUTE*/
IF TYPE_ID(N'[dbo].[VisitorSurveyHistoryUDT]') IS NOT NULL DROP TYPE [dbo].[VisitorSurveyHistoryUDT]
/*EXECUTE*/
CREATE TYPE [dbo].[VisitorSurveyHistoryUDT] AS TABLE (
 [UniqueGUID] uniqueidentifier NULL,
 [questiontext] nvarchar(max) NULL,
 [answertext] nvarchar(max) NULL,
 [visitoccasionUniqueGUID] uniqueidentifier NULL,
 [surveyUniqueGUID] uniqueidentifier NULL,
 [questionUniqueGUID] uniqueidentifier NULL,
 [IsRowDeleted] bit NULL,
 [SyncRowVersion] bigint NULL)
/*EXECUTE*/
CREATE PROCEDURE [dbo].[usp_Async_VisitorSurveyHistory]
 @VisitorSurveyHistoryUDT VisitorSurveyHistoryUDT READONLY
AS
BEGIN
 SET NOCOUNT ON;
 UPDATE [visitorsurveyhistory] SET
  [questiontext] = u.[questiontext],
  [answertext] = u.[answertext],
  [visitoccasionUniqueGUID] = u.[visitoccasionUniqueGUID],
  [visitoccasionid] = (SELECT r.[id] FROM [visitoccasion] r WHERE r.[uniqueGUID] = u.[visitoccasionUniqueGUID]),
  [surveyUniqueGUID] = u.[surveyUniqueGUID],
  [surveyid] = (SELECT r.[id] FROM [survey] r WHERE r.[uniqueGUID] = u.[surveyUniqueGUID]),
  [questionUniqueGUID] = u.[questionUniqueGUID],
  [isrowdeleted] = u.[IsRowDeleted],
  [syncrowversion] = u.[SyncRowVersion],
  [needtosync] = 0
 FROM @VisitorSurveyHistoryUDT u
 WHERE u.[UniqueGUID] = [visitorsurveyhistory].[uniqueGUID];

 INSERT INTO [visitorsurveyhistory] ([uniqueGUID], [questiontext], [answertext], [visitoccasionUniqueGUID], [visitoccasionid], [surveyUniqueGUID], [surveyid], [questionUniqueGUID], [isrowdeleted], [syncrowversion], [needtosync])
 SELECT u.[UniqueGUID], u.[questiontext], u.[answertext], u.[visitoccasionUniqueGUID], (SELECT r.[id] FROM [visitoccasion] r WHERE r.[uniqueGUID] = u.[visitoccasionUniqueGUID]), u.[surveyUniqueGUID], (SELECT r.[id] FROM [survey] r WHERE r.[uniqueGUID] = u.[surveyUniqueGUID]), u.[questionUniqueGUID], u.[IsRowDeleted], u.[SyncRowVersion], 0
 FROM @VisitorSurveyHistoryUDT u
 WHERE NOT EXISTS (SELECT 1 FROM [visitorsurveyhistory] WHERE [visitorsurveyhistory].[uniqueGUID] = u.[UniqueGUID]);
END
