Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' Adds many users at once: one line each, "user name;display name;e-mail".
''' </summary>
Public Class ImportUserUI
    Inherits FieldEditDialog

    Private _lines As String = String.Empty

    Public Sub New()
        MyBase.New()
        imgBox.Visible = False
        Text = ManagerApplication.Singleton.Resources.Strings.AddEditUserUI_Text
        AddField(ManagerApplication.Singleton.Resources.Strings.AddEditUserUI_lblUserName, String.Empty, Sub(v) _lines = v)
    End Sub

    ''' <summary>
    ''' Makes and saves a user per line; lines without a user name are left out.
    ''' </summary>
    Public Shared Function SaveUsers(ByVal lines As String) As User.List
        Dim users As New User.List
        For Each line As String In lines.Split({vbCr, vbLf, ","c}, StringSplitOptions.RemoveEmptyEntries)
            Dim parts As String() = line.Split(";"c)
            If parts(0).Trim = String.Empty Then Continue For
            Dim u As New User With {.UserName = parts(0).Trim}
            u.DisplayName = If(parts.Length > 1, parts(1).Trim, u.UserName)
            If parts.Length > 2 Then u.Email = parts(2).Trim
            users.Add(u)
        Next
        If users.Count > 0 Then
            Dim svc As New BsUserSave(users)
            svc.Execute()
        End If
        Return users
    End Function

    Public Overloads Function ShowDialog() As DialogResult
        If Not ShowFields(Nothing) Then Return DialogResult.Cancel
        SaveUsers(_lines)
        Return DialogResult.OK
    End Function

End Class
