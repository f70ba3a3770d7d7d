' User account data: contact and login details, flags, a default location and group, and
' permission lists matching those on Group. Every reference field is set to an empty string or a
' new object, so a new User has no Nothing members. Nested List and Dictionary types give typed
' collections, with the dictionary keyed by Long.
Imports System.Collections.Generic
Imports Alnovik.BusinessObjects
Public Class User : Inherits StatefulBusinessObject
    Public Ids As String = String.Empty
    Public DisplayName As String = String.Empty
    Public PhoneNumber As String = String.Empty
    Public CellPhone As String = String.Empty
    Public Email As String = String.Empty
    Public UserName As String = String.Empty
    Public Password As String = String.Empty
    Public Comments As String = String.Empty
    ''' <summary>
    ''' These flags are Boolean here but Int16 on Group, where the third value covers the case
    ''' Group's own comment describes as derived from User.
    ''' </summary>
    Public Enableautologin As Boolean = False
    Public EnableADSameLogon As Boolean = False
    Public DNPath As String = String.Empty
    Public IsSuperUser As Boolean = False
    ''' <summary>
    ''' Each User gets its own new Location and Group instances, so a default is never shared
    ''' between users unless one is assigned.
    ''' </summary>
    Public DefaultLocation As New Location
    Public DefaultGroup As New Group
    Public MobileUserOnly As Boolean = False
    Public AllowedGroupList As New AllowedGroupList
    Public AllowedLocationList As New AllowedLocationList
    Public AllowedUserCommandList As New AllowedCommandList
    Public AllowedMobileCommandList As New AllowedCommandList
    Public AllowedAdminCommandList As New AllowedCommandList
    Public Class List
        Inherits List(Of User)
        Public Sub New()
            MyBase.New()
        End Sub
    End Class
    Public Class Dictionary
        Inherits Dictionary(Of Long, User)
        Public Sub New()
            MyBase.New()
        End Sub
    End Class
End Class
