' Registers a code-based router entry that sends nothing to a device. GetResponse returns Nothing
' for every request, and IsTestConnectionView returns False. Its one setting, UseDayCode, is
' stored in the connection's first Boolean option.
Imports Alnovik.BusinessServices
Imports System.ComponentModel

Public Class RouterScratchCodes
    Inherits Router

    Private Const _id As String = "_scratchcodes895u34904u23455"
    Private _code As String = String.Empty

    Public Sub New()
    End Sub

    Public Overrides ReadOnly Property Name() As String
        Get
            Return "Codes (Scratch code)"
        End Get
    End Property

    Public Overrides ReadOnly Property ID() As String
        Get
            Return _id
        End Get
    End Property

    Public Overrides Function GetResponse(ByVal visitor As VisitOccasion, ByVal globalSettings As SolveZoGlobalSettings, ByVal type As RequestCommandType) As RouterResponse
        Return Nothing
    End Function

    Public Overrides Function IsTestConnectionView() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' The getter returns False when no connection is attached, while the setter needs one and
    ''' throws NullReferenceException without it.
    ''' </summary>
    Public Property UseDayCode() As Boolean
        Get
            If Connection Is Nothing Then Return False
            Return Connection.Options.OptionBoolean1
        End Get
        Set(ByVal value As Boolean)
            Connection.Options.OptionBoolean1 = value
        End Set
    End Property

    Public Overrides Function DefaultConnectionSyntax() As String
        Return String.Empty
    End Function

    ''' <summary>
    ''' Builds a sample visitor valid until the same time tomorrow and runs it through GetResponse
    ''' as a Login. The result is whatever GetResponse returns, which here is Nothing.
    ''' </summary>
    Public Overrides Function TestConnection(ByVal globalSettings As SolveZoGlobalSettings) As RouterResponse
        Dim visitor As New VisitOccasion
        visitor.Visitor.FullName = "Test Visitor"
        visitor.Visitor.Email = "visitor@samplecorp.example"
        visitor.Visitor.Company = "Sample Corp"
        visitor.Visitor.CellPhone = "0700000000"
        visitor.Visitor.Phone = "080000000"
        visitor.ValidToTime.Value = DateTime.Now.AddDays(1)

        Return GetResponse(visitor, globalSettings, RequestCommandType.Login)
    End Function

End Class
