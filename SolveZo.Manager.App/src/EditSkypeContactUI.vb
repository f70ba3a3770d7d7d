Imports SolveZo.BusinessObjects

''' <summary>
''' Edits the Skype contacts the kiosk can call: one row per contact.
''' </summary>
Public Class EditSkypeContactUI
    Inherits Form

    Private ReadOnly grdContacts As New DataGridView With {.Dock = DockStyle.Fill, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Private WithEvents btnOk As New Button With {.Dock = DockStyle.Bottom}

    Public Property SkypeContactList As List(Of SkypeContact)

    Public Sub New(ByVal contacts As List(Of SkypeContact))
        SkypeContactList = contacts
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(500, 350)
        Controls.Add(grdContacts)
        Controls.Add(btnOk)
        btnOk.Text = ManagerApplication.Singleton.Resources.Strings.ButtonOK
        grdContacts.Columns.Add("SkypeName", "Skype name")
        grdContacts.Columns.Add("SkypeID", "Skype ID")
        For Each c As SkypeContact In contacts
            grdContacts.Rows.Add(c.SkypeName, c.SkypeID)
        Next
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        Dim result As New List(Of SkypeContact)
        For Each row As DataGridViewRow In grdContacts.Rows
            If row.IsNewRow Then Continue For
            Dim name As String = Convert.ToString(row.Cells(0).Value), id As String = Convert.ToString(row.Cells(1).Value)
            Dim c As SkypeContact = SkypeContactList.FirstOrDefault(Function(x) x.SkypeID = id)
            If c Is Nothing Then c = New SkypeContact With {.ID = Guid.NewGuid.ToString}
            c.SkypeName = name
            c.SkypeID = id
            result.Add(c)
        Next
        SkypeContactList = result
        DialogResult = DialogResult.OK
    End Sub

End Class
