IF OBJECT_ID(N'[dbo].[sp_VisitOccasion_DeleteByHostIn]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[sp_VisitOccasion_DeleteByHostIn]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[sp_VisitOccasion_DeleteByHostIn]
 @HostID nvarchar(max)
AS
BEGIN
 SET NOCOUNT ON;
 UPDATE [visitoccasion] SET [isrowdeleted] = 1, [needtosync] = 1
 WHERE N',' + @HostID + N',' LIKE N'%,' + CAST([hostid] AS nvarchar(20)) + N',%';

 DELETE FROM [visitoccasionhistory]
 WHERE N',' + @HostID + N',' LIKE N'%,' + CAST([hostid] AS nvarchar(20)) + N',%';
END
