' Wraps single calls on ServiceManager.CurrentProvider, mostly on its ASync object and once on its
' BadgeSettings object, as BusinessService subclasses, so each call runs inside a ServiceSession
' and gets that session's transaction as its first argument. Each class stores its inputs in
' fields when it is constructed and passes them on unchanged from ExecuteTask. The query classes
' keep the provider's answer in a public Result field, which a caller reads after Execute has run.
' Several classes also offer a shared helper that builds an instance, runs Execute and returns
' Result, so callers need not repeat those steps.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports System.Web

Public Class BsAsyncCleanupTable
	Inherits BusinessService
       ''' <summary>
       ''' Starts False and is overwritten by the constructor; CleanupTable receives it exactly as
       ''' given, right after the session transaction.
       ''' </summary>
       Dim _cloudConnected As Boolean = False
       Public Sub New(cloudConnected As Boolean)
           _cloudConnected = cloudConnected
       End Sub

       Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
           ServiceManager.CurrentProvider.ASync.CleanupTable(session.Transaction,_cloudConnected)
	End Sub
End Class

   Public Class BsAsyncGetChangedDataTable
       Inherits BusinessService
       ''' <summary>
       ''' Both values are Strings, the size included, and they reach GetChangedDataTable in the
       ''' order tableName then objSize.
       ''' </summary>
       Dim _tableName, _objSize As String
       ''' <summary>
       ''' Stays Nothing until ExecuteTask assigns the table returned by GetChangedDataTable, so it
       ''' is only meaningful after Execute.
       ''' </summary>
       Public Result As Data.DataTable

       Public Sub New(ByVal tableName As String, objSize As String)
           _tableName = tableName
           _objSize = objSize
       End Sub

       Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
           Result = ServiceManager.CurrentProvider.ASync.GetChangedDataTable(session.Transaction, _tableName, _objSize)
       End Sub
   End Class

Public Class BsAsyncGetGlobalSettingSyncRowVersion
	Inherits BusinessService

	Public Result As Long

	Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
		Result = ServiceManager.CurrentProvider.ASync.GetGlobalSettingSyncRowVersion(session.Transaction)
	End Sub

	''' <summary>
	''' Shared shortcut that builds a fresh instance, runs Execute and returns Result, which is
	''' still 0 if ExecuteTask never assigned it.
	''' </summary>
	Public Shared Function GetSyncRowVersion() As Long
		Dim bs As New BsAsyncGetGlobalSettingSyncRowVersion()
		bs.Execute()
		Return bs.Result
	End Function
End Class

   Public Class BsAsyncGetAPIurlLastSyncRowVersion
       Inherits BusinessService

       Public Result As Long

       Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
           Result = ServiceManager.CurrentProvider.ASync.GetAPIurlLastSyncRowVersion(session.Transaction)
       End Sub
       Public Shared Function GetSyncRowVersion() As Long
           Dim bs As New BsAsyncGetAPIurlLastSyncRowVersion()
           bs.Execute()
           Return bs.Result
       End Function
   End Class

   Public Class BsAsyncGetAPIurl
       Inherits BusinessService

       Public Result As String

       Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
           Result = ServiceManager.CurrentProvider.ASync.GetAPIurl(session.Transaction)
       End Sub
       ''' <summary>
       ''' Shares the helper name used by the row-version classes, but it returns the String that
       ''' ExecuteTask got from GetAPIurl.
       ''' </summary>
       Public Shared Function GetSyncRowVersion() As String
           Dim bs As New BsAsyncGetAPIurl()
           bs.Execute()
           Return bs.Result
       End Function
   End Class

   Public Class BsAsyncGetLastSyncRowVersion
       Inherits BusinessService

       ''' <summary>
       ''' Holds the AsyncLastSyncRowVersion object from GetLastSyncRowVersion and is Nothing before
       ''' ExecuteTask runs; this class has no shared helper, so callers construct it, call Execute
       ''' and read Result themselves.
       ''' </summary>
       Public Result As AsyncLastSyncRowVersion

       Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
           Result = ServiceManager.CurrentProvider.ASync.GetLastSyncRowVersion(session.Transaction)
       End Sub
   End Class

Public Class BsAsyncNeedToSync
	Inherits BusinessService

	''' <summary>
	''' Explicitly False until ExecuteTask stores the provider's NeedToSync answer.
	''' </summary>
	Public Result As Boolean = False

	Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
		Result = ServiceManager.CurrentProvider.ASync.NeedToSync(session.Transaction)
	End Sub
