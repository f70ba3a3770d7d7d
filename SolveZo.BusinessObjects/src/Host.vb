''' <summary>
''' Holds a host person's personal, contact, address and directory fields. Most string setters trim
''' what they store. A host is built empty, from a full name, or by CastHost from an existing Host
''' or a DataRow. InfoText and ToString format the host for display. The nested List copies its
''' stateful base's visible items into a typed list and reorders itself by display name. The
''' Is...LocallyChanged flags are set to False by both constructors and are otherwise only stored
''' here, for callers to read and set.
''' </summary>
Public Class Host
    Inherits StatefulBusinessObject

#Region "Member Variables"
    ''' <summary>
    ''' Backing strings start as String.Empty rather than Nothing, so InfoText's comparisons and
    ''' ToString's Trim work on a freshly built host.
    ''' </summary>
    Private _idNumber As String = String.Empty
    Private _rfidCode As String = String.Empty
    Private _fullName As String = String.Empty
    Private _email As String = String.Empty
    Private _phoneNumber As String = String.Empty
    Private _cellPhone As String = String.Empty
    Private _department As String = String.Empty
    Private _location As String = String.Empty
    Private _company As String = String.Empty
    Private _hostimage As Image = Nothing
    ''' <summary>
    ''' Assigning Nothing to a Guid gives Guid.Empty.
    ''' </summary>
    Private _adguid As Guid = Nothing
    Private _adsettingid As String = String.Empty
    Private _hoststatus As String = "1"
    ''' <summary>
    ''' CompanyLogo and ClearLogo are public fields that nothing in this class reads or sets.
    ''' </summary>
    Public CompanyLogo As Image
    Public ClearLogo As Boolean = False
    Private _externalid As String = String.Empty
    Private _username As String = String.Empty
    Private _comments As String = String.Empty
    Private _notsendnotification As Boolean = False
    Private _postcode As String = String.Empty
    Private _address As String = String.Empty
    Private _city As String = String.Empty
    Private _country As String = String.Empty
    Private _bankdetails As String = String.Empty
    Private _nino As String = String.Empty
    Private _criminalConvictions As String = String.Empty
    Private _reference As String = String.Empty
    Private _taxCode As String = String.Empty

    ''' <summary>
    ''' DBSDate starts as a new NullableDate instance, not Nothing, so callers can read it before
    ''' any assignment.
    ''' </summary>
    Private _dbsDate As Alnovik.BusinessServices.NullableDate = New Alnovik.BusinessServices.NullableDate
    Private _previousEmployment As String = String.Empty
    Private _dnpath As String = String.Empty
    Private _carRegistrationNo As String = String.Empty

    ''' <summary>
    ''' Each host gets its own empty HostFiles list. CastHost does not fill it.
    ''' </summary>
    Public HostFiles As New List(Of HostFile)

#End Region

#Region "Properties"
    Public Property IsFullNameLocallyChanged() As Boolean
    Public Property IsEmailLocallyChanged() As Boolean
    Public Property IsDepartmentLocallyChanged() As Boolean
    Public Property IsLocationLocallyChanged() As Boolean
    Public Property IsPhoneNumberLocallyChanged() As Boolean
    Public Property IsCellPhoneLocallyChanged() As Boolean
    Public Property IsCompanyLocallyChanged() As Boolean
    Public Property IsUserNameLocallyChanged() As Boolean
    Public Property IsHostImageLocallyChanged() As Boolean


    Public Property IDNumber() As String
        Get
            Return _idNumber
        End Get
        Set(ByVal value As String)
            ' Setters that trim call Trim on the incoming value, so assigning Nothing throws a
            ' NullReferenceException. CastHost avoids this because ToString on a DBNull cell gives
            ' an empty string.
            _idNumber = value.Trim
        End Set
    End Property


    Public Property RFIDCode() As String
        Get
            Return _rfidCode
        End Get
        Set(ByVal value As String)
            _rfidCode = value.Trim
        End Set
    End Property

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

    Public Property PhoneNumber() As String
        Get
            Return _phoneNumber
        End Get
        Set(ByVal value As String)
            _phoneNumber = value.Trim
        End Set
    End Property

    Public Property CellPhone() As String
        Get
            Return _cellPhone
        End Get
        Set(ByVal value As String)
            _cellPhone = value.Trim
        End Set
    End Property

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


    Public Property HostImage() As Image
        Get
            Return _hostimage
        End Get
        Set(ByVal value As Image)
            ' The image reference is stored as given, with no trimming or check.
            _hostimage = value
        End Set
    End Property

    Public Property ADGUID() As Guid
        Get
            Return _adguid
        End Get
        Set(ByVal value As Guid)
            _adguid = value
        End Set
    End Property

    Public Property ADSettingID As String
        Get
            Return _adsettingid
        End Get
        Set(value As String)
            ' Unlike the other string setters, this one stores the value untrimmed, and it accepts
            ' Nothing.
            _adsettingid = value
        End Set
    End Property

    Public Property HostStatus() As String
        Get
            Return _hoststatus
        End Get
        Set(ByVal value As String)
            _hoststatus = value.Trim
        End Set
    End Property


    Public Property ExternalID() As String
        Get
            Return _externalid
        End Get
        Set(ByVal value As String)
            _externalid = value.Trim
        End Set
    End Property


    Public Property UserName() As String
        Get
            Return _username
        End Get
        Set(ByVal value As String)
            _username = value.Trim
        End Set
    End Property

    Public Property Comments() As String
        Get
            Return _comments
        End Get
        Set(ByVal value As String)
            _comments = value.Trim
        End Set
    End Property


    Public Property NotSendNotification() As Boolean
        Get
            Return _notsendnotification
        End Get
        Set(ByVal value As Boolean)
            ' A Boolean flag, stored as given.
            _notsendnotification = value
        End Set
    End Property

    Public Property Postcode() As String
        Get
            Return _postcode
        End Get
        Set(ByVal value As String)
            _postcode = value.Trim
        End Set
    End Property


    Public Property Address() As String
        Get
            Return _address
        End Get
        Set(ByVal value As String)
            _address = value.Trim
        End Set
    End Property


    Public Property City() As String
        Get
            Return _city
        End Get
        Set(ByVal value As String)
            _city = value.Trim
        End Set
    End Property


    Public Property Country() As String
        Get
            Return _country
        End Get
        Set(ByVal value As String)
            _country = value.Trim
        End Set
    End Property


    Public Property Bankdetails() As String
        Get
            Return _bankdetails
        End Get
        Set(ByVal value As String)
            _bankdetails = value.Trim
        End Set
    End Property

    Public Property NINO() As String
        Get
            Return _nino
        End Get
        Set(ByVal value As String)
            _nino = value.Trim
        End Set
    End Property

    Public Property CriminalConvictions() As String
        Get
            Return _criminalConvictions
        End Get
        Set(ByVal value As String)
            _criminalConvictions = value.Trim
        End Set
    End Property

    Public Property Reference() As String
        Get
            Return _reference
        End Get
        Set(ByVal value As String)
            _reference = value.Trim
        End Set
    End Property

    Public Property TaxCode() As String
        Get
            Return _taxCode
        End Get
        Set(ByVal value As String)
            _taxCode = value.Trim
        End Set
    End Property


    Public Property DBSDate As Alnovik.BusinessServices.NullableDate
        Get
            Return _dbsDate
        End Get
        Set(value As Alnovik.BusinessServices.NullableDate)
            _dbsDate = value
        End Set
    End Property


    Public Property PreviousEmployment() As String
        Get
            Return _previousEmployment
        End Get
        Set(ByVal value As String)
            _previousEmployment = value.Trim
        End Set
    End Property

    Public Property DNPath() As String
        Get
            Return _dnpath
        End Get
        Set(ByVal value As String)
            _dnpath = value.Trim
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


#End Region

#Region "Constructors"
    ''' <summary>
    ''' Every LocallyChanged flag starts False, so a new host reports no local edits.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.IsFullNameLocallyChanged = False
        Me.IsEmailLocallyChanged = False
        Me.IsDepartmentLocallyChanged = False
        Me.IsLocationLocallyChanged = False
        Me.IsPhoneNumberLocallyChanged = False
        Me.IsCellPhoneLocallyChanged = False
        Me.IsCompanyLocallyChanged = False
        Me.IsUserNameLocallyChanged = False
        Me.IsHostImageLocallyChanged = False
    End Sub


    Public Sub New(ByVal hostFullName As String)
        MyBase.New()
        Me.IsFullNameLocallyChanged = False
        Me.IsEmailLocallyChanged = False
        Me.IsDepartmentLocallyChanged = False
        Me.IsLocationLocallyChanged = False
        Me.IsPhoneNumberLocallyChanged = False
        Me.IsCellPhoneLocallyChanged = False
        Me.IsCompanyLocallyChanged = False
        Me.IsUserNameLocallyChanged = False
        Me.IsHostImageLocallyChanged = False

        ' The FullName setter trims, so "  Reception " is stored as "Reception".
        FullName = hostFullName
    End Sub


#End Region

#Region "Methods"

    Public Overrides Function ToString() As String
        ' SortByName's ComboBox sorts on this text, so the full name sets a host's place in the
        ' order.
        Return FullName.Trim()
    End Function

    ''' <summary>
    ''' Joins the non-empty values of Department, Location and Company in that order with ", ". For
    ''' example, "Sales", "" and "North" give "Sales, North", and three empty values give "".
    ''' </summary>
    Public ReadOnly Property InfoText() As String
        Get
            Dim returnString As String = String.Empty

            If (Department <> String.Empty) Then returnString = Department

            If (Location <> String.Empty) Then
                If (returnString <> String.Empty) Then
                    returnString = String.Concat(returnString, ", ", Location)
                Else
                    returnString = Location
                End If
            End If

            If (Company <> String.Empty) Then
                If (returnString <> String.Empty) Then
                    returnString = String.Concat(returnString, ", ", Company)
                Else
                    returnString = Company
                End If
            End If

            Return returnString

        End Get
    End Property

    ''' <summary>
    ''' A Host comes back as the same instance, and a DataRow is mapped into a new Host. Anything
    ''' else, including Nothing, returns Nothing.
    ''' </summary>
    Public Shared Function CastHost(ByVal item As Object) As Host
        If TypeOf (item) Is Host Then
            Return CType(item, Host)
        ElseIf TypeOf (item) Is DataRow Then
            Dim row As DataRow = CType(item, DataRow)
            Dim hostItem As Host = New Host
            ' The "id" cell must hold a number. CLng on DBNull throws an InvalidCastException, and
            ' any missing column name makes row.Item throw.
            hostItem.ID.Number = CLng(row.Item("id"))
            hostItem.FullName = row.Item("fullname").ToString
            hostItem.Email = row.Item("email").ToString
            hostItem.PhoneNumber = row.Item("phone").ToString
            hostItem.Department = row.Item("department").ToString
            hostItem.Location = row.Item("location").ToString
            hostItem.Company = row.Item("Company").ToString
            hostItem.HostStatus = row.Item("hostStatus").ToString
            hostItem.CellPhone = row.Item("cellphone").ToString
            hostItem.UserName = row.Item("username").ToString
            hostItem.Comments = row.Item("comments").ToString
            ' A DBNull or unconvertible cell becomes False through ToBoolean's default.
            hostItem.NotSendNotification = ExtensionMethods.ToBoolean(row.Item("notsendnotification"))
            ' ADGUID, ADSettingID, ExternalID, DBSDate, CarRegistrationNo, HostImage and the
            ' change flags are not read from the row and keep their defaults.
            hostItem.IDNumber = row.Item("idnumber").ToString
            hostItem.Postcode = row.Item("postcode").ToString
            hostItem.Address = row.Item("address").ToString
            hostItem.City = row.Item("city").ToString
            hostItem.Country = row.Item("country").ToString
            hostItem.Bankdetails = row.Item("bankdetails").ToString
            hostItem.NINO = row.Item("nino").ToString
            hostItem.CriminalConvictions = row.Item("criminalconvictions").ToString
            hostItem.Reference = row.Item("reference").ToString
            hostItem.TaxCode = row.Item("taxcode").ToString
            hostItem.PreviousEmployment = row.Item("previousemployment").ToString
            hostItem.RFIDCode = row.Item("rfidcode").ToString
            hostItem.DNPath = row.Item("dnpath").ToString
            Return hostItem
        Else
            Return Nothing
        End If
    End Function
#End Region

#Region "Nested Classes"
    Public Class List
        Inherits StatefulBusinessObjectList(Of Host)

        ''' <summary>
        ''' Whatever the base GetVisible returns is copied into a new Host.List, so callers get the
        ''' typed list and this list is left unchanged.
        ''' </summary>
        Public Function GetVisible() As Global.SolveZo.BusinessObjects.Host.List
            Dim result As New SolveZo.BusinessObjects.Host.List
            result.AddRange(MyBase.GetVisible())
            Return result
        End Function

        ''' <summary>
        ''' Uses a sorted ComboBox as a sorting buffer. Hosts are added, the ComboBox orders them by
        ''' their ToString text, and this list is then refilled in that order with the same host
        ''' references.
        ''' </summary>
        Public Sub SortByName()
            Dim cmbHosts As New ComboBox
            cmbHosts.Sorted = True
            ' BeginUpdate and EndUpdate suppress redrawing while the items are added.
            cmbHosts.BeginUpdate()
            For Each listedHost As Host In Me
                cmbHosts.Items.Add(listedHost)
            Next
            cmbHosts.EndUpdate()

            ' Clear must come only after every host has been copied into the ComboBox. Clearing
            ' first would leave nothing to sort and lose the hosts.
            Clear()
            For Each sortedHost As Host In cmbHosts.Items
                Me.Add(sortedHost)
            Next
        End Sub

    End Class

    ''' <summary>
    ''' Keyed by Long, the type CastHost stores in ID.Number. DictionaryString below keys hosts by a
    ''' string instead.
    ''' </summary>
    Public Class Dictionary
        Inherits Dictionary(Of Long, Host) : End Class
    Public Class DictionaryString
        Inherits Dictionary(Of String, Host) : End Class
#End Region

End Class
