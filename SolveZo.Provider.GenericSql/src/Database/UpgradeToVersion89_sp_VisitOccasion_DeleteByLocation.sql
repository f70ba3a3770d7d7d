IF OBJECT_ID(N'[dbo].[sp_VisitOccasion_DeleteByLocation]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[sp_VisitOccasion_DeleteByLocation]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[sp_VisitOccasion_DeleteByLocation]
 @LocationID bigint
AS
BEGIN
 SET NOCOUNT ON;
 DELETE FROM [visitoccasionhistory]
 WHERE [locationid] = @LocationID;

 DELETE FROM [visitoccasion]
 WHERE [locationid] = @LocationID;
END
