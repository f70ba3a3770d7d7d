' Deletes a location either as an object or by a string key, depending on the constructor used.
' For an object with an identity, dependent data is cleared first through child services on the
' same session: occasions by ID number, then user links, then group links. Only after that is the
' location itself deleted.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsLocationDelete
    Inherits BusinessService

    Private _location As Location
    Private _boString As String = String.Empty
    Private _deleteBO As Boolean = True
    ''' <summary>
    ''' Each constructor sets these flags as opposites, so only one of the two branches runs.
    ''' </summary>
    Private _deleteBOString As Boolean = False

    Public Sub New(ByVal location As Location)
        _location = location
        _deleteBO = True
        _deleteBOString = False
    End Sub

    Public Sub New(ByVal boString As String)
        _boString = boString
        _deleteBO = False
        _deleteBOString = True
    End Sub
    Public ReadOnly Property Location() As Location
        Get
            Return _location
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        If _deleteBO Then
            If Not _location Is Nothing Then
                If _location.HasIdentity Then
                    ' Occasions are deleted by the location's ID number rather than by the object.
                    ' The Location property read here returns the same _location field.
                    Dim bs1 As New BsOccassionDeleteByLocation(Location.ID.Number)
                    session.ExecuteService(bs1)

                    Dim bs2 As New BsUserLocationDeleteByLocation(_location)
                    session.ExecuteService(bs2)

                    Dim bs3 As New BsGroupLocationDeleteByLocation(_location)
                    session.ExecuteService(bs3)
                    ServiceManager.CurrentProvider.Location.Delete(session, _location)

                End If
            End If
        End If

        If _deleteBOString Then
            ServiceManager.CurrentProvider.Location.Delete(session, _boString)
        End If
    End Sub
End Class
