Imports Alnovik.BusinessServices
Imports System.DirectoryServices
Imports Novell.Directory.Ldap
Imports System.Collections.Generic
Imports SolveZo.BusinessObjects

Public Class eDirectoryListManager
    ''' <summary>
    ''' Shared connection opened by LoginValidate and reused by GetOrganizationalUnits, so
    ''' LoginValidate must succeed before units are listed; each new login replaces it.
    ''' </summary>
    Public Shared con As LdapConnection
    ''' <summary>
    ''' Returns True only when both connect and bind succeed. On failure the error is logged, the
    ''' shared connection is disconnected, and the exception is handed back through erroMsg.
    ''' </summary>
    Public Shared Function LoginValidate(Domain As String, LdapPort As Integer, Username As String, Password As String, useSSLConnect As Boolean, Optional showError As Boolean = False, Optional ByRef erroMsg As Exception = Nothing) As Boolean
        LoginValidate = False
        Try
            'Creating a LDAP connection
            If con IsNot Nothing AndAlso con.Connected Then con.Disconnect()
            ' Any earlier shared connection has just been closed, so only one live connection is
            ' held in con at a time.
            con = New LdapConnection

            If useSSLConnect = True Then
                'Using the certificate to decrypt the information that comes in the connection
                con.SecureSocketLayer = True
                ' The handler is an instance method, so an instance is created here only to supply
                ' it.
                Dim d As New eDirectoryListManager

                'Validating the server certificate
                AddHandler con.UserDefinedServerCertValidationDelegate, AddressOf d.MySSLHandler
            End If

            'Connecting to the server
            con.Connect(Domain, LdapPort)

            'Authenticating user
            con.Bind(Username, Password)
            ' This is reached only after Bind returns without throwing, and the connection stays
            ' open for later searches.
            LoginValidate = True
        Catch ex As Exception
            LogEvent.AddEventLog("eDirectoryListManager : LoginValidate", "Error : " & ex.Message, "SolveZo", Diagnostics.EventLogEntryType.Error, 0)
            If con IsNot Nothing AndAlso con.Connected Then con.Disconnect()
            erroMsg = ex
            Return False
        End Try
    End Function

    Public Function MySSLHandler(certificate As System.Security.Cryptography.X509Certificates.X509Certificate, certificateErrors As System.Net.Security.SslPolicyErrors) As Boolean
        ' Accepts the server certificate only when the SSL layer reported no policy errors.
        Return certificateErrors = System.Net.Security.SslPolicyErrors.None
    End Function

    Public Shared Function ServerCallback(connection As LdapConnection, certificate As System.Security.Cryptography.X509Certificates.X509Certificate) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Walks the tree below domainPath depth first, adding each child before its own children, so
    ''' the list reads as an indented outline. It searches through the shared con set up by
    ''' LoginValidate, and level starts at -1 so that the top call works at level 0.
    ''' </summary>
    Public Shared Sub GetOrganizationalUnits(ByRef ouList As ArrayList, domainPath As String, ldapPort As Integer, Optional level As Integer = -1, Optional username As String = "", Optional pwd As String = "", Optional ByRef erroMsg As Exception = Nothing)
        level = level + 1
        Try
            Dim searchConstraints As New LdapSearchConstraints
            ' 0 lifts the client-side cap on the number of results.
            searchConstraints.MaxResults = 0
            ' SCOPE_ONE returns only the immediate children of domainPath; the recursion below
            ' covers the deeper levels.
            Dim colSearchResults As LdapSearchResults = con.Search(domainPath, LdapConnection.SCOPE_ONE, "(|(objectClass=*))", Nothing, False, searchConstraints)

            Do
                Try
                    Dim entry As LdapEntry = colSearchResults.next()
                    Dim oUnitClass As DirectoryClass = New DirectoryClass
                    Dim oVal As String = entry.DN.ToString

                    'If the current value "i"s equal to current domain don't add anything
                    If oVal = domainPath Then
                        ' Continue Do jumps to the Loop While test, so the search base itself, if
                        ' it is returned, is never added.
                        Continue Do
                    End If

                    ' Keeps the text between the first '=' and the first ','. For example,
                    ' "ou=Sales,o=Corp" gives "Sales". A DN with no comma throws here, and the
                    ' inner Catch drops that entry.
                    oVal = oVal.Substring(oVal.IndexOf("=") + 1, oVal.IndexOf(",") - oVal.IndexOf("=") - 1)

                    'inserting spaces to visually organize
                    If level > 0 Then oVal = oVal.PadLeft(oVal.Length + (3 * level), " "c)

                    ' At level 1, "Sales" is padded to three leading spaces, and at level 2 to
                    ' six; top-level names stay unpadded. Only the display name carries the
                    ' padding, while DirectoryPath keeps the full DN for later searches.
                    oUnitClass.DirectoryName = oVal
                    oUnitClass.DirectoryPath = entry.DN
                    ouList.Add(oUnitClass)
                    ' Recurses with the current level, which the callee increments. Errors in a
                    ' child are only logged because erroMsg is not passed down, and the per-entry
                    ' Catch keeps one bad entry from stopping its siblings.
                    GetOrganizationalUnits(ouList, entry.DN, ldapPort, level, username, pwd)
                Catch
                End Try
            Loop While colSearchResults.hasMore()
        Catch ex As Exception
            ' Errors outside the per-entry block, such as from Search or hasMore, land here;
            ' ouList keeps whatever was added before the failure.
            erroMsg = ex
            LogEvent.AddEventLog("eDirectoryListManager : GetOrganizationalUnits", "Error : " & ex.Message, "SolveZo", Diagnostics.EventLogEntryType.Error, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Opens its own connection, separate from the shared con, and returns the attribute names of
    ''' the first user entry it can read under the server root. The list is empty when no entry is
    ''' read or an error occurs.
    ''' </summary>
    Public Shared Function GetProperties(domainPath As String, ldapPort As Integer, Optional username As String = "", Optional pwd As String = "", Optional ByRef erroMsg As Exception = Nothing, Optional useSSLConnect As Boolean = False) As List(Of String)
        Dim propertyNames As New List(Of String)
        Dim connect As New LdapConnection
        Try
            If useSSLConnect Then
                connect.SecureSocketLayer = True
                Dim d As New eDirectoryListManager
                AddHandler connect.UserDefinedServerCertValidationDelegate, AddressOf d.MySSLHandler
            End If
            'We connect to the LDAP server, over SSL when asked to
            connect.Connect(domainPath, ldapPort)
            'Connecting the correct user
            connect.Bind(username, pwd)

            ' Base "" with SCOPE_SUB searches the whole directory from the root for
            ' objectClass=user.
            Dim searchResults As LdapSearchResults = connect.Search("", LdapConnection.SCOPE_SUB, "(|(objectClass=user))", Nothing, False)

            'extracting the ldapValue
            While searchResults.hasMore()
                Dim nextValue As LdapEntry
                Try
                    nextValue = searchResults.next()
                Catch
                    ' An entry that fails to read is skipped, and the next one is tried.
                    Continue While
                End Try

                Dim attributeSet As LdapAttributeSet = nextValue.getAttributeSet()
                For Each ldapAttribute As LdapAttribute In attributeSet
                    propertyNames.Add(ldapAttribute.Name)
                Next
                ' The loop stops after the first entry it reads, so the names come from that
                ' single entry, and attributes that entry lacks are absent from the list.
                Exit While
            End While
            Return propertyNames
        Catch ex As Exception
            LogEvent.AddEventLog("eDirectoryListManager : GetProperties", "Error : " & ex.Message, "SolveZo", Diagnostics.EventLogEntryType.Error, 0)
            erroMsg = ex
            Return propertyNames
        Finally
            If connect IsNot Nothing Then
                ' Disconnect runs on success and on failure alike, so the connection is closed
                ' before the function returns.
                connect.Disconnect()
            End If
        End Try
    End Function

    ''' <summary>
    ''' Builds one Host per directory entry found under each configured OU, mapping the attributes
    ''' named in the ADSetting onto Host fields. It returns an empty list when the directory type is
    ''' none, and a partial list, with the error in erroMsg, if something fails midway.
    ''' </summary>
    Public Shared Function GetHost(ads As ADSetting, Optional managerApp As Boolean = True, Optional ByRef erroMsg As Exception = Nothing) As Host.List
        Dim HostList As New Host.List
        If ads.DirectoryType = DirectoryTypes.none Then Return HostList
        Dim connect As New LdapConnection
        Try
            If ads.UseSSLConnect Then
                connect.SecureSocketLayer = True
                Dim d As New eDirectoryListManager
                AddHandler connect.UserDefinedServerCertValidationDelegate, AddressOf d.MySSLHandler
            End If
            'We connect to the LDAP server, over SSL when the setting asks for it
            connect.Connect(ads.DomainName, ads.DomainPort)
            'Connecting the correct user
            connect.Bind(ads.UserName, ads.Password)

            ' Each OU is searched with its own filter and scope over the same bound connection,
            ' and hosts from all OUs go into one list.
            For Each ou As DirectoryClass In ads.OUList
                Dim searchResults As LdapSearchResults = Nothing

                'Search Level
                Dim searchConstraints As New LdapSearchConstraints
                searchConstraints.MaxResults = 0

                ' The default filter matches both inetOrgPerson and user objects; an OU's own
                ' DirectoryFilter replaces it entirely.
                Dim ldapFilter As String = "(|(objectClass=inetOrgPerson)(objectClass=user))"
                If ou.DirectoryFilter <> String.Empty Then
                    ldapFilter = ou.DirectoryFilter
                End If

                Select Case ou.DirectoryScope
                    Case DirectoryClass.ScopeType.base
                        searchResults = connect.Search(ou.DirectoryPath, LdapConnection.SCOPE_BASE, ldapFilter, Nothing, False, searchConstraints)
                    Case DirectoryClass.ScopeType.one
                        searchResults = connect.Search(ou.DirectoryPath, LdapConnection.SCOPE_ONE, ldapFilter, Nothing, False, searchConstraints)
                    Case DirectoryClass.ScopeType.[sub]
                        searchResults = connect.Search(ou.DirectoryPath, LdapConnection.SCOPE_SUB, ldapFilter, Nothing, False, searchConstraints)
                End Select

                ' A scope other than base, one or sub leaves searchResults as Nothing, and that OU
                ' is skipped.
                If searchResults Is Nothing Then Continue For

                'extracting the ldapValue
                Dim FirstName As String = String.Empty
                Dim LastName As String = String.Empty
                ' version counts loop passes. The first pass reads nothing and only increments it,
                ' and because hasMore is asked again, no entry is lost.
                Dim version As Integer = 0
                Dim ldapFields As Host = Nothing
                While searchResults.hasMore()
                    If version <> 0 Then
                        Dim nextValue As LdapEntry
                        Try
                            nextValue = searchResults.next()
                        Catch
                            Continue While
                        End Try
                        ' A fresh Host and empty name parts are made for each entry, so values
                        ' never carry over from the previous one.
                        ldapFields = New Host
                        FirstName = String.Empty
                        LastName = String.Empty
                        Dim attributeSet As LdapAttributeSet = nextValue.getAttributeSet()

                        For Each ldapAttribute As LdapAttribute In attributeSet
                            Dim attributeName As String = ldapAttribute.Name
                            Dim attributeVal As String = ldapAttribute.StringValue

                            ' This literal option means the full name is assembled from givenname
                            ' and sn rather than read from one attribute. The comparison is
                            ' case-insensitive, like every attribute match below.
                            If ads.FullName.ToLower = "Full name (First name + Last name)".ToLower Then
                                'Checking if the user has give name
                                If attributeName.ToLower = "givenname" Then
                                    FirstName = attributeVal
                                End If

                                'Checking if the user has last name
                                If attributeName.ToLower = "sn" Then
                                    LastName = attributeVal
                                End If
                            Else
                                'Full name
                                If attributeName.ToLower = ads.FullName.ToLower Then ldapFields.FullName = attributeVal
                            End If

                            'Email
                            If attributeName.ToLower = ads.Email.ToLower Then ldapFields.Email = attributeVal

                            'Phone
                            If attributeName.ToLower = ads.Phone.ToLower Then ldapFields.PhoneNumber = attributeVal

                            'Department
                            If attributeName.ToLower = ads.Department.ToLower Then ldapFields.Department = attributeVal

                            'Location
                            If attributeName.ToLower = ads.Location.ToLower Then ldapFields.Location = attributeVal

                            'Company name
                            If attributeName.ToLower = ads.Company.ToLower Then ldapFields.Company = attributeVal

                            'Cell phone
                            If attributeName.ToLower = ads.CellPhone.ToLower Then ldapFields.CellPhone = attributeVal

                            'Gets the GUID column from the LDAP
                            If attributeName.ToLower.Contains("guid") Then
                                Dim parsedGuid As System.Guid
                                Dim guidBytes As Byte() = DirectCast(CObj(ldapAttribute.ByteValue), Byte())
                                ' The text form is tried first; otherwise the raw value is used
                                ' only when it is exactly 16 bytes, the length a Guid constructor
                                ' needs.
                                If System.Guid.TryParse(attributeVal, parsedGuid) Then
                                    ldapFields.ADGUID = parsedGuid
                                ElseIf guidBytes IsNot Nothing AndAlso guidBytes.Length = 16 Then
                                    ldapFields.ADGUID = New System.Guid(guidBytes)
                                End If
                            End If
                        Next

                        'Checks if the full name is equal to a concatenation of givenname + " " + surname, so if it is the both values must be extracted from the values obtained from "givenname" and "sn"
                        If ads.FullName.ToLower = "Full name (First name + Last name)".ToLower Then ldapFields.FullName = FirstName & " " & LastName

                        ' In the assembled mode, givenname "Ana" and sn "Lee" give "Ana Lee".
                        ' Entries whose full name is still empty are not added.
                        If Not String.IsNullOrEmpty(ldapFields.FullName) Then
                            ' An entry with the same FullName and Email as one already in the
                            ' list, from this OU or an earlier one, is skipped.
                            If Not HostList.Exists(Function(h) h.FullName = ldapFields.FullName AndAlso h.Email = ldapFields.Email) Then
                                'Setting fixed values
                                If ads.Department.Contains("{%FIXED_VALUE%}") Then ldapFields.Department = ads.Department.Replace("{%FIXED_VALUE%}", "").Replace("[", "").Replace("]", "")
                                If ads.Location.Contains("{%FIXED_VALUE%}") Then ldapFields.Location = ads.Location.Replace("{%FIXED_VALUE%}", "").Replace("[", "").Replace("]", "")
                                If ads.Company.Contains("{%FIXED_VALUE%}") Then ldapFields.Company = ads.Company.Replace("{%FIXED_VALUE%}", "").Replace("[", "").Replace("]", "")
                                HostList.Add(ldapFields)
                            End If
                        End If
                    End If
                    version += 1
                End While
            Next
        Catch ex As Exception
            ' Any failure ends the loop over the remaining OUs; hosts already added are still
            ' returned.
            LogEvent.AddEventLog("eDirectoryListManager : GetHost", "Error : " & ex.Message, "SolveZo", Diagnostics.EventLogEntryType.Error, 0)
            erroMsg = ex
        Finally
            If connect IsNot Nothing Then
                connect.Disconnect()
            End If
        End Try
        Return HostList
    End Function
End Class
