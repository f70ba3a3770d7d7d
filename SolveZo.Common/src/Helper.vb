Imports Alnovik.ApplicationFramework

''' <summary>
''' Layout and text helpers of the SolveZo forms.
''' </summary>
Public NotInheritable Class Helper

    Private Sub New()
    End Sub

    Public Shared Sub CenterInForm(ByVal ctrl As Control, ByVal area As Size)
        ctrl.Location = New Point((area.Width - ctrl.Width) \ 2, (area.Height - ctrl.Height) \ 2)
    End Sub

    Public Shared Sub CenterInFormHorizontal(ByVal ctrl As Control, ByVal area As Size)
        ctrl.Left = (area.Width - ctrl.Width) \ 2
    End Sub

    Public Shared Sub CenterInFormVertical(ByVal ctrl As Control, ByVal area As Size)
        ctrl.Top = (area.Height - ctrl.Height) \ 2
    End Sub

    ''' <summary>
    ''' Scales the fonts of the control and of every child that has a font of its own.
    ''' </summary>
    Public Shared Sub ChangeFontSize(ByVal ctrl As Control, ByVal factor As Single)
        If factor <= 0 Then Return
        Dim own As New List(Of KeyValuePair(Of Control, Font))
        CollectOwnFonts(ctrl, own)
        For Each pair As KeyValuePair(Of Control, Font) In own
            pair.Key.Font = New Font(pair.Value.FontFamily, pair.Value.Size * factor, pair.Value.Style)
        Next
    End Sub

    Private Shared Sub CollectOwnFonts(ByVal ctrl As Control, ByVal own As List(Of KeyValuePair(Of Control, Font)))
        If ctrl.Parent Is Nothing OrElse ctrl.Font IsNot ctrl.Parent.Font Then own.Add(New KeyValuePair(Of Control, Font)(ctrl, ctrl.Font))
        For Each child As Control In ctrl.Controls
            CollectOwnFonts(child, own)
        Next
    End Sub

    ''' <summary>
    ''' Scales the size of the control and the size and place of its children.
    ''' </summary>
    Public Shared Sub SetControlSize(ByVal ctrl As Control, ByVal factor As Single)
        If factor > 0 Then ctrl.Scale(New SizeF(factor, factor))
    End Sub

    Public Shared Sub SetControlWidth(ByVal ctrl As Control, ByVal factor As Single)
        If factor > 0 Then ctrl.Scale(New SizeF(factor, 1))
    End Sub

    Public Shared Sub SetControlHeight(ByVal ctrl As Control, ByVal factor As Single)
        If factor > 0 Then ctrl.Scale(New SizeF(1, factor))
    End Sub

    ''' <summary>
    ''' Makes a typed letter upper case when it starts the text or follows a space.
    ''' </summary>
    Public Shared Sub FirstChartToTitelCase(ByVal e As KeyPressEventArgs, ByVal box As Object)
        Dim textBox As TextBoxBase = TryCast(box, TextBoxBase)
        If textBox Is Nothing OrElse Not Char.IsLetter(e.KeyChar) Then Return
        Dim pos As Integer = textBox.SelectionStart
        If pos = 0 OrElse textBox.Text(pos - 1) = " "c Then e.KeyChar = Char.ToUpper(e.KeyChar)
    End Sub

    ''' <summary>
    ''' A date text (also an Excel date number) in the short date form of the culture, so that
    ''' it joins with GetCorrectTime into a date; other text is returned as given.
    ''' </summary>
    Public Shared Function GetCorrectDate(ByVal text As String) As String
        Dim value As Date
        Dim number As Double
        If Date.TryParse(text, value) Then Return value.ToShortDateString()
        If Double.TryParse(text, number) Then Return Date.FromOADate(number).ToShortDateString()
        Return text
    End Function

    ''' <summary>
    ''' A time text (also an Excel day fraction) in the long time form of the culture; other text
    ''' is returned as given.
    ''' </summary>
    Public Shared Function GetCorrectTime(ByVal text As String) As String
        Dim value As Date
        Dim number As Double
        If Date.TryParse(text, value) Then Return value.ToLongTimeString()
        If Double.TryParse(text, number) Then Return Date.FromOADate(number).ToLongTimeString()
        Return text
    End Function

    ''' <summary>
    ''' True when the page shown in the main window is of the type.
    ''' </summary>
    Public Shared Function IsPageActive(ByVal pageType As Type) As Boolean
        Dim page As Object = CommonApplication.Singleton.Pages.ActivePage
        Return page IsNot Nothing AndAlso pageType.IsInstanceOfType(page)
    End Function

    ''' <summary>
    ''' Radio buttons without AutoCheck: a click checks the button and unchecks the others of
    ''' the group, or unchecks it when it was checked.
    ''' </summary>
    Public Shared Sub RadioButtonGroupClickCheckUncheck(ByVal clicked As RadioButton, ByVal ParamArray group() As RadioButton)
        Dim check As Boolean = Not clicked.Checked
        For Each button As RadioButton In group
            If button IsNot clicked AndAlso check Then button.Checked = False
        Next
        clicked.Checked = check
    End Sub

End Class
