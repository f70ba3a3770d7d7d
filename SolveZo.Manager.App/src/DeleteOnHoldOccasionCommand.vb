' Asks the user to confirm deleting the given occasions, using a singular or plural prompt chosen
' by the list count. It then deletes the qualifying occasions with one BsOccasionDelete service
' call run on a new ServiceSession.
Imports Alnovik.BusinessServices

Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

''' <summary>
''' Deletes the selected on hold occasions after the user has confirmed
''' </summary>
Public Class DeleteOnHoldOccasionCommand
    Inherits SolveZo.Common.ManageOccasionCommandBase

    Protected Overrides Sub ManageOccasionList(ByVal list As VisitOccasion.List)
        With ManagerApplication.Singleton.Resources.Strings
            If ManagerApplication.Singleton.Resources.ShowSingleOrMultipleCountQuestionYesNo(.DeleteOnHoldOccasionCommand_UserConfirmSingle, .DeleteOnHoldOccasionCommand_UserConfirmMultiple, .DeleteOnHoldOccasionCommand_UserConfirmHeader, list.Count) Then
                Dim session As New ServiceSession
                Dim ids As String = String.Empty

                For Each occasion As VisitOccasion In list
                    ' Only on-hold occasions whose visitor has an identity are sent, so the
                    ' confirmed count can exceed the number deleted.
                    If occasion.OnHold AndAlso occasion.Visitor.HasIdentity Then
                        If ids = String.Empty Then
                            ids = occasion.ID.Number.ToString()
                        Else
                            ' IDs are comma-joined with no trailing comma; for example, IDs 4 then
                            ' 7 give "4,7".
                            ids = ids & "," & occasion.ID.Number.ToString()
                        End If
                    End If
                Next

                ' If nothing qualified, no delete service runs.
                If ids <> String.Empty Then
                    Dim svc As New BsOccasionDelete(ids)
                    session.ExecuteService(svc)
                End If
            End If
        End With
    End Sub

End Class
