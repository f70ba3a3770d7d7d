' Holds per-customer integration settings and runs one HTTP call to a parking service.
' SendParkingVehicleRequest puts identifier into APIUrl and RequestInputParameter into the body
' template, then sends the request and reads success and message from the JSON reply into a
' ParkingApiRespond. On any failure it logs and returns that object with its defaults.
' PassageSystemSettings maps door names to locations and deep-copies itself through Clone.
' PrebookConfirmationSettings holds four status entries with IDs P1 to P4, and GetAllFields
' returns them in a fixed order. The remaining classes are plain option holders or name-and-type
' pairs, each made by a shared factory.
Imports System.IO
Imports System.Net
Imports System.Text
Imports Alnovik.BusinessServices
Imports Newtonsoft.Json.Linq

#Region "Parking System"
Public Class ParkingSystemHttpSetting
#Region "Declarations"
    Public Property APIUrl As String = String.Empty
    Public Property UserName As String = String.Empty
    Public Property Password As String = String.Empty
    Public Property HttpMethod As String = String.Empty
    Public Property ContentType As String = String.Empty
    Public Property CharSet As String = String.Empty
    Public Property ProviderName As String = String.Empty
    Public Property HTTPBasicAuthorizationUserName As String = String.Empty
    Public Property HTTPBasicAuthorizationPassword As String = String.Empty
    Public Property httpPAuthorizationType As SMSMailSettings.HTTPAuthorizationTypes
    Public httpBodyType As SMSMailSettings.HTTPBodyTypes
    Public httpParameterList As New List(Of HTTPParameter)
    Public httpBodyRowData As String = String.Empty
    Public httpresponse As String = String.Empty
    Public Property InputParameter As String = String.Empty
    Public Property identifier As String = String.Empty
    Public Property CarRegistrationNoValue As Boolean = False
    Public Property UDFvalue As UserDefinedField = Nothing
    Public Property SuccessMessage As String = String.Empty
    Public Property UnSuccessMessage As String = String.Empty
#End Region

