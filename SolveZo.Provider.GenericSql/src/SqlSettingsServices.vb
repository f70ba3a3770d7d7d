' Loads and saves application settings kept as serialized XML records. Each record is keyed by a
' config id, with an optional second key such as a computer name or import key, and a version
' number. Images referenced by the settings live in separate binary records whose keys are built
' from an id prefix plus an item id. Get methods load the XML object, fall back to a new default
' when nothing is stored, set LastUpdated from the stored record, then attach the images. Save
' methods write the XML first and then the images. The CheckIf...Updated methods compare a cached
' object's LastUpdated with the stored one so callers can decide whether to reload.
Imports Alnovik.Provider.GenericSql
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports Alnovik.BusinessServices
Imports System.Data.SqlClient

Friend Class SqlSettingsServices
    Implements ISettingsServices

    ''' <summary>
    ''' Each record key is paired with its version constant in every load, save and timestamp call
    ''' for that record. Load and save of one record must use the same pair, or they address
    ''' different data.
    ''' </summary>
    Private Const GLOBALSETTINGS_ID As String = "globalsettings"
    Private Const GLOBALSETTINGS_VERSION As Integer = 0
    Private Const STORAGEVERSION As String = "storageversion"
    Private Const LOCALSETTINGS_ID As String = "localsettings"
    Private Const LOCALSETTINGS_VERSION As Integer = 0
    Private Const GDPRSETTINGS_ID As String = "gdprsettings"
    Private Const GDPRSETTINGS_VERSION As Integer = 0
    Private Const IMPORTSETTING_ID As String = "importsettings"

    ''' <summary>
    ''' Image key prefixes. Some are concatenated with an item id into one key, and others are
    ''' passed together with the id as a separate argument. Load and save of one image must use the
    ''' same form.
    ''' </summary>
    Private Const BADGEPRINTLAYOUT_LOGOIMAGE_ID As String = "badgeprint_logoimage"
    Private Const VISITSCREEN_LOGOIMAGE_ID As String = "visitscreen_logoimage"
    Private Const VISITSCREEN_BACKIMAGE_ID As String = "visitscreen_backimage"
    Private Const VISITSCREEN_PPTIMAGE_ID As String = "visitscreen_pptimage"
    Private Const VISITSCREEN_PPT_ID As String = "visitscreen_pptfile"
    Private Const LANGUAGE_FLAGIMAGE_ID As String = "language_flagimage"
    Private Const VISITSCREEN_PPT_SYMBOL As String = "PPT"
    Private Const VISITSCREEN_SELECT_ID As String = "visitscreen_selection"

    Private Const SKYPE_CONTACT_PROFILE_IMAGE As String = "skype_contact_profile_image"
    Private Const EMERGENCY_MAP_IMAGE As String = "emergency_map_image"
    Private Const QRCODE_GUIDE_IMAGE As String = "qrcode_guide_image"

    Private Const USERDEFINEFIELD_LOGOIMAGE_ID = "userdefinefield_logoimage"
    Private Const LOGOFORMAIL_LOGOIMAGE_ID = "logoformail_logoimage"
    Private Const LOGOFORPREBOOKMAIL_LOGOIMAGE_ID = "logoforprebookmail_logoimage"

    Private _provider As IDBProvider
    ''' <summary>
    ''' Both managers are created per instance and shared by all methods: the XML manager for
    ''' serialized objects, the binary manager for images.
    ''' </summary>
    Private _xmlManager As New XmlConfigDataManager
    Private _binManager As New BinaryConfigDataManager

    Public Sub New(ByVal provider As Alnovik.Provider.GenericSql.IDBProvider)
        _provider = provider
    End Sub

