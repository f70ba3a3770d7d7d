Imports System.Text.RegularExpressions

''' <summary>
''' Edits an HTML text (the GDPR documents shown to visitors) as its source: no browser engine is
''' needed to show it.
''' </summary>
Public Class HTMLEditor
    Inherits UserControl

    Public Enum FontSizes
        One = 1
        Two
        Three
        Four
        Five
        Six
        Seven
    End Enum

    Private ReadOnly txtSource As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill}

    Public Sub New()
        Controls.Add(txtSource)
    End Sub

    Public Property FontSize As FontSizes = FontSizes.Three
    Public Property BodyBackgroundColor As Color = Color.White

    Public Property EditorBackColor As Color
        Get
            Return txtSource.BackColor
        End Get
        Set(value As Color)
            txtSource.BackColor = value
        End Set
    End Property

    Public Property EditorForeColor As Color
        Get
            Return txtSource.ForeColor
        End Get
        Set(value As Color)
            txtSource.ForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' The HTML inside the body; Nothing while the editor is empty.
    ''' </summary>
    Public Property BodyHtml As String
        Get
            Return If(txtSource.Text = String.Empty, Nothing, txtSource.Text)
        End Get
        Set(value As String)
            txtSource.Text = If(value, String.Empty)
        End Set
    End Property

    ''' <summary>
    ''' The text of the body without its markup.
    ''' </summary>
    Public Property BodyText As String
        Get
            Return If(BodyHtml Is Nothing, Nothing, Regex.Replace(Regex.Replace(BodyHtml, "<br\s*/?>", Environment.NewLine, RegexOptions.IgnoreCase), "<[^>]+>", String.Empty))
        End Get
        Set(value As String)
            BodyHtml = If(value Is Nothing, Nothing, Net.WebUtility.HtmlEncode(value).Replace(Environment.NewLine, "<br/>"))
        End Set
    End Property

    ''' <summary>
    ''' A whole document: setting it keeps what is inside its body.
    ''' </summary>
    Public Property DocumentText As String
        Get
            Return "<html><body>" & BodyHtml & "</body></html>"
        End Get
        Set(value As String)
            Dim m As Match = Regex.Match(If(value, String.Empty), "<body[^>]*>(.*)</body>", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            BodyHtml = If(m.Success, m.Groups(1).Value, value)
        End Set
    End Property

    Public Property Html As String
        Get
            Return DocumentText
        End Get
        Set(value As String)
            DocumentText = value
        End Set
    End Property

End Class
