''' <summary>
''' Makes the factory of a badge template control by its type.
''' </summary>
Public Class ControlFactory

    Public Enum ControlType
        LabelCTR
        TextCTR
        PictureCTR
    End Enum

    Public Shared ReadOnly Property Instance As New ControlFactory

    Public Function GetControl(ByVal type As ControlType) As IAbstractControlFactory
        Select Case type
            Case ControlType.TextCTR
                Return New TextboxControl
            Case ControlType.PictureCTR
                Return New PictureControl
            Case Else
                Return New LabelControl
        End Select
    End Function

End Class
