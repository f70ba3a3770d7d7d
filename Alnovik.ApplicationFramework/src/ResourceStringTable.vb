Imports System.Xml.Serialization

''' <summary>
''' Base class for resource string tables. A resource string table
''' contains all text strings used in an application in a particual
''' language.
''' </summary>
''' 
Public MustInherit Class ResourceStringTable

    ''' <summary>
    ''' Short name for the language represented by this 
    ''' resource string table.
    ''' <para>Example:</para>
    ''' <para>
    ''' <example>EN-US</example>
    ''' </para>
    ''' </summary>
    ''' 
    <XmlIgnore()> _
    Public LanguageShortName As String = String.Empty

    ''' <summary>
    ''' Longer name for the language represented by this 
    ''' resource string table. This name is usually displayed
    ''' in UI and selectable by end-users.
    ''' <para>Example:</para>
    ''' <para>
    ''' <example>English (United States)</example>
    ''' </para>
    ''' </summary>
    ''' 
    Public LanguageLongName As String = String.Empty

    ''' <summary>
    ''' Applies macro formatting to the given string.
    ''' Supported macros are:
    ''' <para>\n - Newline</para>
    ''' <para>\AND - &amp;&amp;</para>
    ''' </summary>
    ''' <param name="text">The string to format.</param>
    ''' <returns>Formatted string.</returns>
    ''' 
    Public Overloads Function ApplyMacros(ByVal text As String) As String
        ' "\n" becomes Environment.NewLine and "\AND" becomes "&&". For example, "A\nB" turns into
        ' two lines. A Windows Forms label shows "&&" as one literal ampersand, since a single "&"
        ' marks a mnemonic. Nothing text throws here.
        Return _
            text.Replace("\n", Environment.NewLine).Replace("\AND", "&&")
    End Function

    ''' <summary>
    ''' Applies macros and regular substitution.
    ''' </summary>
    ''' <param name="text">The string containing macros.</param>
    ''' <param name="replaceWith">The string to replace %s with.</param>
    ''' <returns>The substituted string.</returns>
    ''' 
    Public Overloads Function ApplyMacros(ByVal text As String, ByVal replaceWith As String) As String
        ' Substitution runs before the macros, so a "\n" inside replaceWith is expanded too.
        text = text.Replace("%s", replaceWith)
        Return ApplyMacros(text)
    End Function

    Public Overloads Function ApplyMacros(ByVal text As String, ByVal replaceWith1 As String, ByVal replaceWith2 As String) As String
        ' "%s1" is replaced before "%s2", so "%s2" inside replaceWith1 is replaced as well. A
        ' plain "%s" is left untouched. For example, "%s1 of %s2" with "3" and "10" gives "3 of
        ' 10".
        text = text.Replace("%s1", replaceWith1)
        text = text.Replace("%s2", replaceWith2)
        Return ApplyMacros(text)
    End Function

    Public Overloads Function ApplyMacros(ByVal text As String, ByVal replaceWith As Integer) As String
        ' Formats with the default ToString, so 1500 becomes "1500" with no group separators.
        Return ApplyMacros(text, replaceWith.ToString)
    End Function

    Public Overloads Function ApplyMacros(ByVal text As String, ByVal replaceWith As Long) As String
        Return ApplyMacros(text, replaceWith.ToString)
    End Function

    ''' <summary>
    ''' Returns a string that is an identification of the
    ''' resource string table.
    ''' </summary>
    ''' <returns></returns>
    ''' 
    Public Overrides Function ToString() As String
        ' A list of tables, such as a language combo box, displays the long name.
        Return LanguageLongName
    End Function

End Class
