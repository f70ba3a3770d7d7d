' Shows a dialog of the hosts passed to the constructor and lets the user pick the one host to
' keep. The constructor must load the controls, store the list, apply the localized texts and then
' fill the list view, in that order. Selecting a row also checks that row, and only the checked
' items matter when OK is pressed. OK runs BsHostMerge with the checked host and every unchecked
' host, then closes the dialog with an OK result.
Imports SolveZo.BusinessObjects
Imports Alnovik.ApplicationFramework
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessServices
Imports SolveZo.Common

Public Class MergeHostUI
  Implements ILocalizable

  ''' <summary>
  ''' Set only when OK succeeds; after Cancel it stays Nothing.
  ''' </summary>
  Public SelectedHost As SolveZo.BusinessObjects.Host = Nothing

  Private _hostList As List(Of Host) = New List(Of Host)()
#Region "Constructor"
  Public Sub New(ByVal hostList As List(Of Host))
    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Replaces the empty default list, so the hosts shown are exactly the ones passed in.
    _hostList = hostList

    Localize()

    ShowHostList()
  End Sub
#End Region
#Region "ILocalizable"
  Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
    Dim resources As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

    Me.Text = resources.MergeHostUI_Text
    lblInfoTextHeader.Text = resources.MergeHostUI_lblInfoTextHeader
    lblHeaderInfo.Text = resources.MergeHostUI_lblHeaderInfo
    colName.Text = resources.HostListUI_colName
    colDepartment.Text = resources.HostListUI_colDepartment
    colLocation.Text = resources.HostListUI_colLocation
    colPhone.Text = resources.HostListUI_colPhone
    colEmail.Text = resources.HostListUI_colEmail
    colCompany.Text = resources.HostListUI_colCompany
    colCellPhone.Text = resources.HostListUI_colCellPhone
    colActive.Text = resources.HostListUI_colActive
    colRFIDNumber.Text = resources.HostListUI_colRFIDNumber
    colIDNumber.Text = resources.HostListUI_colIDNumber
    btnOk.Text = resources.ButtonOK
    btnCancel.Text = resources.ButtonCancel

    resources = Nothing
  End Sub
#End Region
#Region "Private HostList method"
  Private Sub ShowHostList()
    lvwHosts.HideSelection = False

    Dim okToChangeActive As Integer = 1
    lvwHosts.BeginUpdate()

    ' With no sorter, the rows keep the order of _hostList.
    lvwHosts.ListViewItemSorter() = Nothing
    lvwHosts.Items.Clear()

    Dim imgList As ImageList = New ImageList()
    imgList.ImageSize = New Size(30, 30)
    imgList.ColorDepth = ColorDepth.Depth32Bit

    ' Index 0 is the default picture for hosts without an image; host images are appended after
    ' it.
    imgList.Images.Add(Global.SolveZo.Manager.App.My.Resources.Resources.user_32_dis)
    lvwHosts.SmallImageList = imgList

    For Each host As Host In _hostList
      AddHostListItem(host)
    Next

    lvwHosts.EndUpdate()
  End Sub

  Private Function AddHostListItem(ByVal host As Host) As HostListViewItem
    Dim item As HostListViewItem = New HostListViewItem(host)

    If Not (host.HostImage Is Nothing) Then
      lvwHosts.SmallImageList.Images.Add(host.HostImage)
      ' The new image is the last one, so with two images already present it gets index 2.
      item.ImageIndex = lvwHosts.SmallImageList.Images.Count - 1
    Else
      item.ImageIndex = 0
    End If

    lvwHosts.Items.Add(item)

    Return item
  End Function

#End Region
#Region "Private HostListViewItem class"
  Private Class HostListViewItem
    Inherits ListViewItem

    Public Host As Host

    Public Sub New(ByVal item As Host)
      ' The values fill the columns in this order, starting with the padded full name.
      MyBase.New((New String() {"   " & item.FullName, item.Company, item.IDNumber, item.Email, item.Department, item.Location, item.PhoneNumber, item.CellPhone, GetActiveText(item.HostStatus), item.RFIDCode}))
      Me.Host = item
    End Sub

    ''' <summary>
    ''' Status "1" gives the localized Yes text, "0" gives No, and any other value gives an empty
    ''' cell.
    ''' </summary>
    Private Shared Function GetActiveText(ByVal hostStatus As String) As String
      If hostStatus = "1" Then
        Return ManagerApplication.Singleton.Resources.Strings.ButtonYes
      Else
        If hostStatus = "0" Then
          Return ManagerApplication.Singleton.Resources.Strings.ButtonNo
        Else
          Return String.Empty
        End If
      End If
    End Function
  End Class

#End Region
#Region "Private ListView event methods"
  ''' <summary>
  ''' Clears every check mark, then checks only the first selected row.
  ''' </summary>
  Private Sub lvwHosts_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwHosts.SelectedIndexChanged
    For Each item As HostListViewItem In lvwHosts.Items
      item.Checked = False
    Next

    If lvwHosts.SelectedItems.Count > 0 Then
      lvwHosts.SelectedItems.Item(0).Checked = True
    End If
  End Sub
#End Region
#Region "Private Button event methods"
  Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
    ' Guards against zero or several checked rows, which can occur if boxes are ticked directly.
    If lvwHosts.CheckedItems.Count = 0 Then
      ManagerApplication.Singleton.Resources.ShowMessage("Select at least one host", "Host")
    ElseIf (lvwHosts.CheckedItems.Count > 1) Then
      ManagerApplication.Singleton.Resources.ShowMessage("Multiple host selected", "Host")
    Else
      SelectedHost = CType(lvwHosts.CheckedItems(0), HostListViewItem).Host

      ' The merge list holds every host that is not checked.
      Dim hostList As SolveZo.BusinessObjects.Host.List = New SolveZo.BusinessObjects.Host.List

      For Each item As HostListViewItem In lvwHosts.Items
        If (Not item.Checked) Then
          hostList.Add(item.Host)
        End If
      Next

      Dim service As BsHostMerge = New BsHostMerge(SelectedHost, hostList)
      ' The merge runs before the dialog closes; if Execute throws, the dialog stays open.
      service.Execute()

      Me.DialogResult = DialogResult.OK
      Me.Close()
    End If
  End Sub

  Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
    Me.DialogResult = DialogResult.Cancel
    Me.Close()
  End Sub
#End Region
End Class
