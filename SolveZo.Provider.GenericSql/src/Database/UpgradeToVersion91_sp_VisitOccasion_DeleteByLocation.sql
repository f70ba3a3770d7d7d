IF OBJECT_ID(N'[dbo].[sp_VisitOccasion_DeleteByLocation]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[sp_VisitOccasion_DeleteByLocation]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[sp_VisitOccasion_DeleteByLocation]
 @LocationID bigint
AS
BEGIN
 SET NOCOUNT ON;
 UPDATE [visitoccasion] SET [isrowdeleted] = 1, [needtosync] = 1
 WHERE [locationid] = @LocationID;

 DELETE FROM [visitoccasionhistory]
 WHERE [locationid] = @LocationID;
END
