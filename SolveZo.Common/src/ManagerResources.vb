Imports System.Xml.Serialization
Imports Alnovik.ApplicationFramework

''' <summary>
''' Resources of the SolveZo programs: the ManagerStringTable of the active language and the
''' message dialogs. The language files are the Languages\&lt;short name&gt;.xml files embedded in
''' this assembly; English ("eng") is active until another language is activated.
''' </summary>
Public Class ManagerResources
    Inherits AppResources

    Private Const DEFAULT_LANGUAGE As String = "eng"
    Private Const RESOURCE_PREFIX As String = "SolveZo.Common.Languages."
    Private Shared ReadOnly Serializer As New XmlSerializer(GetType(ManagerStringTable))

    Public Sub New()
        ActivateManagerLanguage(DEFAULT_LANGUAGE)
    End Sub

    Public Shadows ReadOnly Property Strings() As ManagerStringTable
        Get
            Return CType(MyBase.Strings, ManagerStringTable)
        End Get
    End Property

    ''' <summary>
    ''' Makes the language with the given short name active; a language without a file leaves
    ''' English active.
    ''' </summary>
    Public Sub ActivateManagerLanguage(ByVal shortName As String)
        Dim table As ManagerStringTable = LoadStringTable(shortName)
        If table Is Nothing Then table = LoadStringTable(DEFAULT_LANGUAGE)
        MyBase.Strings = table
    End Sub

    Public Overrides Function GetAvailableLanguageList() As List(Of AvailableLanguage)
        Dim list As New List(Of AvailableLanguage)
        For Each name As String In GetType(ManagerResources).Assembly.GetManifestResourceNames()
            If name.StartsWith(RESOURCE_PREFIX) AndAlso name.EndsWith(".xml") Then
                Dim shortName As String = name.Substring(RESOURCE_PREFIX.Length, name.Length - RESOURCE_PREFIX.Length - 4)
                list.Add(New AvailableLanguage(shortName, LoadStringTable(shortName).LanguageLongName))
            End If
        Next
        Return list
    End Function

    ''' <summary>
    ''' The three-letter name of the Windows regional language, e.g. "eng" or "swe".
    ''' </summary>
    Public Function GetRegionalOptionsLanguage() As String
        Return Threading.Thread.CurrentThread.CurrentCulture.ThreeLetterISOLanguageName
    End Function

    Private Shared Function LoadStringTable(ByVal shortName As String) As ManagerStringTable
        If String.IsNullOrEmpty(shortName) Then Return Nothing
        Using stream As IO.Stream = GetType(ManagerResources).Assembly.GetManifestResourceStream(RESOURCE_PREFIX & shortName.ToLower() & ".xml")
            If stream Is Nothing Then Return Nothing
            Dim table As ManagerStringTable = CType(Serializer.Deserialize(stream), ManagerStringTable)
            table.LanguageShortName = shortName.ToLower()
            Return table
        End Using
    End Function

#Region " Dialogs "

    Public Function ShowQuestionYesNoCancel(ByVal text As String, ByVal caption As String) As DialogResult
        Return MessageBox.Show(CommonApplication.Singleton.MainUI, text, caption, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
    End Function

    ''' <summary>
    ''' Asks with the single text for one item, else with the multiple text, where %s is the count.
    ''' </summary>
    Public Function ShowSingleOrMultipleCountQuestionYesNo(ByVal singleText As String, ByVal multipleText As String, ByVal caption As String, ByVal count As Integer) As Boolean
        Dim text As String = If(count = 1, Strings.ApplyMacros(singleText), Strings.ApplyMacros(multipleText, count))
        Return ShowQuestionYesNo(text, caption)
    End Function

    ''' <summary>
    ''' Shows a long text in a scrollable box.
    ''' </summary>
    Public Sub ShowLargeMessage(ByVal text As String, ByVal caption As String)
        Using dlg As New Form
            Dim box As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill, .Text = text}
            Dim ok As New Button With {.Text = Strings.ButtonOK, .Dock = DockStyle.Bottom, .DialogResult = DialogResult.OK}
            dlg.Text = caption
            dlg.Size = New Size(500, 400)
            dlg.StartPosition = FormStartPosition.CenterParent
            dlg.Controls.Add(box)
            dlg.Controls.Add(ok)
            dlg.AcceptButton = ok
            dlg.ShowDialog(CommonApplication.Singleton.MainUI)
        End Using
    End Sub

    ''' <summary>
    ''' Asks for a text, with a check box when showCheckBox is set. Returns the text, or
    ''' String.Empty when cancelled.
    ''' </summary>
    Public Function ShowInputTextDialog(ByVal prompt As String, ByVal caption As String, ByVal showCheckBox As Boolean, ByVal checkBoxText As String, ByRef isChecked As Boolean, ByVal defaultText As String) As String
        Using dlg As New Form
            Dim lbl As New Label With {.Text = prompt, .Location = New Point(10, 10), .AutoSize = True}
            Dim box As New TextBox With {.Text = defaultText, .Location = New Point(10, 35), .Width = 300}
            Dim chk As New CheckBox With {.Text = checkBoxText, .Checked = isChecked, .Visible = showCheckBox, .Location = New Point(10, 65), .AutoSize = True}
            Dim ok As New Button With {.Text = Strings.ButtonOK, .Location = New Point(154, 95), .DialogResult = DialogResult.OK}
            Dim cancel As New Button With {.Text = Strings.ButtonCancel, .Location = New Point(235, 95), .DialogResult = DialogResult.Cancel}
            dlg.Text = caption
            dlg.ClientSize = New Size(320, 130)
            dlg.FormBorderStyle = FormBorderStyle.FixedDialog
            dlg.StartPosition = FormStartPosition.CenterParent
            dlg.Controls.AddRange(New Control() {lbl, box, chk, ok, cancel})
            dlg.AcceptButton = ok
            dlg.CancelButton = cancel
            If dlg.ShowDialog(CommonApplication.Singleton.MainUI) <> DialogResult.OK Then Return String.Empty
            isChecked = chk.Checked
            Return box.Text.Trim()
        End Using
    End Function

#End Region

End Class
