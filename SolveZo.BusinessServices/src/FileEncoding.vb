Imports System.IO
Imports System.Text

''' <summary>
''' Tells the text encoding of a file from its byte-order mark, or from its bytes when it has
''' none.
''' </summary>
Public Class FileEncoding

    ''' <summary>
    ''' A file with a BOM gets that encoding. Without one, bytes above 127 that all form valid
    ''' UTF-8 give UTF-8, plain ASCII gives UTF-8 too, and anything else gives defaultEncoding.
    ''' </summary>
    Public Shared Function DetectFileEncoding(ByVal filePath As String, ByVal defaultEncoding As Encoding) As Encoding
        Dim bytes As Byte() = File.ReadAllBytes(filePath)
        If bytes.Length >= 4 AndAlso bytes(0) = &HFF AndAlso bytes(1) = &HFE AndAlso bytes(2) = 0 AndAlso bytes(3) = 0 Then Return Encoding.UTF32
        If bytes.Length >= 3 AndAlso bytes(0) = &HEF AndAlso bytes(1) = &HBB AndAlso bytes(2) = &HBF Then Return Encoding.UTF8
        If bytes.Length >= 2 AndAlso bytes(0) = &HFF AndAlso bytes(1) = &HFE Then Return Encoding.Unicode
        If bytes.Length >= 2 AndAlso bytes(0) = &HFE AndAlso bytes(1) = &HFF Then Return Encoding.BigEndianUnicode
        Try
            Dim strict As New UTF8Encoding(False, True)
            strict.GetString(bytes)
            Return Encoding.UTF8
        Catch ex As DecoderFallbackException
            Return defaultEncoding
        End Try
    End Function

End Class
