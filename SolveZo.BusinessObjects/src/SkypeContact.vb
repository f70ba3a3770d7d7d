' Contact record whose ProfileImage is left out of XML serialization, so only the strings persist.
Imports System.Xml.Serialization
Imports System.Drawing

Public Class SkypeContact
    Public ID As String = String.Empty
    Public SkypeName As String = String.Empty
    Public SkypeID As String = String.Empty
    <XmlIgnore()> _
    Public ProfileImage As Image = Nothing
End Class
