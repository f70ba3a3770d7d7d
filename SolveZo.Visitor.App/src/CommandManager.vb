''' <summary>
''' Subclasses CommandManagerBase, adding only a constructor that calls the base constructor.
''' </summary>
Public Class CommandManager
    Inherits SolveZo.Common.CommandManagerBase
#Region "Constructor"
    Public Sub New()
        MyBase.New()
    End Sub
#End Region

End Class
