IF OBJECT_ID(N'[dbo].[sp_GetVisitStatusCount]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[sp_GetVisitStatusCount]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[sp_GetVisitStatusCount]
 @LocationID bigint,
 @ManualLogout bit,
 @IsViewTodaysPrebooked bit,
 @PrebookScope smallint,
 @UseWifiDayCode bit,
 @IsViewPrebooked bit,
 @IsViewPreRegistred bit
AS
BEGIN
 SET NOCOUNT ON;
 SELECT
  (SELECT COUNT(*) FROM [visitoccasion] WHERE [isrowdeleted] = 0 AND (@LocationID = 0 OR [locationid] = @LocationID) AND [visitorid] > 0 AND [starttime2] IS NOT NULL AND [endtime] IS NULL AND [preebookvisitdate] IS NULL
    AND (@ManualLogout = 0 OR DATEDIFF(day, [starttime2], GETDATE()) = 0)) AS [ActiveVisitCount],
  (SELECT COUNT(*) FROM [visitoccasion] WHERE [isrowdeleted] = 0 AND (@LocationID = 0 OR [locationid] = @LocationID) AND [visitorid] > 0 AND [starttime2] IS NOT NULL AND [preebookvisitdate] IS NULL
    AND DATEDIFF(day, [starttime2], GETDATE()) = 0) AS [TodaysVisitCount],
  (SELECT COUNT(*) FROM [visitoccasion] WHERE [isrowdeleted] = 0 AND (@LocationID = 0 OR [locationid] = @LocationID) AND [visitorid] > 0 AND [starttime2] IS NULL AND [endtime] IS NULL
    AND (@PrebookScope = 0 OR [isvalidated] = 1)
    AND (((@IsViewPrebooked = 1 OR @IsViewPreRegistred = 0) AND [preebookvisitdate] IS NOT NULL AND (@IsViewTodaysPrebooked = 0 OR DATEDIFF(day, GETDATE(), [preebookvisitdate]) = 0))
    OR ((@IsViewPreRegistred = 1 OR @IsViewPrebooked = 0) AND [preebookvisitdate] IS NULL AND ISNULL([pincode], 0) <> 0 AND (@IsViewTodaysPrebooked = 0 OR [vaildtotime] > GETDATE())))) AS [PrebookVisitCount],
  (SELECT COUNT(*) FROM [wifiscratchcode] WHERE [isactive] = 1
    AND (@UseWifiDayCode = 0 OR DATEDIFF(day, [datetouse], GETDATE()) = 0)) AS [WifiCount],
  (SELECT COUNT(*) FROM [visitoccasion] WHERE [isrowdeleted] = 0 AND (@LocationID = 0 OR [locationid] = @LocationID) AND [visitorid] = 0 AND [starttime2] IS NOT NULL AND [endtime] IS NULL AND [preebookvisitdate] IS NULL) AS [StaffLoggedInCount],
  (SELECT COUNT(*) FROM [visitoccasion] WHERE [isrowdeleted] = 0 AND (@LocationID = 0 OR [locationid] = @LocationID) AND [visitorid] > 0 AND [starttime2] IS NOT NULL AND [endtime] IS NOT NULL
    AND [vaildtotime] > GETDATE()) AS [TempLogoutCount],
  (SELECT COUNT(*) FROM [visitoccasion] WHERE [isrowdeleted] = 0 AND (@LocationID = 0 OR [locationid] = @LocationID) AND [visitorid] > 0 AND [starttime2] IS NOT NULL AND [endtime] IS NULL AND [preebookvisitdate] IS NULL
    AND @ManualLogout = 1 AND DATEDIFF(day, [starttime2], GETDATE()) > 0) AS [OldVisitCount],
  ISNULL((SELECT MAX([configversion]) FROM [xmlconfigdata] WHERE [configkey] = N'applicationbuildno'), 0) AS [ApplicationBuildNo],
  (SELECT COUNT(*) FROM [xmlconfigdata] WHERE [configkey] = N'cloudsync' AND GETDATE() > DATEADD(second, 315, [lastupdated])) AS [SyncStatus];
END