#Region "Functions"
    ''' <summary>
    ''' Returns a new ParkingApiRespond on every path, so callers never get Nothing; success stays
    ''' False unless the reply says otherwise.
    ''' </summary>
    Public Function SendParkingVehicleRequest(RequestInputParameter As String) As ParkingApiRespond
        Dim respond As New ParkingApiRespond
        Dim request As HttpWebRequest
        ' If APIUrl has no "{identifier}" placeholder, the URL is used unchanged; an empty
        ' identifier leaves an empty path segment.
        Dim url As String = APIUrl.Replace("{identifier}", identifier)
        request = CType(WebRequest.Create(url), HttpWebRequest)
        Try
            ' The timeout is in milliseconds, so 50000 gives 50 seconds before GetRequestStream or
            ' GetResponse throws.
            request.Timeout = 50000
            request.PreAuthenticate = True
            request.KeepAlive = True
            request.Method = HttpMethod
            ' CharSet is joined as written after a semicolon, so it must hold the full parameter:
            ' ContentType "application/json" with CharSet "charset=utf-8" gives
            ' "application/json;charset=utf-8".
            If CharSet <> "" Then
                request.ContentType = ContentType & ";" & CharSet
            Else
                request.ContentType = ContentType
            End If
            Dim response As HttpWebResponse
            Dim reader As StreamReader
            Dim responseText As String
            Dim json As JObject
            ' StartsWith is case-sensitive here, so a URL starting "HTTPS" skips this step;
            ' SecurityProtocol is process-wide and also applies to later connections from other
            ' code.
            If url.StartsWith("https") Then
                Try
                    ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls11 Or SecurityProtocolType.Tls12
                Catch ex As Exception
                End Try
            End If
            ' Sends the credentials of the account running the process; the stored UserName and
            ' Password are not read by this method.
            request.UseDefaultCredentials = True
            request.Credentials = CredentialCache.DefaultCredentials
            ' The body is written only when a template exists; each "#INPUTPARKINGPARAMETER#" in
            ' it is replaced by the caller's value.
            If httpBodyRowData <> "" Then
                Dim body As String = httpBodyRowData.Replace("#INPUTPARKINGPARAMETER#", RequestInputParameter)
                ' The length is counted in UTF-8 bytes, which matches what StreamWriter writes by
                ' default, so non-ASCII text does not make the declared length wrong.
                request.ContentLength = Encoding.UTF8.GetBytes(body).Length
                Using writer As New StreamWriter(request.GetRequestStream())
                    writer.Write(body)
                    writer.Close()
                End Using
            End If
            ' GetResponse throws a WebException for error status codes, which the Catch below
            ' turns into a logged failure.
            response = CType(request.GetResponse(), HttpWebResponse)
            Using response
                reader = New StreamReader(response.GetResponseStream())
                Using reader
                    responseText = reader.ReadToEnd()
                End Using
            End Using
            ' Parse throws when the reply is not a JSON object, so json is never Nothing at the
            ' next check when execution gets there.
            json = JObject.Parse(responseText)
            If json IsNot Nothing Then
                ' A missing "success" key gives Nothing and a NullReferenceException. A value like
                ' "1" makes Convert.ToBoolean throw. If only "message" is missing, success is
                ' already set when the exception is caught, so the result can be True with an
                ' empty message.
                respond.success = Convert.ToBoolean(json("success").ToString())
                respond.message = json("message").ToString()
            End If
        Catch ex As Exception
            ' Only the exception text is kept; the respond object goes back with whatever fields
            ' were set before the failure.
            LogEvent.AddEventLog(Me, "SendCovidPassCheckRequest :" & ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try
        Return respond
    End Function
#End Region

#Region "Inner classes"
    ''' <summary>
    ''' Its defaults, False and empty, are what callers see when the call or parsing fails.
    ''' </summary>
    Public Class ParkingApiRespond
        Public success As Boolean = False
        Public message As String = String.Empty
    End Class
#End Region

End Class
#End Region

#Region "Passage System"
Public Class PassageSystemSettings
#Region "Declarations"
    Public IsPassageSystemIntegrationOn As Boolean = False
    ''' <summary>
    ''' Defaults to None, which equals 0, so a new instance selects no passage model.
    ''' </summary>
    Public PassageSystemModelType As PassageSystemModelTypes = PassageSystemModelTypes.None
    ''' <summary>
    ''' AvailableDoorList
    ''' </summary>
    ''' <remarks>Using to populate the Doors list on Manager</remarks>
    Public AvailableDoorList As New Door.List
    Public PassageSystemLocationSettings As New List(Of PassageSystemLocationSettings)
#End Region

#Region "Enums"
    Public Enum PassageSystemModelTypes
        None = 0
        Aptus = 1
        Rco = 2
        Arx = 3
        ' Names the callers use; most stand for the same values as those above.
        Model1 = None
        Model2 = Aptus
        Model3 = Rco
        Model4 = Arx
        ''' <summary>
        ''' Every name from here to PassageSystemModel2 equals 2, so stored values cannot tell them
        ''' apart, and Enum.ToString on 2 may return any of these names rather than Rco.
        ''' </summary>
        RcoRCardM5 = Rco
        RcoFL80 = Rco
        Onguard = Rco
        RCOSetting = Rco
        RcoSystemSetting = Rco
        RcoRCardM5SystemSetting = Rco
        PhysicalAccessControllerRco = Rco
        RcotecRcoM5 = Rco
        RCOInnerSharpSoftware = Rco
        HttpRCO = Rco
        PassageSystemModel2 = Rco
        ArxSystem = Arx
        ArxSystemSetting = Arx
        ArxCardM3SystemSoftware = Arx
    End Enum
#End Region

#Region "Functions"
    ''' <summary>
    ''' this function will check door exist on list
    ''' AvailableDoorList/PassageSystemLocationDoorList
    ''' </summary>
    Public Function DoorExist(doorName As String) As Boolean
        Dim retValue As Boolean = False
        ' The flat door list is searched first. A match there returns True without looking at the
        ' location lists.
        retValue = AvailableDoorList.Any(Function(x) x.DoorName = doorName)
        If retValue = True Then Return retValue

        ' Falls back to doors attached to any location, so a door found only under a location
        ' still counts as existing.
        retValue = Me.PassageSystemLocationSettings.Any(Function(x) x.ConnectedDoorList.Any(Function(y) y.DoorName = doorName))
        Return retValue
    End Function

    ''' <summary>
    ''' get LocationID from PassageSystemLocationSettings
    ''' </summary>
    Public Function GetLocationID(doorName As String) As Long
        ' When several locations list the same door, the first in list order wins.
        Dim psLocationSetting As PassageSystemLocationSettings =
            Me.PassageSystemLocationSettings.Where(Function(x) x.ConnectedDoorList.Any(Function(y) y.DoorName = doorName)).FirstOrDefault
        If psLocationSetting IsNot Nothing Then
            Return psLocationSetting.Location.ID.Number
        End If
        ' Zero means no location lists the door; callers cannot tell this apart from a location
        ' whose ID number is 0.
        Return 0
    End Function

    ''' <summary>
    ''' Clone this object with new memory.
    ''' </summary>
    Public Function Clone() As PassageSystemSettings
        ' Only DoorName is copied for doors, and only the ID number and name for locations. Any
        ' other Door or Location fields take their defaults in the copy, and nothing is shared
        ' with the source lists.
        Dim cloned As PassageSystemSettings = New PassageSystemSettings()
        cloned.IsPassageSystemIntegrationOn = Me.IsPassageSystemIntegrationOn
        cloned.PassageSystemModelType = Me.PassageSystemModelType

        For Each a As Door In Me.AvailableDoorList
            Dim newDoor = New Door()
            newDoor.DoorName = a.DoorName
            cloned.AvailableDoorList.Add(newDoor)
        Next

        For Each l As PassageSystemLocationSettings In Me.PassageSystemLocationSettings
            Dim newModel = New PassageSystemLocationSettings()
            newModel.Location.ID.Number = l.Location.ID.Number
            newModel.Location.LocationName = l.Location.LocationName
            For Each o As Door In l.ConnectedDoorList
                Dim newOutitem = New Door()
                newOutitem.DoorName = o.DoorName
                newModel.ConnectedDoorList.Add(newOutitem)
            Next
            cloned.PassageSystemLocationSettings.Add(newModel)
        Next

        Return cloned
    End Function
#End Region

End Class

Public Class PassageSystemLocationSettings
#Region "Declarations"
    ''' <summary>
    ''' Created with the instance so Clone and the lookups can read Location.ID without a null
    ''' check.
    ''' </summary>
    Public Location As New Location
    Public ConnectedDoorList As New Door.List
#End Region

End Class
#End Region

#Region "Prebook confirmation settings"
Public Class PrebookConfirmationSettings
#Region "Declarations"
    ''' <summary>
    ''' These IDs are passed to the four entries below through their constructor, so each entry
    ''' knows which status it stands for.
    ''' </summary>
    Public Const ID_BLACKLISTED As String = "P1"
    Public Const ID_NOTVALID As String = "P2"
    Public Const ID_VALID As String = "P3"
    Public Const ID_VIP As String = "P4"
    Public UseSendMail As Boolean = False
    Public SmtpMailServer As String = String.Empty
    Public From As String = String.Empty
    Public CC As String = String.Empty
    ''' <summary>
    ''' Port 25 is the standard SMTP port and is used unless the customer sets another.
    ''' </summary>
    Public Port As Integer = 25
    Public UseAuthentication As Boolean = False
    Public UseSSL As Boolean = False
    Public AuthenticationUserName As String = String.Empty
    Public AuthenticationPassword As String = String.Empty
    ''' <summary>
    ''' Filled by callers; nothing in this class reads or checks it.
    ''' </summary>
    Public FieldOrderIDList As New List(Of String)

    Public BlackListed As New PrebookConfirmValue(ID_BLACKLISTED)
    Public NotValid As New PrebookConfirmValue(ID_NOTVALID)
    Public Valid As New PrebookConfirmValue(ID_VALID)
    Public VIP As New PrebookConfirmValue(ID_VIP)

    Public ModernAuthentication As Boolean = False
    Public Tenantid As String = String.Empty
    Public Clientid As String = String.Empty
    Public ClientSecret As String = String.Empty
    Public Scope As String = String.Empty
#End Region

#Region "Functions"
    ''' <summary>
    ''' get list of all fields
    ''' </summary>
    Public Function GetAllFields() As List(Of PrebookConfirmValue)
        ' Returns the live entries, not copies, in the order BlackListed, NotValid, Valid, VIP;
        ' changing an item in the list changes these settings.
        Dim fields As New List(Of PrebookConfirmValue)
        fields.Add(Me.BlackListed)
        fields.Add(Me.NotValid)
        fields.Add(Me.Valid)
        fields.Add(Me.VIP)
        Return fields
    End Function
#End Region

End Class
Public Class PrebookConfirmValue
#Region "Declarations"
    Public ID As String = String.Empty
    Public Active As Boolean = False
    Public Name As String = String.Empty
    Public SendMail As Boolean = False
    Public SendMailToHost As Boolean = False
    Public VisiblePrebooking As Boolean = False
    Public DeletePrebooking As Boolean = False
    Public UnactivateVisitor As Boolean = False
    Public EmailIDs As String = String.Empty
    Public MessageBody As String = String.Empty
    Public MessageSubject As String = String.Empty
#End Region

    ''' <summary>
    ''' Leaves ID empty; only the other constructor sets it.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal fieldID As String)
        ID = fieldID
    End Sub
End Class
#End Region

#Region "DB Licence settings"
Public Class DBLicenceSettings
#Region "Declarations"
    Public DBID As Integer = 0
    Public DBName As String = String.Empty
    ''' <summary>
    ''' Now is read when each instance is built, so a new object holds its creation time until a
    ''' stored value replaces it.
    ''' </summary>
    Public DBCreatedDate As Date = Now
    Public DBInstalledMachineName As String = String.Empty
#End Region

End Class
#End Region

#Region "Emergency List Settings"
Public Class EmergencyListSettings
#Region "Declarations"
    Public DoNotUsePrinter As Boolean = False
    Public UseDefaultPrinter As Boolean = True
    Public UseSelectedPrinterID As Boolean = False
    Public PrinterSpecificID As String = String.Empty
    Public PrintOrientation As PrintOrientation = PrintOrientation.Horizontal

    ''' <summary>
    ''' default is F11
    ''' </summary>
    Public EmergencyListPrintShortcutKey As String = "F11"
    ''' <summary>
    ''' Int16 limits the number of copies to 32767.
    ''' </summary>
    Public PrintCopies As Int16 = 1
    Public EmergencyMail As New MailSettings
    Public IncludeWithStaff As Boolean = True
    Public PhotoSize As SolveZoLocalSettings.ControlSize = SolveZoLocalSettings.ControlSize.Larger
    ''' <summary>
    ''' by default, it will get from enum. ID of //<see cref="ColumnHeaderSortOrderEnums"/>//
    ''' </summary>
    Public OrderByEnumID As String = "Visitor"
    Public OrderType As OrderTypes = OrderTypes.Ascending
#End Region
End Class
Public Class VisitQueueListSettings
#Region "Declarations"
    Public DoNotUsePrinter As Boolean = False
    Public UseDefaultPrinter As Boolean = True
    Public UseSelectedPrinterID As Boolean = False
    Public PrinterSpecificID As String = String.Empty
#End Region

End Class
''' <summary>
''' Holds a location's own copy of the emergency options, adding SMS text and an allowed-location
''' list that EmergencyListSettings lacks.
''' </summary>
Public Class EmergencyListLocationSettings

#Region "Declarations"
    Public LocationID As Long = 0
    Public AllowedLocation As New AllowedLocationList
    Public PrintOrientation As PrintOrientation = PrintOrientation.Horizontal
    Public PrintCopies As Int16 = 1
    Public EmergencyMail As New MailSettings
    Public EmergencySMSOn As Boolean = False
    Public EmergencySMSMessage As String = String.Empty
    Public IncludeWithStaff As Boolean = True
    Public PhotoSize As SolveZoLocalSettings.ControlSize = SolveZoLocalSettings.ControlSize.Larger
    ''' <summary>
    ''' by default, it will get from enum. ID of //<see cref="ColumnHeaderSortOrderEnums"/>//
    ''' </summary>
    Public OrderByEnumID As String = "Visitor"
    Public OrderType As OrderTypes = OrderTypes.Ascending
    ''' <summary>
    ''' A serialized settings string kept as text; this class does not parse it.
    ''' </summary>
    Public XmlSolveZoLocalUserSettings As String = String.Empty
#End Region

#Region "Inner classes"
    Public Class List
        Inherits List(Of EmergencyListLocationSettings)
    End Class
#End Region
End Class
#End Region

#Region "Filter condition"
Public Class FilterCondition
#Region "Declarations"
    Public Property OperandType As OperandType
    Public Property FieldType As FieldType
    ''' <summary>
    ''' The RevisitorCustomField,RevisitorCustomField are entered to query as a string.<p></p>
    ''' when you select that object on condition combo,RevisitorCustomField.FieldName and RevisitorCustomField.FieldType<p></p>
    ''' not enough to forn the valid query.<p></p>
    ''' </summary>
    Public Property MacroFieldType As String = String.Empty
    Public Property ConditionType As ConditionType
    Public Property Value As String = String.Empty
#End Region


End Class
#End Region

#Region "Data delimiter"
Public Class DataDelimiter
#Region "Declarations"
    Public Property DataDelimiterName As String = String.Empty
    Public Property DataDelimiterType As DataDelimiterType
#End Region

    ''' <summary>
    ''' Each call returns a new object, so callers may change it without affecting others built the
    ''' same way.
    ''' </summary>
    Shared Function GetDataDelimiter(dataDelimiterName As String, dataDelimiterType As DataDelimiterType) As DataDelimiter
        Dim d As New DataDelimiter
        d.DataDelimiterName = dataDelimiterName
        d.DataDelimiterType = dataDelimiterType
        Return d
    End Function
End Class
#End Region

#Region "Operand"
Public Class Operand
#Region "Declarations"
    Public Property OperandName As String = String.Empty
    Public Property OperandType As OperandType
#End Region

    ''' <summary>
    ''' Builds a fresh pair on each call; the name and type are not checked against each other.
    ''' </summary>
    Shared Function GetOperand(opName As String, opType As OperandType) As Operand
        Dim op As New Operand
        op.OperandName = opName
        op.OperandType = opType
        Return op
    End Function
End Class
#End Region

#Region "Field"
Public Class Field
#Region "Declarations"
    Public Property FieldName As String = String.Empty
    Public Property FieldType As FieldType
#End Region

    ''' <summary>
    ''' Builds a fresh pair on each call; the name and type are not checked against each other.
    ''' </summary>
    Shared Function GetField(fldName As String, fldType As FieldType) As Field
        Dim fld As New Field
        fld.FieldName = fldName
        fld.FieldType = fldType
        Return fld
    End Function
End Class
#End Region

#Region "Condition"
Public Class Condition
#Region "Declarations"
    Public Property ConditionName As String = String.Empty
    Public Property ConditionType As ConditionType
#End Region

    ''' <summary>
    ''' Builds a fresh pair on each call; the name and type are not checked against each other.
    ''' </summary>
    Shared Function GetCondition(condName As String, condType As ConditionType) As Condition
        Dim cond As New Condition
        cond.ConditionName = condName
        cond.ConditionType = condType
        Return cond
    End Function
End Class
#End Region
