' Lets the user pick a spreadsheet or text file of scratch codes and saves them against a router.
' ShowDialog stores the router and localizes the labels before showing the form. OK runs
' StartImport, which reads the file through ImportWIFIScratchCodeListManager, asks the user to
' confirm the count and runs a save service in a new ServiceSession. The router stored by that
' ShowDialog overload is the one the reader, the save and the format link all receive.
Imports SolveZo.BusinessObjects
Imports Alnovik.ApplicationFramework
Imports SolveZo.Common
Imports System.IO

Public Class ImportScratchListUI
   Inherits System.Windows.Forms.Form
   Implements ILocalizable

   ''' <summary>
   ''' Enter moves focus to the next tab-stop control, nested controls included, and wraps around
   ''' after the last one.
   ''' </summary>
   Private Sub ImportVisitorListUI_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
      If e.KeyCode = Keys.Enter Then
         Me.SelectNextControl(Me.ActiveControl, True, True, True, False)
      End If
   End Sub

   Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
      ' DialogResult is set only on success, so a failed or declined import leaves the dialog open
      ' for another try.
      If StartImport() = True Then
         DialogResult = DialogResult.OK
      End If
   End Sub

   Private _router As RouterScratchCodes = Nothing

   ''' <summary>
   ''' Returns True only when the form closed with OK, which happens only after StartImport
   ''' succeeded.
   ''' </summary>
   Public Overloads Function ShowDialog(ByVal owner As System.Windows.Forms.IWin32Window, ByVal router As RouterScratchCodes) As Boolean
      Localize()
      'Save the router for later use:
      _router = router
      If MyBase.ShowDialog(owner) = Windows.Forms.DialogResult.OK Then
         Return True
      Else
         Return False
      End If
   End Function

   ''' <summary>
   ''' A Nothing list or one with zero codes returns False, as does a declined confirmation, which
   ''' falls through to the final Return. The Finally block restores the cursor on every path,
   ''' exceptions included.
   ''' </summary>
   Public Overridable Function StartImport() As Boolean
      Try
         Me.Cursor = Cursors.WaitCursor
         'Get a list of scratch codes to import:
         Dim scratchCodes As WIFIScratchCodeList = ReadList()

         If scratchCodes Is Nothing Then
            'The operation failed and the user have already got a message on the screen:
            Return False
         ElseIf scratchCodes.Count = 0 Then
            ShowNoResult()
            Return False
         ElseIf AskImport(scratchCodes.Count) Then
            Dim bs As New SolveZo.BusinessServices.BsWIFIScratchCodeSaveList(scratchCodes, _router)
            Dim serviceSession As New Alnovik.BusinessServices.ServiceSession()
            serviceSession.ExecuteService(bs)

            Return True
         End If
      Finally
         Me.Cursor = Cursors.Default
      End Try
      Return False
   End Function

   ''' <summary>
   ''' Names match when Company and FullName are equal ignoring case; ToLower fails if either value
   ''' is Nothing.
   ''' </summary>
   Private Function VisitorCompare(ByVal V1 As Visitor, ByVal V2 As Visitor) As Boolean
      If V1.Company.ToLower = V2.Company.ToLower AndAlso V1.FullName.ToLower = V2.FullName.ToLower Then
         Return True
      Else
         Return False
      End If
   End Function


   Public Sub ShowNoResult()
      ' This message reuses the host-list import strings.
      Dim strText As String = ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_TextfileContainsNoUsers
      ManagerApplication.Singleton.Resources.ShowMessage(strText, ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_testNoUsersFound)
   End Sub

   Private Function AskImport(ByVal count As Integer) As Boolean
      Dim s As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings

      Dim strCaption As String = s.ImportHostListUI_TextConfirmImport
      Dim strQuestion As String = String.Empty

      strQuestion = ManagerApplication.Singleton.Resources.Strings.ImportScratchListUI_FileContainsNbr
      ' ApplyMacros inserts the count into the text, so 25 codes puts "25" in the question, and
      ' the yes/no line follows on a new line.
      strQuestion = s.ApplyMacros(strQuestion, count.ToString())
      strQuestion &= Environment.NewLine & ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_textImportUsersConfirm

      Return ManagerApplication.Singleton.Resources.ShowQuestionYesNo(strQuestion, strCaption)
   End Function

   Private Function ReadList() As SolveZo.BusinessObjects.WIFIScratchCodeList
      Dim manager As New ImportWIFIScratchCodeListManager(_router)
      ' The path is taken straight from the text box; StartImport treats a Nothing result as an
      ' error the user has already been shown.
      Return manager.ReadVisitorListFromFile(txtFile.Text)
   End Function
   Public Sub Localize() Implements Alnovik.ApplicationFramework.ILocalizable.Localize
      Dim s As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
      Me.Text = s.ImportScratchListUI_Text
      lblInfoTextHeader.Text = s.ImportScratchListUI_lblInfoTextHeader
      lblInfoText.Text = s.ImportScratchListUI_lblInfoText
      radTextFile.Text = s.ImportScratchListUI_radTextFile
      lnkTextFileFormat.Text = s.ImportScratchListUI_lnkTextFileFormat

      btnOK.Text = s.ButtonOK
      btnCancel.Text = s.ButtonCancel
      s = Nothing
   End Sub

   Private Sub lnkTextFileFormat_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTextFileFormat.LinkClicked
      Dim manager As New ImportWIFIScratchCodeListManager(_router)
      manager.ShowFileFormatInfo()
   End Sub

   Private Sub btnBrowseFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseFile.Click
      Dim browse As New OpenFileDialog()
      ' The filter has three entries, Excel, text/CSV and all files, each a localized label
      ' followed by its pattern, separated by "|".
      browse.Filter = ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_TextTextFilterXLS + "(*.xls;*.xlsx)|*.xls;*.xlsx|" &
                      ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_TextTextFilter + " (*.txt;*csv)|*.txt;*.csv|" &
                      ManagerApplication.Singleton.Resources.Strings.ImportHostListUI_TextAllFiles + " (*.*)|*.*"
      ' An existing file is preselected only if the typed path points to a real file.
      If txtFile.Text <> String.Empty AndAlso File.Exists(txtFile.Text) Then
         browse.FileName = txtFile.Text
      End If
      If browse.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
         txtFile.Text = browse.FileName
         ' OK becomes usable only once a file has been chosen here.
         btnOK.Enabled = True
      End If

   End Sub
End Class
