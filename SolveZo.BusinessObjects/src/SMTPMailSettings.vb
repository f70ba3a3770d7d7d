' Plain data holding SMTP mail settings as public fields. They default to port 25, with
' authentication, anonymous use, SSL and ModernAuthentication all off and every string empty.
Imports System.Xml.Serialization

Public Class SMTPMailSettings
    Public SmtpMailServer As String = String.Empty
    Public Port As Integer = 25
    Public UseAuthentication As Boolean = False
    Public UseAnonymous As Boolean = False
    Public UseSSL As Boolean = False
    Public AuthenticationUserName As String = String.Empty
    Public AuthenticationPassword As String = String.Empty
    Public ModernAuthentication As Boolean = False
    Public Tenantid As String = String.Empty
    Public Clientid As String = String.Empty
    Public ClientSecret As String = String.Empty
    Public Scope As String = String.Empty
End Class
