''' <summary>
''' Edits the message the kiosk shows to say how it is unlocked.
''' </summary>
Public Class EditSkypeUnlockUI
    Inherits FieldEditDialog

    Public Property SkypeMessage As String = String.Empty

    Public Overloads Function ShowDialog() As DialogResult
        AddField(Text, SkypeMessage, Sub(v) SkypeMessage = v)
        imgBox.Visible = False
        Return If(ShowFields(Nothing), DialogResult.OK, DialogResult.Cancel)
    End Function

End Class
