' Combines visitor, host and visit fields into one flat record. CastVisitorHost builds it from a
' DataRow or passes an existing instance through. Three read-only fields expose the ID number,
' phone and cellphone, so a scanned card can be matched by the kind VisitorIDNumberFieldIdType
' names. Its nested List can return its visible items as a VisitorHost.List and reorder itself by
' visitor name with a sorted ComboBox.
Imports System.Drawing
Imports Alnovik.BusinessServices
Imports System.Data
Imports System.Windows.Forms


Public Class VisitorHost : Inherits StatefulBusinessObject
    Public VisitorID As Long = 0
    Public HostID As Long = 0
    Public VisitorFullName As String = String.Empty
    Public Company As String = String.Empty
    Public HostName As String = String.Empty
    Public VisitorIDNumber As String = String.Empty
    Public Email As String = String.Empty
    Public Phone As String = String.Empty
    Public Department As String = String.Empty
    Public Location As String = String.Empty
    Public Cellphone As String = String.Empty
    Public Description As String = String.Empty
    Public Citizenship As String = String.Empty
    Public CarRegistrationNo As String = String.Empty
    Public Visitorimage As Image = Nothing
    Public UserState As UserState.UserState = BusinessObjects.UserState.UserState.Active
    Public IsPrebooked As Boolean = False
    Public PrebookedTime As New NullableDate
    Public ValidToTime As New Alnovik.BusinessServices.NullableDate
    Public VisitOccassionID As Long = 0
    Public IsDontShow As Boolean = False
    Public LocationID As Long = 0
    Public NotSendNotification As Boolean = False
    Public PrebookConfirmID As String = String.Empty
    Public IsValidated As Boolean = True
    Public VisitorCitizenship As String = String.Empty
    Public AccessgroupvisitorId As Integer = 0
    ''' <summary>
    ''' The same no-access default pair as VisitOccasion: ID 0 with the name "No Access".
    ''' </summary>
    Public AccessgroupvisitorName As String = "No Access"
    Public PinCode As Integer = 0
    ''' <summary>
    ''' The kind of ID (SolveZoLocalSettings.ScanIdField) a scanned card is matched with; the fields
    ''' below give the value of each kind: 1 the ID number, 2 the telephone, 3 the cellphone.
    ''' </summary>
    Public VisitorIDNumberFieldIdType As Integer = SolveZoLocalSettings.ScanIdField.IdNumber

    Public ReadOnly Property VisitorIDNumberField1 As String
        Get
            Return VisitorIDNumber
        End Get
    End Property

    Public ReadOnly Property VisitorIDNumberField2 As String
        Get
            Return Phone
        End Get
    End Property

    Public ReadOnly Property VisitorIDNumberField3 As String
        Get
            Return Cellphone
        End Get
    End Property

    ''' <summary>
    ''' Returns the raw visit ID; no prefix text is added here.
    ''' </summary>
    Public ReadOnly Property VisitPrefixID As Long
        Get
            Return VisitOccassionID
        End Get
    End Property

    Public ReadOnly Property VisitorHostPinCode As Integer
        Get
            Return PinCode
        End Get
    End Property

    Public Sub New()
    End Sub

    Public Sub New(ByVal visitorName As String, ByVal visitorCompany As String, ByVal VisitorHostName As String)
        Me.VisitorFullName = visitorName
        Me.Company = visitorCompany
        Me.HostName = VisitorHostName
    End Sub

    Public Overrides Function ToString() As String
        Return VisitorFullName

    End Function

    Public Class List : Inherits StatefulBusinessObjectList(Of VisitorHost)
        Public Function GetVisible() As VisitorHost.List
            Dim result As New List
            result.AddRange(MyBase.GetVisible)
            Return result
        End Function

        ''' <summary>
        ''' Ordering follows ToString, so items sort by VisitorFullName; the same instances are put
        ''' back in sorted order.
        ''' </summary>
        Public Sub SortByName()
            Dim combox As New ComboBox
            combox.Sorted = True
            combox.BeginUpdate()
            For Each visitor As VisitorHost In Me
                combox.Items.Add(visitor)
            Next
            combox.EndUpdate()
            Me.Clear()
            For Each visitor As VisitorHost In combox.Items
                Me.Add(visitor)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' An existing VisitorHost is returned as the same instance, a DataRow is mapped into a new
    ''' one, and any other input, including Nothing, yields Nothing.
    ''' </summary>
    Public Shared Function CastVisitorHost(ByVal item As Object) As VisitorHost
        If TypeOf (item) Is VisitorHost Then
            Return CType(item, VisitorHost)
        ElseIf TypeOf item Is DataRow Then
            Dim dr As DataRow = CType(item, DataRow)
            Dim vh As New VisitorHost
            ' Plain text columns use ToString, so a DBNull becomes an empty string. Every column
            ' named here must exist in the row, or the DataRow indexer throws.
            vh.VisitorFullName = dr("visitorname").ToString
            vh.Company = dr("company").ToString
            ' Numeric and date columns are checked for DBNull first, so a null column leaves the
            ' field's default, such as 0 for the IDs.
            If dr("visitorid") IsNot DBNull.Value Then vh.VisitorID = CLng(dr("visitorid"))

            If dr("hostid") IsNot DBNull.Value Then vh.HostID = CLng(dr("hostid"))

            vh.Email = dr("email").ToString
            vh.Phone = dr("phone").ToString
            vh.Department = dr("department").ToString
            vh.Location = dr("location").ToString
            vh.Cellphone = dr("cellphone").ToString
            vh.Description = dr("description").ToString
            vh.VisitorIDNumber = dr("visitoridnumber").ToString
            vh.Citizenship = dr("citizenship").ToString
            vh.CarRegistrationNo = dr("carregistrationno").ToString
            If dr("hostname") IsNot DBNull.Value Then vh.HostName = dr("hostname").ToString
            If dr("visitoccasionId") IsNot DBNull.Value Then vh.VisitOccassionID = CLng(dr("visitoccasionId"))
            If dr("IsPrebooked") IsNot DBNull.Value Then vh.IsPrebooked = CBool(dr("IsPrebooked"))
            ' Column names must be spelled exactly as written here, apart from letter case. A
            ' non-null value must convert to a date, or CDate throws.
            If dr("preebookvisitdate") IsNot DBNull.Value Then vh.PrebookedTime = New NullableDate(CDate(dr("preebookvisitdate")))
            If dr("vaildtotime") IsNot DBNull.Value Then vh.ValidToTime = New NullableDate(CDate(dr("vaildtotime")))

            If dr("accessgroupvisitorid") IsNot DBNull.Value Then vh.AccessgroupvisitorId = CInt(dr("accessgroupvisitorid"))
            If dr("accessgroupvisitorname") IsNot DBNull.Value Then vh.AccessgroupvisitorName = dr("accessgroupvisitorname").ToString
            ' Converting through ToString lets a numeric or a numeric-text column parse alike.
            ' Fields such as VisitorCitizenship, IsDontShow and PrebookConfirmID are not read from
            ' the row and keep their defaults.
            If dr("locationid") IsNot DBNull.Value Then vh.LocationID = CLng(dr("locationid").ToString)
            If dr("pincode") IsNot DBNull.Value Then vh.PinCode = CInt(dr("pincode").ToString)
            Return vh
        Else
            Return Nothing

        End If


    End Function

End Class
