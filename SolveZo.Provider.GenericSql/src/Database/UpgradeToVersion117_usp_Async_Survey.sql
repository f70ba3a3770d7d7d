IF OBJECT_ID(N'[dbo].[usp_Async_Survey]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[usp_Async_Survey]
/*EXECUTE*/
IF TYPE_ID(N'[dbo].[SurveyUDT]') IS NOT NULL DROP TYPE [dbo].[SurveyUDT]
/*EXECUTE*/
CREATE TYPE [dbo].[SurveyUDT] AS TABLE (
 [UniqueGUID] uniqueidentifier NULL,
 [surveyname] nvarchar(256) NULL,
 [surveystatus] nvarchar(20) NULL,
 [surveycreateddate] datetime NULL,
 [customerintrotext] nvarchar(max) NULL,
 [customerfeedbacktext] nvarchar(max) NULL,
 [customerfailuretext] nvarchar(max) NULL,
 [surveyfailureaction] int NULL,
 [customerfailurebadgetext] nvarchar(300) NULL,
 [backgroundcolor] int NULL,
 [isclosebybutton] smallint NULL,
 [isclosebytime] smallint NULL,
 [closetime] int NULL,
 [isbuttoncolorwhite] smallint NULL,
 [isbuttoncolorblack] smallint NULL,
 [customercorrectbadgetext] nvarchar(300) NULL,
 [bordercolor] int NULL,
 [isrunpowerpointbeforesurveystart] smallint NULL,
 [powerpointfilepath] nvarchar(500) NULL,
 [languageid] nvarchar(100) NULL,
 [IsRowDeleted] bit NULL,
 [SyncRowVersion] bigint NULL)
/*EXECUTE*/
CREATE PROCEDURE [dbo].[usp_Async_Survey]
 @SurveyUDT SurveyUDT READONLY
AS
BEGIN
 SET NOCOUNT ON;
 UPDATE [survey] SET
  [surveyname] = u.[surveyname],
  [surveystatus] = u.[surveystatus],
  [surveycreateddate] = u.[surveycreateddate],
  [customerintrotext] = u.[customerintrotext],
  [customerfeedbacktext] = u.[customerfeedbacktext],
  [customerfailuretext] = u.[customerfailuretext],
  [surveyfailureaction] = u.[surveyfailureaction],
  [customerfailurebadgetext] = u.[customerfailurebadgetext],
  [backgroundcolor] = u.[backgroundcolor],
  [isclosebybutton] = u.[isclosebybutton],
  [isclosebytime] = u.[isclosebytime],
  [closetime] = u.[closetime],
  [isbuttoncolorwhite] = u.[isbuttoncolorwhite],
  [isbuttoncolorblack] = u.[isbuttoncolorblack],
  [customercorrectbadgetext] = u.[customercorrectbadgetext],
  [bordercolor] = u.[bordercolor],
  [isrunpowerpointbeforesurveystart] = u.[isrunpowerpointbeforesurveystart],
  [powerpointfilepath] = u.[powerpointfilepath],
  [languageid] = u.[languageid],
  [isrowdeleted] = u.[IsRowDeleted],
  [syncrowversion] = u.[SyncRowVersion],
  [needtosync] = 0
 FROM @SurveyUDT u
 WHERE u.[UniqueGUID] = [survey].[uniqueGUID];

 INSERT INTO [survey] ([uniqueGUID], [surveyname], [surveystatus], [surveycreateddate], [customerintrotext], [customerfeedbacktext], [customerfailuretext], [surveyfailureaction], [customerfailurebadgetext], [backgroundcolor], [isclosebybutton], [isclosebytime], [closetime], [isbuttoncolorwhite], [isbuttoncolorblack], [customercorrectbadgetext], [bordercolor], [isrunpowerpointbeforesurveystart], [powerpointfilepath], [languageid], [isrowdeleted], [syncrowversion], [needtosync])
 SELECT u.[UniqueGUID], u.[surveyname], u.[surveystatus], u.[surveycreateddate], u.[customerintrotext], u.[customerfeedbacktext], u.[customerfailuretext], u.[surveyfailureaction], u.[customerfailurebadgetext], u.[backgroundcolor], u.[isclosebybutton], u.[isclosebytime], u.[closetime], u.[isbuttoncolorwhite], u.[isbuttoncolorblack], u.[customercorrectbadgetext], u.[bordercolor], u.[isrunpowerpointbeforesurveystart], u.[powerpointfilepath], u.[languageid], u.[IsRowDeleted], u.[SyncRowVersion], 0
 FROM @SurveyUDT u
 WHERE NOT EXISTS (SELECT 1 FROM [survey] WHERE [survey].[uniqueGUID] = u.[UniqueGUID]);
END
