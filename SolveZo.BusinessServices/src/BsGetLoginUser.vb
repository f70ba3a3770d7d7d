Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports System.DirectoryServices
Imports Novell.Directory.Ldap

''' <summary>
''' Resolves the account for a username and decides whether the supplied credentials admit it,
''' trying auto-login, then the stored password, then directory binds; Result is only assigned when
''' one of these passes or the user is not found.
''' </summary>
Public Class BsGetLoginUser
    Inherits BusinessService

    Private _username As String = String.Empty
    Private _password As String = String.Empty
    Private _autoLogin As Boolean = False
    Private _globalSettings As SolveZoGlobalSettings = Nothing

    ''' <summary>
    ''' Stays Nothing when the username is unknown or every check fails, so callers should treat
    ''' Nothing as a refused login.
    ''' </summary>
    Public Result As User

    Public Sub New(ByVal username As String, ByVal password As String, ByVal autoLogin As Boolean, ByVal globalsettings As SolveZoGlobalSettings)
        _username = username
        _password = password
        _autoLogin = autoLogin
        _globalSettings = globalsettings
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        ' The account is looked up by username alone; the password is only compared further down.
        Dim user As User = ServiceManager.CurrentProvider.User.GetLoginUser(session.Transaction, _username)
        If user Is Nothing Then
            Result = user
            Exit Sub
        End If

        ' When the user has any allowed groups, the group flags decide auto-login and directory
        ' logon; the user's own flags are consulted only when the list is Nothing or empty.
        Dim list As List(Of Group) = GetAllowedGroupList(user)
        If Not list Is Nothing AndAlso list.Count > 0 Then
            For Each gp As Group In list
                ' One allowed group that permits auto-login is enough, as long as the caller asked
                ' for it, and the password is then not checked at all.
                If _autoLogin AndAlso Convert.ToBoolean(gp.Enableautologin) Then
                    Result = user
                    Exit Sub
                End If
            Next
        Else
            If _autoLogin AndAlso user.Enableautologin Then
                Result = user
                Exit Sub
            End If
        End If

        ' Reached only when auto-login did not return; a direct string equality against the stored
        ' Password value.
        If user.Password = _password Then
            Result = user
            Exit Sub
        End If

        '域帐号匹配
        If Not list Is Nothing AndAlso list.Count > 0 Then
            For Each gp As Group In list
                ' Each allowed group with EnableADSameLogon makes the password be tried against
                ' every configured directory in turn, and the first directory that accepts it ends
                ' the method.
                If Convert.ToBoolean(gp.EnableADSameLogon) Then
                    For Each adsetting As ADSetting In _globalSettings.ADSList
                        ' Users without a DNPath are never checked against any directory.
                        If user.DNPath <> String.Empty Then
                            If ValidateActiveDirectoryLoginLDS(adsetting.DomainPort, adsetting.DomainName, user.DNPath, _username, _password) Then
                                Result = user
                                Exit Sub
                            End If
                        End If
                    Next
                End If
            Next
        Else
            ' Without allowed groups the user's own EnableADSameLogon flag decides whether
            ' directory checks run.
            If user.EnableADSameLogon Then
                For Each adsetting As ADSetting In _globalSettings.ADSList
                    If user.DNPath <> String.Empty Then
                        If ValidateActiveDirectoryLoginLDS(adsetting.DomainPort, adsetting.DomainName, user.DNPath, _username, _password) Then
                            Result = user
                            Exit Sub
                        End If
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' The group lookup runs in a new ServiceSession, not in the session passed to ExecuteTask.
    ''' </summary>
    Function GetAllowedGroupList(ByVal user As User) As AllowedGroupList
        Dim cmd As BsUserGroupGetAllowedGroupList = New BsUserGroupGetAllowedGroupList(user)
        Dim session As ServiceSession = New ServiceSession()
        session.ExecuteDataContextService(cmd)
        Return cmd.Result
    End Function

    ''' <summary>
    ''' Returns True only when the directory accepts the given credentials and a subtree search
    ''' under the path finds at least one user object; any exception, including a rejected bind, is
    ''' logged and gives False.
    ''' </summary>
    Public Shared Function ValidateActiveDirectoryLoginLDS(ByVal domainport As Integer, ByVal domain As String, ByVal dnPath As String, ByVal Username As String, ByVal Password As String) As Boolean
        Dim _success As Boolean = False
        Dim entry As DirectoryEntry = Nothing

        If dnPath.StartsWith("LDAP://") Then
            entry = New DirectoryEntry(dnPath, Username, Password, System.DirectoryServices.AuthenticationTypes.Secure)
        Else
            entry = New DirectoryEntry("LDAP://" + domain + ":" + CStr(domainport) + "/" + dnPath, Username, Password, System.DirectoryServices.AuthenticationTypes.Secure)
        End If

        Dim Searcher As DirectorySearcher = New DirectorySearcher(entry)
        Searcher.SearchScope = SearchScope.Subtree
        Searcher.PropertiesToLoad.Add("distinguishedName")
        Searcher.Filter = "(&(objectClass=user))"
        Try
            ' FindOne is where the bind with the credentials actually takes place, so a wrong
            ' password shows up here as an exception and not when the entry is built.
            Dim sr As SearchResult = Searcher.FindOne

            If sr Is Nothing Then
                _success = False
            Else
                _success = True
            End If
        Catch ex As System.Exception
            LogEvent.AddEventLog("", "BsGetLoginUser:ValidateActiveDirectoryLoginLDS:" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            _success = False
        Finally
            ' The searcher and the entry are disposed on every outcome, success, empty search or
            ' exception.
            Searcher.Dispose()
            entry.Dispose()
        End Try
        Return _success
    End Function
End Class
