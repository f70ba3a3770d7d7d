''' <summary>
''' This object will represent the data that was received from the server to do updates to the
''' locally-held data (Universal Data Type)
''' </summary>
Public Class CloudLocationUDT


    ''' <summary>
    ''' A new location starts as not deleted; IsDefault is nullable and stays Nothing until set.
    ''' </summary>
    Public Sub New()
        Me.IsRowDeleted = False
    End Sub


    Public Property UniqueGUID As System.Guid
    Public Property LocationName As String
    Public Property IsDefault As Short?
    Public Property IsRowDeleted As Boolean
    Public Property SyncRowVersion As Long
    Public Property sublocationname As String

End Class
