Imports SolveZo.Common
Imports SolveZo.BusinessObjects

''' <summary>
''' Declares no members of its own, so all behavior is inherited from CommandManagerBase.
''' </summary>
Public Class CommandManager : Inherits CommandManagerBase

End Class
