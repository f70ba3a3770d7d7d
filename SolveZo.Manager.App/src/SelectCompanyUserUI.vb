Imports SolveZo.BusinessObjects

''' <summary>
''' Picks a person of the company (a host with a user name) to become a user of the program.
''' </summary>
Public Class SelectCompanyUserUI
    Inherits ListPickDialog

    ''' <summary>
    ''' The user made from the picked person; Nothing until OK.
    ''' </summary>
    Public _selectedUser As User

    Public Sub New(ByVal multiSelect As Boolean, ByVal domain As String, ByVal root As String)
        MyBase.New()
        Dim st As SolveZo.Common.ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Dim hosts As IEnumerable(Of Host) = ManagerApplication.Singleton.Lists.GetHostList(True, Nothing).Where(Function(h) h.UserName <> String.Empty)
        Fill({st.AddEditUserUI_lblUserName, st.AddEditUserUI_lblDisplayName, st.AddEditUserUI_lblEmail}, hosts,
             Function(h As Host) {h.UserName, h.FullName, h.Email})
        AddHandler FormClosing, AddressOf OnClosing
    End Sub

    Private Overloads Sub OnClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        Dim h As Host = TryCast(SelectedTag(), Host)
        If DialogResult <> DialogResult.OK OrElse h Is Nothing Then Return
        _selectedUser = New User With {.UserName = h.UserName, .DisplayName = h.FullName, .Email = h.Email,
                                       .PhoneNumber = h.PhoneNumber, .CellPhone = h.CellPhone, .DNPath = h.DNPath}
    End Sub

End Class
