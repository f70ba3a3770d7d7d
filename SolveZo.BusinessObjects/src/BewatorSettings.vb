''' <summary>
''' Holds connection and person settings for an external access integration, with organization and
''' department ids defaulting to -1 and every feature flag off.
''' </summary>
Public Class BewatorSettings
    Public IsEnable As Boolean = False
    Public ServerIP As String = String.Empty
    Public ServerPort As String = String.Empty
    Public ServerIdentifier As String = String.Empty
    Public Organization As Integer = -1
    Public Department As Integer = -1
    Public PersonType As Integer = 0
    Public PersonState As Integer = 0
    Public PersonStateLogout As Integer = 0
    Public RFIDComPort As Integer = 0
    Public IsRFIDReaderEnable As Boolean = False
    Public IsCreateCode As Boolean = False
End Class
