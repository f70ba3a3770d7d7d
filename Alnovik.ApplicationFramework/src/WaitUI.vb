Imports System.Threading

Partial Public Class WaitUI

    Private _showNext As Boolean = False
    Private _owner As Form

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Zero or less shows at once; otherwise the timer delays it, so 3 gives 3000 ms.
    ''' </summary>
    Public Shadows Sub Show(ByVal owner As Form, ByVal marginSeconds As Integer)
        ' Shows the dialog box after margin time. If the calling thread finishes before the margin time-out - don't show the dialog box.
        Me._owner = owner
        Me._showNext = True ' If Hide is called, this field will hold False value, hence the dialog box will not be shown.
        If marginSeconds > 0 Then
            Me.tmrShow.Interval = marginSeconds * 1000
            Me.tmrShow.Enabled = True
        Else
            Me.tmrShow.Enabled = False
            ShowInternal()
        End If
    End Sub

    Public Shadows Sub Hide()
        ' Stopping the timer and clearing the flag keeps an already queued tick from showing the
        ' form after Hide.
        Me.tmrShow.Enabled = False
        Me._showNext = False
        MyBase.Hide()
    End Sub

    Private Sub tmrShow_Tick(ByVal sender As Object, _
                        ByVal e As System.EventArgs) Handles tmrShow.Tick

        ' Disabled first so the tick fires once per Show.
        Me.tmrShow.Enabled = False
        ShowInternal()
    End Sub

    Private Sub ShowInternal()
        If Me._showNext Then
            Me.Owner = Me._owner
            MyBase.Show()
            Me.CenterToParent()
            Thread.Sleep(200) ' allow UI thread to raise window
            MyBase.Refresh()
            Application.DoEvents()
        End If
    End Sub

    Public Property DialogText() As String
        Get
            Return Me.lblPleaseWait.Text
        End Get
        Set(ByVal value As String)
            Me.lblPleaseWait.Text = value
        End Set
    End Property

    ''' <summary>
    ''' max must be above zero and current within 0..max. CInt rounds half to even, so 1 of 8 gives
    ''' 12.5 and shows "12%".
    ''' </summary>
    Public Sub SetProgress(ByVal current As Integer, ByVal max As Integer)
        Me.barProgress.Visible = True
        Me.barProgress.Maximum = max
        Me.barProgress.Value = current
        Me.barProgress.Refresh()
        Me.lblPercentage.Visible = True
        Me.lblPercentage.Text = String.Format("{0}%", CInt(((current * 100) / max)))
        Application.DoEvents()
    End Sub

    Public Sub ResetMe()
        Me.barProgress.Visible = False
        Me.lblPercentage.Visible = False
        Application.DoEvents()
    End Sub

    Private Sub WaitUI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This replaces any DialogText set before the form loads.
        With CommonApplication.Singleton.Resources.Strings
            Me.lblPleaseWait.Text = .WaitUI_lblPleaseWait
        End With
    End Sub
End Class
