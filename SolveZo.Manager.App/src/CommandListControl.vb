Imports SolveZo.BusinessObjects
Imports System.Collections.Generic
Imports Alnovik.Common
Imports Alnovik.ApplicationFramework
Imports SolveZo.Common

Public Class CommandListControl
    Implements ILocalizable

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' BeforeCheck lets every check change through while this is True. It starts True and only
    ''' SetDisableCommands and SetDisableAccessGroupCommands set it to False, so nodes cannot be
    ''' locked against the user until one of them has run.
    ''' </summary>
    Dim _initializing As Boolean = True

#End Region

#Region " Init "

    Private Class CommandNode : Inherits TreeNode
        Public Sub New(ByVal cmd As RoleCommand, ByVal isChecked As Boolean, ByVal ils As ImageList)

            MyBase.New(cmd.DisplayText)
            Me.Checked = isChecked

            Dim ico As Image = cmd.DisplayIcon
            If ico Is Nothing Then
                Me.SelectedImageIndex = CommandDefaultIcons.EmptyWindow
                Me.ImageIndex = CommandDefaultIcons.EmptyWindow
            Else
                ' Each command with its own icon appends one image, and its index is the last
                ' slot. Slots 0 to 5 hold the designer images, which CommandDefaultIcons points
                ' into.
                ils.Images.Add(ico)
                Me.SelectedImageIndex = ils.Images.Count - 1
                Me.ImageIndex = ils.Images.Count - 1
            End If
            Me.NodeCommand = cmd
        End Sub
        Public NodeCommand As RoleCommand
        Public IsEditable As Boolean = True
    End Class

    Private Enum CommandDefaultIcons As Integer
        FolderClosed = 0
        EmptyWindow = 1
    End Enum

    Private _generalNode As TreeNode = Nothing
    Private _generalNodeText As String = String.Empty
    Private _prebookparentNode As TreeNode = Nothing

    Public Sub Init(ByVal generalNodeText As String)
        ' Init has to run before ShowCommands, which reads _generalNodeText for the heading.
        Localize()
        _generalNodeText = generalNodeText
    End Sub

    Public ReadOnly Property HasCommands() As Boolean
        Get
            ' After ShowCommands this is always True, because the heading node is added even for
            ' an empty list.
            Return (Me.trvCommands.Nodes.Count > 0)
        End Get
    End Property

#End Region

#Region " Get selected commands "

    ''' <summary>
    ''' Return a commandlist based on the selected checkboxes
    ''' </summary>
    ''' <remarks></remarks>
    Public Function GetSelectedCommandList() As AllowedCommandList
        Dim list As New AllowedCommandList
        'Is there a check box selected ?
        If Not _generalNode Is Nothing Then
            ' Locked nodes are skipped even when shown checked, so their state is never returned.
            ' The result is empty if ShowCommands has not run.
            For Each nodeCmd As CommandNode In _generalNode.Nodes
                If nodeCmd.Checked AndAlso nodeCmd.IsEditable Then list.Add(nodeCmd.NodeCommand.CommandID)
                Dim commandId As String = nodeCmd.NodeCommand.CommandID
                Select Case commandId
                    Case RoleCommand.MobileCommand.PrebookVisitor
                        For Each nodeCmdchild As CommandNode In nodeCmd.Nodes
                            If nodeCmdchild.Checked AndAlso nodeCmdchild.IsEditable Then list.Add(nodeCmdchild.NodeCommand.CommandID)
                        Next
                End Select

            Next
        End If
        Return list
    End Function
#End Region

#Region " Set disable commands "
    ''' <summary>
    ''' Needs ShowCommands first because _generalNode is used directly. _initializing is raised so
    ''' these programmatic changes pass BeforeCheck without the not-editable message. It is lowered
    ''' at the end, which arms the lock for user clicks.
    ''' </summary>
    Public Sub SetDisableCommands(ByVal cmd As String)
        'When the value "cmd" is given, we will disable the given function in the treeview

        _initializing = True


        For Each nodeCmd As CommandNode In _generalNode.Nodes
            'If the give command is equal to the myvisitors function
            If cmd = RoleCommand.UserRoleCommand.AccessGroupVisitor Then

                'And if the given command is equal to the categories
                If cmd = nodeCmd.NodeCommand.CommandID Then
                    'We will check first if the visitor is using the passagesystem and HTTP COMMUNICATION then we will
                    'disable the "checked" property of it
                    If ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn AndAlso ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.Rco AndAlso ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.httpRcoEnable Then
                        ' With passage integration on, the M5 RCO model and HTTP enabled, the node
                        ' stays locked but checked; in every other case it is locked unchecked.
                        nodeCmd.Checked = True 'We keep it checked because the mobile available functions that will
                        'be passed is not depend on this one.
                        nodeCmd.IsEditable = False
                        nodeCmd.ForeColor = Drawing.Color.Gray
                    Else
                        nodeCmd.Checked = False
                        nodeCmd.IsEditable = False
                        nodeCmd.ForeColor = Drawing.Color.Gray
                    End If
                    'We set the forecolor to gray for to indicatate the UI that it is disabled
                End If
            ElseIf cmd = nodeCmd.NodeCommand.CommandID Then
                ' Any other named command is locked in the checked state.
                nodeCmd.Checked = True
                nodeCmd.IsEditable = False
                nodeCmd.ForeColor = Drawing.Color.Gray
            End If

            'Is my visitor is to be check ? (Mobile available function)
            If cmd = RoleCommand.MobileCommand.AccessGroupVisitor Then
                'Check then if prebook is present
                Dim commandId As String = nodeCmd.NodeCommand.CommandID
                Select Case commandId
                    ' With the same passage settings the mobile access-group child follows its
                    ' prebook parent: locked checked when the parent is checked, editable and
                    ' unchecked otherwise. Without them it is locked unchecked.
                    Case RoleCommand.MobileCommand.PrebookVisitor
                        For Each nodeCmdchild As CommandNode In nodeCmd.Nodes
                            'Of course is our visitor is using the passagesystem and HTTP COMM,the prebook's function should be enable
                            If ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.IsPassageSystemIntegrationOn AndAlso ManagerApplication.Singleton.GlobalSettings.PassageSystemSetting.PassageSystemModelType = PassageSystemSettings.PassageSystemModelTypes.Rco AndAlso ManagerApplication.Singleton.GlobalSettings.RcoRCardM5SystemSetting.httpRcoEnable Then
                                'We will check if the given command "cmd" is = to the prebook function cmd
                                If cmd = nodeCmdchild.NodeCommand.CommandID Then
                                    'If YES!!
                                    If nodeCmd.Checked Then
                                        'in the case that the myvisitors function is checked, we will check this one too 
                                        nodeCmdchild.Checked = True
                                        nodeCmdchild.IsEditable = False
                                        nodeCmdchild.ForeColor = Drawing.Color.Gray
                                    Else
                                        'if the myvisitors function is not checked, we will uncheck this function
                                        nodeCmdchild.Checked = False
                                        nodeCmdchild.IsEditable = True
                                        nodeCmdchild.ForeColor = Drawing.Color.Black
                                    End If
                                End If
                            Else
                                'Else if the visitor is not using che passagesystem and HTTP COMM,we will disable the prebook function
                                If cmd = nodeCmdchild.NodeCommand.CommandID Then
                                    nodeCmdchild.Checked = False
                                    nodeCmdchild.IsEditable = False
                                    nodeCmdchild.ForeColor = Drawing.Color.Gray
                                End If
                            End If
                        Next
                End Select
            End If
        Next
        _initializing = False

    End Sub
