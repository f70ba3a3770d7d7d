''' <summary>
''' Thrown when a statement that must change a row changed none.
''' </summary>
Public Class SqlNotAffectedException
    Inherits Exception

    Public Sub New()
        MyBase.New("The statement affected no row.")
    End Sub

End Class
