''' <summary>
''' Implementers expose one parameterless Localize routine that callers invoke without arguments or
''' a result.
''' </summary>
Public Interface ILocalizable
    Sub Localize()
End Interface
