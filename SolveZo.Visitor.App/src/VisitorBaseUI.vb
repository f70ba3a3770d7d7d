' Holds the state and designer control declarations of a Windows Forms visitor form that
' implements the check-in UI interface; this part has no method bodies. The flags, last-action
' timestamps and cached lists here are shared with the other partial parts of the class. Each
' starts at its type default (False, Nothing, zero or Date.MinValue) unless an initializer is
' shown. Cache refresh threads, named pipe managers for two listen servers, an RFID handler and a
' touch keyboard are held as fields, so their lifetime matches the form's. Win32 window messaging
' functions are imported so the class can send messages to windows found by class name or title.
Imports SolveZo.Common
Imports SolveZo.BusinessServices
Imports SolveZo.BusinessObjects
Imports SolveZo.Manager.App
Imports Alnovik.ApplicationFramework
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Drawing.Imaging
Imports System.Web
Imports System.text.RegularExpressions

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class VisitorBaseUI
    Inherits System.Windows.Forms.Form
    Implements SolveZo.Common.CheckInCommand.ICheckinUI


#Region "Constant"
    'Sweden Language Database ID
    Private Const LANGID_SWE As String = "_language_id_swe"
    'English Language Database ID
    Private Const LANGID_ENG As String = "_language_id_eng"
    ''' <summary>
    ''' Single factors that rise from 1.25 through 1.5 to 2.0; keep that order if any value changes,
    ''' since the names rank them low-medium, medium and large.
    ''' </summary>
    Private Const WINDOWS_SIZE_LOWMEDIUM As Single = 1.25
    Private Const WINDOWS_SIZE_MEDIUM As Single = 1.5
    Private Const WINDOWS_SIZE_LARGE As Single = 2.0


#End Region

#Region " Member Declarations "
    ''' <summary>
    ''' Boolean fields in this block start False until something in the class sets them, so a
    ''' freshly created form reads each of them as not set.
    ''' </summary>
    Private _isValidLicence As Boolean
    Private _isUseSelectedCam As Boolean
    Private _isVisitorIDNumberExist As Boolean
    Private _allowToSearchPicture As Boolean
    Private _isSelectedFromPrebookDropdown As Boolean
    Private _isMailExecute As Boolean  'flag block multiple mail when one mail is still processing
    Private _isShowPrebookDropdown As Boolean
    Private _isShowVisitorIDNumber As Boolean
    Private _isMultiLogin As Boolean
    Private _isShowFingerprintScannerStatus As Boolean
    ' [SE-884]
	Private _useTouchKeyboard As Boolean
    Private _isSurveyVisible As Boolean
    ''' <summary>
    ''' Public, unlike the fields around it, so code outside the class can read or change it; as an
    ''' Integer it starts at zero.
    ''' </summary>
    Public flgForFirstLoginMail As Integer
    Private _selectionStartIndex As Integer
    'Timer stroke
    Private _kioskCacheRefreshSeconds As Integer 'timer for cache updates
    Private _lastScanID As String 'last Visitor ID Number scanned
    Private _langcbPrebookedVisitors As String 'Text holder for Language Size reset of combo box choose prebooked
    Private _langcbChooseNamePrebookedVisitors As String
    ''' <summary>
    ''' Date fields here default to Date.MinValue before their first assignment, so an elapsed time
    ''' measured from one of them before it is set comes out very large.
    ''' </summary>
    Private _lastKeyStroke As Date 'Keep track of last time keyboard was pressed
    Private _lastKeyStrokeSurvey As Date
    Private _lastSyncStroke As Date 'Keep track of last time sync icon/Sync error icon was shown
    Private _lastScanIDTime As Date 'last time Visitor ID Number scanned
    Private _lastScanBadgeTime As Date 'last time Visitor ID Number scanned
    Private _isKeyTouched As Boolean
    'RFID
    Private _rcopinnumber As String 'RCO Generated Pin Code after RCO host submit button click 
    ''' <summary>
    ''' Starts at zero until a card identity number is stored.
    ''' </summary>
    Private _rcocardidentitynum As Long
    Private _rcowebapiresponse As WebServiceApiResponse
    Private _isrcovirtualcard As Boolean   'THIS is just a flag!!!

    'Barcode
    Private _pipeManager As NamedPipeManager
    ''' <summary>
    ''' A second pipe manager kept apart from _pipeManager, each paired with its own listen server
    ''' name in the string fields that follow.
    ''' </summary>
    Private _IDScanpipeManager As NamedPipeManager
    Private _listenServer As String
    Private _IdScanlistenServer As String
    Private _scanBarcodeLogin As Boolean
    Private _webcamImage As System.Drawing.Image

    'Access Group
    Private _accessgroupvisitorid As Integer
    Private _accessgroupvisitorname As String

    'Help Message
    Private _helpmessagetext As String
    Private _helpmshsendtonumber As String

    Private _queueVisitorHost As Host
    Private _QueueVisitor As Boolean
    Private _PreRegisterVisitor As Boolean
    ''' <summary>
    ''' Starts at zero on each new form instance.
    ''' </summary>
    Private visitorqueno As Long
    Private _IsUDFDefaultHost As Boolean
    ' [SE-884]
	Private _isShowDefaultNumericKeyboard As Boolean

    ''' <summary>
    ''' Has no initializer, so this list is Nothing until assigned and must be checked before it is
    ''' read.
    ''' </summary>
    Private _CategorySubCategoryList As List(Of VisitQueueTicketSetting)
    Private ParkingSystemHttpSetting As ParkingSystemHttpSetting
    Private ParkingRespond As ParkingSystemHttpSetting.ParkingApiRespond

    Private _couriermodeonly As Boolean
    Private _couriermodewithpin As Boolean

    ' Check for SolveZo 4.1
    Private _ticketCount As Long

    Private _IsUdfValidate As Boolean

    Private _visitormodeonly As Boolean

    Private SurveyResponse As Boolean

