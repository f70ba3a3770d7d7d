IF OBJECT_ID(N'[dbo].[sp_VisitorHistoryDelete]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[sp_VisitorHistoryDelete]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[sp_VisitorHistoryDelete]
AS
BEGIN
 SET NOCOUNT ON;
 DELETE FROM [visitoccasionhistory]
 WHERE [visitorid] <> 0 AND NOT EXISTS (SELECT 1 FROM [visitor] WHERE [visitor].[id] = [visitoccasionhistory].[visitorid]);

 DELETE FROM [visitoccasionhistory]
 WHERE [gdprdeletedays] IS NOT NULL AND [endtime] IS NOT NULL AND DATEDIFF(day, [endtime], GETDATE()) >= [gdprdeletedays];

 UPDATE [visitoccasion] SET [isrowdeleted] = 1, [needtosync] = 1
 WHERE [isrowdeleted] = 0 AND [gdprdeletedays] IS NOT NULL AND [endtime] IS NOT NULL AND DATEDIFF(day, [endtime], GETDATE()) >= [gdprdeletedays];
END
