INSERT INTO [ASync] ([TableName], [TableID], [TableUniqueGUID], [IsRowDeleted], [RowChangedUTCDateTime]) SELECT N'location', [id], [uniqueGUID], 0, GETUTCDATE() FROM [location];
INSERT INTO [ASync] ([TableName], [TableID], [TableUniqueGUID], [IsRowDeleted], [RowChangedUTCDateTime]) SELECT N'user', [id], [uniqueGUID], 0, GETUTCDATE() FROM [user];
INSERT INTO [ASync] ([TableName], [TableID], [TableUniqueGUID], [IsRowDeleted], [RowChangedUTCDateTime]) SELECT N'host', [id], [uniqueGUID], 0, GETUTCDATE() FROM [host];
INSERT INTO [ASync] ([TableName], [TableID], [TableUniqueGUID], [IsRowDeleted], [RowChangedUTCDateTime]) SELECT N'visitor', [id], [uniqueGUID], 0, GETUTCDATE() FROM [visitor];
INSERT INTO [ASync] ([TableName], [TableID], [TableUniqueGUID], [IsRowDeleted], [RowChangedUTCDateTime]) SELECT N'visitoccasion', [id], [uniqueGUID], 0, GETUTCDATE() FROM [visitoccasion];
INSERT INTO [ASync] ([TableName], [TableID], [TableUniqueGUID], [IsRowDeleted], [RowChangedUTCDateTime]) SELECT N'CloudMessage', [id], [uniqueGUID], 0, GETUTCDATE() FROM [CloudMessage];
