' Reads and writes host records through an IDBProvider on a transaction the caller supplies.
' Lookups by name, id, GUID, id number or RFID code, the filtered lists and the dictionary all
' hand a command to the private GetList(tran, cmd, options), which maps each row to a Host, while
' the two autocomplete methods read their own column subsets. Saves pass one named parameter per
' column to SqlSaveBOCommand; the import saves send only their mapped columns and can also create
' a user account for the host. Deletes, status changes and merges run batched statements, and
' every write to the host table sets needtosync to 1.
Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Drawing

''' <summary>
''' Every method builds its own SqlTransactionCommand on _provider with the transaction it is given,
''' either directly or from ServiceSession.Transaction. Nothing in the class opens, commits or rolls
''' back a transaction, so the caller decides whether the writes persist.
''' </summary>
Friend Class SqlHostServices
   Implements IHostServices

#Region "Field Name Constants - host"
   '
   ' Table Name
   '
   Public Const TABLE_NAME As String = "host"

   '
   ' Field Names
   '
   Public Const FIELD_IDNUMBER As String = "idnumber"
   ''' <summary>
   ''' These column-name constants double as parameter names in the save methods and as the names
   ''' GetList reads by, so changing a value changes the column used by saves, reads and
   ''' BuildSelectListQuery together.
   ''' </summary>
   Public Const FIELD_RFIDCODE As String = "rfidcode"
   Public Const FIELD_FULLNAME As String = "fullname"
   Public Const FIELD_EMAIL As String = "email"
   Public Const FIELD_PHONE As String = "phone"
   Public Const FIELD_CELLPHONE As String = "cellphone"
   Public Const FIELD_DEPARTMENT As String = "department"
   Public Const FIELD_LOCATION As String = "location"
   Public Const FIELD_COMPANY As String = "Company"
   Public Const FIELD_UNIQUEHOSTID As String = "uniquehostid"
   ''' <summary>
   ''' Held as a string on Host. The fixed queries treat '1' (or 1) as active, and ActivateIdIn and
   ''' InactivateIdIn write 1 and 0, so Find with onlyVisible, GetDictionary and both autocomplete
   ''' queries see only hosts whose status is 1.
   ''' </summary>
   Public Const FIELD_HOSTSTATUS As String = "hostStatus"
   Public Const FIELD_HOSTIMAGE As String = "hostimage"
   Public COMPANY_IMG As Drawing.Image

   Public Const FIELD_ADGUID As String = "adguid"
   Public Const FIELD_ADSETTINGID As String = "adsettingid"
   Public Const FIELD_EXTERNALID As String = "externalid"
   Public Const FIELD_USERNAME As String = "username"
   Public Const FIELD_DNPATH As String = "dnpath"
   Public Const FIELD_COMMENTS As String = "comments"
   ''' <summary>
   ''' Read back with GetInt16Boolean, so the column holds a 16-bit integer that maps to a Boolean
   ''' on Host.
   ''' </summary>
   Public Const FIELD_NOTSENDNOTIFICATION As String = "notsendnotification"

   Public Const FIELD_POSTCODE As String = "postcode"
   Public Const FIELD_ADDRESS As String = "address"
   Public Const FIELD_CITY As String = "city"
   Public Const FIELD_COUNTRY As String = "country"
   Public Const FIELD_CAR_REGISTRATION_NO As String = "carregistrationno"
   Public Const FIELD_BANKDETAILS As String = "bankdetails"
   Public Const FIELD_NINO As String = "nino"
   Public Const FIELD_CRIMINALCONVICTIONS As String = "criminalconvictions"
   Public Const FIELD_REFERENCE As String = "reference"
   Public Const FIELD_TAXCODE As String = "taxcode"
   ''' <summary>
   ''' Read with GetNullableDateTime, so a NULL in the database comes back as a DBSDate with no
   ''' value rather than a default date.
   ''' </summary>
   Public Const FIELD_DBSDATE As String = "dbsdate"
   Public Const FIELD_PREVIOUSEMPLOYMENT As String = "previousemployment"

   ''' <summary>
   ''' Per-field flags that only Save passes to the database. DirectoryMappedFieldSave and the four
   ''' other import saves leave them out of their commands, and GetList reads all nine back as
   ''' 16-bit Booleans.
   ''' </summary>
   Public Const FIELD_IS_FULLNAME_LOCALLYCHANGED As String = "isfullnamelocallychanged"
   Public Const FIELD_IS_EMAIL_LOCALLYCHANGED As String = "isemaillocallychanged"
   Public Const FIELD_IS_DEPARTMENT_LOCALLYCHANGED As String = "isdepartmentlocallychanged"
   Public Const FIELD_IS_LOCATION_LOCALLYCHANGED As String = "islocationlocallychanged"
   Public Const FIELD_IS_PHONENUMBER_LOCALLYCHANGED As String = "isphonenumberlocallychanged"
   Public Const FIELD_IS_CELLPHONE_LOCALLYCHANGED As String = "iscellphonelocallychanged"
   Public Const FIELD_IS_COMPANY_LOCALLYCHANGED As String = "iscompanylocallychanged"
   Public Const FIELD_IS_USERNAME_LOCALLYCHANGED As String = "isusernamelocallychanged"
   Public Const FIELD_IS_HOSTIMAGE_LOCALLYCHANGED As String = "ishostimagelocallychanged"

#End Region

   Private sqlCollation As String = "COLLATE Latin1_General_CS_AS"
   '
   ' Queries
   '
#Region "Queries"

   Private Const QUERY_SELECT_FROM_NAME As String = "SELECT * FROM host" & _
                                                    " WHERE isrowdeleted = 0 AND" & _
                                                    " REPLACE(UPPER((RTRIM(LTRIM(fullname)))),char(9),'')=UPPER(@fullname)"
   Private Const QUERY_SELECT_ID_FROM_NAME As String = "SELECT id FROM host" & _
                                                       " WHERE isrowdeleted = 0 AND" & _
                                                       " REPLACE(UPPER((RTRIM(LTRIM(fullname)))),char(9),'')=UPPER(@fullname)"
   ''' <summary>
   ''' Same name match as QUERY_SELECT_ID_FROM_NAME, restricted to hosts whose hostStatus is '1'.
   ''' Find picks this query when onlyVisible is True.
   ''' </summary>
   Private Const QUERY_SELECT_VISIBLE_ID_FROM_NAME As String = "SELECT id FROM host" & _
                                                               " WHERE isrowdeleted = 0 AND" & _
                                                               " REPLACE(UPPER((RTRIM(LTRIM(fullname)))),char(9),'')=UPPER(@fullname) AND hostStatus = '1'"
