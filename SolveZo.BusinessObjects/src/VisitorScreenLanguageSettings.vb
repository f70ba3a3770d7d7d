' Defines lowercase language code constants for the visitor screen, and its constructor starts
' every instance with an empty LanguageList.
Partial Public Class VisitorScreenLanguageSettings

#Region "Constants"

    ''' <summary>
    ''' Most codes have three letters, but "no" has only two.
    ''' </summary>
    Public Const LANG_CODE_SWE As String = "swe"
    Public Const LANG_CODE_ENG As String = "eng"
    Public Const LANG_CODE_NO As String = "no"
    Public Const LANG_CODE_DEN As String = "den"
    Public Const LANG_CODE_GER As String = "ger"
    Public Const LANG_CODE_AUS As String = "aus"
    Public Const LANG_CODE_POL As String = "pol"
    Public Const LANG_CODE_FIN As String = "fin"
    Public Const LANG_CODE_LAT As String = "lat"
    Public Const LANG_CODE_EST As String = "est"
    Public Const LANG_CODE_ITL As String = "itl"
#End Region

#Region "Variables"
#End Region

#Region "Constructors"
    Public Sub New()
        ' An empty list rather than Nothing lets callers add or enumerate languages right after
        ' construction.
        LanguageList = New List(Of VisitorLanguage)
    End Sub

#End Region

End Class
