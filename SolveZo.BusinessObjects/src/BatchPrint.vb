' Describes a badge print layout as a list of controls, each with a type, position, size, font and
' optional database column, plus an orientation and a badge type. ControlInfo gives one element
' its placement, and FontSetting gives its font, with colours stored as ARGB integers.
' BatchPrintSettingsDefault fills the inherited list with a fixed eight-element badge. LoadDeafult
' copies its caption text fields into the controls, so they must be set before it is called. Clone
' is shallow, so a clone shares the ControlInfoList with its source.
Imports System.Drawing

Public Class BatchPrintSettings
    ''' <summary>
    ''' Every BatchPrintSettings gets its own empty list, but Clone copies only the reference, so
    ''' adding to a clone's list changes the source's list too.
    ''' </summary>
    Public ControlInfoList As New System.Collections.Generic.List(Of ControlInfo)
    Public Enum BadgeTypes
        ''' <summary>
        ''' The members after DoNotPrint number on from -1, so Standard is 0, Parking 1, Wifi 2 and
        ''' VisitQueue 3.
        ''' </summary>
        DoNotPrint = -1
        Standard
        Parking
        Wifi
        VisitQueue
        ' Names the callers use; most stand for the same values as those above.
        Badge = Standard
        VisitorBadge = Standard
        PrintBadge = Standard
        ParkingBadge = Parking
        VisitQueueTicket = VisitQueue
        ''' <summary>
        ''' Employee is the only alias with a new value, the next one after VisitQueue's 3.
        ''' </summary>
        Employee = 4
    End Enum

    Public Function Clone() As BatchPrintSettings
        ' MemberwiseClone keeps the runtime type, so cloning a BatchPrintSettingsDefault returns
        ' that subclass and the DirectCast succeeds.
        Dim other As BatchPrintSettings = DirectCast(MyBase.MemberwiseClone(), BatchPrintSettings)
        Return other
    End Function

    Public printOrientation As Short = 1
    Public BadgeType As BatchPrintSettings.BadgeTypes = BadgeTypes.Standard
End Class
Public Class ControlInfo
    Public ControlInput As String = String.Empty
    Public ControlType As String = String.Empty
    Public ControlPositionX As Integer = 0
    Public ControlPositionY As Integer = 0
    Public ControlWidth As Integer = 0
    Public ControlHeight As Integer = 0
    Public ControlID As String = String.Empty
    Public DBColumnMapping As String = String.Empty
    ''' <summary>
    ''' Each control starts with its own FontSetting (Arial 14, regular), and LoadDeafult replaces
    ''' it on every element except the barcode.
    ''' </summary>
    Public fontSetting As New FontSetting
End Class
Public Class FontSetting
    Public NewFontName As String = "Arial"
    Public NewFontSize As Single = 14
    ''' <summary>
    ''' Colours are kept as ARGB integers, and Color.FromArgb turns them back into Color values.
    ''' </summary>
    Public NewBackColorLabel As Integer = Color.White.ToArgb
    Public NewFontColor As Integer = Color.Black.ToArgb
    Public NewTextAllign As StringAlignment = StringAlignment.Near
    Public NewFontStyle As FontStyle = FontStyle.Regular
End Class