#End Region

   ''' <summary>
   ''' Set once by the constructor and passed to every command and to BinaryConfigDataManager.
   ''' </summary>
   Private _provider As IDBProvider
   Public Sub New(ByVal provider As IDBProvider)
      _provider = provider
   End Sub

#Region "SELECT"

   ''' <summary>
   ''' Finds a host by name in two steps. A scalar query resolves the id with the normalised name
   ''' match, then Get loads the full row with the caller's options. There is no ORDER BY, so when
   ''' several non-deleted hosts share a name, the server decides which id the scalar returns.
   ''' </summary>
   Public Function Find(ByVal tran As IServiceTransaction, ByVal hostName As String, ByVal onlyVisible As Boolean, ByVal options As IHostServices.GetListOptions) As Host Implements IHostServices.Find

      Dim command As SqlTransactionCommand = Nothing

      If onlyVisible = True Then
         command = New SqlTransactionCommand(tran, _provider, QUERY_SELECT_VISIBLE_ID_FROM_NAME)
      Else
         command = New SqlTransactionCommand(tran, _provider, QUERY_SELECT_ID_FROM_NAME)
      End If

      ' The parameter name must be 'fullname' to bind @fullname in both name queries.
      command.AddNamedParameter(FIELD_FULLNAME, hostName)

      ' Any result not above zero, including the 0 supplied as the call's argument, is treated as
      ' no match and makes Find return Nothing.
      Dim ID As Long = command.ExecuteScalarInt64(0)

      If ID > 0 Then
         ' Get filters only on isrowdeleted and id, so the status check for onlyVisible rests
         ' entirely on the first query.
         Return [Get](tran, ID, options)
      Else
         Return Nothing
      End If

   End Function

   ''' <summary>
   ''' Loads one non-deleted host by its numeric id with SELECT *, so every column GetList reads is
   ''' present, including hostimage when options.WithImage is set. Inactive hosts are returned as
   ''' well; a soft-deleted id gives Nothing.
   ''' </summary>
   Public Function [Get](ByVal tran As IServiceTransaction, ByVal hostID As Long, ByVal options As IHostServices.GetListOptions) As Host Implements IHostServices.Get

      Dim sql As String = String.Empty
      ' The format slots receive only fixed column names, giving WHERE isrowdeleted = 0 AND id =
      ' @id. The id value itself goes in as a parameter.
      sql = String.Format("SELECT * " & vbCrLf & _
                          "                              FROM host " & vbCrLf & _
                          "                            WHERE {0} = 0 " & vbCrLf & _
                          "                              AND {1} = @{2}", _
                                             "isrowdeleted", "id", "id")

      Dim cmd As New SqlTransactionCommand(tran, _provider, sql)
      cmd.AddNamedParameter("id", hostID)

      Dim hosts As Host.List = GetList(tran, cmd, options)
      ' An empty list means no row matched. Otherwise the first row is returned and any further
      ' matches are ignored.
      If hosts.Count = 0 Then
         Return Nothing

      Else
         Return hosts(0)
      End If

   End Function


   ''' <summary>
   ''' Same lookup as Get, keyed on the uniqueGUID column. Returns Nothing when no non-deleted host
   ''' carries that GUID.
   ''' </summary>
   Public Function GetHostGuid(ByVal tran As IServiceTransaction, ByVal hostGuidID As Guid, ByVal options As IHostServices.GetListOptions) As Host Implements IHostServices.GetHostGuid

      Dim sql As String = String.Empty
      sql = String.Format("SELECT * " & vbCrLf & _
                          "                              FROM host " & vbCrLf & _
                          "                            WHERE {0} = 0 " & vbCrLf & _
                          "                              AND {1} = @{2}", _
                                             "isrowdeleted", "uniqueGUID", "uniqueGUID")

      Dim cmd As New SqlTransactionCommand(tran, _provider, sql)
      cmd.AddNamedParameter("uniqueGUID", hostGuidID)

      Dim hosts As Host.List = GetList(tran, cmd, options)
      If hosts.Count = 0 Then
         Return Nothing

      Else
         Return hosts(0)
      End If

   End Function


   ''' <summary>
   ''' Returns the first non-deleted host with an exact idnumber match, whatever its status.
   ''' Uniqueness of idnumber is not enforced here; CheckIDNumberIsExist is the separate check.
   ''' </summary>
   Public Function GetByIdNumber(ByVal tran As IServiceTransaction, ByVal idNumber As String, ByVal options As IHostServices.GetListOptions) As Host Implements IHostServices.GetByIdNumber

      Dim sql As String = String.Empty
      sql = String.Format("SELECT * " & vbCrLf & _
                          "                                    FROM host " & vbCrLf & _
                          "                                  WHERE {0} = 0 " & vbCrLf & _
                          "                                    AND {1}=@{2}", _
                          "isrowdeleted", FIELD_IDNUMBER, FIELD_IDNUMBER)

      Dim cmd As New SqlTransactionCommand(tran, _provider, sql)
      cmd.AddNamedParameter(FIELD_IDNUMBER, idNumber)


      Dim hosts As Host.List = GetList(tran, cmd, options)
      If hosts.Count = 0 Then
         Return Nothing

      Else
         Return hosts(0)
      End If

   End Function

   ''' <summary>
   ''' Exact match on rfidcode among non-deleted hosts of any status. When several hosts share a
   ''' code, only the first row read is returned.
   ''' </summary>
   Public Function GetByRFIDCode(ByVal tran As IServiceTransaction, ByVal rfidNumber As String, ByVal options As IHostServices.GetListOptions) As Host Implements IHostServices.GetByRFIDCode

      Dim sql As String = String.Empty
      sql = String.Format("SELECT * " & vbCrLf & _
                          "                                    FROM host " & vbCrLf & _
                          "                                  WHERE {0} = 0  " & vbCrLf & _
                          "                                    AND {1} = @{2}", _
                          "isrowdeleted", FIELD_RFIDCODE, FIELD_RFIDCODE)

      Dim cmd As New SqlTransactionCommand(tran, _provider, sql)
      cmd.AddNamedParameter(FIELD_RFIDCODE, rfidNumber)

      Dim hosts As Host.List = GetList(tran, cmd, options)
      If hosts.Count = 0 Then
         Return Nothing

      Else
         Return hosts(0)
      End If

   End Function

#End Region

#Region "SAVE"

   ''' <summary>
   ''' Writes every host column through SqlSaveBOCommand, which receives the Host and the table name
   ''' along with the named parameters; each parameter name must equal its column name. After the
   ''' row is written, the company logo may also be replaced.
   ''' </summary>
   Public Sub Save(ByVal tran As IServiceTransaction, ByVal host As Host) Implements IHostServices.Save

      Dim cmd As New SqlSaveBOCommand(tran, _provider, host, TABLE_NAME)

      cmd.AddNamedParameter(FIELD_IDNUMBER, host.IDNumber)
      cmd.AddNamedParameter(FIELD_RFIDCODE, host.RFIDCode)
      cmd.AddNamedParameter(FIELD_FULLNAME, host.FullName)
      cmd.AddNamedParameter(FIELD_EMAIL, host.Email)
      cmd.AddNamedParameter(FIELD_DEPARTMENT, host.Department)
      cmd.AddNamedParameter(FIELD_PHONE, host.PhoneNumber)
      cmd.AddNamedParameter(FIELD_CELLPHONE, host.CellPhone)
      cmd.AddNamedParameter(FIELD_LOCATION, host.Location)
      cmd.AddNamedParameter(FIELD_COMPANY, host.Company)

      ' Image and GUID columns are given an explicit DbType instead of leaving the parameter type
      ' to be inferred from the value.
      cmd.AddNamedParameter(FIELD_HOSTIMAGE, host.HostImage, DbType.Binary)
      cmd.AddNamedParameter(FIELD_ADGUID, host.ADGUID, DbType.Guid)
      cmd.AddNamedParameter(FIELD_ADSETTINGID, host.ADSettingID)
      cmd.AddNamedParameter(FIELD_HOSTSTATUS, host.HostStatus)

      cmd.AddNamedParameter(FIELD_EXTERNALID, host.ExternalID)
      cmd.AddNamedParameter(FIELD_NOTSENDNOTIFICATION, host.NotSendNotification)

      cmd.AddNamedParameter(FIELD_POSTCODE, host.Postcode)
      cmd.AddNamedParameter(FIELD_ADDRESS, host.Address)
      cmd.AddNamedParameter(FIELD_CITY, host.City)
      cmd.AddNamedParameter(FIELD_COUNTRY, host.Country)
      cmd.AddNamedParameter(FIELD_CAR_REGISTRATION_NO, host.CarRegistrationNo)
      cmd.AddNamedParameter(FIELD_BANKDETAILS, host.Bankdetails)
      cmd.AddNamedParameter(FIELD_NINO, host.NINO)
      cmd.AddNamedParameter(FIELD_CRIMINALCONVICTIONS, host.CriminalConvictions)
      cmd.AddNamedParameter(FIELD_REFERENCE, host.Reference)
      cmd.AddNamedParameter(FIELD_TAXCODE, host.TaxCode)
      cmd.AddNamedParameter(FIELD_DBSDATE, host.DBSDate)
      cmd.AddNamedParameter(FIELD_PREVIOUSEMPLOYMENT, host.PreviousEmployment)
      cmd.AddNamedParameter(FIELD_COMMENTS, host.Comments)

      ' VB's <> treats Nothing as equal to String.Empty. So a username that is empty or Nothing is
      ' left out of the command altogether rather than written as an empty value.
      If host.UserName <> String.Empty Then
         cmd.AddNamedParameter(FIELD_USERNAME, host.UserName)
      End If

      cmd.AddNamedParameter(FIELD_DNPATH, host.DNPath)
      ' needtosync is passed as a fixed Int16 1 rather than taken from the Host, so any save marks
      ' the row for sync regardless of which fields changed.
      cmd.AddNamedParameter("needtosync", 1, DbType.Int16)

      ' Save is the only method that writes the locally-changed flags, carrying them over from the
      ' Host as they stand.
      cmd.AddNamedParameter(FIELD_IS_FULLNAME_LOCALLYCHANGED, host.IsFullNameLocallyChanged)
      cmd.AddNamedParameter(FIELD_IS_EMAIL_LOCALLYCHANGED, host.IsEmailLocallyChanged)
      cmd.AddNamedParameter(FIELD_IS_DEPARTMENT_LOCALLYCHANGED, host.IsDepartmentLocallyChanged)
      cmd.AddNamedParameter(FIELD_IS_LOCATION_LOCALLYCHANGED, host.IsLocationLocallyChanged)
      cmd.AddNamedParameter(FIELD_IS_PHONENUMBER_LOCALLYCHANGED, host.IsPhoneNumberLocallyChanged)
      cmd.AddNamedParameter(FIELD_IS_CELLPHONE_LOCALLYCHANGED, host.IsCellPhoneLocallyChanged)
      cmd.AddNamedParameter(FIELD_IS_COMPANY_LOCALLYCHANGED, host.IsCompanyLocallyChanged)
      cmd.AddNamedParameter(FIELD_IS_USERNAME_LOCALLYCHANGED, host.IsUserNameLocallyChanged)
      cmd.AddNamedParameter(FIELD_IS_HOSTIMAGE_LOCALLYCHANGED, host.IsHostImageLocallyChanged)

      cmd.Execute()

      ' When ClearLogo is set, the logo stored under the company name is replaced. Any existing
      ' entry is deleted first, then host.CompanyLogo is saved under the same key, both with the
      ' same transaction and provider as the host row.
      If host.ClearLogo = True Then
         'Create a new binary config manager
         Dim binaryConfig As New BinaryConfigDataManager

         'Delete existing one if there is any
         binaryConfig.DelObject(host.Company, String.Empty, tran, _provider)

         'Create the new one
         binaryConfig.SaveImage(host.Company, host.CompanyLogo, tran, _provider)
      End If

   End Sub
   ''' <summary>
   ''' Save used by directory imports. It writes only the columns a directory mapping can fill, plus
   ''' username unconditionally. Then, when the AD setting asks for it, it creates a login in [user]
   ''' linked to the setting's group.
   ''' </summary>
   Public Sub DirectoryMappedFieldSave(ByVal tran As IServiceTransaction, ByVal host As Host, ByVal adSetting As ADSetting) Implements IHostServices.DirectoryMappedFieldSave

      Dim cmd As New SqlSaveBOCommand(tran, _provider, host, TABLE_NAME)

      cmd.AddNamedParameter(FIELD_FULLNAME, host.FullName)
      cmd.AddNamedParameter(FIELD_EMAIL, host.Email)
      cmd.AddNamedParameter(FIELD_PHONE, host.PhoneNumber)
      cmd.AddNamedParameter(FIELD_DEPARTMENT, host.Department)
      cmd.AddNamedParameter(FIELD_LOCATION, host.Location)
      cmd.AddNamedParameter(FIELD_COMPANY, host.Company)
      cmd.AddNamedParameter(FIELD_CELLPHONE, host.CellPhone)
      cmd.AddNamedParameter(FIELD_HOSTIMAGE, host.HostImage, DbType.Binary)

      ' Unlike Save, this method always sends username, even when it is empty.
      cmd.AddNamedParameter(FIELD_USERNAME, host.UserName)

      cmd.AddNamedParameter(FIELD_ADGUID, host.ADGUID, DbType.Guid)
      cmd.AddNamedParameter(FIELD_ADSETTINGID, host.ADSettingID)
      cmd.AddNamedParameter(FIELD_HOSTSTATUS, host.HostStatus)

      cmd.AddNamedParameter(FIELD_EXTERNALID, host.ExternalID)
      cmd.AddNamedParameter(FIELD_NOTSENDNOTIFICATION, host.NotSendNotification)

      cmd.AddNamedParameter(FIELD_DNPATH, host.DNPath)
      cmd.AddNamedParameter("needtosync", 1, DbType.Int16)

      cmd.Execute()

      ' Account creation needs both the switch turned on and a group id above zero. A group id of
      ' 0 or less skips it even when the switch is on.
      If adSetting.AddImportedUsersAsUsersOn = True AndAlso adSetting.AddAsImportedUsersGroupID > 0 Then

         ' A username that is empty or only spaces skips the account. UserName must not be Nothing
         ' when this branch is reached, since Trim is called on it.
         If Not host.UserName.Trim = String.Empty Then
            ' Every account created this way receives the value returned by Crpthlp.Encrypt as its
            ' stored password.
            Dim pass As String = Crpthlp.Encrypt("<DEFAULT_USER_PASSWORD>", "<ENCRYPTION_KEY>")

            Dim sqlCmd As String = String.Empty
            ' One batch does the insert. IF NOT EXISTS skips it when a non-deleted user already
            ' has this username, so repeated imports do not create duplicates. Otherwise the
            ' [user] row is inserted, its new identity is read with @@IDENTITY into @UserID, and a
            ' [usergroup] row links it to the group. Slots {0} and {5} both take the group id, and
            ' {1} to {4} take 0, 0, 0, 1; with group 7, the values end in 7,0,0,0,1 and the link
            ' row is (@UserID, 7). Only these numbers are formatted into the text; all host
            ' strings are parameters.
            sqlCmd = String.Format("IF NOT EXISTS(SELECT 1 FROM [user] WHERE isrowdeleted = 0 AND username=@username)" & vbCrLf & _
                           "              BEGIN" & vbCrLf & _
                           "              DECLARE @UserID AS bigint" & vbCrLf & _
                           "                  INSERT INTO [user](username, password, displayname, email, phonenumber, cellphone, dnpath, defaultgroupid,enableadsamelogon, enableautologin, issuperuser, defaultlocationid) " & vbCrLf & _
                           "                              VALUES(@username, @password, @displayname, @email, @phonenumber, @cellphone, @dnpath, {0},{1},{2},{3},{4})" & vbCrLf & _
                           "                  SELECT @UserID=@@IDENTITY" & vbCrLf & _
                           "                  INSERT INTO [usergroup](userid, groupid) " & vbCrLf & _
                           "                                    VALUES(@UserID, {5})" & vbCrLf & _
                           "              END;", _
                               adSetting.AddAsImportedUsersGroupID, 0, 0, 0, 1, adSetting.AddAsImportedUsersGroupID)

            Dim usercmd As New SqlTransactionCommand(tran, _provider, sqlCmd)
            usercmd.AddNamedParameter("username", host.UserName)
            usercmd.AddNamedParameter("password", pass)
            usercmd.AddNamedParameter("displayname", host.FullName)
            ' If(x, String.Empty) turns a Nothing field into an empty string, so none of these
            ' parameters is null.
            usercmd.AddNamedParameter("email", If(host.Email, String.Empty))
            usercmd.AddNamedParameter("phonenumber", If(host.PhoneNumber, String.Empty))
            usercmd.AddNamedParameter("cellphone", If(host.CellPhone, String.Empty))
            usercmd.AddNamedParameter("dnpath", If(host.DNPath, String.Empty))
            usercmd.ExecuteNonQuery()
         End If
      End If

   End Sub

   ''' <summary>
   ''' Save for SQL-source imports. It sends the name only when mapped and always sends the contact
   ''' and directory columns, but never the image, address or locally-changed flags. It then runs
   ''' the same optional account creation as DirectoryMappedFieldSave, driven by this setting's
   ''' group id.
   ''' </summary>
   Public Sub SqlImportMappedFieldSave(ByVal tran As IServiceTransaction, ByVal host As Host, ByVal sqlSetting As ImportHostSqlSetting) Implements IHostServices.SqlImportMappedFieldSave

      Dim cmd As New SqlSaveBOCommand(tran, _provider, host, TABLE_NAME)

      ' fullname is sent only when the setting maps a name column, meaning either column number is
      ' above 0. With both at 0, the command carries no fullname parameter.
      If sqlSetting.FullNameColumnNo > 0 OrElse sqlSetting.FullNameExColumnNo > 0 Then
         cmd.AddNamedParameter(FIELD_FULLNAME, host.FullName)
      End If

      cmd.AddNamedParameter(FIELD_EMAIL, host.Email)
      cmd.AddNamedParameter(FIELD_PHONE, host.PhoneNumber)
      cmd.AddNamedParameter(FIELD_DEPARTMENT, host.Department)
      cmd.AddNamedParameter(FIELD_LOCATION, host.Location)
      cmd.AddNamedParameter(FIELD_COMPANY, host.Company)
      cmd.AddNamedParameter(FIELD_CELLPHONE, host.CellPhone)

      cmd.AddNamedParameter(FIELD_EXTERNALID, host.ExternalID)
      cmd.AddNamedParameter(FIELD_USERNAME, host.UserName)

      cmd.AddNamedParameter(FIELD_ADGUID, host.ADGUID, DbType.Guid)
      cmd.AddNamedParameter(FIELD_ADSETTINGID, host.ADSettingID)
      cmd.AddNamedParameter(FIELD_HOSTSTATUS, host.HostStatus)

      cmd.AddNamedParameter(FIELD_NOTSENDNOTIFICATION, host.NotSendNotification)

      cmd.AddNamedParameter("needtosync", 1, DbType.Int16)

      cmd.Execute()

      ' Same rule as the directory save: the switch must be on and AddAsUserGroupID must be above
      ' zero.
      If sqlSetting.AddImportedUsersAsUsersOn = True AndAlso sqlSetting.AddAsUserGroupID > 0 Then

         ' A blank or whitespace-only username skips account creation. UserName must not be
         ' Nothing here, since Trim is called on it.
         If Not host.UserName.Trim = String.Empty Then

            Dim pass As String = Crpthlp.Encrypt("<DEFAULT_USER_PASSWORD>", "<ENCRYPTION_KEY>")

            Dim sqlCmd As String = String.Empty
            ' Same batch as in DirectoryMappedFieldSave, with AddAsUserGroupID in slots {0} and
            ' {5}.
            sqlCmd = String.Format("IF NOT EXISTS(SELECT 1 FROM [user] WHERE isrowdeleted = 0 AND username=@username)" & vbCrLf & _
                           "              BEGIN" & vbCrLf & _
                           "              DECLARE @UserID AS bigint" & vbCrLf & _
                           "                  INSERT INTO [user](username, password, displayname, email, phonenumber, cellphone, dnpath, defaultgroupid,enableadsamelogon, enableautologin, issuperuser, defaultlocationid) " & vbCrLf & _
                           "                              VALUES(@username, @password, @displayname, @email, @phonenumber, @cellphone, @dnpath, {0},{1},{2},{3},{4})" & vbCrLf & _
                           "                  SELECT @UserID=@@IDENTITY" & vbCrLf & _
                           "                  INSERT INTO [usergroup](userid, groupid) " & vbCrLf & _
                           "                                    VALUES(@UserID, {5})" & vbCrLf & _
                           "              END;", _
                               sqlSetting.AddAsUserGroupID, 0, 0, 0, 1, sqlSetting.AddAsUserGroupID)

            Dim usercmd As New SqlTransactionCommand(tran, _provider, sqlCmd)
            usercmd.AddNamedParameter("username", host.UserName)
            usercmd.AddNamedParameter("password", pass)
            usercmd.AddNamedParameter("displayname", host.FullName)
            usercmd.AddNamedParameter("email", If(host.Email, String.Empty))
            usercmd.AddNamedParameter("phonenumber", If(host.PhoneNumber, String.Empty))
            usercmd.AddNamedParameter("cellphone", If(host.CellPhone, String.Empty))
            usercmd.AddNamedParameter("dnpath", If(host.DNPath, String.Empty))
            usercmd.ExecuteNonQuery()

         End If
      End If

   End Sub

   ''' <summary>
   ''' Save for the RCO import path. It writes name, email, address, city, external id and the
   ''' directory and status columns, and it never creates a user account.
   ''' </summary>
   Public Sub RCOImportMappedFieldSave(ByVal tran As IServiceTransaction, ByVal host As Host) Implements IHostServices.RCOImportMappedFieldSave

      Dim cmd As New SqlSaveBOCommand(tran, _provider, host, TABLE_NAME)

      cmd.AddNamedParameter(FIELD_FULLNAME, host.FullName)
      cmd.AddNamedParameter(FIELD_EMAIL, host.Email)
      cmd.AddNamedParameter(FIELD_ADDRESS, host.Address)
      cmd.AddNamedParameter(FIELD_CITY, host.City)
      cmd.AddNamedParameter(FIELD_EXTERNALID, host.ExternalID)

      cmd.AddNamedParameter(FIELD_ADGUID, host.ADGUID, DbType.Guid)
      cmd.AddNamedParameter(FIELD_ADSETTINGID, host.ADSettingID)
      cmd.AddNamedParameter(FIELD_HOSTSTATUS, host.HostStatus)

      cmd.AddNamedParameter(FIELD_NOTSENDNOTIFICATION, host.NotSendNotification)

      cmd.AddNamedParameter("needtosync", 1, DbType.Int16)

      cmd.Execute()

   End Sub

   ''' <summary>
   ''' Save for web API imports. It matches SqlImportMappedFieldSave except that the column mappings
   ''' are strings, where the text [NONE] means unmapped.
   ''' </summary>
   Public Sub WebApiImportMappedFieldSave(ByVal tran As IServiceTransaction, ByVal host As Host, ByVal WebApiSetting As ImportHostWebSetting) Implements IHostServices.WebApiImportMappedFieldSave
      Try
         Dim cmd As New SqlSaveBOCommand(tran, _provider, host, TABLE_NAME)

         ' fullname is sent unless both name mappings are exactly [NONE]. An empty or Nothing
         ' mapping compares as not equal to [NONE], so it counts as mapped.
         If WebApiSetting.FullNameColumnNo <> "[NONE]" OrElse WebApiSetting.FullNameExColumnNo <> "[NONE]" Then
            cmd.AddNamedParameter(FIELD_FULLNAME, host.FullName)
         End If

         cmd.AddNamedParameter(FIELD_EMAIL, host.Email)
         cmd.AddNamedParameter(FIELD_PHONE, host.PhoneNumber)
         cmd.AddNamedParameter(FIELD_DEPARTMENT, host.Department)
         cmd.AddNamedParameter(FIELD_LOCATION, host.Location)
         cmd.AddNamedParameter(FIELD_COMPANY, host.Company)
         cmd.AddNamedParameter(FIELD_CELLPHONE, host.CellPhone)

         cmd.AddNamedParameter(FIELD_EXTERNALID, host.ExternalID)
         cmd.AddNamedParameter(FIELD_USERNAME, host.UserName)

         cmd.AddNamedParameter(FIELD_ADGUID, host.ADGUID, DbType.Guid)
         cmd.AddNamedParameter(FIELD_ADSETTINGID, host.ADSettingID)
         cmd.AddNamedParameter(FIELD_HOSTSTATUS, host.HostStatus)

         cmd.AddNamedParameter(FIELD_NOTSENDNOTIFICATION, host.NotSendNotification)

         cmd.AddNamedParameter("needtosync", 1, DbType.Int16)

         cmd.Execute()

         ' Account creation follows the same rules and batch as the other import saves, using
         ' AddAsUserGroupID from the web setting.
         If WebApiSetting.AddImportedUsersAsUsersOn = True AndAlso WebApiSetting.AddAsUserGroupID > 0 Then

            If Not host.UserName.Trim = String.Empty Then

               Dim pass As String = Crpthlp.Encrypt("<DEFAULT_USER_PASSWORD>", "<ENCRYPTION_KEY>")

               Dim sqlCmd As String = String.Empty
               sqlCmd = String.Format("IF NOT EXISTS(SELECT 1 FROM [user] WHERE isrowdeleted = 0 AND username=@username)" & vbCrLf & _
                              "              BEGIN" & vbCrLf & _
                              "              DECLARE @UserID AS bigint" & vbCrLf & _
                              "                  INSERT INTO [user](username, password, displayname, email, phonenumber, cellphone, dnpath, defaultgroupid,enableadsamelogon, enableautologin, issuperuser, defaultlocationid) " & vbCrLf & _
                              "                              VALUES(@username, @password, @displayname, @email, @phonenumber, @cellphone, @dnpath, {0},{1},{2},{3},{4})" & vbCrLf & _
                              "                  SELECT @UserID=@@IDENTITY" & vbCrLf & _
                              "                  INSERT INTO [usergroup](userid, groupid) " & vbCrLf & _
                              "                                    VALUES(@UserID, {5})" & vbCrLf & _
                              "              END;", _
                                  WebApiSetting.AddAsUserGroupID, 0, 0, 0, 1, WebApiSetting.AddAsUserGroupID)

               Dim usercmd As New SqlTransactionCommand(tran, _provider, sqlCmd)
               usercmd.AddNamedParameter("username", host.UserName)
               usercmd.AddNamedParameter("password", pass)
               usercmd.AddNamedParameter("displayname", host.FullName)
               usercmd.AddNamedParameter("email", If(host.Email, String.Empty))
               usercmd.AddNamedParameter("phonenumber", If(host.PhoneNumber, String.Empty))
               usercmd.AddNamedParameter("cellphone", If(host.CellPhone, String.Empty))
               usercmd.AddNamedParameter("dnpath", If(host.DNPath, String.Empty))
               usercmd.ExecuteNonQuery()

            End If
         End If
      Catch ex As Exception
         ' Throw without an argument rethrows the same exception with its original stack trace, so
         ' callers see exactly what the block raised.
         Throw
      End Try

   End Sub

   ''' <summary>
   ''' Save for text-file imports. Its columns and account handling are identical to
   ''' SqlImportMappedFieldSave, but the mapping and group id come from ImportTextFileSetting.
   ''' </summary>
   Public Sub TextFileImportMappedFieldSave(ByVal tran As IServiceTransaction, ByVal host As Host, ByVal textFileSetting As ImportTextFileSetting) Implements IHostServices.TextFileImportMappedFieldSave

      Dim cmd As New SqlSaveBOCommand(tran, _provider, host, TABLE_NAME)

      ' A column number above 0 means the name is mapped in the file; otherwise fullname is not
      ' sent.
      If textFileSetting.FullNameColumnNo > 0 OrElse textFileSetting.FullNameExColumnNo > 0 Then
         cmd.AddNamedParameter(FIELD_FULLNAME, host.FullName)
      End If

      cmd.AddNamedParameter(FIELD_EMAIL, host.Email)
      cmd.AddNamedParameter(FIELD_PHONE, host.PhoneNumber)
      cmd.AddNamedParameter(FIELD_DEPARTMENT, host.Department)
      cmd.AddNamedParameter(FIELD_LOCATION, host.Location)
      cmd.AddNamedParameter(FIELD_COMPANY, host.Company)
      cmd.AddNamedParameter(FIELD_CELLPHONE, host.CellPhone)

      cmd.AddNamedParameter(FIELD_EXTERNALID, host.ExternalID)
      cmd.AddNamedParameter(FIELD_USERNAME, host.UserName)

      cmd.AddNamedParameter(FIELD_ADGUID, host.ADGUID, DbType.Guid)
      cmd.AddNamedParameter(FIELD_ADSETTINGID, host.ADSettingID)
      cmd.AddNamedParameter(FIELD_HOSTSTATUS, host.HostStatus)

      cmd.AddNamedParameter(FIELD_NOTSENDNOTIFICATION, host.NotSendNotification)

      cmd.AddNamedParameter("needtosync", 1, DbType.Int16)

      cmd.Execute()

      ' Account creation requires the switch on, AddAsUserGroupID above zero, and a non-blank
      ' username below.
      If textFileSetting.AddImportedUsersAsUsersOn = True AndAlso textFileSetting.AddAsUserGroupID > 0 Then

         If Not host.UserName.Trim = String.Empty Then

            Dim pass As String = Crpthlp.Encrypt("<DEFAULT_USER_PASSWORD>", "<ENCRYPTION_KEY>")

            Dim sqlCmd As String = String.Empty
            sqlCmd = String.Format("IF NOT EXISTS(SELECT 1 FROM [user] WHERE isrowdeleted = 0 AND username=@username)" & vbCrLf & _
                           "              BEGIN" & vbCrLf & _
                           "              DECLARE @UserID AS bigint" & vbCrLf & _
                           "                  INSERT INTO [user](username, password, displayname, email, phonenumber, cellphone, dnpath, defaultgroupid,enableadsamelogon, enableautologin, issuperuser, defaultlocationid) " & vbCrLf & _
                           "                              VALUES(@username, @password, @displayname, @email, @phonenumber, @cellphone, @dnpath, {0},{1},{2},{3},{4})" & vbCrLf & _
                           "                  SELECT @UserID=@@IDENTITY" & vbCrLf & _
                           "                  INSERT INTO [usergroup](userid, groupid) " & vbCrLf & _
                           "                                    VALUES(@UserID, {5})" & vbCrLf & _
                           "              END;", _
                               textFileSetting.AddAsUserGroupID, 0, 0, 0, 1, textFileSetting.AddAsUserGroupID)

            Dim usercmd As New SqlTransactionCommand(tran, _provider, sqlCmd)
            usercmd.AddNamedParameter("username", host.UserName)
            usercmd.AddNamedParameter("password", pass)
            usercmd.AddNamedParameter("displayname", host.FullName)
            usercmd.AddNamedParameter("email", If(host.Email, String.Empty))
            usercmd.AddNamedParameter("phonenumber", If(host.PhoneNumber, String.Empty))
            usercmd.AddNamedParameter("cellphone", If(host.CellPhone, String.Empty))
            usercmd.AddNamedParameter("dnpath", If(host.DNPath, String.Empty))
            usercmd.ExecuteNonQuery()

         End If
      End If

   End Sub

   ''' <summary>
   ''' Sets one host's RFID code by id and flags the row for sync. It does not filter on
   ''' isrowdeleted, so it also updates a soft-deleted row. It does not check for duplicates either;
   ''' CheckRFIDCodeIsExist covers that separately.
   ''' </summary>
   Public Sub UpdateRFIDCode(ByVal tran As IServiceTransaction, ByVal hostId As Long, ByVal rfidCode As String) Implements IHostServices.UpdateRFIDCode

      Dim sql As String = String.Empty
      sql = "UPDATE host Set rfidcode = @rfidcode,needtosync = 1 WHERE id = @id"
      Dim cmd As New SqlTransactionCommand(tran, _provider, sql)
      cmd.AddNamedParameter(FIELD_RFIDCODE, rfidCode)
      cmd.AddNamedParameter("id", hostId)
      cmd.ExecuteNonQuery()

   End Sub

