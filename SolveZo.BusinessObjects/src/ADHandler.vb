' Creates and looks up Active Directory user objects through System.DirectoryServices.
' CreateAdAccount binds to a container path and credentials given by the caller. It adds a user
' filled from a VisitOccasion and commits it, then sets the password, then enables the account,
' committing after each step. The GetUser overloads and GetDirectoryObject helpers instead read
' the shared ADFullPath, ADServer and admin credential fields, so those must be set before they
' run. EscapeLdapFilterValue protects the search filters, and GetProperty reads the first value of
' an attribute or returns an empty string.
Imports System
Imports System.DirectoryServices
Imports System.Text

Public Class ADHandler
    Public Enum LoginResult
        LOGIN_OK
        LOGIN_USER_DOESNT_EXIST
        LOGIN_USER_ACCOUNT_INACTIVE
    End Enum

    ''' <summary>
    ''' Bit values for the userAccountControl attribute; the literals 1 and 2 in EnableAccount match
    ''' UF_SCRIPT and UF_ACCOUNTDISABLE. UF_LOCKOUT and UF_ACCOUNT_LOCKOUT share &amp;H10, so they
    ''' name the same flag.
    ''' </summary>
    Public Enum ADAccountOptions
        UF_TEMP_DUPLICATE_ACCOUNT = &H100
        UF_NORMAL_ACCOUNT = &H200
        UF_INTERDOMAIN_TRUST_ACCOUNT = &H800
        UF_WORKSTATION_TRUST_ACCOUNT = &H1000
        UF_SERVER_TRUST_ACCOUNT = &H2000
        UF_DONT_EXPIRE_PASSWD = &H10000
        UF_SCRIPT = &H1
        UF_ACCOUNTDISABLE = &H2
        UF_HOMEDIR_REQUIRED = &H8
        UF_LOCKOUT = &H10
        UF_PASSWD_NOTREQD = &H20
        UF_PASSWD_CANT_CHANGE = &H40
        UF_ACCOUNT_LOCKOUT = &H10
        UF_ENCRYPTED_TEXT_PASSWORD_ALLOWED = &H80
    End Enum

    ''' <summary>
    ''' Shared by all instances and read each time GetUser or GetDirectoryObject binds;
    ''' GetLDAPDomain splits ADServer, so it throws while ADServer is Nothing.
    ''' </summary>
    Public Shared ADAdminUser, ADAdminPassword, ADFullPath, ADServer As String

    ''' <summary>
    ''' Uses a fixed path and fixed credentials rather than the shared fields above; the caller owns
    ''' and disposes the returned entry.
    ''' </summary>
    Public Shared Function GetDirectoryEntry() As DirectoryEntry
        Dim de As New DirectoryEntry
        de.Path = "LDAP://dc.example"
        de.Username = "EXAMPLE\user"
        de.Password = "<password>"
        Return de
    End Function

    ''' <summary>
    ''' Keeps the text after the last backslash, e.g. "DOMAIN\guest" gives "guest"; a path with no
    ''' backslash comes back whole.
    ''' </summary>
    Public Function ExtractUserName(path As String) As String
        Dim ll As String() = path.Split(New [Char]() {"\"c})
        Return ll(ll.Length - 1)
    End Function

    '
    ' In .NET you can not just set a property like this:
    ' DirectoryEntry.Properties(pName).Value = pValue.
    ' It will throw an exception, instead you must add new property
    ' value like below.
    '
    Public Shared Sub SetProperty(de As DirectoryEntry, pName As String, pValue As String)
        ' A Nothing value leaves the attribute untouched; an existing attribute gets only its
        ' first value replaced, otherwise a value is added.
        If pValue IsNot Nothing Then
            If de.Properties.Contains(pName) Then
                de.Properties(pName)(0) = pValue
            Else
                de.Properties(pName).Add(pValue)
            End If
        End If
    End Sub


    '
    ' This is the method to call when you want to create
    ' the Active Directory account for the user. The
    ' Visit occasion object is an object that is filled with
    ' values when the user signs up.
    '
    Public Sub CreateAdAccount(adUserName As [String], adPassword As [String], vo As VisitOccasion, userName As [String], password As [String], ldap As [String])
        '
        ' CN=John Smith,OU=Administrators,DC=domain,DC=dk
        '
        Dim adUser As [String] = "CN=" & adUserName
        ' ldap is the full LDAP path of the container that receives the user; userName and
        ' password are only used to bind to it.
        Dim adPath As [String] = ldap

        Using folder As New DirectoryEntry(adPath)
        folder.Username = userName
        folder.Password = password

        Dim folderMembers As DirectoryEntries = folder.Children
        ' Children.Add only stages the user; nothing reaches the directory until the CommitChanges
        ' below.
        Using mb As DirectoryEntry = folderMembers.Add(adUser, "user")
        '
        ' Add properties loaded with data from the Visit occasion object.
        '
        mb.Properties("displayName").Add(vo.Visitor.FullName)
        If Not String.IsNullOrEmpty(vo.Visitor.Company) Then
            mb.Properties("company").Add(vo.Visitor.Company)
        End If
        If Not String.IsNullOrEmpty(vo.Visitor.Email) Then
            mb.Properties("mail").Add(vo.Visitor.Email)
        End If
        If Not String.IsNullOrEmpty(vo.Visitor.Phone) Then
            mb.Properties("telephoneNumber").Add(vo.Visitor.Phone)
        End If
        If Not String.IsNullOrEmpty(vo.Visitor.Department) Then
            mb.Properties("department").Add(vo.Visitor.Department)
        End If
        If Not String.IsNullOrEmpty(vo.Visitor.Description) Then
            mb.Properties("description").Add(vo.Visitor.Description)
        End If
        If Not String.IsNullOrEmpty(vo.Visitor.CellPhone) Then
            mb.Properties("mobile").Add(vo.Visitor.CellPhone)
        End If
        '
        ' The account expires the day after the visit's valid-to time.
        '
        If vo.ValidToTime.HasValue Then
            Dim date1 As DateTime = vo.ValidToTime.Value
            date1 = date1.AddDays(1)
            mb.Properties("accountExpires").Add(date1.ToFileTime().ToString())
        End If
        '
        ' Set the username.
        '
        mb.Properties("SAMAccountName").Add(adUserName)
        mb.Properties("userPrincipalName").Add(adUserName)
        ' The user must exist in the directory before SetPassword can be invoked on it, so this
        ' commit has to come first.
        mb.CommitChanges()
        '
        ' Set the password
        '
        SetPassword(mb, adPassword)
        '
        ' Active the account
        '
        EnableAccount(mb)
        End Using
        End Using
    End Sub

    ''' <summary>
    ''' Calls the ADSI SetPassword method through Invoke; its return value is ignored, and a failure
    ''' surfaces as an exception.
    ''' </summary>
    Private Shared Sub SetPassword(dEntry As DirectoryEntry, sPassword As String)
        Dim oPsw As Object() = {sPassword}
        Dim ret As Object = dEntry.Invoke("SetPassword", oPsw)
        dEntry.CommitChanges()
    End Sub

    Private Shared Sub EnableAccount(de As DirectoryEntry)

        ' Each of the two updates reads the current flags first and changes one bit, so every
        ' other bit the directory assigned is kept.
        Dim val As Integer = CInt(de.Properties("userAccountControl").Value)
        '
        ' Set the script flag.
        '
        de.Properties("userAccountControl").Value = val Or 1
        de.CommitChanges()
        '
        ' Clear the account disabled flag.
        '
        Dim val1 As Integer = CInt(de.Properties("userAccountControl").Value)
        de.Properties("userAccountControl").Value = val1 And Not 2
        de.CommitChanges()
    End Sub

    '
    ' Get the directory entry object for a specific user.
    '
    Public Shared Function GetUser(UserName As String) As DirectoryEntry
        ' Binds to ADFullPath plus "/" and the DC form of ADServer with the admin credentials; the
        ' entry returned comes from the search result, a separate object from oDE.
        Using oDE As DirectoryEntry = GetDirectoryObject("/" + GetLDAPDomain())
        Using oSearch As New DirectorySearcher(oDE)
        oSearch.SearchRoot = oDE
        '
        ' Set filters
        '
        oSearch.Filter = "(&(objectCategory=user)(cn=" + EscapeLdapFilterValue(UserName) + "))"
        '
        ' Execute the search
        '
        Dim oResult As SearchResult = oSearch.FindOne()
        If oResult IsNot Nothing Then
            Return oResult.GetDirectoryEntry()
        Else
            Return Nothing
        End If
        End Using
        End Using
    End Function

    Public Shared Function GetUser(UserName As [String], Password As [String]) As DirectoryEntry
        ' The root is bound with the user's own name and password, so the search depends on those
        ' credentials being accepted by the directory.
        Using oRoot As DirectoryEntry = ADHandler.GetDirectoryObject(UserName, Password)

        Using dSearch As New DirectorySearcher()

        dSearch.SearchRoot = oRoot
        dSearch.Filter = "(&(objectClass=user)(cn=" + EscapeLdapFilterValue(UserName) + "))"
        dSearch.SearchScope = SearchScope.Subtree

        Dim results As SearchResult = dSearch.FindOne()

        If Not (results Is Nothing) Then
            ' A match is reopened with the shared admin credentials, so the returned entry does
            ' not rely on the user's password.
            Return New DirectoryEntry(results.Path, ADAdminUser, ADAdminPassword, _
                AuthenticationTypes.Secure)
        Else
            Return Nothing
        End If
        End Using
        End Using
    End Function

    '
    ' Escapes the characters that have a meaning in an LDAP search filter.
    '
    Private Shared Function EscapeLdapFilterValue(value As String) As String
        If value Is Nothing Then
            Return value
        End If
        ' Backslash is replaced first so the backslashes added by later replacements are not
        ' escaped twice, e.g. "a*(b)" becomes "a\2a\28b\29".
        Return value.Replace("\", "\5c").Replace("*", "\2a").Replace("(", "\28").Replace(")", "\29").Replace(ChrW(0), "\00")
    End Function

    '
    ' The original call to making the connection.
    ' This creates a directory entry object we use for querying.
    '
    Private Shared Function GetDirectoryObject() As DirectoryEntry
        Dim oDE As New DirectoryEntry(ADFullPath, ADAdminUser, ADAdminPassword, AuthenticationTypes.Secure)

        Return oDE
    End Function

    Private Shared Function GetDirectoryObject(UserName As [String], Password As [String]) As DirectoryEntry
        Dim oDE As New DirectoryEntry(ADFullPath, UserName, Password, AuthenticationTypes.Secure)

        Return oDE
    End Function

    ''' <summary>
    ''' DomainReference is appended as is, so the caller supplies the separator, as GetUser does
    ''' with "/".
    ''' </summary>
    Private Shared Function GetDirectoryObject(DomainReference As String) As DirectoryEntry
        Dim oDE As New DirectoryEntry(ADFullPath + DomainReference, ADAdminUser, ADAdminPassword, AuthenticationTypes.Secure)
        Return oDE
    End Function

    Private Shared Function GetDirectoryObject(DomainReference As [String], UserName As [String], Password As [String]) As DirectoryEntry
        Dim oDE As New DirectoryEntry(ADFullPath + DomainReference, UserName, Password, AuthenticationTypes.Secure)
        Return oDE
    End Function

    ''' <summary>
    ''' Turns ADServer into a DN suffix, e.g. "one.two.three" gives "DC=one,DC=two,DC=three", with
    ''' commas only between parts.
    ''' </summary>
    Private Shared Function GetLDAPDomain() As String
        Dim sb As New StringBuilder()
        Dim parts As String() = ADServer.Split("."c)

        For i As Integer = 0 To parts.GetUpperBound(0)
            sb.Append("DC=" + parts(i))
            If i < parts.GetUpperBound(0) Then
                sb.Append(",")
            End If
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Returns the first value as text, or String.Empty when the attribute is absent; the
    ''' SearchResult overload below does the same for search results.
    ''' </summary>
    Public Shared Function GetProperty(oDE As DirectoryEntry, PropertyName As String) As String
        If oDE.Properties.Contains(PropertyName) Then
            Return oDE.Properties(PropertyName)(0).ToString()
        Else
            Return [String].Empty
        End If
    End Function

    Public Shared Function GetProperty(searchResult As SearchResult, PropertyName As String) As String
        If searchResult.Properties.Contains(PropertyName) Then
            Return searchResult.Properties(PropertyName)(0).ToString()
        Else
            Return [String].Empty
        End If
    End Function


End Class
