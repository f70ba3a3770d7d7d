IF OBJECT_ID(N'[dbo].[sp_NextDayAutoLoggedOut]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[sp_NextDayAutoLoggedOut]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[sp_NextDayAutoLoggedOut]
AS
BEGIN
 SET NOCOUNT ON;
 UPDATE [visitoccasion] SET
  [endtime] = DATEADD(second, 86399, CAST(CAST([starttime2] AS date) AS datetime)),
  [vaildtotime] = DATEADD(second, 86399, CAST(CAST([starttime2] AS date) AS datetime)),
  [needtosync] = 1
 WHERE [isrowdeleted] = 0 AND [starttime2] IS NOT NULL AND [endtime] IS NULL AND [preebookvisitdate] IS NULL
  AND DATEDIFF(day, [starttime2], GETDATE()) > 0;
END