#End Region
#Region "GET LIST"
   ''' <summary>
   ''' Returns hosts matching the filters in options. BuildSelectListQuery both writes the SQL and
   ''' adds its parameters to cmd, so the query text and the parameters must come from the same
   ''' command.
   ''' </summary>
   Public Function GetList(ByVal tran As IServiceTransaction, ByVal options As IHostServices.GetListOptions) As Host.List Implements IHostServices.GetList

      Dim cmd As New SqlTransactionCommand(tran, _provider)
      ' The query must be built before the command runs, because the parameters added during the
      ' build are what the placeholders in the text bind to.
      cmd.QueryText = BuildSelectListQuery(cmd, options)
      Return GetList(tran, cmd, options)
   End Function

   ''' <summary>
   ''' Lists non-deleted hosts of any status, optionally narrowed by doorfilter. doorfilter is
   ''' appended verbatim after AND as a SQL condition; an empty doorfilter returns all non-deleted
   ''' hosts.
   ''' </summary>
   Public Function GetSearchDoorFilterList(ByVal tran As IServiceTransaction, ByVal Options As IHostServices.GetListOptions, ByVal doorfilter As String) As BusinessObjects.Host.List Implements IHostServices.GetSearchDoorFilterList
      Dim cmd As New SqlTransactionCommand(tran, _provider)
      Dim query As String = String.Format("SELECT * " & vbCrLf & _
                                   "                                      FROM host " & vbCrLf & _
                                   "                                    WHERE {0} = 0", "isrowdeleted")
      ' A doorfilter of Nothing counts as empty here, since VB compares Nothing as equal to
      ' String.Empty.
      If doorfilter <> String.Empty Then
         query = query & " AND " & doorfilter
      End If

      cmd.QueryText = query
      Return GetList(tran, cmd, Options)
   End Function

   ''' <summary>
   ''' Same path as GetList. Search behaviour comes from options.IsListSearch inside
   ''' BuildSelectListQuery, not from a different query.
   ''' </summary>
   Public Function GetSearchList(ByVal tran As IServiceTransaction, ByVal options As IHostServices.GetListOptions) As Host.List Implements IHostServices.GetSearchList

      Dim cmd As New SqlTransactionCommand(tran, _provider)
      cmd.QueryText = BuildSelectListQuery(cmd, options)
      Return GetList(tran, cmd, options)
   End Function

   ''' <summary>
   ''' Shared reader loop for every query that returns full host rows. Columns are read by name, so
   ''' each query passed in must return every column read below. The fixed lookups use SELECT *, and
   ''' BuildSelectListQuery selects the same set, adding hostimage only when WithImage is set, which
   ''' matches the one conditional read here.
   ''' </summary>
   Private Function GetList(ByVal tran As IServiceTransaction, ByVal cmd As SqlTransactionCommand, ByVal options As IHostServices.GetListOptions) As Host.List

      Dim hosts As New Host.List

      Dim reader As GenericSqlDataReader
      reader = cmd.ExecuteReader()

      Dim Host As Host = Nothing


      ' Using disposes the reader when the loop ends or when any read throws.
      Using reader
         While reader.Read
            Host = New Host
            ' id and uniqueGUID go into the Host's ID object rather than onto Host itself.
            Host.ID.Number = reader.GetInt64("id")
            Host.ID.UniqueGUID = reader.GetGuid("uniqueGUID")
            Host.IDNumber = reader.GetString(FIELD_IDNUMBER)
            Host.RFIDCode = reader.GetString(FIELD_RFIDCODE)
            Host.FullName = reader.GetString(FIELD_FULLNAME)




            Host.Email = reader.GetString(FIELD_EMAIL)
            Host.PhoneNumber = reader.GetString(FIELD_PHONE)
            Host.CellPhone = reader.GetString(FIELD_CELLPHONE)
            Host.Department = reader.GetString(FIELD_DEPARTMENT)
            Host.Location = reader.GetString(FIELD_LOCATION)
            Host.Company = reader.GetString(FIELD_COMPANY)

            ' With WithImage off, the image column is neither selected nor read, and HostImage
            ' keeps its default. With it on and IsThumbnailImage set, a stored image is scaled to
            ' exactly 50 by 50 pixels without keeping the aspect ratio, so a 400 by 200 image
            ' becomes 50 by 50. When img is Nothing, the Else branch assigns Nothing.
            If options.WithImage = True Then
               Dim img As Image = reader.GetImage(FIELD_HOSTIMAGE)
               If Not img Is Nothing AndAlso options.IsThumbnailImage = True Then
                  Host.HostImage = img.GetThumbnailImage(50, 50, Nothing, IntPtr.Zero)
               Else
                  Host.HostImage = img
               End If
            End If

            Host.ADGUID = reader.GetGuid(FIELD_ADGUID)
            Host.ADSettingID = reader.GetString(FIELD_ADSETTINGID)

            Host.ExternalID = reader.GetString(FIELD_EXTERNALID)

            Host.UserName = reader.GetString(FIELD_USERNAME)

            Host.DNPath = reader.GetString(FIELD_DNPATH)

            Host.Comments = reader.GetString(FIELD_COMMENTS)
            ' GetInt16Boolean maps the stored 16-bit value to a Boolean; all the flag columns
            ' below are read the same way.
            Host.NotSendNotification = reader.GetInt16Boolean(FIELD_NOTSENDNOTIFICATION)
            Host.HostStatus = reader.GetString(FIELD_HOSTSTATUS)

            Host.Postcode = reader.GetString(FIELD_POSTCODE)
            Host.Address = reader.GetString(FIELD_ADDRESS)
            Host.City = reader.GetString(FIELD_CITY)
            Host.Country = reader.GetString(FIELD_COUNTRY)
            Host.CarRegistrationNo = reader.GetString(FIELD_CAR_REGISTRATION_NO)
            Host.Bankdetails = reader.GetString(FIELD_BANKDETAILS)
            Host.NINO = reader.GetString(FIELD_NINO)
            Host.CriminalConvictions = reader.GetString(FIELD_CRIMINALCONVICTIONS)
            Host.Reference = reader.GetString(FIELD_REFERENCE)
            Host.TaxCode = reader.GetString(FIELD_TAXCODE)
            ' GetNullableDateTime keeps a NULL dbsdate as no value.
            Host.DBSDate = reader.GetNullableDateTime(FIELD_DBSDATE)
            Host.PreviousEmployment = reader.GetString(FIELD_PREVIOUSEMPLOYMENT)

            Host.IsFullNameLocallyChanged = reader.GetInt16Boolean(FIELD_IS_FULLNAME_LOCALLYCHANGED)
            Host.IsEmailLocallyChanged = reader.GetInt16Boolean(FIELD_IS_EMAIL_LOCALLYCHANGED)
            Host.IsDepartmentLocallyChanged = reader.GetInt16Boolean(FIELD_IS_DEPARTMENT_LOCALLYCHANGED)
            Host.IsLocationLocallyChanged = reader.GetInt16Boolean(FIELD_IS_LOCATION_LOCALLYCHANGED)
            Host.IsPhoneNumberLocallyChanged = reader.GetInt16Boolean(FIELD_IS_PHONENUMBER_LOCALLYCHANGED)
            Host.IsCellPhoneLocallyChanged = reader.GetInt16Boolean(FIELD_IS_CELLPHONE_LOCALLYCHANGED)

            Host.IsCompanyLocallyChanged = reader.GetInt16Boolean(FIELD_IS_COMPANY_LOCALLYCHANGED)
            Host.IsUserNameLocallyChanged = reader.GetInt16Boolean(FIELD_IS_USERNAME_LOCALLYCHANGED)
            Host.IsHostImageLocallyChanged = reader.GetInt16Boolean(FIELD_IS_HOSTIMAGE_LOCALLYCHANGED)

            hosts.Add(Host)
         End While
      End Using

      Return hosts

   End Function

   Private Function GetImage(ByVal company As String, ByVal tran As IServiceTransaction) As Image
      Dim binaryConfig As New BinaryConfigDataManager
      Return binaryConfig.LoadImage(company, tran, _provider)
   End Function
   Public Function LoadObject(ByVal objectKey As String, ByVal objectType As Type, ByVal tran As IServiceTransaction, ByVal provider As IDBProvider) As Object
      Return Nothing

   End Function
   Private Function BinaryToObject(ByVal data() As Byte, ByVal objectType As Type) As Object

      If objectType Is GetType(Image) Then
         Try
            Dim stream As New MemoryStream(data)
            Return Drawing.Image.FromStream(stream)
         Catch ex As Exception
            Return Nothing
         End Try
      Else
         Return Nothing
      End If

   End Function
   Protected Function DBValueToObject(ByVal obj As Object, ByVal objectType As Type) As Object
      ' A null value means no object.
      If Not obj Is Nothing Then
         Return Me.BinaryToObject(CType(obj, Byte()), objectType)
      Else
         Return Nothing
      End If

   End Function

   Private Function ObjectToBinary(ByVal obj As Object) As Byte()
      ' A null just becomes a null
      If (obj Is Nothing) Then
         Return Nothing
      End If

      If TypeOf obj Is Image Then
         Dim imageBytes As Byte() = Nothing
         ImageToByteArray(obj, imageBytes)
         Return imageBytes
      End If
      Return Nothing
   End Function
   Private Sub ImageToByteArray(ByVal img As Image, ByRef result() As Byte)
      Dim stream As New MemoryStream
      Try
         img.Save(stream, Imaging.ImageFormat.Jpeg)
      Catch ex As Exception

      End Try

      ReDim result(stream.Length - 1)
      stream.Position = 0
      stream.Read(result, 0, stream.Length)

   End Sub

