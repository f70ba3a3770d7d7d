' Lists the groups of an allowed-group list in a list view, one row per group, with each row
' keeping its Group object, and sets the label and column captions from the application's string
' table. ShowGroups only appends rows, so calling it again without clearing the list shows each
' group a second time.
Imports Alnovik.BusinessServices
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.Common


Public Class GroupLocationControl
    Inherits UserControl
    Implements ILocalizable

#Region " Inner Class "


    ''' <summary>
    ''' Row type that carries the Group it displays, so a selected row can be mapped back to its
    ''' group.
    ''' </summary>
    Private Class GroupListViewItem
        Inherits ListViewItem

        Public Groups As Group

        Sub New(ByVal item As Group)
            MyBase.New(New String() { _
                item.GroupName})

            Groups = item
        End Sub
    End Class


#End Region

    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize

        Dim stringTable As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

        'localise location tab page
        Me.lblGroup.Text = stringTable.EditLocationUI_lblGroup
        Me.colGroupName.Text = stringTable.AddEditUserGroupUI_lblGroupName

        stringTable = Nothing
    End Sub


    Public Sub ShowGroups(ByVal allowedlist As AllowedGroupList)
        For Each g As Group In allowedlist
            Dim li As New GroupListViewItem(g)
            Me.lvwGroups.Items.Add(li)
        Next
    End Sub

End Class
