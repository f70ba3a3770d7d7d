Imports System.Text
Imports System.Security.Cryptography
Imports System.IO

''' <summary>
''' Exposed to COM. The overloads marked ComVisible(True) take a ByteList IV, while the byte-array
''' and internal-IV overloads are hidden from COM clients.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
<System.Runtime.InteropServices.ComVisible(True)> _
<CLSCompliant(True)> _
Public Class Crpthlp
    ''' <summary>
    ''' Default 8-byte IV used by the two-argument pack and unpack, and so by Encrypt and Decrypt; a
    ''' value only round-trips when both sides use the same IV.
    ''' </summary>
    Private Shared _internalIV() As Byte = {33, 67, 81, 136, 153, 187, 205, 239}
    Public Const KEY As String = "KEYPLACE"

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Sub CreateKey(ByVal pwd As String, ByRef resultKey() As Byte)
        ' Byte-Array decalrieren 
        Dim bytKey(7) As Byte

        ' und mit dem Zeichensatz belegen
        Dim myASCIIEncoding As New System.Text.ASCIIEncoding()
        ' Copies at most the first 8 characters of pwd as ASCII into bytKey; a shorter password
        ' leaves the remaining bytes at their initial zero.
        myASCIIEncoding.GetBytes(pwd, 0, Math.Min(pwd.Length, 8), bytKey, 0)

        ' SHA1 Hash fuer das Kennwort erzeugen 
        Dim SHA As New SHA1CryptoServiceProvider
        ' SHA-1 yields 20 bytes, of which only the first 8 are kept, the DES key length.
        Dim result As Byte() = SHA.ComputeHash(bytKey)

        ' ersten 8 Bytes verwenden
        Dim i As Integer
        For i = 0 To 7
            ' resultKey is not allocated here, so the caller must pass an array of at least 8
            ' elements or this loop throws.
            resultKey(i) = result(i)
        Next i
    End Sub

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Function CreatePwHash(ByVal pwd As String) As String
        Dim tmpSource() As Byte
        Dim tmpHash() As Byte

        'Erzeugen eines neuen Encoding-Objekts 
        Dim ByteConverter As UnicodeEncoding = New UnicodeEncoding()
        ' UnicodeEncoding gives UTF-16 bytes, so this hash differs from one taken over the UTF-8
        ' bytes of the same text.
        tmpSource = ByteConverter.GetBytes(pwd)

        'Erzeugen des Hash-Werts 
        ' für die Kennworterzeugung
        Dim SHA As SHA1Managed = New SHA1Managed
        tmpHash = SHA.ComputeHash(tmpSource)
        ' The 20-byte SHA-1 hash always encodes to a 28-character Base64 string.
        Return System.Convert.ToBase64String(tmpHash)
    End Function

    <System.Runtime.InteropServices.ComVisible(True)> _
    Public Function unpack(ByVal bas64str As String, ByVal k As String, ByVal iv As ByteList) As String
        ' COM callers build the IV byte by byte in a ByteList; it is copied to an array and the
        ' byte-array overload does the work.
        Return unpack(bas64str, k, iv.ToArray)
    End Function

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Function unpack(ByVal bas64str As String, ByVal k As String) As String
        Return unpack(bas64str, k, _internalIV)
    End Function

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Function unpack(ByVal bas64str As String, ByVal k As String, ByVal iv() As Byte) As String
        Dim bytesUnpacked(bas64str.Length) As Byte

        Try

            'Konvertieren des Kennworts in eine Byte-Darstellung 
            Dim hashPW As Byte() = System.Text.Encoding.UTF8.GetBytes(k.Substring(0, 8))

            ' Erzeugen eines neuen DES-Objekts um Zugriff auf Funktionen der DES-Verschlüsselung zu erhalten 
            Using des As DESCryptoServiceProvider = New DESCryptoServiceProvider()

            bytesUnpacked = System.Convert.FromBase64String(bas64str)

            Using memoryStream As MemoryStream = New MemoryStream()

            ' Hashwert des Kennworts in die Entschlüsselung einbeziehen 
            Using transform As ICryptoTransform = des.CreateDecryptor(hashPW, iv), cryptStream As CryptoStream = New CryptoStream(memoryStream, transform, CryptoStreamMode.Write)

            ' Deechriften 
            cryptStream.Write(bytesUnpacked, 0, bytesUnpacked.Length)
            ' FlushFinalBlock decrypts the last block and strips its padding; a wrong key, IV or
            ' corrupt data usually throws here.
            cryptStream.FlushFinalBlock()

            ' Ausgabe 
            Return System.Text.Encoding.UTF8.GetString(memoryStream.ToArray)
            End Using
            End Using
            End Using
        Catch ex As Exception
            ' Every failure, including invalid Base64, yields an empty string, so an empty result
            ' can mean either a failure or an empty plaintext.
            Return String.Empty
        End Try
    End Function

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Function pack(ByVal v As String, ByVal k As String) As String
        ' Output from this overload decrypts only with the internal IV, as the two-argument unpack
        ' uses.
        Return pack(v, k, _internalIV)
    End Function

    <System.Runtime.InteropServices.ComVisible(True)> _
    Public Function pack(ByVal v As String, ByVal k As String, ByVal iv As ByteList) As String
        Return pack(v, k, iv.ToArray)
    End Function

    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Function pack(ByVal v As String, ByVal k As String, ByVal iv() As Byte) As String
        Try
            ' Schlüssel erzeugen
            Dim hashPW As Byte() = System.Text.Encoding.UTF8.GetBytes(k.Substring(0, 8))

            '  DES-Objekt erzeugen
            Using des As DESCryptoServiceProvider = New DESCryptoServiceProvider()

            ' Wert-Array
            Dim byteValue() As Byte

            ' unveränderte Nutzdaten
            byteValue = System.Text.Encoding.UTF8.GetBytes(v)

            Using memoryStream As MemoryStream = New MemoryStream()

            ' DES verschlüsseln
            Using transform As ICryptoTransform = des.CreateEncryptor(hashPW, iv), cryptStream As CryptoStream = New CryptoStream(memoryStream, transform, CryptoStreamMode.Write)

            ' In verschlüsseltes Byte-Array schreiben
            cryptStream.Write(byteValue, 0, byteValue.Length)
            ' Pads the final block, so the ciphertext is a multiple of 8 bytes: 5 UTF-8 bytes
            ' become 8, and 8 bytes become 16.
            cryptStream.FlushFinalBlock()

            ' Ausgabe 
            Return System.Convert.ToBase64String(memoryStream.ToArray)
            End Using
            End Using
            End Using
        Catch ex As Exception
            ' Failures return an empty string instead of throwing.
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Uses a fresh instance and the internal IV, pairing with Decrypt.
    ''' </summary>
    Public Shared Function Encrypt(ByVal clearText As String, ByVal k As String) As String
        Dim c As New Crpthlp()
        Return c.pack(clearText, k)
    End Function

    Public Shared Function Decrypt(ByVal bas64str As String, ByVal k As String) As String
        Dim c As New Crpthlp()
        Return c.unpack(bas64str, k)
    End Function
End Class

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
<System.Runtime.InteropServices.ComVisible(True)> _
<CLSCompliant(True)> _
Public Class ByteList
    Private _list As List(Of Byte)

    Public Sub New()
        _list = New List(Of Byte)
    End Sub

    <System.Runtime.InteropServices.ComVisible(True)> _
    Public Sub Add(ByVal b As Byte)
        _list.Add(b)
    End Sub

    <System.Runtime.InteropServices.ComVisible(True)> _
    Public Sub Add(ByVal byteNum As Int16)
        ' CByte throws OverflowException outside 0 to 255, for example for -1 or 256.
        Dim b As Byte = CByte(byteNum)
        _list.Add(b)
    End Sub

    <System.Runtime.InteropServices.ComVisible(False)> _
    Friend ReadOnly Property ToArray() As Byte()
        Get
            ' List.ToArray returns a copy, so later Add calls do not change an array already
            ' returned.
            Return _list.ToArray
        End Get
    End Property

End Class
