''' <summary>
''' Carries one question record keyed by UniqueGUID: type, name, text, choices, answer, index and
''' display size. Two yes/no style settings are held as Int16 numbers, and IsRowDeleted starts False
''' beside a Long SyncRowVersion.
''' </summary>
Public Class CloudQuestionUDT
    Public Property UniqueGUID As Guid
    Public Property questiontype As String
    Public Property questionname As String
    Public Property questiontext As String
    Public Property questionchoices As String
    Public Property questionanswer As String
    Public Property questionindex As Integer
    Public Property isstretchtext As Int16
    Public Property horizontalsize As Integer
    Public Property verticalsize As Integer
    Public Property isactivatesignarea As Int16


    Public Property IsRowDeleted As Boolean = False
    Public Property SyncRowVersion As Long

End Class
