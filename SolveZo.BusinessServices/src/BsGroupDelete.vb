' Deletes a group, either as an object with its dependent rows or by a string key alone, depending
' on which constructor was used. On the object path, the provider delete runs first. Then five
' child services run through the same session: role-command deletes for "__user", "__mobile" and
' "__admin", then the group's location links, then its user links.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsGroupDelete
    Inherits BusinessService

    Private _group As Group
    Private _boString As String = String.Empty
    ''' <summary>
    ''' Each constructor sets these two flags as opposites, so only one branch of ExecuteTask ever
    ''' runs.
    ''' </summary>
    Private _deleteBO As Boolean = True
    Private _deleteBOString As Boolean = False

    Public Sub New(ByVal group As Group)
        _group = group
        _deleteBO = True
        _deleteBOString = False
    End Sub

    Public Sub New(ByVal boString As String)
        _boString = boString
        _deleteBO = False
        _deleteBOString = True
    End Sub

    Public ReadOnly Property Group() As Group
        Get
            Return _group
        End Get
    End Property

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        If _deleteBO Then
            If Not _group Is Nothing Then
                ' A group without an identity is skipped silently, so an unsaved group produces no
                ' deletes at all.
                If _group.HasIdentity Then
                    ServiceManager.CurrentProvider.Group.Delete(session, _group)

                    Dim bs1 As New BsGroupRoleCommandDelete(_group, "__user")
                    session.ExecuteService(bs1)

                    Dim bs2 As New BsGroupRoleCommandDelete(_group, "__mobile")
                    session.ExecuteService(bs2)

                    Dim bs3 As New BsGroupRoleCommandDelete(_group, "__admin")
                    session.ExecuteService(bs3)

                    Dim bs4 As New BsGroupLocationDeleteByGroup(_group)
                    session.ExecuteService(bs4)

                    Dim bs5 As New BsUserGroupDeleteByGroup(_group)
                    session.ExecuteService(bs5)
                End If
            End If
        End If

        If _deleteBOString Then
            ServiceManager.CurrentProvider.Group.Delete(session, _boString)
        End If
    End Sub
End Class
