''' <summary>
''' Returns an ID, a message, a ResponseTypes value and its data as a string.
''' </summary>
Public Class ResponseModel
    Public Property ID As Integer
    Public Property Message As String
    Public Property ResponseType As ResponseTypes
    Public Property Data As String
End Class
