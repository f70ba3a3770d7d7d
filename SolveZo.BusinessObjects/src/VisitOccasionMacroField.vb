''' <summary>
''' Pairs a macro's display text with the field it stands for; GetMacroField creates an instance
''' with both values set in one call.
''' </summary>
Public Class VisitOccasionMacroField

    Public Sub New()
    End Sub

    Public Property MacroText As String = String.Empty
    Public Property MacroField As String = String.Empty

    Public Shared Function GetMacroField(macroText As String, macroField As String) As VisitOccasionMacroField
        Dim macro As New VisitOccasionMacroField
        macro.MacroText = macroText
        macro.MacroField = macroField
        Return macro
    End Function
End Class
