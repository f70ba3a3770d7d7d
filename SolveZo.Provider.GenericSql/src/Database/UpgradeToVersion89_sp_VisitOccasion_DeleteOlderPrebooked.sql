IF OBJECT_ID(N'[dbo].[sp_VisitOccasion_DeleteOlderPrebooked]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[sp_VisitOccasion_DeleteOlderPrebooked]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[sp_VisitOccasion_DeleteOlderPrebooked]
 @OlderPrebookedDays int,
 @OlderPrebookedHours int
AS
BEGIN
 SET NOCOUNT ON;
 DELETE FROM [visitoccasion]
 WHERE [preebookvisitdate] IS NOT NULL AND [starttime2] IS NULL AND [endtime] IS NULL
  AND DATEDIFF(hour, [preebookvisitdate], GETDATE()) >= (@OlderPrebookedDays * 24) + @OlderPrebookedHours;
END
