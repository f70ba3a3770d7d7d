Imports System.Drawing.Printing
Imports SolveZo.BusinessObjects

''' <summary>
''' Prints a visit-queue ticket on the ticket badge layout: ticket number, category, sub
''' category and arrival time where the layout places them, other texts as laid out.
''' </summary>
Public Class VisitQueueTicketPrintDoc
    Inherits PrintDocument

    Private ReadOnly _ticket As VisitQueueTicketSetting.VisitQueueTicketRespond
    Private ReadOnly _badge As Badge

    Public Sub New(ByVal ticket As VisitQueueTicketSetting.VisitQueueTicketRespond, ByVal badge As Badge)
        _ticket = ticket
        _badge = badge
    End Sub

    Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
        MyBase.OnPrintPage(e)
        For Each info As ControlInfo In _badge.BadgePrintSetting.ControlInfoList
            Dim bounds As New Rectangle(info.ControlPositionX, info.ControlPositionY, info.ControlWidth, info.ControlHeight)
            If info.ControlType.ToLower() = "line" Then
                e.Graphics.DrawLine(Pens.Black, bounds.Left, bounds.Top, bounds.Right, bounds.Top)
            ElseIf info.ControlType.ToLower() = "logo" Then
                If _badge.BadgePrintLayout.LogoImage IsNot Nothing Then e.Graphics.DrawImage(_badge.BadgePrintLayout.LogoImage, bounds)
            Else
                With info.fontSetting
                    Using font As New Font(.NewFontName, .NewFontSize, .NewFontStyle), brush As New SolidBrush(Color.FromArgb(.NewFontColor))
                        Dim format As New StringFormat
                        format.Alignment = .NewTextAllign
                        e.Graphics.DrawString(GetText(info), font, brush, bounds, format)
                    End Using
                End With
            End If
        Next
        e.HasMorePages = False
    End Sub

    Private Function GetText(ByVal info As ControlInfo) As String
        Select Case info.DBColumnMapping.ToLower()
            Case "visitqueueticketnumber"
                Return _ticket.TicketNoName
            Case "visitqueuecategory"
                Return _ticket.categoryname
            Case "visitqueuesubcategory"
                Return _ticket.subcategoryname
            Case "visitqueuearrivaldatetime"
                Return _ticket.arrivaldatetime
        End Select
        If info.ControlType.ToLower() = "date" Then Return Date.Now.ToShortDateString()
        If info.ControlType.ToLower() = "datetime" Then Return Date.Now.ToString("g")
        Return info.ControlInput
    End Function

End Class
