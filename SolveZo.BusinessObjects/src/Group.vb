' Group data holding a name, flag fields and permission lists for users, locations and three
' command categories. Every list property starts as a new empty list per instance, so callers can
' add to them without a null check. Nested List and Dictionary types give typed collections, with
' the dictionary keyed by Long.
Imports System.Collections.Generic
Imports Alnovik.BusinessObjects
Public Class Group : Inherits BusinessObject

    Property GroupName As String = String.Empty

    'set MobileUserOnly as smallint instead of boolean to 
    'allow 3rd state which is being derived from User
    Property MobileUserOnly As Int16 = 0
    ''' <summary>
    ''' AllowedUserList and AllowedUser are two separate list instances, so adding to one leaves the
    ''' other unchanged.
    ''' </summary>
    Property AllowedUserList As New AllowedUserList
    Property AllowedLocationList As New AllowedLocationList
    Property AllowedUserCommandList As New AllowedCommandList
    Property AllowedMobileCommandList As New AllowedCommandList
    Property AllowedAdminCommandList As New AllowedCommandList
    Property AllowedUser As New AllowedUserList
    ''' <summary>
    ''' These fields use Int16, whereas User declares its fields of the same names as Boolean, so
    ''' copying between the two needs a conversion.
    ''' </summary>
    Public Enableautologin As Int16 = 0
    Public EnableADSameLogon As Int16 = 0

    Public Class List
        Inherits List(Of Group)
        Public Sub New()
            MyBase.New()
        End Sub
    End Class
    Public Class Dictionary
        Inherits Dictionary(Of Long, Group)
        Public Sub New()
            MyBase.New()
        End Sub
    End Class

End Class