Public Class BatchPrintSettingsDefault
    Inherits BatchPrintSettings
    ''' <summary>
    ''' These captions are read only inside LoadDeafult, and changing them afterwards leaves the
    ''' already built controls untouched.
    ''' </summary>
    Public TextFieldVistorText As String
    Public LabelVistorNameText As String
    Public TextFieldCompanyText As String
    Public LabelVistorCompanyText As String
    Public TextFieldHostText As String
    Public LabelVistorHostNameText As String
    Public LabelVistorIDNumberText As String
    Public DateText As String
    ''' <summary>
    ''' Appends to ControlInfoList without clearing it first, so calling it twice leaves sixteen
    ''' entries.
    ''' </summary>
    Public Sub LoadDeafult()
        ' All three text fields share one FontSetting object and all four label-style controls
        ' share the other, so editing the font of one changes its whole group.
        Dim _TextSmallSetting As New FontSetting
        Dim _LabelSetting As New FontSetting
        _TextSmallSetting.NewFontSize = Convert.ToSingle(8)
        _TextSmallSetting.NewFontStyle = FontStyle.Italic
        _LabelSetting.NewFontSize = Convert.ToSingle(12)
        _LabelSetting.NewFontStyle = FontStyle.Bold

        Dim _TextFieldVistor As New ControlInfo
        _TextFieldVistor.ControlInput = TextFieldVistorText
        _TextFieldVistor.ControlType = "TextField"
        ' The rows stack at x 2 with width 151, each starting where the last ends: 70+22=92,
        ' 92+24=116, 116+21=137, 137+22=159, 159+22=181 and 181+25=206.
        _TextFieldVistor.ControlPositionX = 2
        _TextFieldVistor.ControlPositionY = 70
        _TextFieldVistor.ControlWidth = 151
        _TextFieldVistor.ControlHeight = 22
        _TextFieldVistor.fontSetting = _TextSmallSetting
        Dim _LabelVistorName As New ControlInfo
        _LabelVistorName.ControlInput = LabelVistorNameText
        _LabelVistorName.ControlType = "label"
        _LabelVistorName.ControlPositionX = 2
        _LabelVistorName.ControlPositionY = 92
        _LabelVistorName.ControlWidth = 151
        _LabelVistorName.ControlHeight = 24
        ' Only the three labels and no other element set a column mapping, and the text fields
        ' show their caption text instead.
        _LabelVistorName.DBColumnMapping = "Visitor.FullName"
        _LabelVistorName.fontSetting = _LabelSetting

        Dim _TextFieldComapny As New ControlInfo
        _TextFieldComapny.ControlInput = TextFieldCompanyText
        _TextFieldComapny.ControlType = "TextField"
        _TextFieldComapny.ControlPositionX = 2
        _TextFieldComapny.ControlPositionY = 116
        _TextFieldComapny.ControlWidth = 151
        _TextFieldComapny.ControlHeight = 21
        _TextFieldComapny.fontSetting = _TextSmallSetting
        Dim _LabelVistorCompany As New ControlInfo
        _LabelVistorCompany.ControlInput = LabelVistorCompanyText
        _LabelVistorCompany.ControlType = "label"
        _LabelVistorCompany.ControlPositionX = 2
        _LabelVistorCompany.ControlPositionY = 137
        _LabelVistorCompany.ControlWidth = 151
        _LabelVistorCompany.ControlHeight = 22
        _LabelVistorCompany.DBColumnMapping = "Visitor.Company"
        _LabelVistorCompany.fontSetting = _LabelSetting

        Dim _TextFieldHost As New ControlInfo
        _TextFieldHost.ControlInput = TextFieldHostText
        _TextFieldHost.ControlType = "TextField"
        _TextFieldHost.ControlPositionX = 2
        _TextFieldHost.ControlPositionY = 159
        _TextFieldHost.ControlWidth = 151
        _TextFieldHost.ControlHeight = 22
        _TextFieldHost.fontSetting = _TextSmallSetting
        Dim _LabelHostName As New ControlInfo
        _LabelHostName.ControlInput = LabelVistorHostNameText
        _LabelHostName.ControlType = "label"
        _LabelHostName.ControlPositionX = 2
        _LabelHostName.ControlPositionY = 181
        _LabelHostName.ControlWidth = 151
        _LabelHostName.ControlHeight = 25
        _LabelHostName.DBColumnMapping = "Host.FullName"
        _LabelHostName.fontSetting = _LabelSetting

        ' The barcode has no input, column or font assigned, so it keeps the default FontSetting.
        Dim _Barcode As New ControlInfo
        _Barcode.ControlType = "Barcode"
        _Barcode.ControlPositionX = 30
        _Barcode.ControlPositionY = 227
        _Barcode.ControlWidth = 97
        _Barcode.ControlHeight = 37

        Dim _DateText As New ControlInfo
        _DateText.ControlInput = DateText
        _DateText.ControlType = "DateTime"
        _DateText.ControlPositionX = 22
        ' The date row fills the gap from 206, where the host name ends, to 227, where the barcode
        ' starts (206+21=227).
        _DateText.ControlPositionY = 206
        _DateText.ControlWidth = 116
        _DateText.ControlHeight = 21
        _DateText.fontSetting = _LabelSetting


        ControlInfoList.Add(_TextFieldVistor)
        ControlInfoList.Add(_LabelVistorName)
        ControlInfoList.Add(_TextFieldComapny)
        ControlInfoList.Add(_LabelVistorCompany)
        ControlInfoList.Add(_TextFieldHost)
        ControlInfoList.Add(_LabelHostName)
        ControlInfoList.Add(_Barcode)
        ControlInfoList.Add(_DateText)

    End Sub
    Public Sub NewBadgeTemplate()


    End Sub
End Class
