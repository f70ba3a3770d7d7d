Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' Shows the log of what the users of the program have done.
''' </summary>
Public Class ViewUserLogUI
    Inherits ListPickDialog

    Public Sub New()
        MyBase.New()
        btnOk.Visible = False
        Dim svc As New BsUserLogGetList()
        svc.Execute()
        Fill({"Time", "User", "Computer", "Action", "Description"}, svc.Result.OrderByDescending(Function(l) l.LogDateTime),
             Function(l As UserLog) {l.LogDateTime.ToString("g"), If(l.User Is Nothing, String.Empty, l.User.UserName), l.SourceComputerName, l.LogAction.ToString, l.LogDescription})
    End Sub

End Class
