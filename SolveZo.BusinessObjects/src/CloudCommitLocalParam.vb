''' <summary>
''' Pairs a CloudCommitParam, created empty by the constructor, with a table name; List collects
''' several.
''' </summary>
Public Class CloudCommitLocalParam

    Public Class List : Inherits List(Of CloudCommitLocalParam)


    End Class

    Public Sub New()
        Me.CloudCommitParam = New CloudCommitParam
    End Sub

    Public Property CloudCommitParam As CloudCommitParam
    Public Property TableName As String

End Class
