' Stores configuration objects in the "xmlconfigdata" table as XML text by overriding the base
' data manager's conversion hooks. Outgoing objects are serialized with XmlSerializer by their
' runtime type, optionally without namespace declarations. Incoming strings are deserialized to
' the requested type. A null object is written as an empty string, and an empty string reads back
' as Nothing, so the two directions match.
Option Strict On
Option Explicit On 

Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Text

Imports Alnovik.Common
Imports Alnovik.BusinessServices
Imports Alnovik.Provider.GenericSql
Imports SolveZo.BusinessServices
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

Public Class XmlConfigDataManager
    Inherits ConfigDataManagerBase

#Region " SQL Strings "

' the child class must provide the table name
Public Const TABLE_NAME As String = "xmlconfigdata"


#End Region 'SQL Strings

#Region "Overridden Members"

Protected Overrides ReadOnly Property TableName() As String
  Get
    Return TABLE_NAME
  End Get
End Property


''' <summary>
''' Any value that is not a String, such as a database null, yields Nothing rather than an
''' exception.
''' </summary>
Protected Overrides Function DBValueToObject(ByVal obj As Object, ByVal objectType As Type) As Object
    'specific change
    If Not obj Is Nothing AndAlso TypeOf obj Is String Then
        Return XmlStringToObject(CStr(obj), objectType)
    End If
    Return Nothing
End Function

Protected Overrides Function ObjectToDBValue(ByVal obj As Object) As Object
    'specific change
    Return ObjectToXmlString(obj)
End Function
Protected Overrides Function ObjectToDBValueNoNamespace(ByVal obj As Object) As Object
    'specific change
    Return ObjectToXmlStringWithoutNamespace(obj)
End Function

#End Region

Private Function ObjectToXmlString(ByVal obj As Object) As String
    If obj Is Nothing Then
        Return String.Empty
    End If
    Using writer As New MemoryStream()
        ' The serializer uses obj.GetType(), so a derived type is written with its own members,
        ' and reading it back needs that same type.
        Dim ser As New XmlSerializer(obj.GetType())
        Dim xmlWriter As New XmlTextWriter(writer, System.Text.Encoding.UTF8)
        ser.Serialize(xmlWriter, obj)
        ' Rewinds the stream after writing so the reader starts at the beginning of the XML.
        writer.Position = 0
        Dim reader As New StreamReader(writer, System.Text.Encoding.UTF8)
        Return reader.ReadToEnd()
    End Using
End Function

Private Function ObjectToXmlStringWithoutNamespace(ByVal obj As Object) As String
    If obj Is Nothing Then
        Return String.Empty
    End If
    Dim ns As New Xml.Serialization.XmlSerializerNamespaces()
    ' Mapping the empty prefix to the empty namespace stops the serializer from adding its default
    ' xsi and xsd declarations to the root element.
    ns.Add(String.Empty, String.Empty)
    Using writer As New MemoryStream()
        Dim ser As New XmlSerializer(obj.GetType())
        Dim xmlWriter As New XmlTextWriter(writer, System.Text.Encoding.UTF8)
        ser.Serialize(xmlWriter, obj, ns)
        writer.Position = 0
        Dim reader As New StreamReader(writer, System.Text.Encoding.UTF8)
        Return reader.ReadToEnd()
    End Using
End Function

Private Function XmlStringToObject(ByVal xmlString As String, ByVal objectType As Type) As Object
    If xmlString = String.Empty Then
        Return Nothing
    End If
    ' Deserialize throws if objectType does not match the stored root element.
    Dim ser As New XmlSerializer(objectType)
    Using reader As New StringReader(xmlString)
        Return ser.Deserialize(reader)
    End Using
End Function

Protected Overrides ReadOnly Property DBValueType() As DbType
    Get
        Return DbType.String
    End Get
End Property

End Class
