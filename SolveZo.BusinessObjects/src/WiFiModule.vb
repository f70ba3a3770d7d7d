Imports System.Xml.Serialization
Public Class WiFiModule
    Public RouterConnectionList As New RouterConnectionList()
    ''' <summary>
    ''' RouterHandler.GetDefaultRouter selects the router whose ID equals this value.
    ''' </summary>
    Public DefaultRouterID As String = String.Empty
    Public IsEnable As Boolean = False
End Class