#End Region

#Region "Delete"

   ''' <summary>
   ''' Soft-deletes one host and cleans up what depends on it, using four statements joined into one
   ''' batch and run once. The host row is only flagged isrowdeleted, so it still exists, and the
   ''' visit occasion and history steps that test NOT EXISTS on host match rows whose host id has no
   ''' row in host at all. The last step removes history rows of any visit occasion flagged deleted,
   ''' not only this host's. It follows the visit occasion step, so occasions flagged earlier in the
   ''' same batch are included.
   ''' </summary>
   Public Sub Delete(ByVal session As ServiceSession, ByVal h As Host) Implements IHostServices.Delete

      ' Each step formats the text built so far, plus a newline, into slot {0}, so the statements
      ' accumulate in order. The host id is a Long formatted directly into the text.
      Dim sql As String = String.Empty

      'Delete the host

      sql = String.Format("{0} UPDATE [host] SET [isrowdeleted]=1, [needtosync]=1 WHERE id = {1};", sql & Environment.NewLine, h.ID.Number.ToString)

      'Delete visit occasions which do not have any hosts in host table
      sql = String.Format("{0} UPDATE [visitoccasion] SET [isrowdeleted]=1, [needtosync]=1 WHERE NOT EXISTS (SELECT [id] FROM [host] WHERE [host].[id] = [visitoccasion].[hostid]);",
                      sql & Environment.NewLine)

      'Delete visit occasion history which do not have any hosts in host table
      sql = String.Format("{0} DELETE FROM [visitoccasionhistory] WHERE NOT EXISTS (SELECT id FROM [host] WHERE [host].[id] = [visitoccasionhistory].[hostid]);",
                      sql & Environment.NewLine)

      'Delete all history entries which are connected to deleted visit occasion
      sql = String.Format("{0} DELETE FROM [visitoccasionhistory] WHERE EXISTS (SELECT id FROM [visitoccasion] WHERE [visitoccasion].[id] = [visitoccasionhistory].[visitoccasionid] AND [visitoccasion].[isrowdeleted]=1);",
                      sql & Environment.NewLine)

      ' One ExecuteNonQuery runs the whole batch on the session's transaction, so the four steps
      ' execute in the order they were appended.
      Dim cmd As New SqlTransactionCommand(session.Transaction, _provider)
      cmd.QueryText = sql
      cmd.ExecuteNonQuery()

   End Sub

   ''' <summary>
   ''' Batch form of Delete for a comma-separated list of host ids. The same four steps run, with
   ''' the first one covering every listed id.
   ''' </summary>
   Public Sub DeleteIdIn(ByVal session As ServiceSession, ByVal hostId As String) Implements IHostServices.DeleteIdIn

      ' ToIdList runs before any SQL is sent and throws ArgumentException on a non-numeric entry,
      ' so a bad list reaches no statement.
      Dim sql As String = String.Empty

      'Delete the hosts
      sql = String.Format("{0} UPDATE [host] SET [isrowdeleted]=1, [needtosync]=1 WHERE id in ( {1} );", sql & Environment.NewLine, ToIdList(hostId))

      'Delete visit occasions which do not have any hosts in host table
      sql = String.Format("{0} UPDATE [visitoccasion] SET [isrowdeleted]=1, [needtosync]=1 WHERE NOT EXISTS (SELECT [id] FROM [host] WHERE [host].[id] = [visitoccasion].[hostid]);",
                      sql & Environment.NewLine)

      'Delete visit occasion history which do not have any hosts in host table
      sql = String.Format("{0} DELETE FROM [visitoccasionhistory] WHERE NOT EXISTS (SELECT id FROM [host] WHERE [host].[id] = [visitoccasionhistory].[hostid]);",
                      sql & Environment.NewLine)

      'Delete all history entries which are connected to deleted visit occasion
      sql = String.Format("{0} DELETE FROM [visitoccasionhistory] WHERE EXISTS (SELECT id FROM [visitoccasion] WHERE [visitoccasion].[id] = [visitoccasionhistory].[visitoccasionid] AND [visitoccasion].[isrowdeleted]=1);",
                      sql & Environment.NewLine)

      Dim cmd As New SqlTransactionCommand(session.Transaction, _provider)
      cmd.QueryText = sql
      cmd.ExecuteNonQuery()

   End Sub

   ''' <summary>
   ''' Sets hoststatus to 1 for every listed id, making those hosts visible to the status-filtered
   ''' queries. Ids go through ToIdList first. There is no isrowdeleted filter, so soft-deleted rows
   ''' are updated too.
   ''' </summary>
   Public Sub ActivateIdIn(ByVal session As ServiceSession, ByVal hostId As String) Implements IHostServices.ActivateIdIn

      Dim sql As String = String.Empty

      'Activate the hosts
      sql = String.Format("{0} UPDATE [host] SET [hoststatus]=1, [needtosync]=1 WHERE id in ( {1} );", sql & Environment.NewLine, ToIdList(hostId))

      Dim cmd As New SqlTransactionCommand(session.Transaction, _provider)
      cmd.QueryText = sql
      cmd.ExecuteNonQuery()

   End Sub

   ''' <summary>
   ''' Sets hoststatus to 0 for every listed id, hiding those hosts from Find with onlyVisible,
   ''' GetDictionary and the autocomplete queries. Ids are handled the same way as in ActivateIdIn.
   ''' </summary>
   Public Sub InactivateIdIn(ByVal session As ServiceSession, ByVal hostId As String) Implements IHostServices.InactivateIdIn

      Dim sql As String = String.Empty

      'Inactivate the hosts
      sql = String.Format("{0} UPDATE [host] SET [hoststatus]=0, [needtosync]=1 WHERE id in ( {1} );", sql & Environment.NewLine, ToIdList(hostId))

      Dim cmd As New SqlTransactionCommand(session.Transaction, _provider)
      cmd.QueryText = sql
      cmd.ExecuteNonQuery()

   End Sub

#End Region

#Region "GET DICTIONARY"

   ''' <summary>
   ''' Returns hosts keyed by their numeric id. By default it loads active, non-deleted hosts
   ''' ordered by fullname. When options.IncludedIDs is set, that query is replaced entirely by a
   ''' plain id-list lookup with no isrowdeleted or status filter and no ORDER BY, so listed ids
   ''' come back even if they are deleted or inactive.
   ''' </summary>
   Public Function GetDictionary(ByVal tran As IServiceTransaction, ByVal Options As IHostServices.GetListOptions) As Host.Dictionary Implements IHostServices.GetDictionary

      Dim sql As String = String.Empty
      sql = String.Format("SELECT * " & vbCrLf & _
                          "                          FROM {0} " & vbCrLf & _
                          "                        WHERE isrowdeleted = 0 " & vbCrLf & _
                          "                          AND hoststatus = '1' ORDER BY fullname", TABLE_NAME)
      Dim sqlWhere As String = sql
      ' An IncludedIDs of Nothing also counts as empty in this VB comparison. A non-empty value is
      ' validated by ToIdList; for example, '4, 9' becomes IN(4,9).
      If Options.IncludedIDs <> String.Empty Then
         sqlWhere = String.Format("SELECT * FROM {0} WHERE id IN({1})", TABLE_NAME, ToIdList(Options.IncludedIDs))
      End If

      Dim cmd1 As New SqlTransactionCommand(tran, _provider)
      cmd1.QueryText = sqlWhere
      ' SELECT * in both variants supplies every column GetList reads, and the same options
      ' control image loading.
      Dim hosts As Host.List = GetList(tran, cmd1, Options)

      Dim hostsById As New Host.Dictionary
      For Each listedHost As Host In hosts
         hostsById.Add(listedHost.ID.Number, listedHost)
      Next

      Return hostsById

   End Function

#End Region

#Region "HELPER"

   ''' <summary>
   ''' Validates and normalises a comma-separated id string before it is formatted into SQL. Each
   ''' part is trimmed, parsed as a Long and written back with Long.ToString, so ' 3, 17 ' becomes
   ''' '3,17'. Any part that does not parse throws ArgumentException. That includes an empty string,
   ''' whose Split yields a single empty part, and a trailing comma, as in '3,'.
   ''' </summary>
   Private Shared Function ToIdList(ByVal ids As String) As String
      Dim parts As New List(Of String)
      For Each part As String In ids.Split(","c)
         Dim value As Long
         If Not Long.TryParse(part.Trim(), value) Then
            Throw New ArgumentException("The id list must contain only numeric ids separated by commas.", "ids")
         End If
         parts.Add(value.ToString())
      Next
      Return String.Join(",", parts.ToArray())
   End Function

   ''' <summary>
   ''' Builds the SELECT for GetList and GetSearchList with SqlQuerySelectBuilder, limited by
   ''' options.TopRecords. Each filter's parameter is added to cmd as the filter is added, so cmd
   ''' must be the command that later runs the returned text.
   ''' </summary>
   Private Function BuildSelectListQuery(ByVal cmd As SqlTransactionCommand, ByVal options As IHostServices.GetListOptions) As String

      Dim q As New SqlQuerySelectBuilder(TABLE_NAME, options.TopRecords)

      q.AddSelectField("id")
      q.AddSelectField("uniqueGUID")
      q.AddSelectField(FIELD_IDNUMBER)
      q.AddSelectField(FIELD_RFIDCODE)
      q.AddSelectField(FIELD_FULLNAME)
      q.AddSelectField(FIELD_COMPANY)


      q.AddSelectField(FIELD_EMAIL)
      q.AddSelectField(FIELD_PHONE)
      q.AddSelectField(FIELD_CELLPHONE)
      q.AddSelectField(FIELD_DEPARTMENT)
      q.AddSelectField(FIELD_LOCATION)
      q.AddSelectField(FIELD_HOSTSTATUS)
      q.AddSelectField(FIELD_UNIQUEHOSTID)

      q.AddSelectField(FIELD_ADGUID)
      q.AddSelectField(FIELD_ADSETTINGID)
      q.AddSelectField(FIELD_EXTERNALID)
      q.AddSelectField(FIELD_NOTSENDNOTIFICATION)
      q.AddSelectField(FIELD_USERNAME)

      q.AddSelectField(FIELD_DNPATH)
      q.AddSelectField(FIELD_COMMENTS)

      q.AddSelectField(FIELD_POSTCODE)
      q.AddSelectField(FIELD_ADDRESS)
      q.AddSelectField(FIELD_CITY)
      q.AddSelectField(FIELD_COUNTRY)
      q.AddSelectField(FIELD_CAR_REGISTRATION_NO)
      q.AddSelectField(FIELD_BANKDETAILS)
      q.AddSelectField(FIELD_NINO)
      q.AddSelectField(FIELD_CRIMINALCONVICTIONS)
      q.AddSelectField(FIELD_REFERENCE)
      q.AddSelectField(FIELD_TAXCODE)
      q.AddSelectField(FIELD_DBSDATE)
      q.AddSelectField(FIELD_PREVIOUSEMPLOYMENT)

      q.AddSelectField(FIELD_IS_FULLNAME_LOCALLYCHANGED)
      q.AddSelectField(FIELD_IS_EMAIL_LOCALLYCHANGED)
      q.AddSelectField(FIELD_IS_DEPARTMENT_LOCALLYCHANGED)
      q.AddSelectField(FIELD_IS_LOCATION_LOCALLYCHANGED)
      q.AddSelectField(FIELD_IS_PHONENUMBER_LOCALLYCHANGED)
      q.AddSelectField(FIELD_IS_CELLPHONE_LOCALLYCHANGED)
      q.AddSelectField(FIELD_IS_COMPANY_LOCALLYCHANGED)
      q.AddSelectField(FIELD_IS_USERNAME_LOCALLYCHANGED)
      q.AddSelectField(FIELD_IS_HOSTIMAGE_LOCALLYCHANGED)
      ' hostimage is selected only with WithImage, which is also the only case where GetList reads
      ' it, so list queries without images do not load it.
      If options.WithImage = True Then
         q.AddSelectField(FIELD_HOSTIMAGE)
      End If

      ' Soft-deleted rows are excluded here whatever other filters apply.
      q.AddWhereClause(String.Format("{0} = 0", "isrowdeleted"))
      ' A username filter is applied when options.UserName has non-blank content. UserName must
      ' not be Nothing, since Trim is called on it.
      If options.UserName.Trim <> String.Empty Then
         q.AddWhereClause(String.Format("{0} = @{0}", FIELD_USERNAME))
         cmd.AddNamedParameter(FIELD_USERNAME, options.UserName)
      End If

      ' In list-search mode, the text is matched anywhere in any of seven columns. Otherwise the
      ' only text filter is the relative host-name match below, and other filter types or
      ' operations add no clause.
      If options.IsListSearch = True Then
         q.AddWhereClause(" fullname Like @filterfieldvalue Or email Like @filterfieldvalue Or phone Like @filterfieldvalue Or department Like @filterfieldvalue Or location Like @filterfieldvalue Or Company Like @filterfieldvalue Or cellphone Like @filterfieldvalue ")
         ' The value is wrapped in % on both sides, so 'an' becomes '%an%' and matches 'joan' as
         ' well as 'dana'.
         cmd.AddNamedParameter("@filterfieldvalue", "%" & options.FieldFilterValueAsString & "%")
      Else

         If options.FieldFilter = IHostServices.FieldFilterType.HostName Then
            If options.FieldFilterOp = IHostServices.FieldFilterOperation.ByRelative Then
               q.AddWhereClause(" fullname Like @filterfieldvalue")
               cmd.AddNamedParameter("@filterfieldvalue", "%" & options.FieldFilterValueAsString & "%")
            End If
         End If
      End If

      ' A non-empty HostStatus restricts the list to that status, passed as a parameter.
      If options.HostStatus <> String.Empty Then
         q.AddWhereClause(String.Format("{0} = @{0}", FIELD_HOSTSTATUS))
         cmd.AddNamedParameter(FIELD_HOSTSTATUS, options.HostStatus)

      End If

      ' When the filter type is HostName, names that start with the filter text sort first, then
      ' the rest, each group ordered by fullname. For example, with 'an', 'andrew' gets 0 and
      ' 'joan' gets 1, so 'andrew' comes before 'joan' even though both contain 'an'. This applies
      ' in list-search mode as well.
      Dim orbyFullname As String = FIELD_FULLNAME
      If options.FieldFilter = IHostServices.FieldFilterType.HostName Then
         ' The filter text goes into the ORDER BY literally, with each single quote doubled so it
         ' stays inside the string literal; O'Neil becomes O''Neil.
         orbyFullname = " case when fullname like '" & Replace(options.FieldFilterValueAsString, "'", "''") & "%' then 0 else 1 end,fullname"
      End If

      q.SetOrderBy(orbyFullname, True)
      Return q.BuildSelectQuery
   End Function
