' A modal dialog for editing the text and formatting of a control whose Tag holds a TagObject. The
' ShowDialog overload copies the control's text into RT, applies the stored FontSetting, and sets
' the font combo boxes and the date and first-name check boxes from the tag before showing the
' form. While the dialog is open, the toolbar and combo-box handlers change RT's selection. Only
' on OK does UpdateObject write the selection's formatting back into the FontSetting, copy the
' text back, and switch controlType and dbColumnMapping to match the check boxes. Callers need
' this overload rather than the base ShowDialog, because it sets the two fields that Load and
' UpdateObject read.
Imports Alnovik.ApplicationFramework
Imports System.Windows.Forms
Imports SolveZo.BusinessObjects

Public Class EditControlUI
    Inherits System.Windows.Forms.Form
    Implements ILocalizable

    ''' <summary>
    ''' Set in ShowDialog from the edited control's Tag. Its controlInfo.fontSetting supplies the
    ''' starting formatting and receives the edited formatting on OK.
    ''' </summary>
    Private _tagObject As TagObject = Nothing
    Private _control1 As Control = Nothing
    Public Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Returns True only when the user confirms with OK, and by then the tag object has been
    ''' changed in place. The control's Tag must be a TagObject, or DirectCast throws, and
    ''' dbColumnMapping must be non-null, or the later ToLower call throws.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal [owner] As IWin32Window, ByVal control1 As Control) As Boolean
        _control1 = control1
        ' The text is assigned before ApplyTextOptions because that method selects all existing
        ' text to apply back colour and alignment.
        RT.Text = _control1.Text
        _tagObject = DirectCast(_control1.Tag, TagObject)
        ApplyTextOptions()
        Localize()
        If RT.Text IsNot Nothing Then
            ' The Load handler runs later, inside MyBase.ShowDialog, and sets the combo boxes
            ' again from the same font setting.
            Me.fontComboBox.SelectedItem = _tagObject.controlInfo.fontSetting.NewFontName
            Me.fontSizeComboBox.SelectedItem = _tagObject.controlInfo.fontSetting.NewFontSize
        Else
            Me.fontComboBox.SelectedItem = "Arial"
            Me.fontSizeComboBox.SelectedItem = 14
        End If

        ' The check box appears only for the four date types, checked for the date-only pair.
        ' Other control types leave it as designed.
        Select Case _tagObject.controlType
            Case "Date", "ValidDate"
                chkOnlyDate.Checked = True
                chkOnlyDate.Visible = True
            Case "DateTime", "ValidDateTime"
                chkOnlyDate.Visible = True
                chkOnlyDate.Checked = False
        End Select


        ' The match ignores case, so "Visitor.FullName" is treated like "visitor.fullname".
        Select Case _tagObject.dbColumnMapping.ToLower
            Case "visitor.fullname"
                chkOnlyFirstName.Checked = False
                chkOnlyFirstName.Visible = True
            Case "visitor.firstname"
                chkOnlyFirstName.Visible = True
                chkOnlyFirstName.Checked = True
        End Select

        If MyBase.ShowDialog([owner]) = DialogResult.OK Then
            UpdateObject(_tagObject.controlInfo)
            RT.Clear()

            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Colours are stored as ARGB integers, which Color.FromArgb here and ToArgb in UpdateObject
    ''' convert in both directions. Near maps to Left and Far maps to Right, and UpdateObject
    ''' applies the reverse mapping.
    ''' </summary>
    Private Sub ApplyTextOptions()
        Dim fs As FontSetting = _tagObject.controlInfo.fontSetting

        RT.Font = New Font(fs.NewFontName, fs.NewFontSize, fs.NewFontStyle)

        RT.ForeColor = Color.FromArgb(fs.NewFontColor)
        ' Back colour and alignment are selection properties, so the whole text is selected first
        ' for them to cover everything.
        RT.SelectAll()
        RT.SelectionBackColor = Color.FromArgb(fs.NewBackColorLabel)
        Select Case fs.NewTextAllign
            Case StringAlignment.Center
                RT.SelectionAlignment = HorizontalAlignment.Center
            Case StringAlignment.Near
                RT.SelectionAlignment = HorizontalAlignment.Left
            Case StringAlignment.Far
                RT.SelectionAlignment = HorizontalAlignment.Right
        End Select

        fs = Nothing
    End Sub

    Private Sub UpdateObject(ByVal controlInfo As BusinessObjects.ControlInfo)
        ' Values are read from the current selection, so the text should share one font.
        ' RichTextBox returns Nothing for SelectionFont when the selection mixes fonts.
        ' In that case the stored font name, size and style are kept.
        If RT.SelectionFont IsNot Nothing Then
            controlInfo.fontSetting.NewFontName = RT.SelectionFont.FontFamily.Name
            controlInfo.fontSetting.NewFontSize = RT.SelectionFont.Size
            controlInfo.fontSetting.NewFontStyle = RT.SelectionFont.Style
        End If
        ' Unlike the font, the colours and alignment are always overwritten from the selection.
        controlInfo.fontSetting.NewFontColor = RT.SelectionColor.ToArgb
        controlInfo.fontSetting.NewBackColorLabel = RT.SelectionBackColor.ToArgb

        Select Case RT.SelectionAlignment
            Case HorizontalAlignment.Center
                controlInfo.fontSetting.NewTextAllign = StringAlignment.Center
            Case HorizontalAlignment.Left
                controlInfo.fontSetting.NewTextAllign = StringAlignment.Near
            Case HorizontalAlignment.Right
                controlInfo.fontSetting.NewTextAllign = StringAlignment.Far
        End Select

        ' For a Label the text is not copied back, so only the formatting and tag changes apply.
        If Not TypeOf _control1 Is Label Then
            _control1.Text = RT.Text

        Else

        End If
        ' Switches within each pair according to the check box. For example, "ValidDateTime" with
        ' the box checked becomes "ValidDate", and unchecking the box on "ValidDate" restores
        ' "ValidDateTime". Any other type is unchanged.
        Select Case _tagObject.controlType
            Case "DateTime"
                If chkOnlyDate.Checked Then
                    _tagObject.controlType = "Date"
                End If
            Case "ValidDateTime"
                If chkOnlyDate.Checked Then
                    _tagObject.controlType = "ValidDate"
                End If
            Case "Date"
                If Not chkOnlyDate.Checked Then
                    _tagObject.controlType = "DateTime"
                End If
            Case "ValidDate"
                If Not chkOnlyDate.Checked Then
                    _tagObject.controlType = "ValidDateTime"
                End If
        End Select

        ' The lowercase form is written back, so "Visitor.FullName" with the box checked becomes
        ' "visitor.firstname".
        Select Case _tagObject.dbColumnMapping.ToLower
            Case "visitor.fullname"
                If chkOnlyFirstName.Checked Then
                    _tagObject.dbColumnMapping = "visitor.firstname"
                End If
            Case "visitor.firstname"
                If Not chkOnlyFirstName.Checked Then
                    _tagObject.dbColumnMapping = "visitor.fullname"
                End If
        End Select

    End Sub

    ''' <summary>
    ''' The window title reuses the edit menu item string of the badge print settings screen.
    ''' </summary>
    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            Me.chkOnlyDate.Text = .EditControlUI_chkOnlyDate
            Me.chkOnlyFirstName.Text = .EditControlUI_chkOnlyFirstName
            Me.btnOk.Text = .EditControlUI_btnOk
            Me.btnCancel.Text = .EditControlUI_btnCancel
            Me.Text = .BadgePrintSettingsUI_EditToolStripMenuItem
        End With
    End Sub


    ''' <summary>
    ''' Fills the font list with every installed family name and the size list with the whole
    ''' numbers 5 to 36. The stored size is shown through CInt, which rounds to the nearest even
    ''' integer on halves, so 10.5 shows as "10" and 11.5 as "12".
    ''' </summary>
    Private Sub frmRichText_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim families As FontFamily() = FontFamily.Families
        For Each font As FontFamily In families
            fontComboBox.Items.Add(font.Name)
        Next font
        For fontSize As Integer = 5 To 36
            fontSizeComboBox.Items.Add(fontSize)
        Next fontSize
        If RT.SelectedText IsNot Nothing Then
            fontComboBox.Text = _tagObject.controlInfo.fontSetting.NewFontName
            fontSizeComboBox.Text = CStr(CInt(_tagObject.controlInfo.fontSetting.NewFontSize))
        Else
            fontComboBox.SelectedItem = "Arial"
            fontSizeComboBox.SelectedItem = 14
        End If

    End Sub

    Private Sub boldButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles boldButton.Click
        Dim selFont As Font = RT.SelectionFont
        If selFont Is Nothing Then
            Return
        End If
        ' Xor toggles only the bold bit, so Bold|Italic becomes Italic and Italic becomes
        ' Bold|Italic. Nothing happens when SelectionFont is Nothing.
        RT.SelectionFont = New Font(selFont, selFont.Style Xor FontStyle.Bold)
    End Sub

    Private Sub italicButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles italicButton.Click
        Dim selFont As Font = RT.SelectionFont
        If selFont Is Nothing Then
            Return
        End If
        RT.SelectionFont = New Font(selFont, selFont.Style Xor FontStyle.Italic)
    End Sub

    Private Sub underlineButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles underlineButton.Click
        Dim selFont As Font = RT.SelectionFont
        If selFont Is Nothing Then
            Return
        End If
        RT.SelectionFont = New Font(selFont, selFont.Style Xor FontStyle.Underline)
    End Sub

    ''' <summary>
    ''' Builds a font from the combo-box text while keeping the selection's style and character set.
    ''' For example, "Verdana", "12" and a bold selection give Verdana 12pt Bold. A blank size falls
    ''' back to 14, and non-numeric size text makes Single.Parse throw FormatException.
    ''' </summary>
    Private Sub SetNewFont()
        Dim fontSize As Single = 14
        Dim style As FontStyle = FontStyle.Regular
        Dim gdiCharSet As Byte = 0
        Dim fontName As String = Me.fontComboBox.Text
        If String.IsNullOrEmpty(Me.fontSizeComboBox.Text) Then
            fontSize = 14
        Else
            fontSize = Single.Parse(Me.fontSizeComboBox.Text)

        End If

        ' With a mixed-font selection, the regular style and the default character set 0 are used.
        Dim oldFont As Font = RT.SelectionFont
        If oldFont Is Nothing Then
            style = FontStyle.Regular
        Else
            style = oldFont.Style
            gdiCharSet = oldFont.GdiCharSet
        End If

        Dim newFont As New Font(fontName, fontSize, style, GraphicsUnit.Point, gdiCharSet)
        RT.SelectionFont = newFont
        ' Returns keyboard focus to RT after a combo-box choice.
        RT.Focus()
    End Sub

    ''' <summary>
    ''' Fires both when the user picks a font and when code sets SelectedItem, so either way the
    ''' choice is applied to the current selection.
    ''' </summary>
    Private Sub fontComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles fontComboBox.SelectedIndexChanged
        SetNewFont()
    End Sub

    Private Sub fontSizeComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles fontSizeComboBox.SelectedIndexChanged
        SetNewFont()
    End Sub

    Private Sub justifyLeftButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles justifyLeftButton.Click
        ' The alignment buttons do nothing on a selection whose SelectionFont is Nothing.
        Dim selFont As Font = RT.SelectionFont
        If selFont Is Nothing Then
            Return
        End If
        RT.SelectionAlignment = HorizontalAlignment.Left
    End Sub

    Private Sub justifyCenterButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles justifyCenterButton.Click
        Dim selFont As Font = RT.SelectionFont
        If selFont Is Nothing Then
            Return
        End If
        RT.SelectionAlignment = HorizontalAlignment.Center
    End Sub

    Private Sub justifyRightButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles justifyRightButton.Click
        Dim selFont As Font = RT.SelectionFont
        If selFont Is Nothing Then
            Return
        End If
        RT.SelectionAlignment = HorizontalAlignment.Right
    End Sub

    Public Sub ChangefontColor()
        Dim c As New ColorDialog
        c.Color = RT.SelectionColor
        ' The colour is applied only when the user confirms and the chosen colour differs from the
        ' current one.
        If c.ShowDialog = DialogResult.OK And Not c.Color.Equals(RT.SelectionColor) Then
            RT.SelectionColor = c.Color
        End If
    End Sub

    Public Sub ChangeBackColor()
        Dim c As New ColorDialog
        c.Color = RT.SelectionBackColor
        ' Same rule as ChangefontColor, applied to the selection's back colour.
        If c.ShowDialog = DialogResult.OK And Not c.Color.Equals(RT.SelectionBackColor) Then
            RT.SelectionBackColor = c.Color
        End If
    End Sub

    ''' <summary>
    ''' The chosen colour reaches the stored setting only when UpdateObject runs on OK.
    ''' </summary>
    Private Sub colorButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles colorButton.Click
        ChangefontColor()
    End Sub

    Private Sub backColorButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles backColorButton.Click
        ChangeBackColor()
    End Sub

End Class
