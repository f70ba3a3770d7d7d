' Form that lists the cloud messages of one visit occasion in a text box. The constructor stores
' the occasion, sets captions, then loads the messages through a business service and appends each
' one under a header naming its sender.
Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessObjects


Public Class ViewCloudMessageUI
    Implements ILocalizable

    Private _vo As VisitOccasion

#Region " Constructor "

    Public Sub New(ByVal vo As VisitOccasion)
        InitializeComponent()
        ' _vo must be set before ShowCloudMessage runs, because that method reads its ID.
        _vo = vo
        Me.Localize()
        ShowCloudMessage()

        ' Runs after all messages are appended, so the caret sits after the last one.
        Me.txtMessages.SelectionStart = Me.txtMessages.Text.Length
    End Sub

#End Region

#Region " Localize "

    Public Sub Localize() Implements ILocalizable.Localize
        With ManagerApplication.Singleton.Resources.Strings
            Me.Text = .VisitOccasionListUI_mnuShowCloudMessage

            Me.lblHeaderInfo.Text = .ViewCloudMessageUI_lblHeaderInfo

            Me.btnClose.Text = .ButtonClose

        End With
    End Sub
#End Region

#Region " Populate "
    Private Sub ShowCloudMessage()
        Dim bs As New SolveZo.BusinessServices.BsCloudMessageGetColudMessageList(_vo.ID.Number, "host")
        bs.Execute()

        Dim cloudMessages As SolveZo.BusinessObjects.CloudMessage.List = bs.Result

        For Each cloudMessage As CloudMessage In cloudMessages
            ' ToLower makes the sender match case-insensitive; an unmatched sender gets no header,
            ' but its text is still shown.
            Select Case cloudMessage.SentFrom.ToLower
                Case "solvezo"
                    txtMessages.Text &= "---SolveZo Message---" & Environment.NewLine
                Case "host"
                    txtMessages.Text &= "---Host Message---" & Environment.NewLine
                Case "visitor"
                    txtMessages.Text &= "---Visitor Message---" & Environment.NewLine
            End Select

            ' Two line breaks leave a blank line between messages.
            txtMessages.Text &= cloudMessage.MessageText & Environment.NewLine & Environment.NewLine
        Next

    End Sub
#End Region

#Region " Close "

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
#End Region

End Class