#End Region

#Region " Set disable accessgroup visitor commands "

    ''' <summary>
    ''' Unlike SetDisableCommands, this always locks the matching node unchecked, whatever the
    ''' passage settings.
    ''' </summary>
    Public Sub SetDisableAccessGroupCommands(ByVal cmd As String)
        'This function is to disable the myvisitors (access group for visitor) function for guard + the prebook in accessgroup

        _initializing = True

        For Each nodeCmd As CommandNode In _generalNode.Nodes
            'Is the general command is part of the Command's enumeration ?
            If cmd = RoleCommand.UserRoleCommand.AccessGroupVisitor Then
                'We check if the command is equal to the categories (for guard)
                If cmd = nodeCmd.NodeCommand.CommandID Then
                    'In that case we disable it 
                    nodeCmd.Checked = False
                    nodeCmd.IsEditable = False
                    nodeCmd.ForeColor = Drawing.Color.Gray
                End If
            End If
            'Is my visitor is to be check ? (Mobile available function)
            If cmd = RoleCommand.MobileCommand.AccessGroupVisitor Then
                'Check then if prebook is present
                Dim commandId As String = nodeCmd.NodeCommand.CommandID
                Select Case commandId
                    Case RoleCommand.MobileCommand.PrebookVisitor
                        For Each nodeCmdchild As CommandNode In nodeCmd.Nodes
                            ' We check if the given cmd is equal to the prebook function cmd
                            If cmd = nodeCmdchild.NodeCommand.CommandID Then
                                nodeCmdchild.Checked = False
                                nodeCmdchild.IsEditable = False
                                nodeCmdchild.ForeColor = Drawing.Color.Gray
                            End If
                        Next
                End Select


            End If
        Next
        _initializing = False
    End Sub

