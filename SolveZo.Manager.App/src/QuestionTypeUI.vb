' Lets the user pick a question type from a localized list and exposes the choice through a shared
' index. ShowDialog fills the texts and list, preselects the first entry and shows the form
' modally; only an OK result, set by the Next button, stores the selection and returns True.
Imports System.Windows.Forms
Imports Alnovik.ApplicationFramework

Public Class QuestionTypeUI
    Implements ILocalizable
    ''' <summary>
    ''' Shared across instances; it keeps its previous value when the dialog is cancelled.
    ''' </summary>
    Public Shared QuestionIndex As Integer
    Public Overloads Function ShowDialog( _
     ByVal owner As System.Windows.Forms.IWin32Window) As Boolean
        Localize()
        InitDialog()
        If MyBase.ShowDialog(owner) = Windows.Forms.DialogResult.OK Then
            QuestionIndex = Me.cbQuestionTypes.SelectedIndex
            Return True
        Else
            Return False
        End If
    End Function
    Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            Me.Text = .QuestionTypeUI
            Me.hdrTopQuestionType.InfoHeaderText = .QuestionTypeUI_hdrTopQuestionTypeHeaderText
            Me.hdrTopQuestionType.InfoText = .QuestionTypeUI_hdrTopQuestionTypeInfoText
            Me.lblQuestionTypes.Text = .QuestionTypeUI_lblQuestionTypes
            Me.btnNext.Text = .QuestionTypeUI_btnNext
            ' Clearing avoids duplicate entries on repeated calls; the add order fixes the indices
            ' 0 to 3 stored in QuestionIndex.
            Me.cbQuestionTypes.Items.Clear()
            Me.cbQuestionTypes.Items.Add(.QuestiontypeUI_SingleOption)
            Me.cbQuestionTypes.Items.Add(.QuestiontypeUI_MultiOption)
            Me.cbQuestionTypes.Items.Add(.QuestiontypeUI_CommentOption)
            Me.cbQuestionTypes.Items.Add(.QuestiontypeUI_MultiscaleOption)
        End With
    End Sub

    Private Sub InitDialog()
        ' Needs Localize to have filled the list first, otherwise index 0 would not exist.
        Me.cbQuestionTypes.SelectedIndex = 0


    End Sub
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
