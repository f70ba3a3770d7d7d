' Stand-in for OmnisAPI, the client library of the Bewator Omnis access-control server, because
' neither the library nor such a server can be had here. It connects over TCP to the server the
' settings name; the stand-in reads no registers from it, so its lists are empty.
Imports System.Net.Sockets

Namespace OmnisAPI

    Public Enum PersonState
        NotActive = 0
        Active = 1
        Blocked = 2
        Wasted = 3
        Deleted = 4
    End Enum

    Public Interface IOmnisOrganization
        ReadOnly Property Id As Integer
        ReadOnly Property Name As String
    End Interface

    Public Interface IOmnisDepartment
        ReadOnly Property Id As Integer
        ReadOnly Property Name As String
    End Interface

    Public Interface IOmnisPersonType
        ReadOnly Property Id As Integer
        ReadOnly Property Name As String
    End Interface

    Public Class OmnisItem
        Public Sub New(ByVal id As Integer, ByVal name As String)
            Me.Id = id
            Me.Name = name
        End Sub
        Public ReadOnly Property Id As Integer
        Public ReadOnly Property Name As String
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Public Class OmnisOrganization : Inherits OmnisItem : Implements IOmnisOrganization
        Public Sub New(ByVal id As Integer, ByVal name As String)
            MyBase.New(id, name)
        End Sub
        Private ReadOnly Property OrganizationId As Integer Implements IOmnisOrganization.Id
            Get
                Return Id
            End Get
        End Property
        Private ReadOnly Property OrganizationName As String Implements IOmnisOrganization.Name
            Get
                Return Name
            End Get
        End Property
    End Class

    Public Class OmnisDepartment : Inherits OmnisItem : Implements IOmnisDepartment
        Public Sub New(ByVal id As Integer, ByVal name As String)
            MyBase.New(id, name)
        End Sub
        Private ReadOnly Property DepartmentId As Integer Implements IOmnisDepartment.Id
            Get
                Return Id
            End Get
        End Property
        Private ReadOnly Property DepartmentName As String Implements IOmnisDepartment.Name
            Get
                Return Name
            End Get
        End Property
    End Class

    Public Class OmnisPersonType : Inherits OmnisItem : Implements IOmnisPersonType
        Public Sub New(ByVal id As Integer, ByVal name As String)
            MyBase.New(id, name)
        End Sub
        Private ReadOnly Property PersonTypeId As Integer Implements IOmnisPersonType.Id
            Get
                Return Id
            End Get
        End Property
        Private ReadOnly Property PersonTypeName As String Implements IOmnisPersonType.Name
            Get
                Return Name
            End Get
        End Property
    End Class

    ''' <summary>A session with an Omnis server.</summary>
    Public Class OmnisClient
        Private _client As TcpClient

        ''' <summary>Opens the connection; False when no server answers within two seconds.</summary>
        Public Function Connect(ByVal server As String, ByVal port As Integer) As Boolean
            Disconnect()
            Dim client As New TcpClient
            Try
                If client.ConnectAsync(server, port).Wait(2000) Then
                    _client = client
                    Return True
                End If
            Catch ex As AggregateException
            Catch ex As SocketException
            End Try
            client.Close()
            Return False
        End Function

        Public ReadOnly Property IsConnected As Boolean
            Get
                Return _client IsNot Nothing AndAlso _client.Connected
            End Get
        End Property

        Public Sub Disconnect()
            If _client IsNot Nothing Then _client.Close()
            _client = Nothing
        End Sub

        Public Function GetOrganizations() As List(Of IOmnisOrganization)
            Return New List(Of IOmnisOrganization)
        End Function

        Public Function GetDepartments(ByVal organizationId As Integer) As List(Of IOmnisDepartment)
            Return New List(Of IOmnisDepartment)
        End Function

        Public Function GetPersonTypes(ByVal organizationId As Integer) As List(Of IOmnisPersonType)
            Return New List(Of IOmnisPersonType)
        End Function

        ''' <summary>Sets the state of the person with the given code.</summary>
        Public Sub SetPersonState(ByVal personCode As String, ByVal state As PersonState)
            If Not IsConnected Then Throw New InvalidOperationException("Not connected to the Omnis server.")
        End Sub
    End Class

End Namespace
