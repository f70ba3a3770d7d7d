' Extension helpers that use reflection over public properties to move data between typed object
' lists and DataTables, convert loose values to typed ones with a fallback, and replace German
' umlauts with two-letter spellings. ToDataTable and DataTableToList match columns to properties
' by name, so a list written by one can be read back by the other. The conversion helpers treat
' Nothing and DBNull as missing, swallow conversion errors, and return the supplied default
' instead.
Imports System.Reflection

Public Module ExtensionMethods

    <System.Runtime.CompilerServices.Extension()> Public Function ToDataTable(Of TSource) _
    (ByVal data As IList(Of TSource)) As DataTable

        Dim props As PropertyInfo() = GetType(TSource).GetProperties(BindingFlags.Instance Or BindingFlags.Public)
        Dim dt As New DataTable(GetType(TSource).Name)

        ' set up table columns based on object props
        For Each prop As PropertyInfo In props
            ' A DataTable cannot have a Nullable column type, so an Integer? property becomes an
            ' Integer column, and the column order follows the props array.
            dt.Columns.Add(prop.Name, If(Nullable.GetUnderlyingType(prop.PropertyType), prop.PropertyType))
        Next

        For Each item As TSource In data
            ' The array has one slot per property, so value i lands in column i, which was added
            ' from props(i) above.
            Dim row As Object() = Enumerable.Repeat(Of Object)(Nothing, props.Length - 1 + 1).ToArray
            For i As Integer = 0 To row.Length - 1
                row(i) = props(i).GetValue(item, Nothing)
            Next
            dt.Rows.Add(row)
        Next

        Return dt
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function DataTableToList(Of T As {Class, New})(ByVal table As DataTable) As List(Of T)
        Try
            Dim result As New List(Of T)
            For Each row As DataRow In table.Rows
                Dim rowInstance As T = New T()
                For Each [property] As Reflection.PropertyInfo In CType(rowInstance, Object).GetType.GetProperties
                    ' Each property is filled on its own. A missing column, a read-only property,
                    ' or a DBNull that Convert.ChangeType cannot turn into Integer makes that
                    ' property fail, and it keeps its default value while the rest of the row is
                    ' still copied.
                    Try
                        Dim targetProperty As System.Reflection.PropertyInfo = CType(rowInstance, Object).GetType.GetProperty([property].Name)
                        Dim targetType As Type = If(Nullable.GetUnderlyingType(targetProperty.PropertyType), targetProperty.PropertyType)
                        Dim value As Object = row.Item([property].Name)
                        If targetType.IsEnum Then
                            ' A string enum value is parsed by member name, and any other value,
                            ' such as a stored integer, is mapped by its number.
                            value = If(TypeOf value Is String, [Enum].Parse(targetType, CStr(value)), [Enum].ToObject(targetType, value))
                        Else
                            value = Convert.ChangeType(value, targetType)
                        End If
                        targetProperty.SetValue(rowInstance, value, Nothing)
                    Catch
                    End Try
                Next
                result.Add(rowInstance)
            Next
            Return result
        Catch
        End Try
        ' Only a failure outside the per-property step, such as a Nothing table, reaches this
        ' line, so the caller gets Nothing instead of an empty list.
        Return Nothing
    End Function

    <System.Runtime.CompilerServices.Extension()> _
    Public Function [To](Of T)(ByVal input As Object, Optional ByVal defaultValue As Object = Nothing) As Object
        Dim result As Object = defaultValue
        If input Is Nothing OrElse input Is DBNull.Value Then
            Return result
        End If
        Try
            ' The invariant culture makes "1.5".To(Of Double)() give 1.5 whatever the machine's
            ' locale. "abc".To(Of Integer)() fails here, and the default is returned.
            result = CType(Convert.ChangeType(input, GetType(T), Globalization.CultureInfo.InvariantCulture), T)
        Catch
        End Try
        Return result
    End Function


    ''' <summary>
    ''' Konvertiert ein Objekt in den Datentypen Boolean. 
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ToBoolean(ByVal input As Object, Optional ByVal defaultValue As Boolean = Nothing) As Boolean
        Dim result = defaultValue

        ' sollte das Objekt "Nothing" oder DBNull zurückgeben so wird
        '   der Standardwert returniert
        If input Is Nothing OrElse input Is DBNull.Value Then
            Return result
        End If

        Try
            ' Convert.ToBoolean accepts "True" or "false" and any number, with nonzero meaning
            ' True. The string "1" throws a FormatException, so it yields the default.
            result = Convert.ToBoolean(input)
        Catch
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Uses German replacement tables to fold German umlauts
    ''' [i.e. ä => ae]
    ''' </summary>
    ''' <param name="input">Input string</param>
    ''' <returns>Output string</returns>
    <System.Runtime.CompilerServices.Extension()> _
    Public Function ReplaceUmlauts(ByVal input As String) As String
        ' Replacements run in turn on the whole string, so "Größe" becomes "Groesse". The input
        ' must not be Nothing, because Replace is called on it directly.
        Return input.Replace("ä", "ae") _
            .Replace("ö", "oe") _
            .Replace("ü", "ue") _
            .Replace("Ä", "Ae") _
            .Replace("Ö", "Oe") _
            .Replace("Ü", "Ue") _
            .Replace("ß", "ss")
    End Function

End Module
