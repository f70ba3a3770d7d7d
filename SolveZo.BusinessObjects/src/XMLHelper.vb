Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Text

Public Class XMLHelper
    ''' <summary>
    ''' Serializes the object's runtime type with XmlSerializer into a UTF-8 memory stream, then
    ''' rewinds it and reads it back as text; Nothing gives an empty string.
    ''' </summary>
    Public Shared Function ObjectToXmlString(obj As Object) As String
        If (obj Is Nothing) Then
            Return String.Empty
        End If
        Using stream = New MemoryStream()
            Dim serializer = New XmlSerializer(obj.GetType())
            Dim writer = New XmlTextWriter(stream, Encoding.UTF8)
            serializer.Serialize(writer, obj)
            stream.Position = 0
            Dim sr = New StreamReader(stream, Encoding.UTF8)
            Return sr.ReadToEnd()
        End Using
    End Function

    Public Shared Function XmlStringToObject(xmlString As String, objectType As Type) As Object
        ' Under VB string comparison Nothing also equals String.Empty, so both return Nothing; the
        ' caller casts any other result to objectType.
        If (xmlString = String.Empty) Then
            Return Nothing
        End If
        Dim serializer = New XmlSerializer(objectType)
        Using sr = New StringReader(xmlString)
            Return serializer.Deserialize(sr)
        End Using
    End Function
End Class
