CREATE TABLE [dbo].[ASync](
 [id] [bigint] IDENTITY(1,1) NOT NULL,
 [TableName] [nvarchar](100) NOT NULL,
 [TableID] [bigint] NULL,
 [TableUniqueGUID] [uniqueidentifier] NULL,
 [IsRowDeleted] [smallint] NULL,
 [RowChangedUTCDateTime] [datetime] NULL,
 CONSTRAINT [PK_ASync] PRIMARY KEY ([id]))
