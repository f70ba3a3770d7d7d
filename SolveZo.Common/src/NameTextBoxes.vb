Imports Alnovik.ApplicationFramework
Imports SolveZo.BusinessObjects

''' <summary>
''' An AutoCompleteTextBox that knows which of its Items the text names: SelectedItem is the
''' item whose text equals the box's text, and SelectedItemChanged tells when that changes.
''' </summary>
Public Class SelectableAutoCompleteTextBox
    Inherits AutoCompleteTextBox

    Private _selectedItem As Object

    Public Event SelectedItemChanged()

    ''' <summary>
    ''' The list shows once the text has this many characters; 0 shows no list.
    ''' </summary>
    Public Property TextLengthTrigger() As Integer
        Get
            Dim trigger = Triggers.OfType(Of Alnovik.ApplicationFramework.TextLengthTrigger)().FirstOrDefault()
            Return If(trigger Is Nothing, 0, trigger.TextLength)
        End Get
        Set(ByVal value As Integer)
            Triggers.RemoveAll(Function(t) TypeOf t Is Alnovik.ApplicationFramework.TextLengthTrigger)
            If value > 0 Then Triggers.Add(New Alnovik.ApplicationFramework.TextLengthTrigger(value))
        End Set
    End Property

    Public ReadOnly Property SelectedItem() As Object
        Get
            Return _selectedItem
        End Get
    End Property

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        BeforeListUpdate()
        Dim item As Object = Nothing
        For Each candidate As Object In Items
            If candidate IsNot Nothing AndAlso String.Compare(candidate.ToString().Trim(), Text.Trim(), True) = 0 Then
                item = candidate
                Exit For
            End If
        Next
        MyBase.OnTextChanged(e)
        If item IsNot _selectedItem Then
            _selectedItem = item
            RaiseEvent SelectedItemChanged()
        End If
    End Sub

    ''' <summary>
    ''' Runs before the typed text is matched, so a subclass can refill Items for it.
    ''' </summary>
    Protected Overridable Sub BeforeListUpdate()
    End Sub

End Class

''' <summary>
''' Host name box of the Manager's forms; its Items are hosts.
''' </summary>
Public Class HostNameTextbox
    Inherits SelectableAutoCompleteTextBox
End Class

''' <summary>
''' The host search box of the Manager's main window.
''' </summary>
Public Class PreviewHostTextBox
    Inherits SelectableAutoCompleteTextBox
End Class

''' <summary>
''' The visitor name box of the kiosk's sign-out page; its Items are VisitorHost entries.
''' </summary>
Public Class KioskVisitorNameTextBox
    Inherits SelectableAutoCompleteTextBox

    ''' <summary>
    ''' With neither set, no names are offered.
    ''' </summary>
    Public Property UseAutoFill As Boolean
    Public Property UseAutoFillNameCompnay As Boolean

    Private ReadOnly _textLength As Integer = 1

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Names are offered once textLength characters are typed.
    ''' </summary>
    Public Sub New(ByVal textLength As Integer)
        _textLength = textLength
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        TextLengthTrigger = If(UseAutoFill OrElse UseAutoFillNameCompnay, _textLength, 0)
        MyBase.OnTextChanged(e)
    End Sub

End Class

''' <summary>
''' A name box that offers the rows of a DataTable (one column shown); BindingSource.Filter and
''' IncludeRow decide which rows are offered.
''' </summary>
Public MustInherit Class DataTableAutoCompleteTextBox
    Inherits SelectableAutoCompleteTextBox

    Private _bindingSource As New BindingSource
    Private _displayColumn As String = String.Empty

    ''' <summary>
    ''' One offered row; it shows as its display column.
    ''' </summary>
    Protected Class RowItem
        Public ReadOnly Row As DataRow
        Private ReadOnly _text As String

        Public Sub New(ByVal row As DataRow, ByVal column As String)
            Me.Row = row
            _text = row(column).ToString()
        End Sub

        Public Overrides Function ToString() As String
            Return _text
        End Function
    End Class

    Public ReadOnly Property BindingSource() As BindingSource
        Get
            Return _bindingSource
        End Get
    End Property

    ''' <summary>
    ''' Offers the rows of the table, shown as displayColumn, once textLength characters are
    ''' typed; the list is width pixels wide.
    ''' </summary>
    Public Sub InitAutoComplete(ByVal table As DataTable, ByVal displayColumn As String, ByVal textLength As Integer, ByVal width As Integer)
        _displayColumn = displayColumn
        _bindingSource.DataSource = table
        TextLengthTrigger = textLength
        InitWidth = width
        RefillItems()
    End Sub

    Public Function GetDataTable() As DataTable
        Return TryCast(_bindingSource.DataSource, DataTable)
    End Function

    ''' <summary>
    ''' A DataView row filter, e.g. "(fullname='Anna')"; empty offers every row again.
    ''' </summary>
    Public Sub ApplyFilter(ByVal filter As String)
        _bindingSource.Filter = filter
        RefillItems()
    End Sub

    Protected Overrides Sub BeforeListUpdate()
        RefillItems()
    End Sub

    ''' <summary>
    ''' Offers the rows that pass the filter and IncludeRow.
    ''' </summary>
    Protected Sub RefillItems()
        Items.Clear()
        If _bindingSource.DataSource Is Nothing Then Return
        For Each view As DataRowView In _bindingSource.List
            If view(_displayColumn).ToString().Trim() <> String.Empty AndAlso IncludeRow(view.Row) Then
                Items.Add(New RowItem(view.Row, _displayColumn))
            End If
        Next
    End Sub

    Protected Overridable Function IncludeRow(ByVal row As DataRow) As Boolean
        Return True
    End Function

    Protected Function SelectedRow() As DataRow
        Dim item As RowItem = TryCast(MyBase.SelectedItem, RowItem)
        Return If(item Is Nothing, Nothing, item.Row)
    End Function

