''' <summary>
''' Message dialog with a header, an info text, an icon, the buttons of a MessageBoxButtons value
''' and, when enabled, a text input.
''' </summary>
Public Class TaskDialogUI
    Inherits Form

    Private _picIcon As New PictureBox()
    Private _lblHeader As New Label()
    Private _lblInfo As New Label()
    Private _txtInput As New TextBox()
    Private _pnlButtons As New FlowLayoutPanel()

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        ClientSize = New Size(420, 170)

        _picIcon.SetBounds(12, 12, 32, 32)
        _lblHeader.SetBounds(56, 12, 352, 24)
        _lblHeader.Font = New Font(Font.FontFamily, 11.0F, FontStyle.Bold)
        _lblInfo.SetBounds(56, 40, 352, 48)
        _txtInput.SetBounds(56, 92, 352, 22)
        _txtInput.Visible = False
        _pnlButtons.Dock = DockStyle.Bottom
        _pnlButtons.Height = 40
        _pnlButtons.FlowDirection = FlowDirection.RightToLeft
        Controls.AddRange(New Control() {_picIcon, _lblHeader, _lblInfo, _txtInput, _pnlButtons})
        SetButtons(MessageBoxButtons.OK)
    End Sub

    Public Property HeaderText() As String
        Get
            Return _lblHeader.Text
        End Get
        Set(ByVal value As String)
            _lblHeader.Text = value
        End Set
    End Property

    Public Property InfoText() As String
        Get
            Return _lblInfo.Text
        End Get
        Set(ByVal value As String)
            _lblInfo.Text = value
        End Set
    End Property

    Public Property InputText() As String
        Get
            Return _txtInput.Text
        End Get
        Set(ByVal value As String)
            _txtInput.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Shows the text input; with isPassword the typed text is masked.
    ''' </summary>
    Public Sub EnableTextInput(ByVal isPassword As Boolean)
        _txtInput.Visible = True
        _txtInput.UseSystemPasswordChar = isPassword
    End Sub

    Public Sub SetIconType(ByVal icon As MessageBoxIcon)
        Select Case icon
            Case MessageBoxIcon.Question
                _picIcon.Image = SystemIcons.Question.ToBitmap()
            Case MessageBoxIcon.Error
                _picIcon.Image = SystemIcons.Error.ToBitmap()
            Case MessageBoxIcon.Warning
                _picIcon.Image = SystemIcons.Warning.ToBitmap()
            Case MessageBoxIcon.Information
                _picIcon.Image = SystemIcons.Information.ToBitmap()
            Case Else
                _picIcon.Image = Nothing
        End Select
    End Sub

    Public Sub SetButtons(ByVal buttons As MessageBoxButtons)
        _pnlButtons.Controls.Clear()
        Select Case buttons
            Case MessageBoxButtons.OKCancel
                AddButtons(DialogResult.Cancel, DialogResult.OK)
            Case MessageBoxButtons.YesNo
                AddButtons(DialogResult.No, DialogResult.Yes)
            Case MessageBoxButtons.YesNoCancel
                AddButtons(DialogResult.Cancel, DialogResult.No, DialogResult.Yes)
            Case MessageBoxButtons.RetryCancel
                AddButtons(DialogResult.Cancel, DialogResult.Retry)
            Case MessageBoxButtons.AbortRetryIgnore
                AddButtons(DialogResult.Ignore, DialogResult.Retry, DialogResult.Abort)
            Case Else
                AddButtons(DialogResult.OK)
        End Select
    End Sub

    ''' <summary>
    ''' Buttons are given right to left; the first is the cancel button, the last the accept button.
    ''' </summary>
    Private Sub AddButtons(ByVal ParamArray results() As DialogResult)
        For Each r As DialogResult In results
            Dim btn As New VisualButton()
            btn.Size = New Size(88, 28)
            btn.DialogResult = r
            btn.Text = GetButtonText(r)
            _pnlButtons.Controls.Add(btn)
            If r = results(0) Then CancelButton = btn
            AcceptButton = btn
        Next
    End Sub

    Private Shared Function GetButtonText(ByVal r As DialogResult) As String
        Dim strings As CommonStringTable = Nothing
        If CommonApplication.Singleton IsNot Nothing AndAlso CommonApplication.Singleton.Resources IsNot Nothing Then strings = CommonApplication.Singleton.Resources.Strings
        If strings IsNot Nothing Then
            Select Case r
                Case DialogResult.OK : If strings.ButtonOK <> String.Empty Then Return strings.ButtonOK
                Case DialogResult.Cancel : If strings.ButtonCancel <> String.Empty Then Return strings.ButtonCancel
                Case DialogResult.Yes : If strings.ButtonYes <> String.Empty Then Return strings.ButtonYes
                Case DialogResult.No : If strings.ButtonNo <> String.Empty Then Return strings.ButtonNo
            End Select
        End If
        Return r.ToString()
    End Function

End Class
