' Defines the columns that can be dragged onto a badge layout. Each column has an English and a
' Swedish display name, a data column mapping and a type. The list class holds these columns and
' serializes them to XML under the root element DragDropColumns.
Imports System.Collections.Generic
Imports System.Xml.Serialization

Public Class DragDropColumn
    Private display_name As String
    Private dbColumn_mapping As String
    Private column_type As String
    Private swedish_DisplayName As String

    Public Property DisplayName() As String
        Get
            Return display_name
        End Get
        Set(ByVal value As String)
            Me.display_name = value
        End Set
    End Property

    Public Property SwedishDisplayName() As String
        Get
            Return swedish_DisplayName
        End Get
        Set(ByVal value As String)
            Me.swedish_DisplayName = value
        End Set
    End Property

    Public Property DBColumnMapping() As String
        Get
            Return dbColumn_mapping
        End Get
        Set(ByVal value As String)
            Me.dbColumn_mapping = value
        End Set
    End Property

    Public Property Type() As String
        Get
            Return column_type
        End Get
        Set(ByVal value As String)
            Me.column_type = value
        End Set
    End Property


    ''' <summary>
    ''' Parameterless constructor that XmlSerializer needs to rebuild columns from XML.
    ''' </summary>
    Sub New()

    End Sub

    ''' <summary>
    ''' Argument order is display name, type, mapping, then Swedish name, which differs from the
    ''' property order above. Callers passing arguments by position must follow this order.
    ''' </summary>
    Sub New(ByVal DisplayName As String, ByVal ColumnType As String, ByVal DBColumnMapping As String, ByVal SwedishDisplayName As String)
        Me.display_name = DisplayName
        Me.dbColumn_mapping = DBColumnMapping
        Me.column_type = ColumnType
        Me.swedish_DisplayName = SwedishDisplayName
    End Sub

End Class

''' <summary>
''' XmlRoot sets the root element name used when the list is serialized.
''' </summary>
<XmlRoot("DragDropColumns")> _
Public Class BadgeColumnSettingsList
    Inherits List(Of DragDropColumn)
End Class
