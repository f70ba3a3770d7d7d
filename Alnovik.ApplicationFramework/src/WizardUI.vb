''' <summary>
''' Runs a modal, page-by-page wizard dialog that reports whether the user finished or cancelled.
''' Callers fill Pages and then call ShowDialog, which applies the settings and button captions and
''' shows page 0. MoveNext and MovePrevious let the current page veto a move through its Query
''' callbacks, then show the neighbouring page. SynchButtons recomputes the buttons after each page
''' change. The last page turns Next into an exit button whose OK result closes the dialog.
''' </summary>
Public Class WizardUI

    Public Class WizardSettings
        Public DialogText As String
        Public MainImage As Image

        ''' <summary>
        ''' Defaults give an empty caption and no image, so InitDialog can assign both without null
        ''' checks on the strings.
        ''' </summary>
        Public Sub New()
            DialogText = String.Empty
            MainImage = Nothing
        End Sub
    End Class


    Public Interface IWizardPage
        ReadOnly Property PageControl() As Control

        ReadOnly Property HeaderText() As String
        ReadOnly Property InfoText() As String

        Sub ActivatePage()

        Sub QueryMoveNext(ByRef cancel As Boolean)
        Sub QueryMovePrevious(ByRef cancel As Boolean)

    End Interface


    ''' <summary>
    ''' Pages are shown in list order, and index 0 is the first page.
    ''' </summary>
    Private _pages As New List(Of IWizardPage)


    Public Enum WizardResult
        WizardFinished
        WizardCancelled
    End Enum


    ''' <summary>
    ''' Returns the live list, so pages added before ShowDialog become wizard steps.
    ''' </summary>
    Public ReadOnly Property Pages() As List(Of IWizardPage)
        Get
            Return _pages
        End Get
    End Property

    ''' <summary>
    ''' Pages can change this in ActivatePage, which runs after SynchButtons. A later page change
    ''' recomputes only Previous and Cancel.
    ''' </summary>
    Public Property NextButtonEnabled() As Boolean
        Get
            Return btnNext.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnNext.Enabled = value
        End Set
    End Property

    Public Property PreviousButtonEnabled() As Boolean
        Get
            Return btnPrev.Enabled
        End Get
        Set(ByVal value As Boolean)
            btnPrev.Enabled = value
        End Set
    End Property


    Private _sets As WizardSettings

    ''' <summary>
    ''' Settings must be set before InitDialog reads them. A Cancel click or the window's close box
    ''' ends the modal loop without OK, which maps to WizardCancelled.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal sets As WizardSettings, Optional ByVal owner As IWin32Window = Nothing) As WizardResult
        _sets = sets

        InitDialog()
        ShowFirstPage()

        ' With no owner window, the dialog gets its own taskbar entry and stays on top so it is
        ' not lost behind other windows.
        If owner Is Nothing Then
            Me.ShowInTaskbar = True
            Me.TopMost = True
        End If

        If MyBase.ShowDialog(owner) = DialogResult.OK Then
            Return WizardResult.WizardFinished
        Else
            Return WizardResult.WizardCancelled
        End If
    End Function

    Private Sub InitDialog()
        Me.Text = _sets.DialogText
        picIcon.Image = _sets.MainImage

        With CommonApplication.Singleton.Resources.Strings
            btnCancel.Text = .ButtonCancel
            btnNext.Text = .ButtonNext
            btnPrev.Text = .ButtonPrevious
        End With
    End Sub

    Private Sub ShowFirstPage()
        Me.ShowPage(0)
    End Sub

    ''' <summary>
    ''' The value -1 means no page has been shown yet. With an empty Pages list it stays -1, because
    ''' ShowPage rejects index 0.
    ''' </summary>
    Private _currentPageIndex As Integer = -1
    Private _currentPage As IWizardPage

    ''' <summary>
    ''' Out-of-range indexes are ignored, which keeps _currentPageIndex valid. For example, with 3
    ''' pages, index 3 does nothing.
    ''' </summary>
    Private Sub ShowPage(ByVal index As Integer)
        If index < 0 OrElse index > _pages.Count - 1 Then
            Return
        End If

        _currentPageIndex = index
        _currentPage = _pages(index)

        pnlPageArea.Controls.Clear()
        Me.pnlPageArea.Controls.Add(_currentPage.PageControl)
        _currentPage.PageControl.Dock = DockStyle.Fill

        lblInfoTextHeader.Text = _currentPage.HeaderText
        lblInfoText.Text = _currentPage.InfoText

        ' Buttons are reset before ActivatePage, so a page can still disable Next or Previous for
        ' itself.
        SynchButtons()

        _currentPage.ActivatePage()
    End Sub

    Private Sub SynchButtons()
        With CommonApplication.Singleton.Resources.Strings
            ' For example, with 3 pages, index 2 is the last. Next then closes the modal dialog
            ' with OK, and Cancel and Previous are locked.
            If IsLastPage() Then
                btnNext.Text = .ButtonExit
                btnNext.DialogResult = DialogResult.OK

                btnCancel.Enabled = False
                btnPrev.Enabled = False
            Else
                btnNext.Text = .ButtonNext
                btnNext.DialogResult = DialogResult.None
                btnCancel.Enabled = True
                btnPrev.Enabled = Not (IsFirstPage())
            End If
        End With
    End Sub

    Private Function IsFirstPage() As Boolean
        Return (_currentPageIndex = 0)
    End Function

    Private Function IsLastPage() As Boolean
        Return (_currentPageIndex = _pages.Count - 1)
    End Function

    Public Sub MoveNext()
        ' On the last page, the button's OK DialogResult is what closes the dialog.
        If IsLastPage() Then
            Finish()
        Else
            If _currentPage IsNot Nothing Then
                Dim cancel As Boolean = False
                ' The page sets cancel to True to stay, for example when its input is invalid.
                _currentPage.QueryMoveNext(cancel)
                If cancel Then Return
            End If

            ShowPage(_currentPageIndex + 1)
        End If
    End Sub

    Public Sub MovePrevious()
        ' On page 0, nothing happens.
        If Not IsFirstPage() Then
            If _currentPage IsNot Nothing Then
                Dim cancel As Boolean = False
                _currentPage.QueryMovePrevious(cancel)
                If cancel Then Return
            End If

            ShowPage(_currentPageIndex - 1)
        End If
    End Sub

    Private Sub Finish()
    End Sub

    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        Me.MovePrevious()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Me.MoveNext()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing a modal form without a DialogResult makes ShowDialog return Cancel.
        Me.Close()
    End Sub

    Private Sub WizardUI_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub
End Class
