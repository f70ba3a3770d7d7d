Imports System.Drawing.Printing
Imports Alnovik.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.BusinessServices

Namespace Global.SolveZo.Manager.App

    ''' <summary>
    ''' The evacuation list of a location: everyone signed in there now, printed on the emergency
    ''' printer, mailed and (when switched on) sent by SMS to the visitors on site. The settings
    ''' are the location's emergency list settings, else the kiosk's own.
    ''' </summary>
    Public Class GetEmergencyList

        Private ReadOnly _globalSettings As SolveZoGlobalSettings = SolveZo.Common.SolveZoApplicationBase.Singleton.GlobalSettings
        Private ReadOnly _localSettings As SolveZoLocalSettings = SolveZo.Common.SolveZoApplicationBase.Singleton.LocalSettings
        Private ReadOnly _locationSettings As EmergencyListLocationSettings
        Private ReadOnly _visits As List(Of VisitOccasion)
        Private _printIndex As Integer

        Public Sub New(ByVal locationId As Long)
            _locationSettings = _globalSettings.EmergencyListLocationSettings.FirstOrDefault(Function(l) l.LocationID = locationId)
            Dim options As New IVisitOccasionServices.GetListOptions
            options.SetDateFilterActiveVisits(_globalSettings)
            options.LocationID = locationId
            Dim getList As New BsOccasionGetList(_globalSettings.UserDefinedFields, options)
            Call New ServiceSession().ExecuteDataContextService(getList)
            _visits = getList.Result
        End Sub

        ''' <summary>
        ''' The key that opens the list at the kiosk (the global setting, e.g. "F11").
        ''' </summary>
        Public Shared Function GetEmergencyKey(ByVal globalSettings As SolveZoGlobalSettings) As Keys
            Try
                Return CType(New KeysConverter().ConvertFromString(globalSettings.EmergencyListPrintShortcutKey), Keys)
            Catch ex As Exception
                Return Keys.F11
            End Try
        End Function

        Private ReadOnly Property Mail As MailSettings
            Get
                Return If(_locationSettings IsNot Nothing, _locationSettings.EmergencyMail, _localSettings.EmergencyListSettings.EmergencyMail)
            End Get
        End Property

        ''' <summary>
        ''' One line per visit: visitor, company, host, signed in at.
        ''' </summary>
        Public Function GetListText() As String
            Dim sb As New System.Text.StringBuilder
            For Each vo As VisitOccasion In _visits
                sb.AppendLine(String.Join(vbTab, vo.Visitor.FullName, vo.Visitor.Company, vo.Host.FullName, vo.CheckInSource.ActionTime.ToFormatString(True)))
            Next
            Return sb.ToString()
        End Function

        Public Sub SendEmergencyMail()
            Dim m As MailSettings = Mail
            If String.IsNullOrEmpty(m.ToEmailAddress) Then Return
            Dim smtp As SMTPMailSettings = _globalSettings.EmergencyListSMTPMailSettings
            Try
                Using msg As New Net.Mail.MailMessage(m.From, m.ToEmailAddress.Replace(";", ","), m.MessageSubject, m.MessageBody & Environment.NewLine & Environment.NewLine & GetListText())
                    If Not String.IsNullOrEmpty(m.CC) Then msg.CC.Add(m.CC.Replace(";", ","))
                    Using client As New Net.Mail.SmtpClient(smtp.SmtpMailServer, smtp.Port)
                        client.EnableSsl = smtp.UseSSL
                        If smtp.UseAuthentication Then client.Credentials = New Net.NetworkCredential(smtp.AuthenticationUserName, smtp.AuthenticationPassword)
                        client.Send(msg)
                    End Using
                End Using
            Catch ex As Exception
                LogEvent.AddEventLog("GetEmergencyList:SendEmergencyMail", ex.Message, "SolveZo", EventLogEntryType.Error, 0)
            End Try
        End Sub

        Public Sub SendEmergencySMS()
            If _locationSettings Is Nothing OrElse Not _locationSettings.EmergencySMSOn Then Return
            Dim cloud As CloudCompanySetting = _globalSettings.CloudCompanySettings
            For Each vo As VisitOccasion In _visits.Where(Function(v) Not String.IsNullOrEmpty(v.Visitor.CellPhone))
                Dim sms As New SendSMS With {.CloudID = cloud.CloudID, .MessageText = _locationSettings.EmergencySMSMessage, .ToMobileNumber = vo.Visitor.CellPhone}
                Call New CloudManager(cloud).SendSMS(sms)
            Next
        End Sub

        ''' <summary>
        ''' Prints the list and returns the printer's name (empty when the list is not printed).
        ''' </summary>
        Public Function PrintEmergency() As String
            Dim sets As EmergencyListSettings = _localSettings.EmergencyListSettings
            If sets.DoNotUsePrinter Then Return String.Empty
            Using doc As New PrintDocument
                If sets.UseSelectedPrinterID Then doc.PrinterSettings.PrinterName = sets.PrinterSpecificID
                doc.PrinterSettings.Copies = If(_locationSettings IsNot Nothing, _locationSettings.PrintCopies, sets.PrintCopies)
                doc.DefaultPageSettings.Landscape = (If(_locationSettings IsNot Nothing, _locationSettings.PrintOrientation, sets.PrintOrientation) = PrintOrientation.Horizontal)
                doc.PrintController = New StandardPrintController
                AddHandler doc.PrintPage, AddressOf PrintPage
                _printIndex = 0
                Try
                    doc.Print()
                Catch ex As Exception
                    LogEvent.AddEventLog("GetEmergencyList:PrintEmergency", ex.Message, "SolveZo", EventLogEntryType.Error, 0)
                End Try
                Return doc.PrinterSettings.PrinterName
            End Using
        End Function

        Public Sub PrintEmergencyListDialog()
            PrintEmergency()
        End Sub

        Private Sub PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
            Using font As New Font("Arial", 10), header As New Font("Arial", 14, FontStyle.Bold)
                Dim y As Single = e.MarginBounds.Top
                If _printIndex = 0 Then
                    e.Graphics.DrawString(Mail.MessageSubject & " " & Now.ToString("g"), header, Brushes.Black, e.MarginBounds.Left, y)
                    y += header.GetHeight(e.Graphics) * 2
                End If
                While _printIndex < _visits.Count AndAlso y + font.GetHeight(e.Graphics) <= e.MarginBounds.Bottom
                    Dim vo As VisitOccasion = _visits(_printIndex)
                    Dim cols() As String = {vo.Visitor.FullName, vo.Visitor.Company, vo.Host.FullName, vo.CheckInSource.ActionTime.ToFormatString(True)}
                    For c As Integer = 0 To cols.Length - 1
                        e.Graphics.DrawString(cols(c), font, Brushes.Black, e.MarginBounds.Left + c * e.MarginBounds.Width \ cols.Length, y)
                    Next
                    y += font.GetHeight(e.Graphics)
                    _printIndex += 1
                End While
                e.HasMorePages = _printIndex < _visits.Count
            End Using
        End Sub

    End Class

End Namespace
