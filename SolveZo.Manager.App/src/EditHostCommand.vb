' Shows the modal host editor for one Host and, when the dialog returns True, saves the host and
' then its file through two business services. The typed Execute overload wraps the host in the
' nested Arguments class, which ExecuteCommand unwraps.
Imports Alnovik.ApplicationFramework
Imports Alnovik.ApplicationFramework.PageManager
Imports Alnovik.BusinessServices

Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' The command to show the Edit host dialog
''' </summary>
Public Class EditHostCommand
	Inherits AppCommand

	''' <summary>
	''' Shows the edit host dialog
	''' </summary>
	''' <param name="sender"></param>
       ''' <param name="host"></param>
       Public Overloads Sub Execute(ByVal sender As Object, ByVal host As Host)
           Dim arg As New Arguments
           arg.Host = host

           MyBase.Execute(sender, arg)
       End Sub

	Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As Alnovik.ApplicationFramework.AppCommandArguments)

           ' Other argument types and a Nothing host are ignored without any message.
           If TypeOf args Is Arguments Then
               Dim host As Host = CType(args, Arguments).Host
               If host Is Nothing Then
                   Exit Sub
               End If
               ' The host is marked NotLoaded before editing. It becomes SavedOK only after both
               ' saves finish, so a cancelled dialog or a throwing service leaves it NotLoaded.
               host.State = StatefulBusinessObject.ObjectState.NotLoaded

               Dim f As New EditHostUI
               Dim save As Boolean = f.ShowDialog(ManagerApplication.Singleton.MainForm, host)

               If save Then
                   Dim svc As New BsHostSave(host)
                   svc.Execute()

                   Dim svc2 As New BsHostFileSave(host)
                   svc2.Execute()
                   host.State = StatefulBusinessObject.ObjectState.SavedOK
               End If
           End If

	End Sub

	Public Class Arguments
		Inherits AppCommandArguments

		Public Host As Host
	End Class

End Class
