' Describes a visitor person. Every text property trims its value when set, while the images and
' the fingerprint template are stored exactly as assigned. VisitorIDPrefix builds zero-padded
' display IDs from the record's ID number with help from FormatWith0. The nested List can return
' its visible items as a Visitor.List and can reorder itself by name through a sorted ComboBox. A
' Long-keyed dictionary is also provided.
Imports System.Drawing
Imports System.Windows.Forms
Imports Alnovik.BusinessServices

Public Class Visitor : Inherits StatefulBusinessObject

    Private _fullName As String = String.Empty
    Private _company As String = String.Empty
    Private _email As String = String.Empty
    Private _phone As String = String.Empty
    Private _department As String = String.Empty
    Private _location As String = String.Empty
    Private _cellphone As String = String.Empty
    Private _description As String = String.Empty
    Private _citizenship As String = String.Empty
    Private _carRegistrationNo As String = String.Empty
    Private _visitorimage As Image = Nothing
    Public UserState As UserState.UserState = BusinessObjects.UserState.UserState.Active
    Private _signatureimage As Image = Nothing
    Private _idNumber As String = String.Empty
    Private _fingerPrintTemplate As Byte() = Nothing


    ''' <summary>
    ''' Like every trimming setter here, assigning Nothing throws, because Trim is called on the
    ''' value.
    ''' </summary>
    Public Property FullName() As String
        Get
            Return _fullName
        End Get
        Set(ByVal value As String)
            _fullName = value.Trim
        End Set
    End Property

    Public Property Email() As String
        Get
            Return _email
        End Get
        Set(ByVal value As String)
            _email = value.Trim
        End Set
    End Property

    Public Property Phone() As String
        Get
            Return _phone
        End Get
        Set(ByVal value As String)
            _phone = value.Trim
        End Set
    End Property

    Public Property CellPhone() As String
        Get
            Return _cellphone
        End Get
        Set(ByVal value As String)
            _cellphone = value.Trim
        End Set
    End Property

    ''' <summary>
    ''' Builds a custom numeric format made of that many zeros, so 4 gives "0000". 1 gives "0", as
    ''' the loop would too. Zero or a negative number gives an empty string.
    ''' </summary>
    Public Shared Function FormatWith0(ByVal number As Integer) As String
        If number = 1 Then Return "0"
        Dim result As String = String.Empty
        For index = 1 To number
            result = result & "0"
        Next
        Return result

    End Function

    ''' <summary>
    ''' With prefix "V", formats 4 and ID number 42, the result is "V0042". Longer numbers are never
    ''' cut, so 12345 stays "V12345".
    ''' </summary>
    Public Function VisitorIDPrefix(ByVal prefix As String, ByVal formats As Integer) As String
        Return prefix & Format(ID.Number, FormatWith0(formats))
    End Function

    Public Property Department() As String
        Get
            Return _department
        End Get
        Set(ByVal value As String)
            _department = value.Trim
        End Set
    End Property

    Public Property Location() As String
        Get
            Return _location
        End Get
        Set(ByVal value As String)
            _location = value.Trim
        End Set
    End Property

    Public Property Company() As String
        Get
            Return _company
        End Get
        Set(ByVal value As String)
            _company = value.Trim
        End Set
    End Property

    Public Property Description() As String
        Get
            Return _description
        End Get
        Set(ByVal value As String)
            _description = value.Trim
        End Set
    End Property

    Public Property Citizenship() As String
        Get
            Return _citizenship
        End Get
        Set(ByVal value As String)
            _citizenship = value.Trim
        End Set
    End Property

    Public Property CarRegistrationNo() As String
        Get
            Return _carRegistrationNo
        End Get
        Set(ByVal value As String)
            _carRegistrationNo = value.Trim
        End Set
    End Property

    Public Property VisitorImage() As Image
        Get
            Return _visitorimage
        End Get
        Set(ByVal value As Image)
            _visitorimage = value
        End Set
    End Property

    Public Property SignatureImage() As Image
        Get
            Return _signatureimage
        End Get
        Set(ByVal value As Image)
            _signatureimage = value
        End Set
    End Property


    Public Property VisitorIDNumber() As String
        Get
            Return _idNumber
        End Get
        Set(ByVal value As String)
            _idNumber = value.Trim
        End Set
    End Property

    ''' <summary>
    ''' Arrays are reference types, so the getter and setter hand out the same array; changes to it
    ''' by a caller show up here.
    ''' </summary>
    Public Property FingerPrintTemplate() As Byte()
        Get
            Return _fingerPrintTemplate
        End Get
        Set(ByVal value As Byte())
            _fingerPrintTemplate = Value
        End Set
    End Property
   

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Goes through the trimming setters, so both names are trimmed and neither may be Nothing.
    ''' </summary>
    Public Sub New(ByVal visitorName As String, ByVal visitorCompany As String)
        Me.FullName = visitorName
        Me.Company = visitorCompany
    End Sub

    Public Overrides Function ToString() As String
        Return FullName
    End Function

    Public Class List : Inherits StatefulBusinessObjectList(Of Visitor)
        ''' <summary>
        ''' Copies whatever the base GetVisible returns into a new Visitor.List, so callers get the
        ''' nested type with SortByName.
        ''' </summary>
        Public Function GetVisible() As Visitor.List
            Dim result As New List
            result.AddRange(MyBase.GetVisible)
            Return result
        End Function

        ''' <summary>
        ''' A sorted ComboBox orders items by their display text, which is ToString and therefore
        ''' FullName. The list is emptied and refilled in that order, keeping the same Visitor
        ''' instances.
        ''' </summary>
        Public Sub SortByName()
            Dim combox As New ComboBox
            combox.Sorted = True
            combox.BeginUpdate()
            For Each visitor As Visitor In Me
                combox.Items.Add(visitor)
            Next
            combox.EndUpdate()
            Me.Clear()
            For Each visitor As Visitor In combox.Items
                Me.Add(visitor)
            Next
        End Sub
    End Class


    Public Class Dictionary
        Inherits System.Collections.Generic.Dictionary(Of Long, Visitor)
    End Class
End Class
