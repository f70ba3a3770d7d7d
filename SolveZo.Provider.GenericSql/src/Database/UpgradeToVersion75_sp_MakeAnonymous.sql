IF OBJECT_ID(N'[dbo].[sp_MakeAnonymous]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[sp_MakeAnonymous]
/*EXECUTE*/
CREATE PROCEDURE [dbo].[sp_MakeAnonymous]
 @AnonymousDays int
AS
BEGIN
 SET NOCOUNT ON;
 UPDATE [visitor] SET
  [fullname] = N'', [company] = N'', [email] = N'', [phone] = N'', [department] = N'', [location] = N'',
  [cellphone] = N'', [description] = N'', [visitoridnumber] = N'', [citizenship] = N'',
  [visitorimage] = NULL, [signatureimage] = NULL, [fingerprinttemplate] = NULL
 WHERE [visitor].[id] <> 0
  AND EXISTS (SELECT 1 FROM [visitoccasion] WHERE [visitoccasion].[visitorid] = [visitor].[id] AND [visitoccasion].[endtime] IS NOT NULL AND DATEDIFF(day, [visitoccasion].[endtime], GETDATE()) >= @AnonymousDays)
  AND NOT EXISTS (SELECT 1 FROM [visitoccasion] WHERE [visitoccasion].[visitorid] = [visitor].[id]
   AND ([visitoccasion].[endtime] IS NULL OR DATEDIFF(day, [visitoccasion].[endtime], GETDATE()) < @AnonymousDays));
END
