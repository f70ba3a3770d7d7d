Imports System.IO
Imports Alnovik.BusinessServices

''' <summary>
''' Helpers shared by the generic SQL code.
''' </summary>
Public Class SqlUtils

    ''' <summary>
    ''' The identity created by the last INSERT on the session's connection.
    ''' </summary>
    Public Shared Function GetIdentity(ByVal tran As IServiceTransaction, ByVal provider As IDBProvider) As Long
        Dim cmd As New SqlTransactionCommand(tran, provider, provider.IdentityQuery)
        Return cmd.ExecuteScalarInt64(0)
    End Function

    ''' <summary>
    ''' The image as PNG bytes; Nothing for no image.
    ''' </summary>
    Public Shared Function ImageToBytes(ByVal image As Image) As Byte()
        If image Is Nothing Then Return Nothing
        Using ms As New MemoryStream()
            image.Save(ms, Imaging.ImageFormat.Png)
            Return ms.ToArray()
        End Using
    End Function

    ''' <summary>
    ''' Nothing for no bytes. The stream stays open, as the image needs it.
    ''' </summary>
    Public Shared Function BytesToImage(ByVal bytes() As Byte) As Image
        If bytes Is Nothing OrElse bytes.Length = 0 Then Return Nothing
        Return Image.FromStream(New MemoryStream(bytes))
    End Function

    ''' <summary>
    ''' A Guid from a Guid, its 16 bytes or its text.
    ''' </summary>
    Public Shared Function ToGuid(ByVal v As Object) As Guid
        If TypeOf v Is Guid Then Return DirectCast(v, Guid)
        If TypeOf v Is Byte() Then Return New Guid(DirectCast(v, Byte()))
        Return New Guid(Convert.ToString(v))
    End Function

End Class