End Class

''' <summary>
''' The host name box of the sign-in forms: offers the hosts of the host table that pass the
''' host filter of the workstation's location and of the chosen list value.
''' </summary>
Public Class HostNameTextboxDT
    Inherits DataTableAutoCompleteTextBox

    Private _locationConditions As New List(Of FilterCondition)
    Private _udfConditions As New List(Of FilterCondition)

    Public Shadows ReadOnly Property SelectedItem() As Host
        Get
            Dim row As DataRow = SelectedRow()
            Return If(row Is Nothing, Nothing, Host.CastHost(row))
        End Get
    End Property

    Public Sub AddLocationHostFilterConditionList(ByVal conditions As List(Of FilterCondition))
        _locationConditions = If(conditions, New List(Of FilterCondition))
        RefillItems()
    End Sub

    Public Sub AddUDFHostFilterConditionList(ByVal conditions As List(Of FilterCondition))
        _udfConditions = If(conditions, New List(Of FilterCondition))
        RefillItems()
    End Sub

    ''' <summary>
    ''' With useUdfConditions False, the conditions of the list value are dropped and only the
    ''' location's apply.
    ''' </summary>
    Public Sub AddHostFilterConditionList(ByVal useUdfConditions As Boolean)
        If Not useUdfConditions Then _udfConditions = New List(Of FilterCondition)
        RefillItems()
    End Sub

    ''' <summary>
    ''' The hosts offered depend on the filters only, so typing does not refill them.
    ''' </summary>
    Protected Overrides Sub BeforeListUpdate()
    End Sub

    ''' <summary>
    ''' True when the host passes the location's and the list value's host filter.
    ''' </summary>
    Public Function ConditionFilter(ByVal host As Host) As Boolean
        Return Passes(_locationConditions, host) AndAlso Passes(_udfConditions, host)
    End Function

    Private Shared Function Passes(ByVal conditions As List(Of FilterCondition), ByVal host As Host) As Boolean
        If conditions.Count = 0 Then Return True
        Dim hosts As New Host.List
        hosts.Add(host)
        Return SolveZo.BusinessServices.ImportHostListManager.GetFilterList(conditions, hosts).Count > 0
    End Function

    Protected Overrides Function IncludeRow(ByVal row As DataRow) As Boolean
        If _locationConditions.Count = 0 AndAlso _udfConditions.Count = 0 Then Return True
        Return ConditionFilter(Host.CastHost(row))
    End Function

End Class

''' <summary>
''' The visitor name box of the kiosk: offers the visitors and prebooked visits of the visitor
''' table as the filter type says.
''' </summary>
Public Class VisitorNameTextBoxDT
    Inherits DataTableAutoCompleteTextBox

    Public Enum FilterType
        UseAutoFill
        UseAutoFillNameCompany
        SelectFromPrebookedUsers
        SuggestFromVisitorMatchBegins
        SuggestFromPrebookVisitorMatchBegins
        DoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch
    End Enum

    Private _filter As FilterType = FilterType.UseAutoFill

    ''' <summary>
    ''' With neither set, no names are offered.
    ''' </summary>
    Public Property UseAutoFill As Boolean
    Public Property UseAutoFillNameCompnay As Boolean

    Public Shadows ReadOnly Property SelectedItem() As VisitorHost
        Get
            Dim row As DataRow = SelectedRow()
            Return If(row Is Nothing, Nothing, VisitorHost.CastVisitorHost(row))
        End Get
    End Property

    Public Sub SetFilter(ByVal filter As FilterType)
        _filter = filter
    End Sub

    ''' <summary>
    ''' Prebooked-only filters offer prebooked visits, the exact-match ones only the name typed in
    ''' full; DoNotShowPrebooked... offers the visitors that are not prebooked.
    ''' </summary>
    Protected Overrides Function IncludeRow(ByVal row As DataRow) As Boolean
        If Not (UseAutoFill OrElse UseAutoFillNameCompnay) Then Return False
        Dim prebooked As Boolean = row.Table.Columns.Contains("IsPrebooked") AndAlso row("IsPrebooked") IsNot DBNull.Value AndAlso CBool(row("IsPrebooked"))
        Dim name As String = row("visitorname").ToString().Trim()
        Select Case _filter
            Case FilterType.SelectFromPrebookedUsers
                Return prebooked AndAlso String.Compare(name, Text.Trim(), True) = 0
            Case FilterType.UseAutoFillNameCompany
                Return String.Compare(name, Text.Trim(), True) = 0
            Case FilterType.SuggestFromPrebookVisitorMatchBegins
                Return prebooked
            Case FilterType.DoNotShowPrebookedDropdownSuggestFromPrebookedAtExactMatch
                Return Not prebooked
            Case Else
                Return True
        End Select
    End Function

End Class
