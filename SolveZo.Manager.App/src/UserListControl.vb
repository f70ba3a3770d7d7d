' Shows a checkable tree of users under one bold root node so the user can choose which of them
' are allowed. Call Init first to set the root text, then ShowUsers to build the tree, and read
' the checked users back with GetSelectedUserList. The root node and each user node share the
' check logic: checking the root, the buttons or the menu items copies the state onto every user
' node whose IsEditable is True.
Imports System.Windows.Forms
Imports SolveZo.BusinessObjects
Imports Alnovik.ApplicationFramework
Imports System.Drawing

Public Class UserListControl
    Implements ILocalizable

    ''' <summary>
    ''' Tree node that carries its user; IsEditable is True unless changed, and only editable nodes
    ''' follow bulk check changes.
    ''' </summary>
    Private Class UserNode
        Inherits TreeNode
        Public NodeUser As SolveZo.BusinessObjects.User
        Public IsEditable As Boolean = True

        Public Sub New(ByVal user As SolveZo.BusinessObjects.User, ByVal isChecked As Boolean, ByVal ils As ImageList)
            MyBase.New(user.DisplayName)
            Checked = isChecked
            SelectedImageIndex = UserDefaultIcons.User
            ImageIndex = UserDefaultIcons.User
            NodeUser = user
        End Sub
    End Class

    ''' <summary>
    ''' Indexes into the tree's image list: FolderClosed is 0, EmptyWindow is 1, and User is set to
    ''' 6.
    ''' </summary>
    Private Enum UserDefaultIcons
        FolderClosed
        EmptyWindow
        User = 6
    End Enum

    Private _generalNode As TreeNode = Nothing
    Private _generalNodeText As String = String.Empty


    ''' <summary>
    ''' Must run before ShowUsers, which reads _generalNodeText when it builds the root node.
    ''' </summary>
    Public Sub Init(ByVal generalNodeText As String)
        Localize()
        _generalNodeText = generalNodeText
    End Sub

    ''' <summary>
    ''' Gets whether the tree view contains any node.
    ''' </summary>
    Public ReadOnly Property HasUsers() As Boolean
        Get
            Return trvUsers.Nodes.Count > 0
        End Get
    End Property

    ''' <summary>
    ''' Needs ShowUsers to have run, or _generalNode is Nothing. Only the root's direct children are
    ''' read, and each must be a UserNode for the cast to work.
    ''' </summary>
    Public Function GetSelectedUserList() As SolveZo.BusinessObjects.AllowedUserList
        Dim newList As New SolveZo.BusinessObjects.AllowedUserList()

        For Each node As UserNode In _generalNode.Nodes
            If node.Checked Then
                newList.Add(node.NodeUser)
            End If
        Next
        Return newList
    End Function

    Public Sub ShowUsers(ByVal allUserList As SolveZo.BusinessObjects.User.List, ByVal allowedlist As AllowedUserList)
        trvUsers.Nodes.Clear()
        ' Pads the text with spaces to twice its length, so a 3-letter title becomes 6 characters.
        ' This gives the bold text set below room in the node.
        _generalNode = trvUsers.Nodes.Add(_generalNodeText.PadRight(_generalNodeText.Length * 2))
        _generalNode.ImageIndex = UserDefaultIcons.FolderClosed
        _generalNode.SelectedImageIndex = UserDefaultIcons.FolderClosed
        _generalNode.NodeFont = New Font(Font, FontStyle.Bold)

        For Each currentUser As User In allUserList
            AddUserToTreeView(currentUser, allowedlist.IsUserAllowed(currentUser))
        Next

        ' With no users, the grant label shows and both buttons are disabled. Otherwise the nodes
        ' are sorted by text.
        If _generalNode.Nodes.Count = 0 Then
            lblGrant.Visible = True
            btnSelectAll.Enabled = False
            btnSelectNone.Enabled = False
        Else
            trvUsers.Sort()
        End If
    End Sub

    ''' <summary>
    ''' Needs the root node that ShowUsers creates. EnsureVisible expands the root so the new node
    ''' can be seen.
    ''' </summary>
    Public Sub AddUserToTreeView(ByVal user As User, ByVal isChecked As Boolean)
        Dim newNode As New UserNode(user, isChecked, ilsTreeIcons)
        _generalNode.Nodes.Add(newNode)
        newNode.EnsureVisible()
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        SelectAll(True)
    End Sub

    Private Sub btnSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectNone.Click
        SelectAll(False)
    End Sub
    Public Sub SelectAll(ByVal IsSelectAll As Boolean)
        ' Setting the root's Checked raises AfterCheck, which also updates the editable children.
        ' The loop below then sets the same value again.
        _generalNode.Checked = IsSelectAll
        For Each node As UserNode In _generalNode.Nodes
            If node.IsEditable Then node.Checked = IsSelectAll
        Next
    End Sub

    Private Sub trvUsers_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvUsers.AfterCheck
        ' User nodes are skipped here, so only a change on the root spreads to the editable
        ' children.
        If Not TypeOf e.Node Is UserNode Then
            For Each node As UserNode In _generalNode.Nodes
                If node.IsEditable Then node.Checked = e.Node.Checked
            Next
        End If
    End Sub

    Public Sub Localize() Implements ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            lblUser.Text = .UserListControl_lblUser
            lblGrant.Text = .CommandListControl_lblGrant
            btnSelectAll.Text = .AddEditUserUI_btnSelectAll
            btnSelectNone.Text = .AddEditUserUI_btnSelectNone
            ' The menu items use the same strings as the matching buttons.
            tsmSelectAll.Text = .AddEditUserUI_btnSelectAll
            tsmSelectNone.Text = .AddEditUserUI_btnSelectNone
        End With
    End Sub

    Private Sub tsmSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSelectAll.Click
        SelectAll(True)
    End Sub

    Private Sub tsmSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSelectNone.Click
        SelectAll(False)
    End Sub

End Class
