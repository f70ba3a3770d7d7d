''' <summary>
''' An editor built around the rich text box rtb, whose toolbar buttons and context-menu items act
''' on the current selection, with properties that expose its content as RTF or plain text. The
''' SelectionChanged handler keeps the toolbar check states in step with the caret, and each toggle
''' re-reads the state it has just applied. Content goes in through RichText, which sends values
''' holding "{\rtf" to the RTF setter and all others to the plain-text setter. The shared converter
''' uses a temporary instance to turn RTF markup into plain text.
''' </summary>
Public Class RichTextBoxEx

    ''' <summary>
    ''' Input without the "{\rtf" marker comes back unchanged. Otherwise it is loaded into a
    ''' throwaway editor, which the Using block disposes, and its plain text is read back. A Nothing
    ''' argument throws on Contains.
    ''' </summary>
    Public Shared Function RichTextConverter(ByVal richTextFormat As String) As String
        If Not richTextFormat.Contains("{\rtf") Then
            Return richTextFormat
        Else
            Using rt As New RichTextBoxEx
                rt.RTFText = richTextFormat

                ' Only the test is trimmed. Text such as " hi " is returned with its spaces, while
                ' text that is only whitespace becomes an empty string.
                If String.IsNullOrEmpty(rt.RTBText.Trim) Then
                    Return String.Empty
                Else
                    Return rt.RTBText
                End If
            End Using
        End If
    End Function

    Private Sub RichTextBoxEx_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Puts the caret in the text box when the editor loads, so typing goes straight into it.
        Me.rtb.Focus()
    End Sub

    '   ********************** ToolStrip  ***********************
    Private Sub rtb_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtb.SelectionChanged
        'Check richtext content for bold or underline
        If Not rtb.SelectionFont Is Nothing Then
            ' Set bold state for tool bar
            tsbBold.Checked = rtb.SelectionFont.Bold
            'Set Underline state
            tsbUnderline.Checked = rtb.SelectionFont.Underline
        End If

        'Check for alignment state
        tsbLeft.Checked = rtb.SelectionAlignment = HorizontalAlignment.Left
        ' Each button is checked by its own comparison, so at most one alignment button shows as
        ' checked.
        tsbCenter.Checked = rtb.SelectionAlignment = HorizontalAlignment.Center
        tsbRight.Checked = rtb.SelectionAlignment = HorizontalAlignment.Right

        'Check for bullets
        tsbBullets.Checked = rtb.SelectionBullet
    End Sub

    ' Checks to see if the selection contains bullets and checks bullets on tool bar
    Private Sub checkBullets()
        ' Mirrors the selection's bullet state onto the bullets button, the same as the last step
        ' of the SelectionChanged handler.
        If rtb.SelectionBullet Then
            tsbBullets.Checked = True
        Else
            tsbBullets.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' The dialog opens showing the selection's current font. Any exception raised while it is
    ''' shown is swallowed, and the selection is left as it was.
    ''' </summary>
    Private Sub tsbFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbFont.Click, tsmFont.Click
        'set font
        FontDlg.Font = rtb.SelectionFont
        FontDlg.AllowScriptChange = False
        Try
            ' Every result other than Cancel applies the chosen font.
            If FontDlg.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
                rtb.SelectionFont = FontDlg.Font
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub tsbFontColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbFontColor.Click, tsmFontColor.Click
        ' select font color
        If ColorDlg.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            ' Colours the selected text, or the text typed next if nothing is selected.
            rtb.SelectionColor = ColorDlg.Color
        End If
    End Sub

    Private Sub tsbBold_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbBold.Click, tsmBold.Click
        'Check current state of selection font and toggle.
        'Add or subtract 1 to toggle on and off bold
        Dim nFontStyle As FontStyle
        Dim fntSel As Font = rtb.SelectionFont
        ' SelectionFont is Nothing when the selection mixes fonts, and the toggle then does
        ' nothing.
        If fntSel Is Nothing Then
            Exit Sub
        End If
        If rtb.SelectionFont.Bold Then
            ' FontStyle.Bold is the flag value 1. Because the branch checks the flag first,
            ' subtracting or adding 1 clears or sets just that bit. For example, Bold plus
            ' Underline (5) minus 1 gives 4, which is Underline only.
            nFontStyle = fntSel.Style - 1
        Else
            nFontStyle = fntSel.Style + 1
        End If

        'Set selection bold
        rtb.SelectionFont = New Font(fntSel.FontFamily, fntSel.Size, nFontStyle)
        'Check for bold state
        tsbBold.Checked = rtb.SelectionFont.Bold
    End Sub

    Private Sub tsbUnderline_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbUnderline.Click, tsmUnderline.Click
        Dim nFontStyle As FontStyle
        Dim fntSel As Font = rtb.SelectionFont
        If fntSel Is Nothing Then
            Exit Sub
        End If
        If rtb.SelectionFont.Underline Then
            ' FontStyle.Underline is 4. Regular (0) plus 4 gives 4, and Bold plus Underline (5)
            ' minus 4 gives 1, which is Bold only.
            nFontStyle = fntSel.Style - 4
        Else
            nFontStyle = fntSel.Style + 4
        End If

        rtb.SelectionFont = New Font(fntSel.FontFamily, fntSel.Size, nFontStyle)
        tsbUnderline.Checked = rtb.SelectionFont.Underline
    End Sub


    Private Sub tsbLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbLeft.Click, tsmLeft.Click
        rtb.SelectionAlignment = HorizontalAlignment.Left
    End Sub

    Private Sub tsbCenter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbCenter.Click, tsmCenter.Click
        rtb.SelectionAlignment = HorizontalAlignment.Center
    End Sub

    Private Sub tsbRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbRight.Click, tsmRight.Click
        rtb.SelectionAlignment = HorizontalAlignment.Right
    End Sub

    Private Sub tsbBullets_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbBullets.Click
        ' Toggles bullets for the paragraphs in the selection, then syncs the button to the
        ' result.
        rtb.SelectionBullet = Not rtb.SelectionBullet
        tsbBullets.Checked = rtb.SelectionBullet
    End Sub

    '   ***************** Context Menu *******************
    Private Sub tsmUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmUndo.Click
        rtb.Undo()
    End Sub

    Private Sub tsmCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmCut.Click
        rtb.Cut()
    End Sub

    Private Sub tsmCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmCopy.Click
        ' Puts only the RTF format on the clipboard, so the copied text keeps its formatting.
        Windows.Forms.Clipboard.SetData(DataFormats.Rtf, rtb.SelectedRtf)
    End Sub

    Private Sub tsmPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmPaste.Click
        ' RTF is preferred so that formatting survives the paste. Plain text is the fallback.
        If Windows.Forms.Clipboard.ContainsText(TextDataFormat.Rtf) Then
            rtb.SelectedRtf = Windows.Forms.Clipboard.GetData(DataFormats.Rtf).ToString
        ElseIf Windows.Forms.Clipboard.ContainsText(TextDataFormat.Text) Then
            rtb.SelectedText = Windows.Forms.Clipboard.GetData(DataFormats.Text).ToString
        End If
    End Sub


    Private Sub tsmDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmDelete.Click
        ' Replacing the selection with empty RTF deletes it.
        rtb.SelectedRtf = ""
    End Sub

    Private Sub tsmSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSelectAll.Click
        rtb.SelectAll()
    End Sub

    Private Sub CMSMenu_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles CMSMenu.Opening
        ' Cut, Copy and Delete are enabled only when some text is selected.
        tsmCut.Enabled = rtb.SelectedText <> ""
        tsmCopy.Enabled = rtb.SelectedText <> ""
        tsmDelete.Enabled = rtb.SelectedText <> ""
        ' Paste is enabled for the same two clipboard formats the paste handler accepts.
        tsmPaste.Enabled = Windows.Forms.Clipboard.ContainsText(TextDataFormat.Rtf) Or Windows.Forms.Clipboard.ContainsText(TextDataFormat.Text)
    End Sub

    ' rich text property
    Public Property RTFText() As String
        Get
            Return rtb.Rtf
        End Get
        Set(ByVal value As String)
            rtb.Rtf = value
        End Set
    End Property

    ' regular text property
    Public Property RTBText() As String
        Get
            Return rtb.Text
        End Get
        Set(ByVal value As String)
            rtb.Text = value
        End Set
    End Property

    ' background color
    Public Property RTBBackColor() As Color
        Get
            Return rtb.BackColor
        End Get
        Set(ByVal value As Color)
            rtb.BackColor = value
        End Set
    End Property

    Public Property RichText() As String
        Get
            ' Returns an empty string when the visible text is blank, even though the RTF markup
            ' itself is never empty. Callers can therefore store an empty editor as "".
            If String.IsNullOrEmpty(RTBText.Trim) Then
                Return String.Empty
            Else
                Return RTFText
            End If
        End Get
        Set(ByVal value As String)
            ' A Nothing value throws on Contains.
            If value.Contains("{\rtf") Then
                RTFText = value
            Else
                RTBText = value
            End If
        End Set
    End Property
End Class
