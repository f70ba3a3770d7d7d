IF OBJECT_ID(N'[dbo].[usp_Async_Question]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[usp_Async_Question]
/*EXECUTE*/
IF TYPE_ID(N'[dbo].[QuestionUDT]') IS NOT NULL DROP TYPE [dbo].[QuestionUDT]
/*EXECUTE*/
CREATE TYPE [dbo].[QuestionUDT] AS TABLE (
 [UniqueGUID] uniqueidentifier NULL,
 [questiontype] nvarchar(256) NULL,
 [questionname] nvarchar(256) NULL,
 [questiontext] nvarchar(max) NULL,
 [questionchoices] nvarchar(max) NULL,
 [questionanswer] nvarchar(max) NULL,
 [questionindex] int NULL,
 [isstretchtext] smallint NULL,
 [horizontalsize] int NULL,
 [verticalsize] int NULL,
 [isactivatesignarea] smallint NULL,
 [IsRowDeleted] bit NULL,
 [SyncRowVersion] bigint NULL)
/*EXECUTE*/
CREATE PROCEDURE [dbo].[usp_Async_Question]
 @QuestionUDT QuestionUDT READONLY
AS
BEGIN
 SET NOCOUNT ON;
 UPDATE [question] SET
  [questiontype] = u.[questiontype],
  [questionname] = u.[questionname],
  [questiontext] = u.[questiontext],
  [questionchoices] = u.[questionchoices],
  [questionanswer] = u.[questionanswer],
  [questionindex] = u.[questionindex],
  [isstretchtext] = u.[isstretchtext],
  [horizontalsize] = u.[horizontalsize],
  [verticalsize] = u.[verticalsize],
  [isactivatesignarea] = u.[isactivatesignarea],
  [isrowdeleted] = u.[IsRowDeleted],
  [syncrowversion] = u.[SyncRowVersion],
  [needtosync] = 0
 FROM @QuestionUDT u
 WHERE u.[UniqueGUID] = [question].[uniqueGUID];

 INSERT INTO [question] ([uniqueGUID], [questiontype], [questionname], [questiontext], [questionchoices], [questionanswer], [questionindex], [isstretchtext], [horizontalsize], [verticalsize], [isactivatesignarea], [isrowdeleted], [syncrowversion], [needtosync])
 SELECT u.[UniqueGUID], u.[questiontype], u.[questionname], u.[questiontext], u.[questionchoices], u.[questionanswer], u.[questionindex], u.[isstretchtext], u.[horizontalsize], u.[verticalsize], u.[isactivatesignarea], u.[IsRowDeleted], u.[SyncRowVersion], 0
 FROM @QuestionUDT u
 WHERE NOT EXISTS (SELECT 1 FROM [question] WHERE [question].[uniqueGUID] = u.[UniqueGUID]);
END
