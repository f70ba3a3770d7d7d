Imports SolveZo.BusinessObjects

''' <summary>
''' The printer tab of the local settings: the printout chosen in cmbPrintingItemsOption (0 lists,
''' 1 badges, 2 emergency list, 3 visit queue list) shows and takes its printer choice, and for
''' badges also the layout of the badge chosen in cmbBadge.
''' </summary>
Partial Public Class LocalSettingsUI

    Private Function GetCurrentBadge() As Badge
        Return TryCast(cmbBadge.SelectedItem, Badge)
    End Function

    Private Function GetCurrentSimpleQueueBadge() As Badge
        Return TryCast(cmbPrintBadgeTemplateSimpleQueueVisitor.SelectedItem, Badge)
    End Function

    Private Function GetCurrentCourierBadge() As Badge
        Return TryCast(cmbPrintBadgeTemplateCourier.SelectedItem, Badge)
    End Function

    ''' <summary>
    ''' Shows the controls the chosen printout uses.
    ''' </summary>
    Private Sub SynchControls()
        Dim isBadge As Boolean = cmbPrintingItemsOption.SelectedIndex = 1
        cmbSelectedPrinter.Enabled = radSelectedPrint.Checked
        pnlBadge.Visible = isBadge
        grbBadgeSetting.Visible = isBadge
        pnlPrintAtRegistration.Visible = isBadge
    End Sub

    ''' <summary>
    ''' Sets the printer radios and list from a saved choice without saving it again.
    ''' </summary>
    Private Sub ShowPrinterChoice(ByVal noPrinter As Boolean, ByVal useDefault As Boolean, ByVal printerID As String)
        Dim wasChanging As Boolean = _isChangedBadge
        _isChangedBadge = True
        radNoPrinter.Checked = noPrinter
        radDefaultPrint.Checked = Not noPrinter AndAlso useDefault
        radSelectedPrint.Checked = Not noPrinter AndAlso Not useDefault
        cmbSelectedPrinter.Text = printerID
        _isChangedBadge = wasChanging
    End Sub

    ''' <summary>
    ''' Shows the printer choice (and for a badge its layout) of the chosen printout.
    ''' </summary>
    Private Sub ShowPrintingItemsOption()
        Select Case cmbPrintingItemsOption.SelectedIndex
            Case 0
                ShowPrinterChoice(Not _localSettings.UseStandardPrinting, _localSettings.StandardPrinterUseDefault, _localSettings.StandardPrinterSpecificID)
            Case 1
                ShowBadge(GetCurrentBadge())
            Case 2
                With _localSettings.EmergencyListSettings
                    ShowPrinterChoice(.DoNotUsePrinter, .UseDefaultPrinter, .PrinterSpecificID)
                End With
            Case 3
                With _localSettings.VisitQueueListSettings
                    ShowPrinterChoice(.DoNotUsePrinter, .UseDefaultPrinter, .PrinterSpecificID)
                End With
        End Select
        SynchControls()
    End Sub

    Private Sub ShowBadge(ByVal badge As Badge)
        If badge Is Nothing Then Return
        _isChangedBadge = True
        Dim printer As BadgePrinter = _localSettings.BadgePrinterList.FirstOrDefault(Function(p) p.BadgeId = badge.ID)
        If printer Is Nothing Then
            ShowPrinterChoice(True, True, String.Empty)
            radPrintAtRegistration.Checked = False
        Else
            ShowPrinterChoice(Not printer.UseBadgePrinting, printer.BadgePrinterUseDefault, printer.BadgePrinterSpecificID)
            radPrintAtRegistration.Checked = printer.PrintAtRegistration
        End If
        radDefaultBadge.Checked = _localSettings.DefaultBadgeID = badge.ID
        With badge.BadgePrintLayout
            rbHorizontal.Checked = .printOrientation = PrintOrientation.Horizontal
            rbVertical.Checked = .printOrientation <> PrintOrientation.Horizontal
            chkRotation.Checked = .BadgeIsFlipped180
            numBadgeHeight.Value = Math.Max(numBadgeHeight.Minimum, Math.Min(numBadgeHeight.Maximum, CDec(.BadgePrintHeight)))
            numBadgeWidth.Value = Math.Max(numBadgeWidth.Minimum, Math.Min(numBadgeWidth.Maximum, CDec(.BadgePrintWidth)))
            numTextMarginLeft.Value = Math.Max(numTextMarginLeft.Minimum, Math.Min(numTextMarginLeft.Maximum, .TextLeftMargin))
            numTextMarginRight.Value = Math.Max(numTextMarginRight.Minimum, Math.Min(numTextMarginRight.Maximum, .TextRightMargin))
        End With
        _isChangedBadge = False
    End Sub

    Private Sub TrySaveListPrinter()
        If cmbPrintingItemsOption.SelectedIndex <> 0 Then Return
        _localSettings.UseStandardPrinting = Not radNoPrinter.Checked
        _localSettings.StandardPrinterUseDefault = radDefaultPrint.Checked
        _localSettings.StandardPrinterSpecificID = cmbSelectedPrinter.Text
    End Sub

    Private Sub TrySaveEmergencyListPrinter()
        If cmbPrintingItemsOption.SelectedIndex <> 2 Then Return
        With _localSettings.EmergencyListSettings
            .DoNotUsePrinter = radNoPrinter.Checked
            .UseDefaultPrinter = radDefaultPrint.Checked
            .UseSelectedPrinterID = radSelectedPrint.Checked
            .PrinterSpecificID = cmbSelectedPrinter.Text
        End With
    End Sub

    Private Sub TrySaveVisitQueueListPrinter()
        If cmbPrintingItemsOption.SelectedIndex <> 3 Then Return
        With _localSettings.VisitQueueListSettings
            .DoNotUsePrinter = radNoPrinter.Checked
            .UseDefaultPrinter = radDefaultPrint.Checked
            .UseSelectedPrinterID = radSelectedPrint.Checked
            .PrinterSpecificID = cmbSelectedPrinter.Text
        End With
    End Sub

    Private Sub TrySaveBadgePrinter(ByVal badge As Badge)
        If cmbPrintingItemsOption.SelectedIndex <> 1 OrElse badge Is Nothing Then Return
        Dim printer As BadgePrinter = _localSettings.BadgePrinterList.FirstOrDefault(Function(p) p.BadgeId = badge.ID)
        If printer Is Nothing Then
            printer = New BadgePrinter With {.BadgeId = badge.ID}
            _localSettings.BadgePrinterList.Add(printer)
        End If
        printer.UseBadgePrinting = Not radNoPrinter.Checked
        printer.BadgePrinterUseDefault = radDefaultPrint.Checked
        printer.BadgePrinterSpecificID = cmbSelectedPrinter.Text
        printer.PrintAtRegistration = radPrintAtRegistration.Checked
    End Sub

    Private Sub SaveBadgePrintLayOutSettings(ByVal badge As Badge)
        If badge Is Nothing Then Return
        With badge.BadgePrintLayout
            .printOrientation = If(rbHorizontal.Checked, PrintOrientation.Horizontal, PrintOrientation.Vertical)
            .BadgeIsFlipped180 = chkRotation.Checked
            .BadgePrintHeight = numBadgeHeight.Value
            .BadgePrintWidth = numBadgeWidth.Value
            .TextLeftMargin = CInt(numTextMarginLeft.Value)
            .TextRightMargin = CInt(numTextMarginRight.Value)
        End With
    End Sub

    ''' <summary>
    ''' Takes the printer choice and badge layout shown into the settings.
    ''' </summary>
    Private Sub UpdateBadgeSettings()
        TrySaveListPrinter()
        TrySaveEmergencyListPrinter()
        TrySaveVisitQueueListPrinter()
        TrySaveBadgePrinter(GetCurrentBadge())
        SaveBadgePrintLayOutSettings(GetCurrentBadge())
    End Sub

    Private Sub cmbPrintingItemsOption_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbPrintingItemsOption.SelectedIndexChanged
        ShowPrintingItemsOption()
    End Sub

    Private Sub cmbBadge_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbBadge.SelectedIndexChanged
        If cmbPrintingItemsOption.SelectedIndex = 1 Then ShowBadge(GetCurrentBadge())
    End Sub

    Private Sub PrinterChoice_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles radDefaultPrint.CheckedChanged, radNoPrinter.CheckedChanged, cmbSelectedPrinter.SelectedIndexChanged
        SynchControls()
        If _initialValue Or _isChangedBadge Then Return
        TrySaveListPrinter()
        TrySaveEmergencyListPrinter()
        TrySaveBadgePrinter(GetCurrentBadge())
        TrySaveVisitQueueListPrinter()
    End Sub

End Class