#End Region

#Region " Display commands "

    Public Sub ShowCommands(ByVal allCommandList As List(Of String), ByVal allowedlist As AllowedCommandList)

        Me.trvCommands.Nodes.Clear()
        ' A bold NodeFont is drawn wider than the width the tree reserves for the text, so the
        ' heading is padded with spaces to twice its length, for example 8 characters become 16,
        ' to keep it from being clipped.
        _generalNode = Me.trvCommands.Nodes.Add(_generalNodeText.PadRight((_generalNodeText.Length * 2)))
        _generalNode.ImageIndex = CommandDefaultIcons.FolderClosed
        _generalNode.SelectedImageIndex = CommandDefaultIcons.FolderClosed

        'Using bold treeview nodes for the main heading
        _generalNode.NodeFont = New Font(Me.Font, FontStyle.Bold)

        'generating command list
        For Each aCmd As String In allCommandList
            Dim cmd As RoleCommand = UserRoleScopeCommon.GetCommand(aCmd)
            AddCommandToTreeView(cmd, allowedlist.IsCommandAllowed(aCmd))
        Next

        'if there were no commands at all (licensing or so...) 
        If _generalNode.Nodes.Count = 0 Then
            Me.lblGrant.Visible = True
            Me.btnSelectAll.Enabled = False
            Me.btnSelectNone.Enabled = False
        Else
            'There are some commands around
            Me.trvCommands.Sort()
        End If

    End Sub

    Public Sub AddCommandToTreeView(ByVal cmd As RoleCommand, ByVal isChecked As Boolean)

        Dim nNode As New CommandNode(cmd, isChecked, Me.ilsTreeIcons)

        Select Case cmd.CommandID
            Case RoleCommand.MobileCommand.PrebookVisitor
                _prebookparentNode = nNode
                _generalNode.Nodes.Add(nNode)
            Case RoleCommand.MobileCommand.AccessGroupVisitor
                ' PrebookVisitor must come before AccessGroupVisitor in the command list,
                ' otherwise _prebookparentNode is still Nothing here and the nested add throws.
                _prebookparentNode.Nodes.Add(nNode)
            Case Else
                _generalNode.Nodes.Add(nNode)
        End Select

        ' EnsureVisible expands the heading and the prebook parent so nested commands are shown
        ' open.
        nNode.EnsureVisible()

    End Sub


#End Region

#Region " Select all "

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click, tsmSelectAll.Click

        SelectAll(True)

    End Sub

#End Region

#Region " Select none "
    Private Sub btnSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectNone.Click, tsmSelectNone.Click

        SelectAll(False)

    End Sub
#End Region

#Region " Select all and none functionality "
    Public Sub SelectAll(ByVal IsSelectAll As Boolean)

        ' Checking the heading raises AfterCheck, which already applies the state to the editable
        ' commands; the loop below gives the same result.
        _generalNode.Checked = IsSelectAll

        For Each nodeCmd As CommandNode In _generalNode.Nodes
            If nodeCmd.IsEditable Then nodeCmd.Checked = IsSelectAll
            'Check if the parent is my visitor with prebook command
            Dim commandId As String = nodeCmd.NodeCommand.CommandID
            Select Case commandId
                Case RoleCommand.MobileCommand.PrebookVisitor
                    For Each nodeCmdChild As CommandNode In nodeCmd.Nodes
                        If nodeCmdChild.IsEditable Then nodeCmdChild.Checked = IsSelectAll
                    Next
            End Select
        Next

    End Sub