#End Region

   ''' <summary>
   ''' Reports whether another non-deleted host, one with a different id, already uses idNumber.
   ''' Excluding hostId lets a host being re-saved keep its own id number without counting as a
   ''' clash.
   ''' </summary>
   Public Function CheckIDNumberIsExist(ByVal tran As IServiceTransaction, ByVal hostId As Long, ByVal idNumber As String) As Boolean Implements IHostServices.CheckIDNumberIsExist

      Dim sql As String = String.Empty
      sql = String.Format("SELECT COUNT(*) " & vbCrLf & _
                          "              FROM {0}" & vbCrLf & _
                          "              WHERE {1} = 0 " & vbCrLf & _
                          "                AND Not ({2} = @{3}) " & vbCrLf & _
                          "                AND idnumber=@idnumber", TABLE_NAME, "isrowdeleted", "id", "id")

      Dim cmd As New SqlTransactionCommand(tran, _provider, sql)
      cmd.AddNamedParameter("id", hostId)
      cmd.AddNamedParameter(FIELD_IDNUMBER, idNumber)

      ' Any count above zero means another host holds the value.
      Dim matchCount As Integer = cmd.ExecuteScalarInt32(0)

      If matchCount > 0 Then
         Return True
      Else
         Return False
      End If

   End Function

   ''' <summary>
   ''' Same check as CheckIDNumberIsExist, applied to rfidcode: returns True when any other
   ''' non-deleted host carries rfidCode.
   ''' </summary>
   Public Function CheckRFIDCodeIsExist(ByVal tran As IServiceTransaction, ByVal hostId As Long, ByVal rfidCode As String) As Boolean Implements IHostServices.CheckRFIDCodeIsExist

      Dim sql As String = String.Empty
      sql = String.Format("SELECT COUNT(*) " & vbCrLf & _
                          "              FROM {0} " & vbCrLf & _
                          "              WHERE {1} = 0" & vbCrLf & _
                          "                AND Not ({2} = @{3}) " & vbCrLf & _
                          "                AND {4} = @{5}", TABLE_NAME, "isrowdeleted", "id", "id", FIELD_RFIDCODE, FIELD_RFIDCODE)

      Dim cmd As New SqlTransactionCommand(tran, _provider, sql)
      cmd.AddNamedParameter("id", hostId)
      cmd.AddNamedParameter(FIELD_RFIDCODE, rfidCode)

      Dim matchCount As Integer = cmd.ExecuteScalarInt32(0)

      If matchCount > 0 Then
         Return True
      Else
         Return False
      End If

   End Function

   ''' <summary>
   ''' Returns active, non-deleted hosts ordered by name as a DataTable for autocomplete controls.
   ''' The table has an extra fullnameWithoutAccents column and a blank first row.
   ''' </summary>
   Public Function GetAutoCompleteDataTable(ByVal session As ServiceSession, ByVal options As IHostServices.GetListOptions) As DataTable Implements IHostServices.GetAutoCompleteDataTable
      Dim sqlScript As String = "SELECT [id]," & vbCrLf & _
                                "       [uniqueGUID]," & vbCrLf & _
                                "       [fullname]," & vbCrLf & _
                                "       [email], " & vbCrLf & _
                                "       [phone]," & vbCrLf & _
                                "       [department], " & vbCrLf & _
                                "       [location]," & vbCrLf & _
                                "       [Company], " & vbCrLf & _
                                "       [hostStatus]," & vbCrLf & _
                                "       [cellphone], " & vbCrLf & _
                                "       [username]," & vbCrLf & _
                                "       [comments], " & vbCrLf & _
                                "       [notsendnotification]," & vbCrLf & _
                                "       [idnumber], " & vbCrLf & _
                                "       [postcode]," & vbCrLf & _
                                "       [address], " & vbCrLf & _
                                "       [city]," & vbCrLf & _
                                "       [country], " & vbCrLf & _
                                "       [bankdetails]," & vbCrLf & _
                                "       [nino], " & vbCrLf & _
                                "       [criminalconvictions]," & vbCrLf & _
                                "       [reference], " & vbCrLf & _
                                "       [taxcode]," & vbCrLf & _
                                "       [dbsdate], " & vbCrLf & _
                                "       [previousemployment]," & vbCrLf & _
                                "       [rfidcode], " & vbCrLf & _
                                "       [dnpath]" & vbCrLf & _
                                " FROM [host] " & vbCrLf & _
                                " WHERE isrowdeleted = 0 " & vbCrLf & _
                                "   AND [hostStatus] = 1" & vbCrLf & _
                                " ORDER BY [fullname] ASC"


      Dim cmd As New SqlTransactionCommand(session.Transaction, _provider)
      cmd.QueryText = sqlScript
      Dim reader As GenericSqlDataReader
      reader = cmd.ExecuteReader()

      Dim dt As New DataTable("AutoCompleteHost")
      ' DataTable.Load takes its columns and constraints from the reader's schema, so the table
      ' holds exactly the selected columns before the extra one is added.
      dt.Load(reader.GetIDataReader())
      dt.Columns.Add("fullnameWithoutAccents", GetType(String))
      ' Columns loaded from the reader can carry non-null constraints. Each one is relaxed so that
      ' the blank row added below, which has no values, is accepted.
      For Each col As DataColumn In dt.Columns
         col.AllowDBNull = True
      Next

      For Each row As DataRow In dt.Rows
         ' A DBNull fullname becomes an empty string through ToString before it reaches
         ' RemoveAccents.
         row("fullnameWithoutAccents") = RemoveAccents(row(FIELD_FULLNAME).ToString)
      Next

      ' The blank row goes in at index 0, after the accent column is filled, so it appears first
      ' and is skipped by the loop above.
      Dim empty_row As DataRow = dt.NewRow()
      dt.Rows.InsertAt(empty_row, 0)

      Return dt
   End Function

   ''' <summary>
   ''' Web autocomplete for active, non-deleted hosts, with hostfilteratwebprebook added verbatim
   ''' after AND as a SQL condition. With no search text, all matching hosts come back ordered by
   ''' name. Otherwise six LIKE patterns are tried, each as its own SELECT tagged with its position;
   ''' the results are joined with UNION and ordered so better matches come first.
   ''' </summary>
   Public Function GetWebAutoCompleteList(ByVal tran As IServiceTransaction, ByVal searchText As String, ByVal hostfilteratwebprebook As String) As BusinessObjects.Host.List Implements IHostServices.GetWebAutoCompleteList
      Dim sqlScript As String = String.Empty

      ' An empty filter becomes the always-true ' 1 = 1 ', so the AND that follows still has a
      ' valid operand.
      If hostfilteratwebprebook = String.Empty Then
         hostfilteratwebprebook = " 1 = 1 "
      End If

      If searchText Is String.Empty Then

         sqlScript = String.Format("SELECT [id]," & vbCrLf & _
                                   "       [uniqueGUID]," & vbCrLf & _
                                   "       [fullname]," & vbCrLf & _
                                   "       [email], " & vbCrLf & _
                                   "       [phone]," & vbCrLf & _
                                   "       [department], " & vbCrLf & _
                                   "       [location]," & vbCrLf & _
                                   "       [Company], " & vbCrLf & _
                                   "       [hostStatus]," & vbCrLf & _
                                   "       [cellphone], " & vbCrLf & _
                                   "       [username]," & vbCrLf & _
                                   "       [comments], " & vbCrLf & _
                                   "       [notsendnotification]," & vbCrLf & _
                                   "       [idnumber], " & vbCrLf & _
                                   "       [postcode]," & vbCrLf & _
                                   "       [address], " & vbCrLf & _
                                   "       [city]," & vbCrLf & _
                                   "       [country], " & vbCrLf & _
                                   "       [bankdetails]," & vbCrLf & _
                                   "       [nino], " & vbCrLf & _
                                   "       [criminalconvictions]," & vbCrLf & _
                                   "       [reference], " & vbCrLf & _
                                   "       [taxcode]," & vbCrLf & _
                                   "       [dbsdate], " & vbCrLf & _
                                   "       [previousemployment]," & vbCrLf & _
                                   "       [rfidcode], " & vbCrLf & _
                                   "       [dnpath]" & vbCrLf & _
                                   "  FROM [host] " & vbCrLf & _
                                   " WHERE [isrowdeleted] = 0 " & vbCrLf & _
                                   "   AND [hostStatus] = 1 " & vbCrLf & _
                                   "AND {0}" & vbCrLf & _
                                   " ORDER BY [fullname] ASC", hostfilteratwebprebook)
      Else

         ' Single quotes are doubled because the search text is placed inside string literals of
         ' the LIKE patterns.
         Dim searchTextEscaped As String = searchText.Replace("'", "''")

         Dim firstNameExactFrom As String = String.Empty
         Dim firstNamePartAlikeInStartFrom As String = String.Empty
         Dim firstNamePartAlikeInStartFromNoSpace As String = String.Empty

         Dim firstNamePartAlikeInStartToWithSpaceNoSpace As String = String.Empty

         Dim firstNamePartAlikeFromAny As String = String.Empty
         Dim firstNamePartAlikeFromAnyNoSpace As String = String.Empty

         Dim allPartsCombinations As New List(Of String)

         ' For a search of 'jo an', the six patterns are: starts with 'jo an', starts with 'joan',
         ' starts with ' jo an', starts with ' joan', contains 'jo an', and contains 'joan'.
         ' TrimEnd drops trailing spaces from the input first.
         firstNameExactFrom = String.Format("[fullname] like '{0}%'", searchTextEscaped.TrimEnd())
         firstNamePartAlikeInStartFrom = String.Format("[fullname] like '{0}%'", searchTextEscaped.TrimEnd.Replace(" ", ""))
         firstNamePartAlikeInStartFromNoSpace = String.Format("[fullname] like ' {0}%'", searchTextEscaped.TrimEnd)

         firstNamePartAlikeInStartToWithSpaceNoSpace = String.Format("[fullname] like ' {0}%'", searchTextEscaped.TrimEnd.Replace(" ", ""))

         firstNamePartAlikeFromAny = String.Format("[fullname] like '%{0}%'", searchTextEscaped.TrimEnd)
         firstNamePartAlikeFromAnyNoSpace = String.Format("[fullname] like '%{0}%'", searchTextEscaped.TrimEnd.Replace(" ", ""))

         allPartsCombinations.Add(firstNameExactFrom)

         allPartsCombinations.Add(firstNamePartAlikeInStartFrom)
         allPartsCombinations.Add(firstNamePartAlikeInStartFromNoSpace)

         allPartsCombinations.Add(firstNamePartAlikeInStartToWithSpaceNoSpace)

         allPartsCombinations.Add(firstNamePartAlikeFromAny)
         allPartsCombinations.Add(firstNamePartAlikeFromAnyNoSpace)

         ' Each condition's SortPosition is its IndexOf in the list, which finds the first equal
         ' string. For a search with no spaces, such as 'ann', patterns 0 and 1, 2 and 3, and 4
         ' and 5 are identical and share positions 0, 2 and 4, so UNION merges their identical
         ' rows.
         For Each stringCondition As String In allPartsCombinations
            If stringCondition IsNot String.Empty Then
               Dim query As String = String.Format("SELECT [id]," & vbCrLf & _
                                                   "       [uniqueGUID]," & vbCrLf & _
                                                   "       [fullname]," & vbCrLf & _
                                                   "       [email], " & vbCrLf & _
                                                   "       [phone]," & vbCrLf & _
                                                   "       [department], " & vbCrLf & _
                                                   "       [location]," & vbCrLf & _
                                                   "       [Company], " & vbCrLf & _
                                                   "       [hostStatus]," & vbCrLf & _
                                                   "       [cellphone], " & vbCrLf & _
                                                   "       [username]," & vbCrLf & _
                                                   "       [comments], " & vbCrLf & _
                                                   "       [notsendnotification]," & vbCrLf & _
                                                   "       [idnumber], " & vbCrLf & _
                                                   "       [postcode]," & vbCrLf & _
                                                   "       [address], " & vbCrLf & _
                                                   "       [city]," & vbCrLf & _
                                                   "       [country], " & vbCrLf & _
                                                   "       [bankdetails]," & vbCrLf & _
                                                   "       [nino], " & vbCrLf & _
                                                   "       [criminalconvictions]," & vbCrLf & _
                                                   "       [reference], " & vbCrLf & _
                                                   "       [taxcode]," & vbCrLf & _
                                                   "       [dbsdate], " & vbCrLf & _
                                                   "       [previousemployment]," & vbCrLf & _
                                                   "       [rfidcode], " & vbCrLf & _
                                                   "       [dnpath],  " & vbCrLf & _
                                                   "       {0} AS [SortPosition]" & vbCrLf & _
                                                   "  FROM [host] " & vbCrLf & _
                                                   " WHERE [isrowdeleted] = 0 " & vbCrLf & _
                                                   "   AND [hostStatus] = 1 " & vbCrLf & _
                                                   "   AND {1}" & vbCrLf & _
                                                   "    AND {2}", allPartsCombinations.IndexOf(stringCondition), stringCondition, hostfilteratwebprebook)
               ' The first query is used as-is, and each later one is joined with UNION. UNION
               ' removes duplicate rows, but the same host matched at two different positions
               ' still yields two rows.
               If sqlScript Is String.Empty Then
                  sqlScript = sqlScript & query
               Else
                  sqlScript = sqlScript & String.Format(" UNION {0} {1}", vbCrLf, query)
               End If
            End If
         Next

         ' Ordering is by SortPosition only, so hosts within one position come back in whatever
         ' order the server produces.
         sqlScript = String.Format("{0} ORDER BY [SortPosition] ASC", sqlScript)

      End If


      ' The empty-search branch has no SortPosition column and is ordered by fullname instead;
      ' both branches feed the same reader.
      Dim cmd As New SqlTransactionCommand(tran, _provider)
      cmd.QueryText = sqlScript
      Dim hostList As New Host.List

      Dim reader As GenericSqlDataReader
      reader = cmd.ExecuteReader()

      Using reader
         Dim host_item As Host = Nothing
         ' Only the selected columns are read. ADGUID, ADSettingID, ExternalID, CarRegistrationNo,
         ' HostImage and the locally-changed flags stay at the Host defaults.
         While reader.Read
            host_item = New Host
            host_item.ID.Number = reader.GetInt64("id")

            ' A host matched by several patterns arrives once per pattern, and only its first row
            ' is kept. After the ORDER BY, that is the row with the lowest SortPosition, so each
            ' host keeps its best rank. The Any check scans the list built so far for every row.
            If hostList.Any(Function(x) x.ID.Number = host_item.ID.Number) = False Then
               host_item.ID.UniqueGUID = reader.GetGuid("uniqueGUID")

               host_item.FullName = reader.GetString(FIELD_FULLNAME)
               host_item.Email = reader.GetString(FIELD_EMAIL)
               host_item.PhoneNumber = reader.GetString(FIELD_PHONE)
               host_item.Department = reader.GetString(FIELD_DEPARTMENT)
               host_item.Location = reader.GetString(FIELD_LOCATION)
               host_item.Company = reader.GetString(FIELD_COMPANY)
               host_item.HostStatus = reader.GetString(FIELD_HOSTSTATUS)
               host_item.CellPhone = reader.GetString(FIELD_CELLPHONE)
               host_item.UserName = reader.GetString(FIELD_USERNAME)
               host_item.Comments = reader.GetString(FIELD_COMMENTS)
               host_item.NotSendNotification = reader.GetInt16Boolean(FIELD_NOTSENDNOTIFICATION)
               host_item.IDNumber = reader.GetString(FIELD_IDNUMBER)

               host_item.Postcode = reader.GetString(FIELD_POSTCODE)
               host_item.Address = reader.GetString(FIELD_ADDRESS)
               host_item.City = reader.GetString(FIELD_CITY)
               host_item.Country = reader.GetString(FIELD_COUNTRY)
               host_item.Bankdetails = reader.GetString(FIELD_BANKDETAILS)
               host_item.NINO = reader.GetString(FIELD_NINO)
               host_item.CriminalConvictions = reader.GetString(FIELD_CRIMINALCONVICTIONS)
               host_item.Reference = reader.GetString(FIELD_REFERENCE)
               host_item.TaxCode = reader.GetString(FIELD_TAXCODE)
               host_item.DBSDate = reader.GetNullableDateTime(FIELD_DBSDATE)
               host_item.PreviousEmployment = reader.GetString(FIELD_PREVIOUSEMPLOYMENT)

               host_item.RFIDCode = reader.GetString(FIELD_RFIDCODE)
               host_item.DNPath = reader.GetString(FIELD_DNPATH)

               hostList.Add(host_item)
            End If

         End While
      End Using

      Return hostList
   End Function

   ''' <summary>
   ''' Merges hosts into one. Every visit occasion of a merged host is repointed to mergeIntoHost,
   ''' then the merged hosts are soft-deleted, all in one batch on the caller's transaction.
   ''' mergedHostList must not be empty, since an empty list leaves IN() with no values. If
   ''' mergeIntoHost is itself in the list, it is flagged deleted as well.
   ''' </summary>
   Public Sub Merge(ByVal tran As IServiceTransaction, ByVal mergeIntoHost As BusinessObjects.Host, ByVal mergedHostList As BusinessObjects.Host.List) Implements IHostServices.Merge

      ' Ids are joined with commas; for example, hosts 3, 8 and 12 give '3,8,12', which fills both
      ' IN({0}) slots.
      Dim hostIds As String = String.Empty
      For Each mergedHost As Host In mergedHostList
         If hostIds = String.Empty Then
            hostIds = hostIds & mergedHost.ID.Number
         Else
            hostIds = hostIds & "," & mergedHost.ID.Number
         End If
      Next

      Dim sqlUpdateText As String = String.Empty

      sqlUpdateText = " UPDATE visitoccasion SET hostid=@hostid, [needtosync]=1 WHERE hostid IN({0});" & Environment.NewLine & _
                      " UPDATE host SET [isrowdeleted]=1, [needtosync]=1 WHERE id IN({0});"

      sqlUpdateText = String.Format(sqlUpdateText, hostIds)

      Dim cmd1 As New SqlTransactionCommand(tran, _provider)
      cmd1.QueryText = sqlUpdateText
      cmd1.AddNamedParameter("hostid", mergeIntoHost.ID.Number)
      ' mergeIntoHost's id is the only parameter; the merged ids are part of the text.
      cmd1.ExecuteNonQuery()

   End Sub

   ''' <summary>
   ''' Round-trips the text through UrlEncode using the iso-8859-7 code page and then through
   ''' UrlDecode, so the result for each character depends on how that code page encodes it. Fills
   ''' fullnameWithoutAccents in GetAutoCompleteDataTable.
   ''' </summary>
   Public Shared Function RemoveAccents(ByVal text As String) As String
      Return System.Web.HttpUtility.UrlDecode(System.Web.HttpUtility.UrlEncode(text, System.Text.Encoding.GetEncoding("iso-8859-7")))
   End Function

End Class
