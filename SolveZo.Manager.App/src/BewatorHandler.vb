Imports OmnisAPI
Imports SolveZo.BusinessObjects

''' <summary>
''' Talks to the Bewator Omnis access-control server that the local settings name: its
''' organisations, departments and person types, and the blocking of a signed-out visitor.
''' </summary>
Public Class BewatorHandler

    Private ReadOnly _settings As BewatorSettings
    Private ReadOnly _client As New OmnisClient

    Public Sub New(ByVal localSettings As SolveZoLocalSettings)
        _settings = localSettings.BewatorSettings
    End Sub

    Public ReadOnly Property IsConnect As Boolean
        Get
            Return _client.IsConnected
        End Get
    End Property

    Public Function Connect() As Boolean
        Dim port As Integer
        If _settings.ServerIP = String.Empty OrElse Not Integer.TryParse(_settings.ServerPort, port) Then Return False
        Return _client.Connect(_settings.ServerIP, port)
    End Function

    Public Function GetOrganizations() As List(Of IOmnisOrganization)
        Return If(IsConnect, _client.GetOrganizations(), Nothing)
    End Function

    Public Function GetDepartments(ByVal orgId As Integer) As List(Of IOmnisDepartment)
        Return If(IsConnect, _client.GetDepartments(orgId), Nothing)
    End Function

    Public Function GetPersonTypes(ByVal orgId As Integer) As List(Of IOmnisPersonType)
        Return If(IsConnect, _client.GetPersonTypes(orgId), Nothing)
    End Function

    ''' <summary>
    ''' Gives the visitor's card the state the settings set for a sign-out.
    ''' </summary>
    Public Sub DisableUser(ByVal visitor As Visitor)
        If Not IsConnect Then Return
        _client.SetPersonState(visitor.ID.Number.ToString, CType(_settings.PersonStateLogout, PersonState))
    End Sub

End Class
