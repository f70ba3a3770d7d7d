IF OBJECT_ID(N'[dbo].[sp_MakeAnonymousByLoggegOutVisit]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[sp_MakeAnonymousByLoggegOutVisit]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[sp_MakeAnonymousByLoggegOutVisit]
 @VisitOccasionIds nvarchar(max)
AS
BEGIN
 SET NOCOUNT ON;
 UPDATE [visitor] SET
  [fullname] = N'', [company] = N'', [email] = N'', [phone] = N'', [department] = N'', [location] = N'',
  [cellphone] = N'', [description] = N'', [visitoridnumber] = N'', [citizenship] = N'',
  [visitorimage] = NULL, [signatureimage] = NULL, [fingerprinttemplate] = NULL, [carregistrationno] = N'', [needtosync] = 1
 WHERE [visitor].[id] <> 0
  AND EXISTS (SELECT 1 FROM [visitoccasion] WHERE [visitoccasion].[visitorid] = [visitor].[id] AND [visitoccasion].[endtime] IS NOT NULL AND N',' + @VisitOccasionIds + N',' LIKE N'%,' + CAST([visitoccasion].[id] AS nvarchar(20)) + N',%');

 UPDATE [visitoccasion] SET [isanonymoused] = 1, [imagesnapshot] = NULL, [needtosync] = 1
 WHERE [visitoccasion].[endtime] IS NOT NULL AND N',' + @VisitOccasionIds + N',' LIKE N'%,' + CAST([visitoccasion].[id] AS nvarchar(20)) + N',%';
END