#End Region

#Region " Check editability "

    Private Sub trvCommands_BeforeCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) _
    Handles trvCommands.BeforeCheck

        'while initializing we should be able to set it to whatever
        If _initializing Then Return

        If TypeOf e.Node Is CommandNode Then
            Dim cmd As CommandNode = CType(e.Node, CommandNode)
            If Not cmd.IsEditable Then
                e.Cancel = True
                CType(ManagerApplication.Singleton.Resources, AppResources).ShowMessage _
                (ManagerApplication.Singleton.Resources.Strings.ListControl_CannotEdit, ManagerApplication.Singleton.Resources.Strings.ListControl_NotEditable)
            End If

        End If

    End Sub

#End Region

    Private Sub trvCommands_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles _
    trvCommands.AfterCheck

        ' Only the root node is not a CommandNode, so this branch runs when the heading itself is
        ' toggled and pushes its state to every editable command, including the nested prebook
        ' children.
        If Not TypeOf e.Node Is CommandNode Then

            For Each nodeCmd As CommandNode In _generalNode.Nodes
                If nodeCmd.IsEditable Then nodeCmd.Checked = e.Node.Checked
                'Check if the parent is my visitor with prebook command
                Dim commandId As String = nodeCmd.NodeCommand.CommandID
                Select Case commandId
                    Case RoleCommand.MobileCommand.PrebookVisitor
                        For Each nodeCmdChild As CommandNode In nodeCmd.Nodes
                            If nodeCmdChild.IsEditable Then nodeCmdChild.Checked = e.Node.Checked
                        Next
                End Select
                'Check if the child is the category with my visitor command
                Dim commandeId2 As String = nodeCmd.NodeCommand.CommandID
                Select Case commandeId2
                    Case RoleCommand.MobileCommand.AccessGroupVisitor
                        If e.Node.Checked AndAlso Not Me._prebookparentNode.Checked Then Me._prebookparentNode.Checked = e.Node.Checked
                End Select
            Next
        Else
            Dim nodeCmd As CommandNode = CType(e.Node, CommandNode)
            'Is the node is prebook
            Dim commandId As String = nodeCmd.NodeCommand.CommandID
            ' Only unchecking the prebook node cascades, clearing its editable children. Checking
            ' it leaves them as they are.
            Select Case commandId
                Case RoleCommand.MobileCommand.PrebookVisitor
                    For Each nodeCmdChild As CommandNode In nodeCmd.Nodes
                        If Not nodeCmd.Checked AndAlso nodeCmdChild.IsEditable Then nodeCmdChild.Checked = e.Node.Checked
                    Next
            End Select

            'Check if my visitor need to be check too
            Dim commandId2 As String = nodeCmd.NodeCommand.CommandID

            ' Checking the access-group child also checks the prebook parent, so a selected child
            ' never sits under an unchecked prebook node. The parent's own AfterCheck then runs
            ' with Checked = True and leaves the children alone, so this does not loop. If the
            ' parent is locked while _initializing is False, BeforeCheck cancels it and shows the
            ' not-editable message.
            Select Case commandId2
                Case RoleCommand.MobileCommand.AccessGroupVisitor
                    If e.Node.Checked AndAlso Not Me._prebookparentNode.Checked Then Me._prebookparentNode.Checked = e.Node.Checked
            End Select
        End If

    End Sub

#Region " Localize "

    Public Sub Localize() Implements ILocalizable.Localize
        Dim res As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        Me.lblCommands.Text = res.AddEditUserUI_lblAllowedcommands
        Me.lblGrant.Text = res.CommandListControl_lblGrant
        Me.btnSelectAll.Text = res.AddEditUserUI_btnSelectAll
        Me.btnSelectNone.Text = res.AddEditUserUI_btnSelectNone

        Me.tsmSelectAll.Text = res.AddEditUserUI_btnSelectAll
        Me.tsmSelectNone.Text = res.AddEditUserUI_btnSelectNone

        res = Nothing
    End Sub

#End Region

End Class
