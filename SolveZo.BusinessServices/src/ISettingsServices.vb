' Declares the settings contract, with global, per-computer local, GDPR and keyed import settings,
' each read and saved as a whole object. The CheckIf functions take the caller's current copy and
' return a Boolean, so a caller holding a copy can tell whether to read it again. Version, licence
' and image reads share the same IServiceTransaction.
Imports SolveZo.BusinessObjects
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework
Imports System.Drawing
Partial Public Interface ISettingsServices

    Function GetGlobal(ByVal tran As IServiceTransaction) As SolveZoGlobalSettings

    ''' <summary>
    ''' The argument is the copy the caller holds, and the Boolean is the answer about it. Each
    ''' settings kind has its own check.
    ''' </summary>
    Function CheckIfGlobalUpdated(ByVal tran As IServiceTransaction, ByVal current As SolveZoGlobalSettings) As Boolean
    Function CheckIfLocalUpdated(ByVal tran As IServiceTransaction, ByVal current As SolveZoLocalSettings) As Boolean
    Function CheckIfGDPRUpdated(ByVal tran As IServiceTransaction, ByVal current As GDPRSettings) As Boolean

    Sub SaveGlobal(ByVal tran As IServiceTransaction, ByVal sets As SolveZoGlobalSettings)

    ''' <summary>
    ''' Local settings are keyed by computer name, and SaveLocal takes the same key, so a read and a
    ''' save for one machine must pass the same string.
    ''' </summary>
    Function GetLocal(ByVal tran As IServiceTransaction, ByVal computerName As String) As SolveZoLocalSettings
    Function GetImportSetting(ByVal tran As IServiceTransaction, ByVal importKey As String) As ImportSetting
    Sub SaveLocal(ByVal tran As IServiceTransaction, ByVal sets As SolveZoLocalSettings, ByVal computerName As String)
    Sub SaveImportSetting(ByVal tran As IServiceTransaction, ByVal sets As ImportSetting, ByVal importKey As String)

    Function GetLocalList(ByVal tran As IServiceTransaction) As List(Of SolveZoLocalSettings)
    Function GetLocalPCnameList(ByVal tran As IServiceTransaction) As List(Of String)
    ''' <summary>
    ''' Returns a Boolean rather than throwing for the outcome, and it takes the name as listed by
    ''' GetLocalPCnameList.
    ''' </summary>
    Function DeleteLocalPcName(ByVal transaction As IServiceTransaction, ByVal SyncPcListName As String) As Boolean

    Function GetGDPRSettings(ByVal tran As IServiceTransaction) As GDPRSettings
    Sub SaveGDPRSettings(ByVal tran As IServiceTransaction, ByVal sets As GDPRSettings)
    Sub UpdateApplicationVersion(ByVal tran As IServiceTransaction, ByVal buildNumber As Integer)
    Sub UpdateStorageVersion(ByVal tran As IServiceTransaction)
    Function GetStorageVersion(ByVal tran As IServiceTransaction) As Integer
    ''' <summary>
    ''' This is the only member that takes no transaction, and it returns the resulting global
    ''' settings.
    ''' </summary>
    Function UpdateGlobalVersion() As SolveZoGlobalSettings
    Function GetDBLicence(ByVal tran As IServiceTransaction) As DBLicenceSettings
    Function GetLastApplicationVersion(ByVal tran As IServiceTransaction) As Integer
    ''' <summary>
    ''' Images are looked up by a string key and returned as a System.Drawing.Image, which is why
    ''' that namespace is imported.
    ''' </summary>
    Function GetImage(ByVal tran As IServiceTransaction, ByVal imageKey As String) As Image
End Interface
