''' <summary>
''' Marks a print document that is printed in landscape.
''' </summary>
Public Interface ILandscapePrintDocument
End Interface
