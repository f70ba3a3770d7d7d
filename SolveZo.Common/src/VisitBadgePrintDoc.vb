Imports System.Drawing.Printing
Imports SolveZo.BusinessObjects

''' <summary>
''' Prints one visit on a badge layout: each control of the badge at its place, labels with the
''' visit field they map to, texts with their macros (#VisitorName#, ...) replaced.
''' </summary>
Public Class VisitBadgePrintDoc
    Inherits PrintDocument

    ''' <summary>
    ''' The survey the kiosk shows before the badge, and whether the visitor passed it.
    ''' </summary>
    Public Shared Survey As Survey
    Public Shared UserStatus As Boolean = True

    ''' <summary>
    ''' The macro that gives the value of each visit field a badge label can map to.
    ''' </summary>
    Private Shared ReadOnly FieldMacros As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
        {"Visitor.FullName", "#VisitorName#"}, {"Visitor.Company", "#VisitorCompany#"}, {"visitor.cellphone", "#VisitorCellphone#"},
        {"visitor.phone", "#VisitorPhone#"}, {"visitor.email", "#VisitorEmail#"}, {"visitor.department", "#VisitorDepartment#"},
        {"visitor.description", "#VisitorDescription#"}, {"visitor.location", "#VisitorLocation#"},
        {"visitor.visitoridnumber", "#VisitorIDNumber#"}, {"visitor.citizenship", "#VisitorCitizenship#"},
        {"Host.FullName", "#HostName#"}, {"host.cellphone", "#HostCellPhone#"}, {"host.phone", "#HostPhone#"},
        {"host.email", "#HostEmail#"}, {"host.department", "#HostDepartment#"}, {"host.location", "#HostLocation#"},
        {"host.Company", "#HostCompany#"}, {"BookedBy", "#BookedBy#"}, {"Building", "#Building#"}, {"Room", "#Room#"},
        {"MeetingName", "#MeetingName#"}, {"id", "#VisitOccasionID#"}, {"Survey.CustomerFailureText", "#SurveyFailureText#"},
        {"visitoccasion.pincode", "#PinCode#"}, {"visitoccasion.parkingticketresponse", "#PartkingTicketResponse#"}}

    Private ReadOnly _occasion As VisitOccasion
    Private ReadOnly _badge As Badge
    Private ReadOnly _globalSettings As SolveZoGlobalSettings

    Public Sub New(ByVal occasion As VisitOccasion, ByVal badge As Badge, ByVal globalSettings As SolveZoGlobalSettings)
        _occasion = occasion
        _badge = badge
        _globalSettings = globalSettings
        With badge.BadgePrintLayout
            DefaultPageSettings.Margins = New Margins(0, 0, 0, 0)
            ' The layout is in centimetres; PaperSize takes hundredths of an inch.
            DefaultPageSettings.PaperSize = New PaperSize("Custom", CInt(.BadgePrintWidth * 39.37008), CInt(.BadgePrintHeight * 39.37008))
            DefaultPageSettings.Landscape = (.printOrientation = 0)
        End With
    End Sub

    Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
        MyBase.OnPrintPage(e)
        If _badge.BadgePrintLayout.BadgeIsFlipped180 Then
            e.Graphics.TranslateTransform(e.PageBounds.Width, e.PageBounds.Height)
            e.Graphics.RotateTransform(180)
        End If
        Draw(e.Graphics)
        e.HasMorePages = False
    End Sub

    ''' <summary>
    ''' Draws every control of the badge.
    ''' </summary>
    Public Sub Draw(ByVal gfx As Graphics)
        For Each info As ControlInfo In _badge.BadgePrintSetting.ControlInfoList
            Dim bounds As New Rectangle(info.ControlPositionX, info.ControlPositionY, info.ControlWidth, info.ControlHeight)
            Dim img As Image = GetImage(info)
            If info.ControlType.ToLower() = "line" Then
                gfx.DrawLine(Pens.Black, bounds.Left, bounds.Top, bounds.Right, bounds.Top)
            ElseIf img IsNot Nothing Then
                gfx.DrawImage(img, bounds)
            Else
                With info.fontSetting
                    Using font As New Font(.NewFontName, .NewFontSize, .NewFontStyle), brush As New SolidBrush(Color.FromArgb(.NewFontColor))
                        Dim format As New StringFormat
                        format.Alignment = .NewTextAllign
                        gfx.DrawString(GetText(info), font, brush, bounds, format)
                    End Using
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' The text a badge control prints for the visit.
    ''' </summary>
    Public Function GetText(ByVal info As ControlInfo) As String
        Select Case info.ControlType.ToLower()
            Case "date"
                Return Date.Now.ToShortDateString()
            Case "datetime"
                Return Date.Now.ToString("g")
            Case "validdate"
                Return If(_occasion.ValidToTime.HasValue, _occasion.ValidToTime.Value.ToShortDateString(), String.Empty)
            Case "validdatetime"
                Return _occasion.ValidToTime.ToFormatString(True)
            Case "wifiusername"
                Return _occasion.WifiUserName
            Case "wifipassword"
                Return _occasion.WifiPassword
            Case "extcode"
                Return _occasion.EXTCode
            Case "udf"
                If info.ControlID.StartsWith("UDF_Value_") Then
                    Return _occasion.UDFValues.GetValueString(New UserDefinedTextField(info.DBColumnMapping))
                End If
                Return info.ControlInput
        End Select
        Dim text As String = info.ControlInput
        If info.DBColumnMapping <> String.Empty AndAlso FieldMacros.ContainsKey(info.DBColumnMapping) Then
            text = FieldMacros(info.DBColumnMapping)
        End If
        Return VisitOccasionMacro.ApplyMacros(text, _occasion, _globalSettings, False, True, String.Empty)
    End Function

    Private Function GetImage(ByVal info As ControlInfo) As Image
        Select Case info.ControlType.ToLower()
            Case "logo"
                Return _badge.BadgePrintLayout.LogoImage
            Case "image"
                Return If(_occasion.ImageSnapshot, _occasion.Visitor.VisitorImage)
            Case "barcode", "verticalbarcode"
                Return Barcode(ZXing.BarcodeFormat.CODE_128, BadgeCode(), info)
            Case "visitorbarcode"
                Return Barcode(ZXing.BarcodeFormat.CODE_128, _occasion.Visitor.ID.Number.ToString(), info)
            Case "qrcode"
                Return Barcode(ZXing.BarcodeFormat.QR_CODE, BadgeCode(), info)
        End Select
        Return Nothing
    End Function

    Private Function BadgeCode() As String
        Return If(_occasion.VisitorBadgeID <> String.Empty, _occasion.VisitorBadgeID, _occasion.ID.Number.ToString())
    End Function

    Private Shared Function Barcode(ByVal format As ZXing.BarcodeFormat, ByVal code As String, ByVal info As ControlInfo) As Image
        Dim vertical As Boolean = info.ControlType.ToLower() = "verticalbarcode"
        Dim writer As New ZXing.BarcodeWriter With {.Format = format}
        writer.Options = New ZXing.Common.EncodingOptions With {.Width = If(vertical, info.ControlHeight, info.ControlWidth), .Height = If(vertical, info.ControlWidth, info.ControlHeight), .Margin = 0}
        Dim img As Bitmap = writer.Write(code)
        If vertical Then img.RotateFlip(RotateFlipType.Rotate90FlipNone)
        Return img
    End Function

End Class
