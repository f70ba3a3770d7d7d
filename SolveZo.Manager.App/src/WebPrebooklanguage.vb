Imports SolveZo.BusinessObjects

''' <summary>
''' Edits the texts of one language of the visitor screens (kiosk and web prebooking).
''' </summary>
Public Class WebPrebooklanguage
    Inherits Form

    Private ReadOnly grdTexts As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
    Private WithEvents btnOk As New Button With {.Dock = DockStyle.Bottom}
    Private ReadOnly _language As VisitorLanguage

    Public Sub New(ByVal languages As VisitorScreenLanguageSettings, ByVal languageID As String)
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(600, 450)
        Controls.Add(grdTexts)
        Controls.Add(btnOk)
        btnOk.Text = ManagerApplication.Singleton.Resources.Strings.ButtonOK
        _language = languages.LanguageList.First(Function(l) l.ID = languageID)
        Text = _language.LanguageDisplayName
        grdTexts.Columns.Add("Key", "")
        grdTexts.Columns.Add("Value", _language.LanguageDisplayName)
        grdTexts.Columns(0).ReadOnly = True
        For Each entry As SerializableHashtableEntry In _language.LanguageElements
            grdTexts.Rows.Add(entry.Key, entry.Value)
        Next
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        For Each row As DataGridViewRow In grdTexts.Rows
            _language.LanguageElements.SetValue(CStr(row.Cells(0).Value), Convert.ToString(row.Cells(1).Value))
        Next
        DialogResult = DialogResult.OK
    End Sub

End Class