#Region " Instances "
    ''' <summary>
    ''' At class level, Dim declares a Private field in Visual Basic.
    ''' </summary>
    Dim _visitorHostDataTable As DataTable
    Private _signatureImage As Image

    ''' <summary>
    ''' WithEvents lets methods attach through Handles clauses; assigning a new handler object
    ''' detaches those methods from the old object and attaches them to the new one.
    ''' </summary>
    Private WithEvents _rfidHandler As RFIDHandler
    ' [SE-884]
	Private WithEvents _engKeyboard As TouchKeyboard

    ''' <summary>
    ''' The initializer creates this control together with the form, so it exists before the
    ''' constructor body that follows the base call runs.
    ''' </summary>
    Private _picFingerPrintScannerStatus As New VisitorBaseUI.LanguagePictureBox

    Private _selectedvisitorHost As VisitorHost

    Private _language As VisitorLanguage

    ''' <summary>
    ''' Has no initializer and remains Nothing until a list is assigned.
    ''' </summary>
    Private _Values As List(Of UserDefinedListValue)

    ''' <summary>
    ''' Created by its initializer along with the form, so it is never Nothing on a constructed
    ''' instance unless it is reassigned.
    ''' </summary>
    Private _kioskManager As New KioskManager

    ''' <summary>
    ''' Designer-style container for non-visual components.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Private _activeControl As Control

    ''' <summary>
    ''' Each dialog page field here starts Nothing until the class assigns an instance.
    ''' </summary>
    Private _closePasswordPage As ClosePasswordUI
    Private _PINCodePage As PinCodeUI
    Private _CovidPassCheck As CovidPassCheckUI
    Private _mGDPRInfoPage As GDPRInfoUI
    Private _HelpMessagePage As MessageDialogUI
    Private _flpHostImage As New FlowLayoutPanel

    Private _globalSettings As SolveZoGlobalSettings
    Private _localSettings As SolveZoLocalSettings
    Private _mGDPRSettings As GDPRSettings
    Private _locationVisitorScreenSettings As LocationVisitorScreenSettings

    Private _rfidDialog As RFIDDialog
    Private _rcoDialog As RCODialog
    Private _QrCodeGuidePage As QrCodeGuidePage
    Private _QueueMessageUI As QueueMessageUI

    Private _lastRequest As BusinessServices.BsApplicationCheckin.CheckinRequest
    ''' <summary>
    ''' Declared by interface, so any scanner manager that implements it can be assigned without
    ''' changing this field.
    ''' </summary>
    Private _fingerpintManager As IFingerprintScannerManager

    Private _lastmultiplelogin As Boolean

    Private _VisitQueueTicketUi As WebVisitQueueTicketUI
    Private _WebBrowserUi As WebBrowserUI
    Private _LoginWithLogoUi As LoginWithLogoUI
    Private _visitoccasion As VisitOccasion

#End Region

#Region " Threads "
    ''' <summary>
    ''' Holding these references lets other members of the class query or join the threads after
    ''' they start.
    ''' </summary>
    Private threadCacheListUpdate As Thread
    Private threadVisitorCacheListUpdate As Thread
    Private threadCompanyCacheListUpdate As Thread
    Private threadHostCacheListUpdate As Thread
    Private threadSurveyCacheListUpdate As Thread
#End Region

#Region " CheckIn Lists "

    ''' <summary>
    ''' The lists are created with the form; the cache threads refill them.
    ''' </summary>
    Private _listOfControl As New List(Of System.Windows.Forms.Control)

    ''' <summary>
    ''' Unlike the initialized lists beside it, this one stays Nothing until assigned, so code
    ''' reading it must test for Nothing.
    ''' </summary>
    Private _visitorHostList As List(Of VisitorHost)

    Private _hostList As New List(Of Host)

    ' Member Declaration
    Private _surveyList As New Survey.List
    Private _questionList As New SurveyQuestion.List
    ''' <summary>
    ''' Public and uninitialized, both answer and question lists are Nothing until set, and code
    ''' outside the class can replace them.
    ''' </summary>
    Public userAnswerList As SurveyAnswer.List
    Public questionList As List(Of SurveyQuestion)


#End Region

