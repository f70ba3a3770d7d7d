Imports SolveZo.BusinessObjects

''' <summary>
''' Picks a host from the host register; OK with no row picked clears the choice.
''' </summary>
Public Class SelectHostUI
    Inherits ListPickDialog

    Public Sub New()
        MyBase.New()
        Dim st As SolveZo.Common.ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Fill({st.EditHostUI_lblFullName, st.EditHostUI_lblDepartment}, ManagerApplication.Singleton.Lists.GetHostList(False, Nothing),
             Function(h As Host) {h.FullName, h.Department})
    End Sub

    Public ReadOnly Property SelectedHost As Host
        Get
            Return TryCast(SelectedTag(), Host)
        End Get
    End Property

End Class
