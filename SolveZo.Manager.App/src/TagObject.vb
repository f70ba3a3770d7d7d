''' <summary>
''' Holds a control's type, column mapping, id and its own ControlInfo.
''' </summary>
Public Class TagObject
    Public controlType As String
    Public dbColumnMapping As String
    Public controlId As String
    Public controlInfo As New SolveZo.BusinessObjects.ControlInfo
End Class
