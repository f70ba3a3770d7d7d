''' <summary>
''' A tree of locations with a bold root node and one checkable child per location is shown, and
''' callers read back which locations are checked. Init stores the root caption and must run before
''' ShowLocations, which builds the tree that every other member reads through _generalNode. The
''' _initializing flag is shared: while it is set, BeforeCheck lets any check change through and
''' AfterCheck raises no LocationCheckedChanged. Nodes locked by SetDisableLocations stay checked
''' and greyed, and bulk toggles skip them. When host filters are enabled, double-clicking a checked
''' editable node edits that location's HostFilterList.
''' </summary>
Public Class LocationListControl
    Implements Alnovik.ApplicationFramework.ILocalizable

    ''' <summary>
    ''' The node's text comes from LocationName, and both image indexes use the Location icon, value
    ''' 6.
    ''' </summary>
    Private Class LocationNode
        Inherits TreeNode
        Public NodeLocation As SolveZo.BusinessObjects.Location
        ''' <summary>
        ''' Only SetDisableLocations clears this flag. After that, BeforeCheck cancels user clicks
        ''' on the node, and the bulk toggles leave it alone.
        ''' </summary>
        Public IsEditable As Boolean = True
        Public Sub New(ByVal loc As SolveZo.BusinessObjects.Location, ByVal isChecked As Boolean, ByVal ils As ImageList)
            MyBase.New(loc.LocationName)
            Me.Checked = isChecked
            Me.SelectedImageIndex = LocationDefaultIcons.Location
            Me.ImageIndex = LocationDefaultIcons.Location
            Me.NodeLocation = loc
        End Sub
    End Class

    Private Enum LocationDefaultIcons
        FolderClosed = 0
        EmptyWindow = 1
        Location = 6
    End Enum

    ''' <summary>
    ''' This starts True, so check changes before the first ShowLocations are not vetted and raise
    ''' no event.
    ''' </summary>
    Private _initializing As Boolean = True
    Private _generalNode As TreeNode = Nothing
    Private _generalNodeText As String = String.Empty
    Private _showhostfilterlist As Boolean = False

    ''' <summary>
    ''' ShowLocations reads this caption, so Init has to run first.
    ''' </summary>
    Public Sub Init(ByVal generalNodeText As String)

        Me.Localize()

        _generalNodeText = generalNodeText

    End Sub

    Public ReadOnly Property HasLocations() As Boolean
        Get
            ' This is False before ShowLocations and when the location list added no children.
            Return Me._generalNode IsNot Nothing AndAlso Me._generalNode.Nodes.Count > 0
        End Get
    End Property

    ''' <summary>
    ''' A locked node counts as checked but is left out here. GetAllSelectedLocationList includes
    ''' it.
    ''' </summary>
    Public Function GetSelectedLocationList() As SolveZo.BusinessObjects.AllowedLocationList
        Dim locList As New SolveZo.BusinessObjects.AllowedLocationList()

        If _generalNode IsNot Nothing Then
            ' Every child of the root is a LocationNode, because AddGroupToTreeView is the only
            ' place that adds children.
            For Each loc As LocationNode In _generalNode.Nodes
                If loc.Checked AndAlso loc.IsEditable Then
                    locList.Add(loc.NodeLocation)
                End If
            Next
        End If

        Return locList
    End Function

    Public Function GetAllSelectedLocationList() As SolveZo.BusinessObjects.AllowedLocationList
        Dim locList As New SolveZo.BusinessObjects.AllowedLocationList()

        If _generalNode IsNot Nothing Then
            For Each loc As LocationNode In _generalNode.Nodes
                If loc.Checked Then
                    locList.Add(loc.NodeLocation)
                End If
            Next
        End If

        Return locList
    End Function

    ''' <summary>
    ''' ShowLocations must run first. Every node whose ID matches is forced checked, greyed and
    ''' locked. The flag lets the Checked change pass BeforeCheck without raising an event.
    ''' </summary>
    Public Sub SetDisableLocations(ByVal locationID As Long)
        _initializing = True
        For Each loc As LocationNode In _generalNode.Nodes
            If locationID = loc.NodeLocation.ID.Number Then
                loc.Checked = True
                loc.IsEditable = False
                loc.ForeColor = Drawing.Color.Gray
            End If
        Next
        _initializing = False
    End Sub

    Public Sub ShowLocations(ByVal allLocationList As SolveZo.BusinessObjects.Location.List, ByVal allowedlist As SolveZo.BusinessObjects.AllowedLocationList, Optional ByVal showhostfilterlist As Boolean = False)
        _initializing = True
        _showhostfilterlist = showhostfilterlist
        Me.trvLocations.Nodes.Clear()

        ' The caption is padded with spaces to twice its length, so a 5-character caption becomes
        ' 10. This gives the bold font set below room in the node's width.
        Me._generalNode = Me.trvLocations.Nodes.Add(Me._generalNodeText.PadRight(Me._generalNodeText.Length * 2))
        Me._generalNode.ImageIndex = 0
        Me._generalNode.SelectedImageIndex = 0
        Me._generalNode.NodeFont = New Drawing.Font(Me.Font, FontStyle.Bold)

        For Each loc As SolveZo.BusinessObjects.Location In allLocationList
            ' For each location, a non-empty HostFilterList from an allowed entry with the same ID
            ' is copied onto the passed-in location object. If several entries match, the last one
            ' wins.
            If _showhostfilterlist Then
                For Each l As SolveZo.BusinessObjects.Location In allowedlist
                    If l.ID.Number = loc.ID.Number AndAlso l.HostFilterList IsNot Nothing AndAlso l.HostFilterList.Count <> 0 Then
                        loc.HostFilterList = l.HostFilterList
                    End If
                Next
            End If
            ' The allowed list decides whether the node starts out checked.
            Me.AddGroupToTreeView(loc, allowedlist.IsLocationAllowed(loc))
        Next

        ' When there are no locations, the grant hint is shown and both bulk buttons are disabled.
        If Me._generalNode.Nodes.Count = 0 Then
            lblGrant.Visible = True

            btnSelectAll.Enabled = False
            btnSelectNone.Enabled = False
        Else
            Me.trvLocations.Sort()
        End If

        picInfo.Visible = _showhostfilterlist ' enable / disable hostfilter features
        lblMoreRights.Visible = _showhostfilterlist
        ' The flag is cleared last, so the checks set while building the tree raise no event.
        _initializing = False

    End Sub

    ''' <summary>
    ''' The root must already exist. EnsureVisible expands the root so the new child can be seen.
    ''' </summary>
    Public Sub AddGroupToTreeView(ByVal loc As SolveZo.BusinessObjects.Location, ByVal isChecked As Boolean)
        Dim ln As New LocationNode(loc, isChecked, Me.ilsTreeIcons)
        Me._generalNode.Nodes.Add(ln)
        ln.EnsureVisible()
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click, tsmSelectAll.Click
        Me.SelectAll(True)
    End Sub

    Private Sub btnSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectNone.Click, tsmSelectNone.Click
        Me.SelectAll(False)
    End Sub

    ''' <summary>
    ''' Setting the root's Checked triggers AfterCheck, which already cascades to the editable
    ''' children. The loop then applies the same value again. Outside initialization, each change
    ''' can raise LocationCheckedChanged.
    ''' </summary>
    Public Sub SelectAll(ByVal IsSelectAll As Boolean)

        Me._generalNode.Checked = IsSelectAll

        For Each loc As LocationNode In Me._generalNode.Nodes
            If loc.IsEditable Then loc.Checked = IsSelectAll
        Next

    End Sub

    Public Event LocationCheckedChanged()

    ''' <summary>
    ''' A change to the root, the only node that is not a LocationNode, is pushed to every editable
    ''' child. Each child change re-enters this handler.
    ''' </summary>
    Private Sub trvLocations_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvLocations.AfterCheck
        ' check all children
        If Not TypeOf e.Node Is LocationNode Then
            For Each ln As LocationNode In Me._generalNode.Nodes
                If ln.IsEditable Then ln.Checked = e.Node.Checked
            Next
        End If
        If Not Me._initializing Then RaiseEvent LocationCheckedChanged()
    End Sub

    Private Sub trvLocations_BeforeCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles trvLocations.BeforeCheck
        ' check if editing is allowed

        If _initializing Then Exit Sub

        ' The root is never vetoed. Only locked location nodes are refused, with a message.
        If TypeOf e.Node Is LocationNode Then
            Dim ln As LocationNode = e.Node
            If Not ln.IsEditable Then
                e.Cancel = True
                ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.ListControl_CannotEdit, ManagerApplication.Singleton.Resources.Strings.ListControl_NotEditable)
            End If
        End If
    End Sub

    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        Dim lang As SolveZo.Common.ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        Me.lblLocations.Text = lang.LocationListControl_lblLocations
        Me.lblGrant.Text = lang.LocationListControl_lblGrant
        Me.lblMoreRights.Text = lang.LocationListControl_lblMoreRight
        Me.btnSelectAll.Text = lang.AddEditUserUI_btnSelectAll
        Me.btnSelectNone.Text = lang.AddEditUserUI_btnSelectNone
        Me.tsmSelectAll.Text = lang.AddEditUserUI_btnSelectAll
        Me.tsmSelectNone.Text = lang.AddEditUserUI_btnSelectNone

        lang = Nothing

    End Sub

    ''' <summary>
    ''' The filter dialog opens only when host filters are shown and the node is both editable and
    ''' checked. A locked node gets the not-editable message instead.
    ''' </summary>
    Private Sub trvLocations_NodeMouseDoubleClick(sender As System.Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles trvLocations.NodeMouseDoubleClick
        If TypeOf e.Node Is LocationNode AndAlso _showhostfilterlist Then
            Dim ln As LocationNode = e.Node
            If ln.IsEditable Then
                If ln.Checked Then
                    Dim filterUI As New HostFilterConditionUI(ln.NodeLocation.HostFilterList, "signin/prebook")
                    If filterUI.ShowDialog(Me) = DialogResult.OK Then
                        ' The existing list is emptied and refilled in place rather than replaced.
                        ' The location object held by the node therefore carries the edited
                        ' filters into GetSelectedLocationList.
                        ln.NodeLocation.HostFilterList.Clear()
                        ln.NodeLocation.HostFilterList.AddRange(filterUI.HostFilterList)
                    End If
                End If
            Else
                ManagerApplication.Singleton.Resources.ShowMessage(ManagerApplication.Singleton.Resources.Strings.ListControl_CannotEdit, ManagerApplication.Singleton.Resources.Strings.ListControl_NotEditable)
            End If
        End If
    End Sub
End Class
