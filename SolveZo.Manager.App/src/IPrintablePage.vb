''' <summary>
''' Interface all user control panels will implement to determine if they are printable
''' </summary>
''' <remarks>
''' NOTE: Interfaces are immutable, so properties should only refer to other immutable types
''' or enumerations.
''' </remarks>

Public Interface IPrintablePage

    ' return a new printdocument
    Function CreatePrintDocument() As System.Drawing.Printing.PrintDocument

End Interface
