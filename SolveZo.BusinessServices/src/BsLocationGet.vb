' Loads one location by its numeric ID through the provider within the session's transaction, and
' leaves the result in Result.
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects

Public Class BsLocationGet
    Inherits BusinessService

    Private _ID As Long

    Public Result As Location

    Public Sub New(ByVal loactionID As Long)
        _ID = loactionID
    End Sub

    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Result = ServiceManager.CurrentProvider.Location.Get(session.Transaction, _ID)
    End Sub
End Class
