''' <summary>
''' Base class of an application's resources: the string table of the active language and the
''' standard message boxes that use it.
''' </summary>
Public MustInherit Class AppResources

    ''' <summary>
    ''' A language the application can switch to. The list shows its long name.
    ''' </summary>
    Public Class AvailableLanguage
        Public ShortName As String = String.Empty
        Public LongName As String = String.Empty
        Public LanguageFlag As Image

        Public Sub New(ByVal shortName As String, ByVal longName As String)
            Me.ShortName = shortName
            Me.LongName = longName
        End Sub

        Public Overrides Function ToString() As String
            Return LongName
        End Function
    End Class

    Private _strings As CommonStringTable

    ''' <summary>
    ''' The string table of the active language.
    ''' </summary>
    Public Property Strings() As CommonStringTable
        Get
            Return _strings
        End Get
        Set(ByVal value As CommonStringTable)
            _strings = value
        End Set
    End Property

    Public MustOverride Function GetAvailableLanguageList() As List(Of AvailableLanguage)

    Public Sub ShowMessage(ByVal text As String, ByVal caption As String)
        MessageBox.Show(OwnerForm(), text, caption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Public Function ShowQuestionYesNo(ByVal text As String, ByVal caption As String) As Boolean
        Return MessageBox.Show(OwnerForm(), text, caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function

    ''' <summary>
    ''' Shows the error text of the strings, then the exception's message.
    ''' </summary>
    Public Sub ShowException(ByVal ex As Exception, ByVal caption As String)
        Dim text As String = ex.Message
        If _strings IsNot Nothing AndAlso _strings.CommonApplication_TextProgramErrorHasOccured <> String.Empty Then
            text = _strings.ApplyMacros(_strings.CommonApplication_TextProgramErrorHasOccured) & Environment.NewLine & Environment.NewLine & text
        End If
        MessageBox.Show(OwnerForm(), text, caption, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Shared Function OwnerForm() As IWin32Window
        If CommonApplication.Singleton Is Nothing Then Return Nothing
        Return CommonApplication.Singleton.MainUI
    End Function

End Class
