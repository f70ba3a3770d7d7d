''' <summary>
''' Text-type field adding nothing to the base; the overload sets ID.
''' </summary>
Public Class UserDefinedTextField
    Inherits UserDefinedField
    Public Sub New()
        MyBase.New()
    End Sub 'New

    Public Sub New(fieldID As String)
        MyBase.New()
        ID = fieldID
    End Sub 'New
End Class
