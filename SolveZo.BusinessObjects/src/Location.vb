' Location data with a name, a default flag, group and user permission lists and host filter
' conditions. Group and user checks go through the AllowedGroupList and AllowedUserList membership
' helpers, which match on ID.Number.
Imports System.Collections.Generic
Imports Alnovik.BusinessObjects
Public Class Location : Inherits BusinessObject
    Property LocationName As String = String.Empty
    Property IsDefault As Boolean = False
    Property AllowedGroupList As New AllowedGroupList
    Property AllowedUserList As New AllowedUserList
    Property HostFilterList As New System.Collections.Generic.List(Of FilterCondition)
    Property SublocationName As String = String.Empty

    ''' <summary>
    ''' LocationID exposes ID.Number as a Long for callers that bind to a flat property, and
    ''' XmlIgnore keeps this derived copy out of XML serialization.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> _
    Public ReadOnly Property LocationID() As Long
        Get
            Return ID.Number
        End Get
    End Property

    Public Class List
        Inherits List(Of Location)
        Public Sub New()
            MyBase.New()
        End Sub
    End Class

    Public Class Dictionary
        Inherits Dictionary(Of Long, Location)
        Public Sub New()
            MyBase.New()
        End Sub

    End Class

End Class
