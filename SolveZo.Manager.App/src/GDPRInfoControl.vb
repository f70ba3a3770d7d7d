' Displays a GDPR document's text in an HTML editor and returns the edited HTML. GDPRInfoTab
' builds the control, calls Init with the document to fill the editor, and docks it in the tab.
' GetDGPRInfo then copies the editor's body HTML back into the stored document.
Imports SolveZo.BusinessObjects
Public Class GDPRInfoControl
    Private _gdprInfo As GDPRDocument
    Public Sub Init(ByVal gdprInfo As GDPRDocument)
        _gdprInfo = gdprInfo
        ShowSettings()
    End Sub

    Private Sub ShowSettings()
        With _gdprInfo
            ' Null or whitespace-only text leaves the editor as it is.
            If Not .GDPRDocumentText Is Nothing Then
                If .GDPRDocumentText.Trim <> String.Empty Then
                    If txtHtmlEditor.BodyHtml Is Nothing Then
                        ' Matches the literal backslash-n pair, since VB strings have no escapes.
                        txtHtmlEditor.DocumentText = .GDPRDocumentText.Replace("\n", "<br/>")
                    Else
                        txtHtmlEditor.BodyHtml = .GDPRDocumentText.Replace("\n", "<br/>")
                    End If
                End If
            End If
        End With
    End Sub

    Public Class GDPRInfoTab
        Inherits TabPage
        Public GDPRInfoControl As GDPRInfoControl
        Private _gdprInfo As GDPRDocument
        Public Sub New(ByVal dgprInfo As GDPRDocument)
            _gdprInfo = dgprInfo
            GDPRInfoControl = New GDPRInfoControl
            GDPRInfoControl.Init(_gdprInfo)
            Me.Controls.Add(GDPRInfoControl)
            GDPRInfoControl.Dock = DockStyle.Fill
        End Sub
        Public Function GetDGPRInfo() As GDPRDocument
            _gdprInfo.GDPRDocumentText = GDPRInfoControl.txtHtmlEditor.BodyHtml
            Return _gdprInfo
        End Function
    End Class
End Class
