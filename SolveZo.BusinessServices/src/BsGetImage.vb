' Fetches the image stored under the constructor's key from the provider's settings store, using
' the session's transaction.
Imports Alnovik.BusinessServices
Imports System.Drawing

Public Class BsGetImage
    Inherits BusinessService

#Region "Vars"
    Private _imageKey As String
#End Region

#Region "New"
    Public Sub New(ByVal imageKey As String)
        _imageKey = imageKey
    End Sub
#End Region

#Region "Execute"
    Protected Overrides Sub ExecuteTask(ByVal session As ServiceSession)
        Result = ServiceManager.CurrentProvider.Settings.GetImage(session.Transaction, _imageKey)
    End Sub
#End Region

#Region "Properties"
    ''' <summary>
    ''' Nothing until ExecuteTask has run.
    ''' </summary>
    Public Result As Image

#End Region
End Class
