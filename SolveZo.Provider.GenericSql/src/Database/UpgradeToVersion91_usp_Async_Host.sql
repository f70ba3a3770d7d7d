IF OBJECT_ID(N'[dbo].[usp_Async_Host]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[usp_Async_Host]
/*EXECUTE*/
IF TYPE_ID(N'[dbo].[HostUDT]') IS NOT NULL DROP TYPE [dbo].[HostUDT]
/*EXECUTE*/
CREATE TYPE [dbo].[HostUDT] AS TABLE (
 [uniqueGUID] uniqueidentifier NULL,
 [fullname] nvarchar(100) NULL,
 [email] nvarchar(100) NULL,
 [phone] nvarchar(100) NULL,
 [department] nvarchar(100) NULL,
 [location] nvarchar(100) NULL,
 [Company] nvarchar(100) NULL,
 [hostStatus] nvarchar(20) NULL,
 [cellphone] nvarchar(100) NULL,
 [notsendnotification] smallint NULL,
 [idnumber] nvarchar(256) NULL,
 [postcode] nvarchar(100) NULL,
 [address] nvarchar(500) NULL,
 [city] nvarchar(100) NULL,
 [country] nvarchar(100) NULL,
 [carregistrationno] nvarchar(100) NULL,
 [username] nvarchar(50) NULL,
 [rfidcode] nvarchar(500) NULL,
 [isrowdeleted] bit NULL,
 [syncrowversion] bigint NULL)
/*EXECUTE*/
CREATE PROCEDURE [dbo].[usp_Async_Host]
 @HostUDT HostUDT READONLY
AS
BEGIN
 SET NOCOUNT ON;
 UPDATE [host] SET
  [fullname] = u.[fullname],
  [email] = u.[email],
  [phone] = u.[phone],
  [department] = u.[department],
  [location] = u.[location],
  [company] = u.[Company],
  [hoststatus] = u.[hostStatus],
  [cellphone] = u.[cellphone],
  [notsendnotification] = u.[notsendnotification],
  [idnumber] = u.[idnumber],
  [postcode] = u.[postcode],
  [address] = u.[address],
  [city] = u.[city],
  [country] = u.[country],
  [carregistrationno] = u.[carregistrationno],
  [username] = u.[username],
  [rfidcode] = u.[rfidcode],
  [isrowdeleted] = u.[isrowdeleted],
  [syncrowversion] = u.[syncrowversion],
  [needtosync] = 0
 FROM @HostUDT u
 WHERE u.[uniqueGUID] = [host].[uniqueGUID];

 INSERT INTO [host] ([uniqueGUID], [fullname], [email], [phone], [department], [location], [company], [hoststatus], [cellphone], [notsendnotification], [idnumber], [postcode], [address], [city], [country], [carregistrationno], [username], [rfidcode], [isrowdeleted], [syncrowversion], [needtosync])
 SELECT u.[uniqueGUID], u.[fullname], u.[email], u.[phone], u.[department], u.[location], u.[Company], u.[hostStatus], u.[cellphone], u.[notsendnotification], u.[idnumber], u.[postcode], u.[address], u.[city], u.[country], u.[carregistrationno], u.[username], u.[rfidcode], u.[isrowdeleted], u.[syncrowversion], 0
 FROM @HostUDT u
 WHERE NOT EXISTS (SELECT 1 FROM [host] WHERE [host].[uniqueGUID] = u.[uniqueGUID]);
END
