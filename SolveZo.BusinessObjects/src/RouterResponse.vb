''' <summary>
''' Carries a router's result back to callers: the credentials, an external ID, a success flag and
''' messages. IsSuccess starts True, so every failure path has to set it False.
''' </summary>
Public Class RouterResponse
    Public UserName As String = String.Empty
    Public Password As String = String.Empty
    Public WIFIExternallyID As String = String.Empty
    Public IsSuccess As Boolean = True
    Public ErrorMessage As String = String.Empty
    Public SuccessMessage As String = String.Empty
End Class

''' <summary>
''' Mirrors RouterResponse and adds card numbers and raw HTTP text. Clone is a memberwise copy, so
''' the copy shares the same string instances.
''' </summary>
Public Class WebServiceApiResponse
    Public Function Clone() As WebServiceApiResponse
        Return DirectCast(MemberwiseClone(), WebServiceApiResponse)
    End Function

    Public UserName As String = String.Empty
    Public Password As String = String.Empty
    Public WIFIExternallyID As String = String.Empty
    Public IsSuccess As Boolean = True
    Public ErrorMessage As String = String.Empty
    Public SuccessMessage As String = String.Empty
    Public CardIdentityNum As String = "0"
    Public CardPinNum As String = "0"
    Public httpresponse As String = String.Empty

End Class
