' Shows a list of visitors so the user can pick one to keep and passes that visitor plus all the
' others to BsVisitorMerge. The constructor stores the caller's list, localizes the captions and
' fills the list view with one row and icon per visitor. Selecting a row moves the single check
' mark to it. OK requires exactly one checked row, builds the merge list from the unchecked rows,
' runs the service and closes with DialogResult OK. The caller can then read SelectedVisitor.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices
Public Class MergeVisitorUI
    Implements Alnovik.ApplicationFramework.ILocalizable

    ''' <summary>
    ''' Stays Nothing unless OK passes both checks, so callers should read it only after
    ''' DialogResult OK.
    ''' </summary>
    Public SelectedVisitor As Visitor = Nothing

    Private _visitorList As New List(Of Visitor)

    Public Sub New(ByVal visitorList As List(Of Visitor))

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The initial empty list is replaced by the caller's own list reference, which
        ' ShowVisitorList walks.
        _visitorList = visitorList

        Localize()

        ShowVisitorList()

    End Sub

    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            Me.Text = .MergeVisitorUI_Text
            lblInfoTextHeader.Text = .MergeVisitorUI_lblInfoTextHeader
            lblHeaderInfo.Text = .MergeVisitorUI_lblHeaderInfo

            colIDNumber.Text = .VisitorListUI_colIDNumber
            colName.Text = .VisitorListUI_colName
            colDepartment.Text = .VisitorListUI_colDepartment
            colLocation.Text = .VisitorListUI_colLocation
            colPhone.Text = .VisitorListUI_colPhone
            colEmail.Text = .VisitorListUI_colEmail
            colCompany.Text = .VisitorListUI_colCompany
            colCellPhone.Text = .VisitorListUI_colCellPhone
            colActive.Text = .EditVisitorUI_activeVisitor
            colDescription.Text = .VisitorListUI_colDescriptions

            'Ok & Cancel button common text
            btnOk.Text = .ButtonOK
            btnCancel.Text = .ButtonCancel

        End With
    End Sub

    Private Sub ShowVisitorList()
        ' Keeps the chosen row highlighted while focus is on the OK or Cancel button.
        lvwVisitors.HideSelection = False
        Dim count As Integer = 1
        lvwVisitors.BeginUpdate()
        ' With no sorter, rows appear in the same order as _visitorList.
        lvwVisitors.ListViewItemSorter = Nothing
        lvwVisitors.Items.Clear()
        ' A fresh image list is built on each fill. Slot 0 holds the default icon that every
        ' visitor without a picture shares.
        Dim imageList As New ImageList()
        imageList.ImageSize = New Size(30, 30)
        imageList.ColorDepth = ColorDepth.Depth32Bit
        imageList.Images.Add(My.Resources.user_32_dis)
        lvwVisitors.SmallImageList = imageList

        Dim item As VisitorListViewItem
        For Each visitor As Visitor In _visitorList
            item = AddVisitorListItem(visitor)
        Next
        lvwVisitors.EndUpdate()
    End Sub

    ''' <summary>
    ''' A visitor with a picture appends it to the image list and points at the last slot. For
    ''' example, the first such visitor gets index 1, the next gets 2, and visitors without a
    ''' picture all use 0.
    ''' </summary>
    Private Function AddVisitorListItem(ByVal visitor As Visitor) As VisitorListViewItem
        Dim item As VisitorListViewItem

        item = New VisitorListViewItem(visitor)
        If visitor.VisitorImage IsNot Nothing Then
            lvwVisitors.SmallImageList.Images.Add(visitor.VisitorImage)
            item.ImageIndex = lvwVisitors.SmallImageList.Images.Count - 1
        Else
            item.ImageIndex = 0
        End If
        lvwVisitors.Items.Add(item)
        Return item
    End Function
    ''' <summary>
    ''' Clearing every check and then checking the first selected row keeps the checked state in
    ''' step with the selection.
    ''' </summary>
    Private Sub lvwVisitors_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwVisitors.SelectedIndexChanged
        For Each item As VisitorListViewItem In lvwVisitors.Items
            item.Checked = False
        Next

        If lvwVisitors.SelectedItems.Count > 0 Then
            lvwVisitors.SelectedItems(0).Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The sub-item order here must match the list view's column order: name with two leading
    ''' spaces, company, ID number, email, department, location, phone, cell phone, description,
    ''' active.
    ''' </summary>
    Public Class VisitorListViewItem
        Inherits ListViewItem
        Public Visitor As Visitor
        Public Sub New(ByVal item As Visitor)
            MyBase.New(New String() {"  " & item.FullName, item.Company, item.VisitorIDNumber, item.Email, item.Department, item.Location, item.Phone, item.CellPhone, item.Description, MergeVisitorUI.VisitorListViewItem.GetActiveText(item.UserState)})
            Visitor = item
        End Sub
        ''' <summary>
        ''' Active maps to the Yes text and Inactive to the No text. Any other state gives an empty
        ''' cell.
        ''' </summary>
        Private Shared Function GetActiveText(ByVal userstate As BusinessObjects.UserState.UserState) As String
            If userstate = BusinessObjects.UserState.UserState.Active Then
                Return ManagerApplication.Singleton.Resources.Strings.ButtonYes
            ElseIf userstate = BusinessObjects.UserState.UserState.Inactive Then
                Return ManagerApplication.Singleton.Resources.Strings.ButtonNo
            Else
                Return String.Empty
            End If
        End Function
    End Class

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' Both guards keep the form open, so the user can correct the checks and try again.
        If lvwVisitors.CheckedItems.Count = 0 Then
            ManagerApplication.Singleton.Resources.ShowMessage("Select at least one visitor", "Visitor")
            Exit Sub
        End If

        If lvwVisitors.CheckedItems.Count > 1 Then
            ManagerApplication.Singleton.Resources.ShowMessage("Multiple visitor selected", "Visitor")
            Exit Sub
        End If

        SelectedVisitor = CType(lvwVisitors.CheckedItems(0), VisitorListViewItem).Visitor
        ' Every unchecked row goes into the merge list, so the kept visitor is never merged into
        ' itself.
        Dim mergeVisitor As New Visitor.List
        For Each visitorItem As VisitorListViewItem In lvwVisitors.Items
            If visitorItem.Checked = False Then
                mergeVisitor.Add(visitorItem.Visitor)
            End If
        Next

        Dim service As New BsVisitorMerge(SelectedVisitor, mergeVisitor)
        ' If Execute throws, the lines below do not run, so the dialog stays open without a
        ' result.
        service.Execute()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel leaves SelectedVisitor as Nothing and runs no merge.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
