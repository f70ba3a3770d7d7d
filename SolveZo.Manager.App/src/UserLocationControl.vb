' Localizes its label and column headers from the application's string resources, and fills a list
' view with one row per user from an allowed list, each row keeping its user.
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports Alnovik.ApplicationFramework

Public Class UserLocationControl
    Implements ILocalizable

    Public Sub Localize() Implements ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            Me.lblUser.Text = .EditLocationUI_lblUser
            Me.colUsername.Text = .UserFunctionUI_ColUserName
            Me.colDisplayName.Text = .UserFunctionUI_ColDisplayName
        End With
    End Sub


    Private Class UserListViewItem
        Inherits System.Windows.Forms.ListViewItem
        Public User As User
        Public Sub New(ByVal item As User)
            ' The subitem order (user name, then display name) must match the column order, or the
            ' values land under the wrong headers.
            MyBase.New(New String() {item.UserName, item.DisplayName})
            Me.User = item
        End Sub
    End Class

    ''' <summary>
    ''' Rows are appended without clearing the list, so a second call adds duplicate rows.
    ''' </summary>
    Public Sub ShowUsers(ByVal allowedlist As AllowedUserList)
        For Each d As User In allowedlist
            Dim lvi As New UserListViewItem(d)
            lvwUsers.Items.Add(lvi)
        Next
    End Sub
End Class
