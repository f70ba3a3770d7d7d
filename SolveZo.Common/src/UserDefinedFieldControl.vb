Imports SolveZo.BusinessObjects

''' <summary>
''' Input of one user-defined field: a drop-down list of the values of a list field that are
''' allowed at the location, or a free text box for a text field.
''' </summary>
Public Class UserDefinedFieldControl
    Inherits ComboBox

    ''' <summary>
    ''' One list value, shown in the active kiosk language.
    ''' </summary>
    Public Class VisualListValue
        Public ReadOnly ListValue As UserDefinedListValue
        Public Text As String

        Public Sub New(ByVal listValue As UserDefinedListValue)
            Me.ListValue = listValue
            Me.Text = listValue.Value
        End Sub

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    Private _field As UserDefinedField

    Public ReadOnly Property Field() As UserDefinedField
        Get
            Return _field
        End Get
    End Property

    ''' <summary>
    ''' Shows the field; a list field offers its visible values allowed at the location
    ''' (0: every location) and selects its default value.
    ''' </summary>
    Public Sub Init(ByVal field As UserDefinedField, ByVal locationID As Long)
        _field = field
        Items.Clear()
        Dim listField As UserDefinedListField = TryCast(field, UserDefinedListField)
        If listField Is Nothing Then
            DropDownStyle = ComboBoxStyle.Simple
            Text = String.Empty
            Return
        End If
        DropDownStyle = ComboBoxStyle.DropDown
        Dim defaultValue As UserDefinedListValue = listField.GetDefaultValue()
        For Each value As UserDefinedListValue In listField.List.Values
            If value.Visible AndAlso IsAllowedAt(value, locationID) Then
                Dim item As New VisualListValue(value)
                Items.Add(item)
                If value Is defaultValue Then SelectedItem = item
            End If
        Next
    End Sub

    Private Shared Function IsAllowedAt(ByVal value As UserDefinedListValue, ByVal locationID As Long) As Boolean
        If locationID = 0 OrElse value.UserDefinedValueAllowedLocationList.Count = 0 Then Return True
        Return value.UserDefinedValueAllowedLocationList.Exists(Function(l) l.ID.Number = locationID)
    End Function

    ''' <summary>
    ''' Shows the list values in the language; a value the language has no text for keeps its own.
    ''' </summary>
    Public Sub SetLanguage(ByVal language As VisitorLanguage, ByVal locationID As Long)
        If language Is Nothing Then Return
        Dim selected As Object = SelectedItem
        Dim values As New List(Of VisualListValue)(Items.OfType(Of VisualListValue)())
        For Each item As VisualListValue In values
            Dim text As String = language.GetElementValue(item.ListValue.ID)
            item.Text = If(String.IsNullOrEmpty(text), item.ListValue.Value, text)
        Next
        Items.Clear()
        Items.AddRange(values.ToArray())
        If selected IsNot Nothing Then SelectedItem = selected
    End Sub

    ''' <summary>
    ''' The chosen list value (UserDefinedListValue), or the text of a text field.
    ''' </summary>
    Public Function SelectedUserDefinedData() As Object
        Dim item As VisualListValue = TryCast(SelectedItem, VisualListValue)
        If item IsNot Nothing Then Return item.ListValue
        If TypeOf _field Is UserDefinedListField Then Return Nothing
        Return Text
    End Function

    Private Function SelectedListValue() As UserDefinedListValue
        Dim item As VisualListValue = TryCast(SelectedItem, VisualListValue)
        Return If(item Is Nothing, Nothing, item.ListValue)
    End Function

    Public Function IsPrintBadgeEnable() As Boolean
        Dim value As UserDefinedListValue = SelectedListValue()
        Return value IsNot Nothing AndAlso value.PrintBadgeEnable
    End Function

    Public Function IsPrintWifiBadgeEnable() As Boolean
        Dim value As UserDefinedListValue = SelectedListValue()
        Return value IsNot Nothing AndAlso value.WifiBadgeEnable
    End Function

    Public Function IsSurveyEnable() As Boolean
        Dim value As UserDefinedListValue = SelectedListValue()
        Return value IsNot Nothing AndAlso value.SurveyEnable
    End Function

    Public Function IsSetVisitorToLocation() As Boolean
        Dim value As UserDefinedListValue = SelectedListValue()
        Return value IsNot Nothing AndAlso value.IsSetVisitorToLocation
    End Function

End Class