#Region "ISettingsServices"

    Public Function GetGlobal(ByVal tran As Alnovik.BusinessServices.IServiceTransaction) As BusinessObjects.SolveZoGlobalSettings Implements ISettingsServices.GetGlobal

        Dim obj = _xmlManager.LoadObject(GLOBALSETTINGS_ID, GetType(SolveZoGlobalSettings), tran, _provider, GLOBALSETTINGS_VERSION)
        Dim setting As SolveZoGlobalSettings = DirectCast(obj, SolveZoGlobalSettings)
        ' A missing record produces a new default object that is returned but not saved here.
        If setting Is Nothing Then
            setting = New SolveZoGlobalSettings
        End If

        ' The stored timestamp overwrites whatever was deserialized. CheckIfGlobalUpdated later
        ' compares against this value.
        setting.LastUpdated = _xmlManager.GetLastUpdatedDateTime(GLOBALSETTINGS_ID, tran, _provider, GLOBALSETTINGS_VERSION)

        'logoimage
        For Each b As Badge In setting.BadgeList
            ' The key is the prefix plus the first five characters of the badge ID. An ID shorter
            ' than five characters makes Substring throw, and badges whose IDs share those five
            ' characters share one image.
            b.BadgePrintLayout.LogoImage = _binManager.LoadImage(BADGEPRINTLAYOUT_LOGOIMAGE_ID + b.ID.Substring(0, 5), tran, _provider)
            ' The layout-level logo ends up as that of the last badge in the list with a non-null
            ' logo. If no badge has one, the deserialized value stays.
            If b.BadgePrintLayout.LogoImage IsNot Nothing Then
                setting.BadgePrintLayout.LogoImage = b.BadgePrintLayout.LogoImage
            End If
        Next
        With setting
            For Each s As LocationVisitorScreenSettings In .LocationVisitorScreen
                ' These keys concatenate the location id, so location 7 reads
                ' "visitscreen_logoimage7". SaveGlobal writes the same keys.
                s.CompanyLogo = _binManager.LoadImage(VISITSCREEN_LOGOIMAGE_ID + s.LocationID.ToString(), tran, _provider)
                s.BackImage = _binManager.LoadImage(VISITSCREEN_BACKIMAGE_ID + s.LocationID.ToString(), tran, _provider)
            Next

            For Each i As VisitorLanguage In .VisitorScreenLanguage.LanguageList
                ' Flags and the remaining images below use the two-part overload, with the item id
                ' or location id as a separate argument, matching SaveGlobal.
                i.LanguageFlag = _binManager.LoadImage(LANGUAGE_FLAGIMAGE_ID, i.ID, tran, _provider)
            Next

            For Each i As UserDefinedListValue In .UserDefinedFields.ListField1.List.Values
                i.Logoimage = _binManager.LoadImage(USERDEFINEFIELD_LOGOIMAGE_ID, i.ID, tran, _provider)
            Next

            For Each i As MessagingSetting In .HostMessagingSettings
                i.MailSettings.Logoimageformail = _binManager.LoadImage(LOGOFORMAIL_LOGOIMAGE_ID, i.LocationID.ToString, tran, _provider)
            Next

            For Each i As MessagingSetting In .VisitorMessagingSettings
                i.MailSettings.Logoimageformail = _binManager.LoadImage(LOGOFORPREBOOKMAIL_LOGOIMAGE_ID, i.LocationID.ToString, tran, _provider)
            Next

        End With

        Return setting
    End Function

    Public Function GetLocal(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal computerName As String) As BusinessObjects.SolveZoLocalSettings Implements ISettingsServices.GetLocal

        Dim obj = _xmlManager.LoadObject(LOCALSETTINGS_ID, computerName, GetType(SolveZoLocalSettings), tran, _provider, LOCALSETTINGS_VERSION)
        Dim setting As SolveZoLocalSettings = DirectCast(obj, SolveZoLocalSettings)
        Dim saveAtEnd As Boolean = False
        ' The default object is saved only at the end, after its images are loaded. This means the
        ' first call for a machine both creates and returns the record.
        If setting Is Nothing Then
            'we fix defaults here first to before we save it first time
            setting = New SolveZoLocalSettings
            saveAtEnd = True
        End If

        ' Local images are keyed by computer name, so each machine has its own emergency map and
        ' QR guide image.
        setting.EmergencyMapAtKioskSetting.EmergencyMapImageAtKiosk = _binManager.LoadImage(EMERGENCY_MAP_IMAGE, computerName, tran, _provider)
        For Each i As SkypeContact In setting.SkypeContactList
            i.ProfileImage = _binManager.LoadImage(SKYPE_CONTACT_PROFILE_IMAGE, i.ID, tran, _provider)
        Next

        setting.LastUpdated = _xmlManager.GetLastUpdatedDateTime(LOCALSETTINGS_ID, computerName, tran, _provider, LOCALSETTINGS_VERSION)
        setting.QrCodeGuideScannerImage = _binManager.LoadImage(QRCODE_GUIDE_IMAGE, computerName, tran, _provider)
        ' After this save, later calls for the same machine take the loaded branch.
        If (saveAtEnd) Then
            'lets save here
            SaveLocal(tran, setting, computerName)
        End If
        Return setting
    End Function

    Public Function GetLocalList(tran As IServiceTransaction) As List(Of SolveZoLocalSettings) Implements ISettingsServices.GetLocalList

        Return _xmlManager.GetLocalSettingList(LOCALSETTINGS_ID, tran, _provider, LOCALSETTINGS_VERSION)

    End Function
    ''' <summary>
    ''' Lists every distinct updatedby value of the local settings rows. Null values are excluded in
    ''' SQL and empty strings are skipped in the loop.
    ''' </summary>
    Public Function GetLocalPCnameList(tran As IServiceTransaction) As List(Of String) Implements ISettingsServices.GetLocalPCnameList
        Dim cmd As New SqlTransactionCommand(tran, _provider)
        cmd.QueryText = "Select DISTINCT(updatedby) as PCName" & _
                        " FROM xmlconfigdata" & _
                        " WHERE updatedby is not null and configkey='Localsettings'"
        Dim synclist As New List(Of String)

        Using rd As Alnovik.Provider.GenericSql.GenericSqlDataReader = cmd.ExecuteReader()

            While (rd.Read())
                Dim lSync = rd.GetString(0)
                If (lSync <> String.Empty) Then
                    synclist.Add(lSync)
                End If
            End While
        End Using
        Return synclist
    End Function
    ''' <summary>
    ''' Removes every local settings row written by that PC name. The return value is False whatever
    ''' the number of rows removed.
    ''' </summary>
    Public Function DeleteLocalPcName(transaction As IServiceTransaction, SyncPcListName As String) As Boolean Implements ISettingsServices.DeleteLocalPcName
        Dim cmd As New SqlTransactionCommand(transaction, _provider)
        cmd.QueryText = "Delete FROM xmlconfigdata WHERE updatedby is not null and configkey='Localsettings' AND updatedby=@SyncPcName"
        cmd.AddNamedParameter("SyncPcName", SyncPcListName)
        cmd.ExecuteNonQuery()
        Return False
    End Function

    Public Function GetGDPRSettings(ByVal tran As Alnovik.BusinessServices.IServiceTransaction) As BusinessObjects.GDPRSettings Implements ISettingsServices.GetGDPRSettings

        Dim obj = _xmlManager.LoadObject(GDPRSETTINGS_ID, GetType(GDPRSettings), tran, _provider, GDPRSETTINGS_VERSION)
        Dim setting As GDPRSettings = DirectCast(obj, GDPRSettings)
        ' The default GDPR object gets its default documents and rule. Unlike GetLocal, it is not
        ' saved, so the defaults are rebuilt on each call until SaveGDPRSettings runs.
        If setting Is Nothing Then
            setting = New GDPRSettings
            setting.LoadDefaultGDPRDocuments()
            setting.LoadDefaultGDPRRule()
        End If
        setting.LastUpdated = _xmlManager.GetLastUpdatedDateTime(GDPRSETTINGS_ID, tran, _provider, GDPRSETTINGS_VERSION)
        Return setting

    End Function

    Public Sub SaveGDPRSettings(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal sets As BusinessObjects.GDPRSettings) Implements ISettingsServices.SaveGDPRSettings
        _xmlManager.SaveObject(GDPRSETTINGS_ID, sets, tran, _provider, GDPRSETTINGS_VERSION)
    End Sub

    ''' <summary>
    ''' The XML record is written first, then one binary record per item using the same key forms
    ''' that GetGlobal reads.
    ''' </summary>
    Public Sub SaveGlobal(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal sets As BusinessObjects.SolveZoGlobalSettings) Implements ISettingsServices.SaveGlobal
        _xmlManager.SaveObject(GLOBALSETTINGS_ID, sets, tran, _provider, GLOBALSETTINGS_VERSION)

        'logoimage
        For Each b As Badge In sets.BadgeList
            ' Written even when LogoImage is Nothing. The key uses the same five-character prefix
            ' of the badge ID as GetGlobal.
            _binManager.SaveImage(BADGEPRINTLAYOUT_LOGOIMAGE_ID + b.ID.Substring(0, 5), b.BadgePrintLayout.LogoImage, tran, _provider)
        Next
        For Each s As LocationVisitorScreenSettings In sets.LocationVisitorScreen
            ' For location screens a cleared image deletes the stored record, so GetGlobal then
            ' loads nothing for that location.
            If s.CompanyLogo IsNot Nothing Then
                _binManager.SaveImage(VISITSCREEN_LOGOIMAGE_ID + s.LocationID.ToString(), s.CompanyLogo, tran, _provider)
            Else
                _binManager.DelObject(VISITSCREEN_LOGOIMAGE_ID + s.LocationID.ToString(), String.Empty, tran, _provider)
            End If
            If s.BackImage IsNot Nothing Then
                _binManager.SaveImage(VISITSCREEN_BACKIMAGE_ID + s.LocationID.ToString(), s.BackImage, tran, _provider)
            Else
                _binManager.DelObject(VISITSCREEN_BACKIMAGE_ID + s.LocationID.ToString(), String.Empty, tran, _provider)
            End If
        Next

        For Each i As VisitorLanguage In sets.VisitorScreenLanguage.LanguageList
            _binManager.SaveImage(LANGUAGE_FLAGIMAGE_ID, i.ID, i.LanguageFlag, tran, _provider)
        Next

        For Each i As UserDefinedListValue In sets.UserDefinedFields.ListField1.List.Values
            _binManager.SaveImage(USERDEFINEFIELD_LOGOIMAGE_ID, i.ID, i.Logoimage, tran, _provider)
        Next
        For Each i As MessagingSetting In sets.HostMessagingSettings
            _binManager.SaveImage(LOGOFORMAIL_LOGOIMAGE_ID, i.LocationID.ToString, i.MailSettings.Logoimageformail, tran, _provider)
        Next

        For Each i As MessagingSetting In sets.VisitorMessagingSettings
            _binManager.SaveImage(LOGOFORPREBOOKMAIL_LOGOIMAGE_ID, i.LocationID.ToString, i.MailSettings.Logoimageformail, tran, _provider)
        Next

    End Sub

    Public Sub SaveLocal(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal sets As BusinessObjects.SolveZoLocalSettings, ByVal computerName As String) Implements ISettingsServices.SaveLocal
        ' Each image key is deleted before it is written. A Skype contact without a profile image
        ' therefore ends with no record, while the emergency map and QR image are passed to
        ' SaveImage whatever their value.
        _xmlManager.SaveObject(LOCALSETTINGS_ID, computerName, sets, tran, _provider, LOCALSETTINGS_VERSION)

        _binManager.DelObject(EMERGENCY_MAP_IMAGE, computerName, tran, _provider)
        _binManager.SaveImage(EMERGENCY_MAP_IMAGE, computerName, sets.EmergencyMapAtKioskSetting.EmergencyMapImageAtKiosk, tran, _provider)
        For Each i As SkypeContact In sets.SkypeContactList
            _binManager.DelObject(SKYPE_CONTACT_PROFILE_IMAGE, i.ID, tran, _provider)
            If i.ProfileImage IsNot Nothing Then
                _binManager.SaveImage(SKYPE_CONTACT_PROFILE_IMAGE, i.ID, i.ProfileImage, tran, _provider)
            End If
        Next

        _binManager.DelObject(QRCODE_GUIDE_IMAGE, computerName, tran, _provider)
        _binManager.SaveImage(QRCODE_GUIDE_IMAGE, computerName, sets.QrCodeGuideScannerImage, tran, _provider)
    End Sub
    ''' <summary>
    ''' Version bookkeeping is handled by ApplicationVersionManager, which receives this instance's
    ''' XML manager, the transaction and the provider.
    ''' </summary>
    Public Sub UpdateApplicationVersion(tran As IServiceTransaction, ByVal buildNumber As Integer) Implements ISettingsServices.UpdateApplicationVersion
        Dim appver As New ApplicationVersionManager
        appver.Execute(_xmlManager, tran, _provider, buildNumber)
    End Sub
    Public Sub UpdateStorageVersion(tran As IServiceTransaction) Implements ISettingsServices.UpdateStorageVersion
        Dim ver As New DatabaseVersionManager()
        ver.Execute(_xmlManager, tran, _provider)
    End Sub


    ''' <summary>
    ''' A cached object without a timestamp always counts as outdated. A stored record without a
    ''' timestamp never does. Otherwise only a strictly later stored time counts: cached 10:00 and
    ''' stored 10:05 give True, while equal times give False.
    ''' </summary>
    Public Function CheckIfGlobalUpdated(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal current As BusinessObjects.SolveZoGlobalSettings) As Boolean Implements ISettingsServices.CheckIfGlobalUpdated
        If current.LastUpdated.IsNull Then
            Return True
        End If
        Dim checkLast = _xmlManager.GetLastUpdatedDateTime(GLOBALSETTINGS_ID, tran, _provider, GLOBALSETTINGS_VERSION)
        If checkLast.IsNull Then
            Return False
        End If
        Return checkLast.Value > current.LastUpdated.Value
    End Function

    Public Function CheckIfLocalUpdated(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal current As BusinessObjects.SolveZoLocalSettings) As Boolean Implements ISettingsServices.CheckIfLocalUpdated
        If current.LastUpdated.IsNull Then
            Return True
        End If
        ' The running machine's name is used, not the name the settings were loaded for, so this
        ' check only matches settings belonging to this machine.
        Dim checkLast = _xmlManager.GetLastUpdatedDateTime(LOCALSETTINGS_ID, My.Computer.Name, tran, _provider, LOCALSETTINGS_VERSION)
        If checkLast.IsNull Then
            Return False
        End If
        Return checkLast.Value > current.LastUpdated.Value
    End Function

    Public Function CheckIfGDPRUpdated(tran As IServiceTransaction, current As GDPRSettings) As Boolean Implements ISettingsServices.CheckIfGDPRUpdated
        If current.LastUpdated.IsNull Then
            Return True
        End If
        Dim checkLast = _xmlManager.GetLastUpdatedDateTime(GDPRSETTINGS_ID, tran, _provider, GDPRSETTINGS_VERSION)
        If checkLast.IsNull Then
            Return False
        End If
        Return checkLast.Value > current.LastUpdated.Value
    End Function
    ''' <summary>
    ''' Takes no transaction or provider. The result comes from GlobalSettingsVersionManager alone.
    ''' </summary>
    Public Function UpdateGlobalVersion() As SolveZoGlobalSettings Implements ISettingsServices.UpdateGlobalVersion
        Dim [global] As New GlobalSettingsVersionManager
        Return [global].UpdateMe()
    End Function
    Public Function GetStorageVersion(ByVal tran As Alnovik.BusinessServices.IServiceTransaction) As Integer Implements ISettingsServices.GetStorageVersion
        ' The storage version is held under its own "storageversion" key and read through the XML
        ' manager.
        Return _xmlManager.GetConfigVersion(STORAGEVERSION, tran, _provider)
    End Function

    Public Function GetDBLicence(tran As IServiceTransaction) As DBLicenceSettings Implements ISettingsServices.GetDBLicence
        ' The SqlConnection is used only to read the database name from the current provider's
        ' connection string. It is not opened here.
        Dim sqlConn = New SqlConnection(Alnovik.BusinessServices.ServiceManager.Singleton.CurrentProvider.GetConnectionString())
        ' Looks up that database in sys.databases and asks the server for its machine name in the
        ' same row.
        Dim cmd = New SqlTransactionCommand(tran, _provider, "SELECT database_id, name, create_date, SERVERPROPERTY('MachineName') As MachineName FROM sys.databases WHERE name=@name;")

        cmd.AddNamedParameter("name", sqlConn.Database)
        Dim reader = cmd.ExecuteReader()
        Dim result = New DBLicenceSettings
        Using reader
            ' Only the first row is read into the result.
            reader.Read()
            result.DBID = reader.GetInt32("database_id")
            result.DBName = reader.GetString("name")
            result.DBCreatedDate = reader.GetDateTime("create_date", Now)
            result.DBInstalledMachineName = reader.GetString("MachineName")

        End Using
        Return result
    End Function

    Public Function GetLastApplicationVersion(tran As IServiceTransaction) As Integer Implements ISettingsServices.GetLastApplicationVersion
        Dim appver As New ApplicationVersionManager
        Return appver.GetLastApplicationVersion(_xmlManager, tran, _provider)
    End Function

    Public Function GetImportSetting(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal importKey As String) As BusinessObjects.ImportSetting Implements ISettingsServices.GetImportSetting
        ' Import settings are keyed by importKey with version 0. A missing record gives an empty
        ' ImportSetting that is not saved.
        Dim obj = _xmlManager.LoadObject(IMPORTSETTING_ID, importKey, GetType(ImportSetting), tran, _provider, 0)
        Dim setting As ImportSetting = DirectCast(obj, ImportSetting)
        If setting Is Nothing Then
            setting = New ImportSetting
        End If
        Return setting
    End Function

    Public Sub SaveImportSetting(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal sets As BusinessObjects.ImportSetting, ByVal importKey As String) Implements ISettingsServices.SaveImportSetting
        _xmlManager.SaveObject(IMPORTSETTING_ID, importKey, sets, tran, _provider, 0)
    End Sub

    Public Function GetImage(ByVal tran As Alnovik.BusinessServices.IServiceTransaction, ByVal imageKey As String) As System.Drawing.Image Implements ISettingsServices.GetImage
        ' Uses the single-key overload, so the caller passes a complete key such as a prefix
        ' concatenated with a location id.
        Return _binManager.LoadImage(imageKey, tran, _provider)
    End Function


#End Region


End Class
