' Reuses RouterMeru's request and response handling unchanged; only the display name and the ID
' used to find its stored connection differ.
Imports System.Xml.Serialization
Imports Alnovik.BusinessServices

Public Class RouterCisco
    Inherits RouterMeru

    Private Const _id As String = "_cisco4365trtgwert6546546"

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "Cisco - http(s)"
        End Get
    End Property

    Public Overrides ReadOnly Property ID() As String
        Get
            Return _id
        End Get
    End Property

End Class
