Imports Alnovik.ApplicationFramework
Imports Alnovik.ApplicationFramework.PageManager

Imports System.Drawing.Printing

''' <summary>
'''Prints a page if it implements IPrintablePage
'''</summary>
Public Class PrintPageCommand
    Inherits AppCommand
    '''<summary>
    ''' Enabled/disabled depending on the active page.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Disabled until activated by a page.
        MyBase.Enabled = False

        ' Requires ManagerApplication.Singleton.Pages to exist at construction. The handler is
        ' never removed.
        AddHandler ManagerApplication.Singleton.Pages.AfterPageShown, AddressOf AfterPageShown
    End Sub

    Private Sub AfterPageShown(ByVal page As IPage)
        'Enable if printable
        MyBase.Enabled = TypeOf page Is IPrintablePage
    End Sub

    '''<summary>
    '''Verifies that the session implements IPrintablePage, then prints the page.
    ''' </summary>
    Protected Overrides Sub ExecuteCommand(ByVal sender As Object, ByVal args As AppCommandArguments)
        Dim appl As ManagerApplication = ManagerApplication.Singleton
        Dim page As IPage

        ' If there is no active page, or the page is not printable, nothing happens.
        page = appl.Pages.ActivePage

        If TypeOf page Is IPrintablePage Then
            ' Always passes True, so running the command opens the preview dialog rather than
            ' printing directly.
            PrintPage(CType(page, IPrintablePage), True)
        End If
    End Sub

    '''<summary>
    '''Prints the provided page.
    '''</summary>
    '''<param name="preview">Whether to preview the page (true) or go straight to the printer (false)
    '''</param>
    Private Sub PrintPage(ByVal page As IPrintablePage, ByVal preview As Boolean)
        Dim localSets As SolveZo.BusinessObjects.SolveZoLocalSettings = ManagerApplication.Singleton.LocalSettings

        If page Is Nothing Then
            Throw New ArgumentNullException("page")
        End If

        ' A page may return no document; then nothing is shown.
        Dim printDoc As Printing.PrintDocument = page.CreatePrintDocument()
        If printDoc IsNot Nothing Then
            'If not use standrd printing, e.g pdf printing: the document keeps its own printer
            'settings and prints via its printing events.
            If localSets.UseStandardPrinting Then
                'Set the printer to be used at runtime
                Dim printSets As PrinterSettings = GetPrinterSets(localSets)
                ' Replaces the document's printer settings completely, so any settings the page
                ' made on them are discarded.
                printDoc.PrinterSettings = printSets 'Fix printing
            End If

            ' Set after the assignment so landscape applies to the new settings' default page
            ' settings.
            If TypeOf (printDoc) Is ILandscapePrintDocument Then
                printDoc.PrinterSettings.DefaultPageSettings.Landscape = True
            End If

            If preview Then
                PreviewDocument(printDoc)
            Else
                PrintDocument(printDoc)
            End If
        End If
    End Sub

    Private Sub PrintDocument(ByVal printDoc As PrintDocument)
        printDoc.Print()
    End Sub

    Private Sub PreviewDocument(ByVal printDoc As PrintDocument)
        Using f As New PrintPreviewDialog
            ' The preview opens at 600 by 400 pixels, owned by the main form.
            f.Width = 600
            f.Height = 400
            f.Document = printDoc

            f.ShowDialog(ManagerApplication.Singleton.MainForm)
        End Using
        printDoc.Dispose()
    End Sub

    Private Function GetPrinterSets(ByVal localSets As SolveZo.BusinessObjects.SolveZoLocalSettings) As PrinterSettings
        Dim print As New PrinterSettings
        ' With StandardPrinterUseDefault set, PrinterName stays the system default printer.
        If Not localSets.StandardPrinterUseDefault Then
            print.PrinterName = localSets.StandardPrinterSpecificID 'Set to the one in configuration from setting screen
        End If

        ' An unknown printer name, or no default printer, throws before anything is previewed
        ' or printed.
        If Not print.IsValid Then
            Throw New InvalidPrinterException(print)
        End If

        Return print

    End Function

End Class