End Class

Public Class BsAsyncReset
	Inherits BusinessService

	Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
		ServiceManager.CurrentProvider.ASync.ResetAsync(session.Transaction)
	End Sub
End Class

Public Class BsAsyncSyncFinish
	Inherits BusinessService

	Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
		ServiceManager.CurrentProvider.ASync.SyncFinish(session.Transaction)
	End Sub
End Class

Public Class BsAsyncUpdateGlobalSettingSyncRowVersion
	Inherits BusinessService

	Dim _syncRowVersion As Long

	Public Sub New(ByVal syncRowVersion As Long)
		_syncRowVersion = syncRowVersion
	End Sub

	Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
		ServiceManager.CurrentProvider.ASync.UpdateGlobalSettingSyncRowVersion(session.Transaction, _syncRowVersion)
	End Sub

	''' <summary>
	''' Shared shortcut that builds the service with the given version and runs Execute; it has no
	''' result to return.
	''' </summary>
	Public Shared Sub UpdateSyncRowVersion(ByVal syncRowVersion As Long)
		Dim bs As New BsAsyncUpdateGlobalSettingSyncRowVersion(syncRowVersion)
		bs.Execute()
	End Sub
End Class

   Public Class BsAsyncUpdateAPIurlLastSyncRowVersion
       Inherits BusinessService

       Dim _syncRowVersion As Long
       Dim _configdata As String
       Dim _objSize As String
       ''' <summary>
       ''' All three arguments are held until ExecuteTask, which passes them to
       ''' UpdateAPIurlLastSyncRowVersion as version, configdata, objSize, the same order as this
       ''' constructor.
       ''' </summary>
       Public Sub New(ByVal syncRowVersion As Long, configdata As String, objSize As String)
           _syncRowVersion = syncRowVersion
           _configdata = configdata
           _objSize = objSize
       End Sub

       Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
           ServiceManager.CurrentProvider.ASync.UpdateAPIurlLastSyncRowVersion(session.Transaction, _syncRowVersion, _configdata, _objSize)
       End Sub

       Public Shared Sub UpdateSyncRowVersion(ByVal syncRowVersion As Long, configdata As String, objSize As String)
           Dim bs As New BsAsyncUpdateAPIurlLastSyncRowVersion(syncRowVersion, configdata, objSize)
           bs.Execute()
       End Sub
   End Class

   Public Class BsAsyncUpdateSyncRowVersion
       Inherits BusinessService

       ''' <summary>
       ''' Held by reference, so rows that are changed in the caller's DataTable after construction
       ''' but before Execute are what the provider receives.
       ''' </summary>
       Dim _asyncUDT As DataTable
       Dim _tableName As String = String.Empty

       Public Sub New(ByVal asyncUDT As DataTable, tableName As String)
           _asyncUDT = asyncUDT
           _tableName = tableName
       End Sub

       Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
           ServiceManager.CurrentProvider.ASync.UpdateSyncRowVersion(session.Transaction, _asyncUDT, _tableName)
       End Sub
   End Class

   Public Class BsAsyncUpdateSyncTable
       Inherits BusinessService

       Private _tableName As String
       Private _tableAsyncUDT As DataTable

       ''' <summary>
       ''' Takes the table name first and the DataTable second, the reverse of
       ''' BsAsyncUpdateSyncRowVersion's constructor; ExecuteTask passes them to UpdateSyncTable in
       ''' this same name-then-table order.
       ''' </summary>
       Public Sub New(ByVal tableName As String, ByVal tableAsyncUDT As DataTable)
           _tableName = tableName
           _tableAsyncUDT = tableAsyncUDT
       End Sub

       Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
           ServiceManager.CurrentProvider.ASync.UpdateSyncTable(session.Transaction, _tableName, _tableAsyncUDT)
       End Sub
   End Class

''' <summary>
''' Busines service class used to gets current BadgeColumnSettingsList for sortable columns
''' </summary>
Public Class BsDragDropColumns
	Inherits BusinessService
	Public Result As BadgeColumnSettingsList

	Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
		' Result is Nothing until this line stores the list from GetDragDropColumns.
		Result = ServiceManager.CurrentProvider.BadgeSettings.GetDragDropColumns(session.Transaction)
	End Sub
End Class
