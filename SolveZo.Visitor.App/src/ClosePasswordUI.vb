' Asks for a password and reports whether it may proceed. ShowMe clears the field and flag, lays
' out the labels, loads localized text and shows the control. OK, or Enter in the password box,
' raises ClosePasswordValidated with the typed text. The handler is expected to set
' PasswordValidated before returning. The control then hides itself on success, or shows the
' validation message and keeps focus on failure.
Partial Public Class ClosePasswordUI

#Region "Events"
    Public Delegate Sub ClosePasswordValidatedEventHandler(ByVal passedPassword As String)
    Public Event ClosePasswordValidated As ClosePasswordValidatedEventHandler
#End Region


#Region " Public properties "

    ''' <summary>
    ''' ShowMe resets this to False, so only a handler of ClosePasswordValidated can set it True.
    ''' </summary>
    Private _PasswordValidated As Boolean = False
    Public Property PasswordValidated() As Boolean
        Get
            Return _PasswordValidated
        End Get
        Set(ByVal value As Boolean)
            _PasswordValidated = value
        End Set
    End Property

#End Region
#Region " Ctor "

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

    Private Sub txtPassword_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter goes through the OK click so both paths share one validation step.
            Me.OK_Button.PerformClick()
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Handlers run synchronously, so the flag read below is whatever they set. With no
        ' handler, it stays False and the message appears.
        RaiseEvent ClosePasswordValidated(Me.txtPassword.Text)
        If Me.PasswordValidated Then
            Me.lblValidation.Visible = False
            Me.Visible = False
        Else
            Me.lblValidation.Visible = True
            Me.txtPassword.Focus()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Visible = False
    End Sub

#Region " Functions "

    Public Sub ShowMe()
        'intialize password field
        Me.txtPassword.Text = String.Empty
        ' This clears a True left from an earlier showing, so old success can't pass new input.
        Me.PasswordValidated = False

        'initialize validation label
        Me.lblInfoTextHeader.Left = Me.txtPassword.Left
        Me.lblInfoText.Left = Me.txtPassword.Left

        Me.lblValidation.Top = Me.txtPassword.Top
        ' This places the message 5 pixels right of the password box, top-aligned with it.
        Me.lblValidation.Left = Me.txtPassword.Left + Me.txtPassword.Width + 5

        Me.lblValidation.Visible = False

        With VisitorApplication.Singleton.Resources.Strings
            Me.lblInfoTextHeader.Text = .VisitorBaseUI_PasswordDialog_Header
            Me.lblInfoText.Text = .VisitorBaseUI_PasswordDialog_Info
            Me.lblValidation.Text = .VisitorBaseUI_PasswordValidation_Message
            Me.OK_Button.Text = .ButtonOK
            Me.Cancel_Button.Text = .ButtonCancel
        End With

        Me.Visible = True

        Me.BringToFront()

        ' This puts the caret in the box so typing and Enter work at once.
        Me.txtPassword.Select()

    End Sub

#End Region

End Class
