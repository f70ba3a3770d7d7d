Imports System.Xml.Serialization

''' <summary>
''' A date that may be empty; an empty date is left out of the XML it is stored in.
''' </summary>
<Serializable()>
Public Class NullableDate
    Private _value As Date?

    Public Sub New()
    End Sub

    Public Sub New(ByVal value As Date)
        _value = value
    End Sub

    ''' <summary>
    ''' Date.MinValue while the date is empty; setting it fills the date.
    ''' </summary>
    Public Property Value() As Date
        Get
            Return _value.GetValueOrDefault()
        End Get
        Set(ByVal v As Date)
            _value = v
        End Set
    End Property

    Public Function ShouldSerializeValue() As Boolean
        Return _value.HasValue
    End Function

    <XmlIgnore()>
    Public ReadOnly Property IsNull() As Boolean
        Get
            Return Not _value.HasValue
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property HasValue() As Boolean
        Get
            Return _value.HasValue
        End Get
    End Property

    <XmlIgnore()>
    Public ReadOnly Property IsToday() As Boolean
        Get
            Return _value.HasValue AndAlso _value.Value.Date = Date.Today
        End Get
    End Property

    Public Sub SetToNull()
        _value = Nothing
    End Sub

    ''' <summary>
    ''' The short date, with the short time when includeTime is set; empty for an empty date.
    ''' </summary>
    Public Function ToFormatString(Optional ByVal includeTime As Boolean = False) As String
        If IsNull Then Return String.Empty
        If includeTime Then Return _value.Value.ToShortDateString() & " " & _value.Value.ToShortTimeString()
        Return _value.Value.ToShortDateString()
    End Function

    Public Function ToFormatTime() As String
        If IsNull Then Return String.Empty
        Return _value.Value.ToShortTimeString()
    End Function

    Public Overrides Function ToString() As String
        Return ToFormatString(True)
    End Function

    ''' <summary>
    ''' Today's and yesterday's dates read as the given words before the short time.
    ''' </summary>
    Public Overloads Function ToString(ByVal todayText As String, ByVal yesterdayText As String) As String
        If IsNull Then Return String.Empty
        If _value.Value.Date = Date.Today Then Return todayText & " " & _value.Value.ToShortTimeString()
        If _value.Value.Date = Date.Today.AddDays(-1) Then Return yesterdayText & " " & _value.Value.ToShortTimeString()
        Return ToFormatString(True)
    End Function

End Class
