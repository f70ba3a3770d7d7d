IF OBJECT_ID(N'[dbo].[usp_Async_VisitOccasion]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[usp_Async_VisitOccasion]
/*EXECUTE*/
IF TYPE_ID(N'[dbo].[VisitOccasionUDT]') IS NOT NULL DROP TYPE [dbo].[VisitOccasionUDT]
/*EXECUTE*/
CREATE TYPE [dbo].[VisitOccasionUDT] AS TABLE (
 [UniqueGUID] uniqueidentifier NULL,
 [VisitorUniqueGUID] uniqueidentifier NULL,
 [HostUniqueGUID] uniqueidentifier NULL,
 [LocationUniqueGUID] uniqueidentifier NULL,
 [StartTime] datetime NULL,
 [ValidToTime] datetime NULL,
 [EndTime] datetime NULL,
 [PreebookVisitDate] datetime NULL,
 [SourceId] nvarchar(20) NULL,
 [OutSourceId] nvarchar(20) NULL,
 [udfText1] nvarchar(50) NULL,
 [udfText2] nvarchar(50) NULL,
 [udfText3] nvarchar(50) NULL,
 [udfListValueId1] nvarchar(50) NULL,
 [udfListValueId2] nvarchar(50) NULL,
 [udfListValueId3] nvarchar(50) NULL,
 [Building] nvarchar(300) NULL,
 [Room] nvarchar(150) NULL,
 [MeetingName] nvarchar(150) NULL,
 [BookedBy] nvarchar(150) NULL,
 [IsMailSent] smallint NULL,
 [DontShowAtWeb] smallint NULL,
 [PrebookConfirmId] nvarchar(10) NULL,
 [IsValidated] smallint NULL,
 [IsSendNotificationToHost] smallint NULL,
 [VisitorFoundStatus] bit NULL,
 [IsBadgePrinted] bit NULL,
 [GroupName] nvarchar(200) NULL,
 [AccessGroupVisitorId] int NULL,
 [AccessGroupVisitorName] varchar(50) NULL,
 [IsAssignAccessGroupRightsToHost] bit NULL,
 [StartTime2] datetime NULL,
 [IsRowDeleted] bit NULL,
 [SyncRowVersion] bigint NULL)
/*EXECUTE*/
CREATE PROCEDURE [dbo].[usp_Async_VisitOccasion]
 @VisitOccasionUDT VisitOccasionUDT READONLY
AS
BEGIN
 SET NOCOUNT ON;
 UPDATE [visitoccasion] SET
  [visitorUniqueGUID] = u.[VisitorUniqueGUID],
  [visitorid] = ISNULL((SELECT r.[id] FROM [visitor] r WHERE r.[uniqueGUID] = u.[VisitorUniqueGUID]), 0),
  [hostUniqueGUID] = u.[HostUniqueGUID],
  [hostid] = ISNULL((SELECT r.[id] FROM [host] r WHERE r.[uniqueGUID] = u.[HostUniqueGUID]), 0),
  [locationUniqueGUID] = u.[LocationUniqueGUID],
  [locationid] = (SELECT r.[id] FROM [location] r WHERE r.[uniqueGUID] = u.[LocationUniqueGUID]),
  [starttime] = u.[StartTime],
  [vaildtotime] = u.[ValidToTime],
  [endtime] = u.[EndTime],
  [preebookvisitdate] = u.[PreebookVisitDate],
  [sourceid] = u.[SourceId],
  [outsourceid] = u.[OutSourceId],
  [udftext1] = u.[udfText1],
  [udftext2] = u.[udfText2],
  [udftext3] = u.[udfText3],
  [udflistvalueid1] = u.[udfListValueId1],
  [udflistvalueid2] = u.[udfListValueId2],
  [udflistvalueid3] = u.[udfListValueId3],
  [building] = u.[Building],
  [room] = u.[Room],
  [meetingname] = u.[MeetingName],
  [bookedby] = u.[BookedBy],
  [ismailsent] = u.[IsMailSent],
  [dontshowatweb] = u.[DontShowAtWeb],
  [prebookconfirmid] = u.[PrebookConfirmId],
  [isvalidated] = u.[IsValidated],
  [issendnotificationtohost] = u.[IsSendNotificationToHost],
  [visitorfoundstatus] = u.[VisitorFoundStatus],
  [isbadgeprinted] = u.[IsBadgePrinted],
  [groupname] = u.[GroupName],
  [accessgroupvisitorid] = u.[AccessGroupVisitorId],
  [accessgroupvisitorname] = u.[AccessGroupVisitorName],
  [isassignaccessgrouprightstohost] = u.[IsAssignAccessGroupRightsToHost],
  [starttime2] = u.[StartTime2],
  [isrowdeleted] = u.[IsRowDeleted],
  [syncrowversion] = u.[SyncRowVersion],
  [needtosync] = 0
 FROM @VisitOccasionUDT u
 WHERE u.[UniqueGUID] = [visitoccasion].[uniqueGUID];

 INSERT INTO [visitoccasion] ([uniqueGUID], [visitorUniqueGUID], [visitorid], [hostUniqueGUID], [hostid], [locationUniqueGUID], [locationid], [starttime], [vaildtotime], [endtime], [preebookvisitdate], [sourceid], [outsourceid], [udftext1], [udftext2], [udftext3], [udflistvalueid1], [udflistvalueid2], [udflistvalueid3], [building], [room], [meetingname], [bookedby], [ismailsent], [dontshowatweb], [prebookconfirmid], [isvalidated], [issendnotificationtohost], [visitorfoundstatus], [isbadgeprinted], [groupname], [accessgroupvisitorid], [accessgroupvisitorname], [isassignaccessgrouprightstohost], [starttime2], [isrowdeleted], [syncrowversion], [needtosync])
 SELECT u.[UniqueGUID], u.[VisitorUniqueGUID], ISNULL((SELECT r.[id] FROM [visitor] r WHERE r.[uniqueGUID] = u.[VisitorUniqueGUID]), 0), u.[HostUniqueGUID], ISNULL((SELECT r.[id] FROM [host] r WHERE r.[uniqueGUID] = u.[HostUniqueGUID]), 0), u.[LocationUniqueGUID], (SELECT r.[id] FROM [location] r WHERE r.[uniqueGUID] = u.[LocationUniqueGUID]), u.[StartTime], u.[ValidToTime], u.[EndTime], u.[PreebookVisitDate], u.[SourceId], u.[OutSourceId], u.[udfText1], u.[udfText2], u.[udfText3], u.[udfListValueId1], u.[udfListValueId2], u.[udfListValueId3], u.[Building], u.[Room], u.[MeetingName], u.[BookedBy], u.[IsMailSent], u.[DontShowAtWeb], u.[PrebookConfirmId], u.[IsValidated], u.[IsSendNotificationToHost], u.[VisitorFoundStatus], u.[IsBadgePrinted], u.[GroupName], u.[AccessGroupVisitorId], u.[AccessGroupVisitorName], u.[IsAssignAccessGroupRightsToHost], u.[StartTime2], u.[IsRowDeleted], u.[SyncRowVersion], 0
 FROM @VisitOccasionUDT u
 WHERE NOT EXISTS (SELECT 1 FROM [visitoccasion] WHERE [visitoccasion].[uniqueGUID] = u.[UniqueGUID]);
END
