''' <summary>
''' Watermarked textbox, based on code from http://www.codeproject.com/KB/cpp/waterMarkTextBox.aspx
''' </summary>
''' <remarks></remarks>
Public Class WaterMarkTextbox
    Inherits TextBox

    Private _watermarkText As String = String.Empty
    Private _passwordCharEx As Char = CChar(String.Empty)
    Private _realText As String = String.Empty

    ''' <summary>
    ''' Specify watermark text here
    ''' </summary>
    Public Property WatermarkText() As String
        Get
            Return _watermarkText
        End Get
        Set(ByVal value As String)
            ' The new hint is applied at once only when the box is empty or already shows exactly
            ' this text.
            _watermarkText = value
            ShowWatermarkText()
        End Set
    End Property

    ''' <summary>
    ''' Specify password char here, since Windows Form's PasswordChar property is accessible during runtime while changing Text's value
    ''' </summary>
    Public Property PasswordCharEx() As Char
        Get
            Return _passwordCharEx
        End Get
        Set(ByVal value As Char)
            _passwordCharEx = value
        End Set
    End Property

    ''' <summary>
    ''' Resets the fore color when a text other than the watermark text is set
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get

        Set(ByVal value As String)
            ' Assigning the watermark itself keeps the current color, so the silver hint color is
            ' not overwritten.
            If _watermarkText <> value Then
                ' Make sure watermark text won't set textboxes forecolor to make it unobtrusive
                Me.ForeColor = SystemColors.WindowText
            End If

            MyBase.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Display watermark text
    ''' </summary>
    Public Sub ShowWatermarkText()
        ' MyBase.Text is assigned here to bypass the overridden setter, which would reset
        ' ForeColor. Text equal to the watermark counts as empty, so input that matches the hint
        ' is treated as no input.
        If MyBase.Text = _watermarkText OrElse MyBase.Text = String.Empty Then

            ' Save real text to _realText, because Forms Designer's Text property is hidden
            _realText = MyBase.Text

            ' Set watermark text to user
            MyBase.Text = _watermarkText

            ' Make text block visible
            Me.ForeColor = Color.Silver

            ' Change passwordChar to normal char if textbox is masked
            If CStr(_passwordCharEx) <> String.Empty Then

                Me.PasswordChar = ControlChars.NullChar
            End If
        End If
    End Sub

    ''' <summary>
    ''' Eliminate watermark text, happens when user wants to write in control
    ''' </summary>
    Public Sub ShowNone()
        ' Only the hint is removed and real text is never cleared, so calling this again after the
        ' hint is gone changes nothing.
        If MyBase.Text = _watermarkText Then
            MyBase.Text = ""

            ' Make text obtrusive for user's texts
            Me.ForeColor = SystemColors.WindowText

            ' Change char to masked password textbox again if was masked
            If CStr(_passwordCharEx) <> String.Empty Then

                Me.PasswordChar = _passwordCharEx
            End If
        End If
    End Sub

    Private Sub WatermarkTextbox_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Enter
        ' The caret moves to the start when focus arrives.
        Me.SelectionStart = 0
    End Sub

    ''' <summary>
    ''' Display char or masked char for entered character
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub WatermarkTextbox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        If MyBase.Text = _watermarkText Then


            Select Case e.KeyCode

                ' Arrow keys are swallowed while the hint shows so the caret cannot move inside
                ' it. Any other key, modifier keys included, clears the hint first.
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right

                    ' Do nothing 
                    e.Handled = True
                Case Else
                    ' The key is a printable character; clear the text box. 
                    ShowNone()
            End Select
        Else
            ShowNone()
        End If
    End Sub

    ''' <summary>
    ''' Make sure user can write after watermark text with Click event handler
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub WatermarkTextbox_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Click
        'Eliminate watermark text
        ShowNone()
    End Sub

    ''' <summary>
    ''' Show watermark text when user left his blank control
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub WatermarkTextbox_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Leave
        'show watermark text
        ShowWatermarkText()
    End Sub
End Class
