IF OBJECT_ID(N'[dbo].[sp_Async_GetLastSyncRowVersion]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[sp_Async_GetLastSyncRowVersion]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[sp_Async_GetLastSyncRowVersion]
AS
BEGIN
 SET NOCOUNT ON;
 SELECT
  ISNULL((SELECT MAX([syncrowversion]) FROM [location]), 0) AS [Location],
  ISNULL((SELECT MAX([syncrowversion]) FROM [user]), 0) AS [User],
  ISNULL((SELECT MAX([syncrowversion]) FROM [host]), 0) AS [Host],
  ISNULL((SELECT MAX([syncrowversion]) FROM [visitor]), 0) AS [Visitor],
  ISNULL((SELECT MAX([syncrowversion]) FROM [visitoccasion]), 0) AS [Visitoccasion],
  ISNULL((SELECT MAX([syncrowversion]) FROM [CloudMessage]), 0) AS [CloudMessage],
  ISNULL((SELECT MAX([syncrowversion]) FROM [group]), 0) AS [Group],
  ISNULL((SELECT MAX([syncrowversion]) FROM [grouplocation]), 0) AS [GroupLocation],
  ISNULL((SELECT MAX([syncrowversion]) FROM [grouprolecommand]), 0) AS [GroupRoleCommand],
  ISNULL((SELECT MAX([syncrowversion]) FROM [usergroup]), 0) AS [UserGroup],
  ISNULL((SELECT MAX([syncrowversion]) FROM [userlocation]), 0) AS [UserLocation],
  ISNULL((SELECT MAX([syncrowversion]) FROM [userrolecommand]), 0) AS [UserRoleCommand],
  ISNULL((SELECT MAX([syncrowversion]) FROM [question]), 0) AS [Question],
  ISNULL((SELECT MAX([syncrowversion]) FROM [survey]), 0) AS [Survey],
  ISNULL((SELECT MAX([syncrowversion]) FROM [surveylocation]), 0) AS [SurveyLocation],
  ISNULL((SELECT MAX([syncrowversion]) FROM [surveytoquestions]), 0) AS [SurveytoQuestions],
  ISNULL((SELECT MAX([syncrowversion]) FROM [visitorsurveyhistory]), 0) AS [VisitorSurveyHistory];
END
