IF OBJECT_ID(N'[dbo].[usp_Async_SurveytoQuestions]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[usp_Async_SurveytoQuestions]
/*EXECUTE*/
IF TYPE_ID(N'[dbo].[SurveytoQuestionsUDT]') IS NOT NULL DROP TYPE [dbo].[SurveytoQuestionsUDT]
/*EXECUTE*/
CREATE TYPE [dbo].[SurveytoQuestionsUDT] AS TABLE (
 [UniqueGUID] uniqueidentifier NULL,
 [questionorder] bigint NULL,
 [surveyUniqueGUID] uniqueidentifier NULL,
 [questionUniqueGUID] uniqueidentifier NULL,
 [IsRowDeleted] bit NULL,
 [SyncRowVersion] bigint NULL)
/*EXECUTE*/
CREATE PROCEDURE [dbo].[usp_Async_SurveytoQuestions]
 @SurveytoQuestionsUDT SurveytoQuestionsUDT READONLY
AS
BEGIN
 SET NOCOUNT ON;
 UPDATE [surveytoquestions] SET
  [questionorder] = u.[questionorder],
  [surveyUniqueGUID] = u.[surveyUniqueGUID],
  [surveyid] = (SELECT r.[id] FROM [survey] r WHERE r.[uniqueGUID] = u.[surveyUniqueGUID]),
  [questionUniqueGUID] = u.[questionUniqueGUID],
  [questionid] = (SELECT r.[id] FROM [question] r WHERE r.[uniqueGUID] = u.[questionUniqueGUID]),
  [isrowdeleted] = u.[IsRowDeleted],
  [syncrowversion] = u.[SyncRowVersion],
  [needtosync] = 0
 FROM @SurveytoQuestionsUDT u
 WHERE u.[UniqueGUID] = [surveytoquestions].[uniqueGUID];

 INSERT INTO [surveytoquestions] ([uniqueGUID], [questionorder], [surveyUniqueGUID], [surveyid], [questionUniqueGUID], [questionid], [isrowdeleted], [syncrowversion], [needtosync])
 SELECT u.[UniqueGUID], u.[questionorder], u.[surveyUniqueGUID], (SELECT r.[id] FROM [survey] r WHERE r.[uniqueGUID] = u.[surveyUniqueGUID]), u.[questionUniqueGUID], (SELECT r.[id] FROM [question] r WHERE r.[uniqueGUID] = u.[questionUniqueGUID]), u.[IsRowDeleted], u.[SyncRowVersion], 0
 FROM @SurveytoQuestionsUDT u
 WHERE NOT EXISTS (SELECT 1 FROM [surveytoquestions] WHERE [surveytoquestions].[uniqueGUID] = u.[UniqueGUID]);
END
