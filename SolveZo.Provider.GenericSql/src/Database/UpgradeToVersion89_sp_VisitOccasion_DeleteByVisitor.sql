IF OBJECT_ID(N'[dbo].[sp_VisitOccasion_DeleteByVisitor]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[sp_VisitOccasion_DeleteByVisitor]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[sp_VisitOccasion_DeleteByVisitor]
 @VisitorID bigint
AS
BEGIN
 SET NOCOUNT ON;
 DELETE FROM [visitoccasionhistory]
 WHERE [visitorid] = @VisitorID;

 DELETE FROM [visitoccasion]
 WHERE [visitorid] = @VisitorID;

 DELETE FROM [wifiscratchcodelog]
 WHERE [visitorid] = @VisitorID;
END