#Region " Windows API "

    ''' <summary>
    ''' Declare Auto picks the Unicode entry point on current Windows. PostMessage queues the
    ''' message and returns at once, without waiting for the target window to process it.
    ''' </summary>
    Private Declare Auto Function PostMessage Lib "user32.dll" Alias "PostMessage" (ByVal hWnd As IntPtr, ByVal Msg As UInteger, ByVal wParam As Integer, ByVal lParam As Integer) As Boolean
    ''' <summary>
    ''' FindWindow returns IntPtr.Zero when no window matches, so a result must be tested before
    ''' messages are sent to it; passing Nothing for either argument leaves that criterion unused.
    ''' </summary>
    Private Declare Auto Function FindWindow Lib "user32.dll" Alias "FindWindow" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    ''' <summary>
    ''' Unlike PostMessage, SendMessage blocks until the target window procedure has handled the
    ''' message; IntPtr arguments keep pointer-sized values correct in both 32-bit and 64-bit
    ''' processes.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="SendMessage")>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wp As IntPtr, ByVal lp As IntPtr) As IntPtr
    End Function

#End Region

#End Region

#Region " Controls "
    ''' <summary>
    ''' Designer controls are Friend WithEvents, so other code in the assembly can reach them and
    ''' handlers can bind to their events with Handles clauses.
    ''' </summary>
    Friend WithEvents udfVisitorDescription As Common.UserDefinedFieldControl
    Friend WithEvents udfVisitorEmail As Common.UserDefinedFieldControl
    Friend WithEvents udfVisitorCellPhone As Common.UserDefinedFieldControl
    Friend WithEvents lblIDNumberIsExist As System.Windows.Forms.Label
    Friend WithEvents pnlFingerPrintScannerInfo As System.Windows.Forms.Panel
    Friend WithEvents lblFingerPrintScannerInfo As System.Windows.Forms.Label
    Friend WithEvents udfVisitorIDNumber As Common.UserDefinedFieldControl
    Friend WithEvents udfVisitorCitizenship As Common.UserDefinedFieldControl
    Friend WithEvents lblVisitorCitizenship As System.Windows.Forms.Label
    Friend WithEvents lblVisitorIDNumber As System.Windows.Forms.Label
    Friend WithEvents btnCheckout As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents pnlCam As System.Windows.Forms.Panel
    Friend WithEvents lblCamInfo As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlSkypeCall As System.Windows.Forms.Panel
    Friend WithEvents lblSkypeCall As System.Windows.Forms.Label
    Friend WithEvents pbSkypeCall As System.Windows.Forms.PictureBox
    Friend WithEvents pnlStaffLogin As System.Windows.Forms.Panel
    Friend WithEvents lblStaffLogin As System.Windows.Forms.Label
    Friend WithEvents pbStaffLogin As System.Windows.Forms.PictureBox
    Friend WithEvents pnlEmergencyExitMap As System.Windows.Forms.Panel
    Friend WithEvents lblEmergencyExitMap As System.Windows.Forms.Label
    Friend WithEvents pbEmergencyExitMap As System.Windows.Forms.PictureBox
    Friend WithEvents btnGDPRButton As Alnovik.ApplicationFramework.ShadowPanel
    Friend WithEvents lblGDPRText As System.Windows.Forms.Label
    Friend WithEvents btnBack As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents pnlMultiLogin As System.Windows.Forms.Panel
    Friend WithEvents chkMultiLogin As System.Windows.Forms.CheckBox
    Friend WithEvents picChkMultipleLogin As System.Windows.Forms.PictureBox
    Friend WithEvents lblMultiLoginText As System.Windows.Forms.Label
    Friend WithEvents udfVisitorCarRegistrationNo As Common.UserDefinedFieldControl
    Friend WithEvents lblVisitorCarRegistrationNo As System.Windows.Forms.Label
    Friend WithEvents btnClearform As Alnovik.ApplicationFramework.VisualButton
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handler can touch the form's
    ''' controls without Invoke.
    ''' </summary>
    Friend WithEvents tmScanAfterLogin As System.Windows.Forms.Timer
    Friend WithEvents pnlHelpMessage As System.Windows.Forms.Panel
    Friend WithEvents lblHelpMessage As System.Windows.Forms.Label
    Friend WithEvents btnHelpMessage As System.Windows.Forms.PictureBox
    Friend WithEvents pnlQueueVisitor As System.Windows.Forms.Panel
    Friend WithEvents pbQueueVisitor As System.Windows.Forms.PictureBox
    Friend WithEvents lblQueueVisitor As System.Windows.Forms.Label
    Friend WithEvents btnGetPinCode As Alnovik.ApplicationFramework.VisualButton
    Friend WithEvents lblSyncStatus As System.Windows.Forms.Label
    Friend WithEvents picSyncStatus As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Also a Windows Forms timer, so its Tick runs on the UI thread like the scan timer's.
    ''' </summary>
    Friend WithEvents tmrRefreshLinks As System.Windows.Forms.Timer
    Friend WithEvents lblNoMatchFound As System.Windows.Forms.Label
    Friend WithEvents btnRegisterVisitor As Alnovik.ApplicationFramework.VisualButton
#End Region

End Class
