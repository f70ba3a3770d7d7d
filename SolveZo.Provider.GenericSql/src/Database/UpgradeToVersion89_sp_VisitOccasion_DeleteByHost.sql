IF OBJECT_ID(N'[dbo].[sp_VisitOccasion_DeleteByHost]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[sp_VisitOccasion_DeleteByHost]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[sp_VisitOccasion_DeleteByHost]
 @HostID bigint
AS
BEGIN
 SET NOCOUNT ON;
 DELETE FROM [visitoccasionhistory]
 WHERE [hostid] = @HostID;

 DELETE FROM [visitoccasion]
 WHERE [hostid] = @HostID;
END
