Imports SolveZo.BusinessObjects

''' <summary>
''' Shows a list of hosts (the users a directory, a file or a filter gives).
''' </summary>
Public Class ViewUsersUI
    Inherits ListPickDialog

    Public Sub ShowMe(ByVal hosts As Host.List)
        btnOk.Visible = False
        Dim st As SolveZo.Common.ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Fill({st.EditHostUI_lblFullName, st.EditHostUI_lblEmail, st.EditHostUI_lblDepartment, st.EditHostUI_lblCompany}, hosts,
             Function(h) {h.FullName, h.Email, h.Department, h.Company})
        ShowDialog()
    End Sub

End Class
