' Stand-in for the product's licence web service, because the licence server can't be had here.
' It refuses every licence key, so the licence check of the programs stays in force.

''' <summary>
''' The licence server: confirms that a licence key is valid for a PC.
''' </summary>
Public Class LicenceWebService

    ''' <summary>
    ''' Always False: the stand-in accepts no key. message says why.
    ''' </summary>
    Public Function ValidateLicence(ByVal licenceKey As String, ByVal machineName As String, ByRef message As String) As Boolean
        message = "The licence server refused the licence key."
        Return False
    End Function

End Class
