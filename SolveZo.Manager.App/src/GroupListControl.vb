' Shows every group in a checkable tree under one bold top node, and reports which editable groups
' the user ticked. Init stores the top node's caption and localizes the labels, so it must run
' before ShowGroups. ShowGroups rebuilds the tree from the full group list, ticks the groups the
' allowed list permits, and sorts them. Checking the top node, or using the select-all and
' select-none buttons and menu items, cascades to editable children through the AfterCheck
' handler. GetSelectedGroupList reads the ticks back, and GroupCheckedChanged is raised on check
' changes except while ShowGroups is building.
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessObjects

Public Class GroupListControl
    Implements ILocalizable

#Region "Member variables"
    ''' <summary>
    ''' Starts True and is False once a ShowGroups call finishes. While it is set, AfterCheck does
    ''' not raise GroupCheckedChanged.
    ''' </summary>
    Private _initializing As Boolean = True
    ''' <summary>
    ''' Every GroupNode is added beneath this node, so the methods that walk its children need
    ''' ShowGroups to have created it first.
    ''' </summary>
    Private _generalNode As TreeNode = Nothing
    Private _generalNodeText As String = String.Empty
#End Region

#Region "Methods"
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The caption stored here becomes the top node's text at the next ShowGroups.
    ''' </summary>
    Public Sub Init(ByVal generalNodeText As String)
        Localize()

        Me._generalNodeText = generalNodeText
    End Sub

    Public ReadOnly Property HasGroups() As Boolean
        Get
            Return (trvGroups.Nodes.Count > 0)
        End Get
    End Property

    ''' <summary>
    ''' Only direct children of the top node are read, and a group counts only when it is both
    ''' checked and editable, so a tree with nothing ticked gives an empty list.
    ''' </summary>
    Public Function GetSelectedGroupList() As AllowedGroupList
        'load selected allowed group list
        Dim allowedgroups As AllowedGroupList = New AllowedGroupList
        For Each grpnode As GroupNode In _generalNode.Nodes
            If (grpnode.Checked AndAlso grpnode.IsEditable) Then
                allowedgroups.Add(grpnode.NodeGroup)
            End If
        Next
        Return allowedgroups
    End Function

    Public Sub ShowGroups(ByVal allGroupList As Group.List, ByVal allowedlist As AllowedGroupList)
        _initializing = True
        'Clear tree nodes
        trvGroups.Nodes.Clear()
        'Add general node
        _generalNode = trvGroups.Nodes.Add(_generalNodeText.PadRight(_generalNodeText.Length * 2))
        _generalNode.ImageIndex = 0
        _generalNode.SelectedImageIndex = 0
        _generalNode.NodeFont = New System.Drawing.Font(Me.Font, System.Drawing.FontStyle.Bold)
        'Add existing groups to users list
        'And add groups to treevew
        For Each grp As Group In allGroupList
            Me.AddGroupToTreeView(grp, allowedlist.IsGroupAllowed(grp))
        Next

        'Only the case when current user has no rights to assign commands and of course no groups
        If _generalNode.Nodes.Count = 0 Then
            lblGrant.Visible = True
            btnSelectAll.Enabled = False
            btnSelectNone.Enabled = False
        Else
            trvGroups.Sort()
        End If

        _initializing = False
    End Sub

    Private Class GroupNode
        Inherits TreeNode

#Region "Properties"
        Public NodeGroup As Group
        Public IsEditable As Boolean = True
#End Region

#Region "Methods"
        Sub New(ByVal grp As Group, ByVal isChecked As Boolean, ByVal ils As ImageList)
            MyBase.New(grp.GroupName)
            Me.Checked = isChecked

            Const groupIcon As GroupDefaultIcons = GroupDefaultIcons.Group

            Me.SelectedImageIndex = groupIcon
            Me.ImageIndex = groupIcon

            Me.NodeGroup = grp

        End Sub

#End Region

    End Class

    Private Enum GroupDefaultIcons
        FolderClosed = 0
        EmptyWindow = 1
        Group = 6
    End Enum


    Public Sub AddGroupToTreeView(ByVal grp As Group, ByVal isChecked As Boolean)
        Dim newGroupNode As New GroupNode(grp, isChecked, ilsTreeIcons)
        _generalNode.Nodes.Add(newGroupNode)
        newGroupNode.EnsureVisible()
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectAll.Click, tsmSelectAll.Click
        SelectAll(True)
    End Sub

    Private Sub btnSelectNone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectNone.Click, tsmSelectNone.Click
        SelectAll(False)
    End Sub

    Private Sub SelectAll(ByVal IsSelectAll As Boolean)
        ' Changing the top node fires AfterCheck, which already cascades to editable children. The
        ' loop then sets the same values directly.
        Me._generalNode.Checked = IsSelectAll
        For Each node As GroupNode In Me._generalNode.Nodes
            If (node.IsEditable) Then
                node.Checked = IsSelectAll
            End If
        Next
    End Sub

#End Region

#Region "Events"

    Public Event GroupCheckedChanged()


    Private Sub trvGroups_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvGroups.AfterCheck
        'Select/deselect all children when selecting the parent
        If Not (TypeOf e.Node Is GroupNode) Then
            For Each node As GroupNode In Me._generalNode.Nodes
                If (node.IsEditable) Then
                    node.Checked = e.Node.Checked
                End If
            Next
        End If

        If Not _initializing Then
            RaiseEvent GroupCheckedChanged()
        End If
    End Sub

    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            lblGroups.Text = .GroupListControl_lblGroups
            lblGrant.Text = .CommandListControl_lblGrant

            btnSelectAll.Text = .AddEditUserUI_btnSelectAll
            btnSelectNone.Text = .AddEditUserUI_btnSelectNone

            tsmSelectAll.Text = .AddEditUserUI_btnSelectAll
            tsmSelectNone.Text = .AddEditUserUI_btnSelectNone
        End With
    End Sub

#End Region

End Class
