IF OBJECT_ID(N'[dbo].[usp_Async_CloudMessage]', N'P') IS NOT NULL DROP PROCEDURE [dbo].[usp_Async_CloudMessage]
/*EXECUTE*/
IF TYPE_ID(N'[dbo].[CloudMessageUDT]') IS NOT NULL DROP TYPE [dbo].[CloudMessageUDT]
/*EXECUTE*/
CREATE TYPE [dbo].[CloudMessageUDT] AS TABLE (
 [UniqueGUID] uniqueidentifier NULL,
 [VisitOccasionUniqueGUID] uniqueidentifier NULL,
 [SentFrom] nvarchar(50) NULL,
 [VirtualID] int NULL,
 [FromTelenorVirtualNumber] nvarchar(50) NULL,
 [ToMobileNumber] nvarchar(200) NULL,
 [ReplyMobileNumber] nvarchar(50) NULL,
 [MessageText] nvarchar(max) NULL,
 [ResponseText] nvarchar(max) NULL,
 [TimeStamp] datetime NULL,
 [IsRowDeleted] bit NULL,
 [SyncRowVersion] bigint NULL,
 [SendType] nvarchar(50) NULL,
 [SenderUserUniqueGUID] uniqueidentifier NULL,
 [IsChatSMS] bit NULL)
/*EXECUTE*/
CREATE PROCEDURE [dbo].[usp_Async_CloudMessage]
 @CloudMessageUDT CloudMessageUDT READONLY
AS
BEGIN
 SET NOCOUNT ON;
 UPDATE [CloudMessage] SET
  [VisitOccasionUniqueGUID] = u.[VisitOccasionUniqueGUID],
  [VisitOccasionID] = (SELECT r.[id] FROM [visitoccasion] r WHERE r.[uniqueGUID] = u.[VisitOccasionUniqueGUID]),
  [SentFrom] = u.[SentFrom],
  [VirtualID] = u.[VirtualID],
  [FromTelenorVirtualNumber] = u.[FromTelenorVirtualNumber],
  [ToMobileNumber] = u.[ToMobileNumber],
  [ReplyMobileNumber] = u.[ReplyMobileNumber],
  [MessageText] = u.[MessageText],
  [ResponseText] = u.[ResponseText],
  [TimeStamp] = u.[TimeStamp],
  [isrowdeleted] = u.[IsRowDeleted],
  [syncrowversion] = u.[SyncRowVersion],
  [SendType] = u.[SendType],
  [SenderUserUniqueGUID] = u.[SenderUserUniqueGUID],
  [SenderUserID] = (SELECT r.[id] FROM [user] r WHERE r.[uniqueGUID] = u.[SenderUserUniqueGUID]),
  [IsChatSMS] = u.[IsChatSMS],
  [needtosync] = 0
 FROM @CloudMessageUDT u
 WHERE u.[UniqueGUID] = [CloudMessage].[UniqueGUID];

 INSERT INTO [CloudMessage] ([UniqueGUID], [VisitOccasionUniqueGUID], [VisitOccasionID], [SentFrom], [VirtualID], [FromTelenorVirtualNumber], [ToMobileNumber], [ReplyMobileNumber], [MessageText], [ResponseText], [TimeStamp], [isrowdeleted], [syncrowversion], [SendType], [SenderUserUniqueGUID], [SenderUserID], [IsChatSMS], [needtosync])
 SELECT u.[UniqueGUID], u.[VisitOccasionUniqueGUID], (SELECT r.[id] FROM [visitoccasion] r WHERE r.[uniqueGUID] = u.[VisitOccasionUniqueGUID]), u.[SentFrom], u.[VirtualID], u.[FromTelenorVirtualNumber], u.[ToMobileNumber], u.[ReplyMobileNumber], u.[MessageText], u.[ResponseText], u.[TimeStamp], u.[IsRowDeleted], u.[SyncRowVersion], u.[SendType], u.[SenderUserUniqueGUID], (SELECT r.[id] FROM [user] r WHERE r.[uniqueGUID] = u.[SenderUserUniqueGUID]), u.[IsChatSMS], 0
 FROM @CloudMessageUDT u
 WHERE NOT EXISTS (SELECT 1 FROM [CloudMessage] WHERE [CloudMessage].[UniqueGUID] = u.[UniqueGUID]);
END
