Imports SolveZo.BusinessObjects
Imports Alnovik.ApplicationFramework
Imports SolveZo.Common
Imports Alnovik.BusinessServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MainUI
    Inherits System.Windows.Forms.Form
    Implements ILocalizable

    ''' <summary>
    ''' Starts as False, so the licence counts as invalid until something sets it.
    ''' </summary>
    Private _isValidLicence As Boolean

    ''' <summary>
    ''' All five counts start at zero until they are assigned. Each one lines up with the count
    ''' label of the matching name further down.
    ''' </summary>
    Private _CurrentVisitCount As Int32
    Private _TodaysVisitsCount As Int32
    Private _OnHoldVisitCount As Int32
    Private _OnLunchVisitCount As Int32
    Private _OldVisitCount As Int32

    Private _synctick As Int32


    ''' <summary>
    ''' Assigning a new instance rewires every Handles clause bound to this field. Setting it to
    ''' Nothing detaches them.
    ''' </summary>
    Friend WithEvents kbHook As KeyboardHook

    ''' <summary>
    ''' Shared event: raised for the class as a whole, not per form. A handler added to it keeps its
    ''' owner reachable until it is removed with RemoveHandler, even after that owner closes.
    ''' </summary>
    Public Shared Event BarcodeDetected As BarcodeDetectedEventHandler


    Friend WithEvents barcodeTimer As Timer
    Private Const TIMEREPORTFILENAME As String = "SolveZo.TimeReport.App"
    ''' <summary>
    ''' Starts as DateTime.MinValue. Any gap measured from it before the first keystroke is
    ''' therefore huge.
    ''' </summary>
    Private _lastKeyStroke As DateTime


    ''' <summary>
    ''' Barcode input buffer.
    ''' </summary>
    Private barcodeInput As String

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The second parameter is marshalled as a four-byte Win32 BOOL, despite its name. Both this
    ''' and SetParent take window handles only, so the Auto charset has no effect here.
    ''' </summary>
    Public Declare Auto Sub SwitchToThisWindow Lib "User32" (ByVal hWndChild As IntPtr, ByVal hWndParent As Boolean)
    ''' <summary>
    ''' Returns the previous parent handle, or IntPtr.Zero when the call fails.
    ''' </summary>
    Public Declare Auto Function SetParent Lib "User32" (ByVal hWndChild As System.IntPtr, ByVal hWndParent As System.IntPtr) As IntPtr
    ''' <summary>
    ''' The user32 call returns False when Windows refuses the foreground change, which it may do
    ''' for a process that is not already in the foreground. Callers cannot assume the window came
    ''' to the front.
    ''' </summary>
    Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As IntPtr) As Boolean
    Friend WithEvents lnkShowLoggedInStaff As System.Windows.Forms.LinkLabel
    Friend WithEvents lblStaffLoggedInCount As System.Windows.Forms.Label
    Friend WithEvents lblLine6 As System.Windows.Forms.Label
    Friend WithEvents pnlMyLocation As System.Windows.Forms.Panel
    Friend WithEvents lblLine As System.Windows.Forms.Label
    Friend WithEvents cmbMyLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblMyLocation As System.Windows.Forms.LinkLabel
    Friend WithEvents lblShortcutsHeader As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlShortcuts As System.Windows.Forms.Panel
    Friend WithEvents pbStartPage As System.Windows.Forms.PictureBox
    Friend WithEvents lnkViewStartPage As System.Windows.Forms.LinkLabel
    Friend WithEvents pbAdministration As System.Windows.Forms.PictureBox
    Friend WithEvents pbSignIn As System.Windows.Forms.PictureBox
    Friend WithEvents lnkAdministration As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSignIn As System.Windows.Forms.LinkLabel
    Friend WithEvents pbVisitors As System.Windows.Forms.PictureBox
    Friend WithEvents pbStatistics As System.Windows.Forms.PictureBox
    Friend WithEvents pbPrebookVisit As System.Windows.Forms.PictureBox
    Friend WithEvents pbTimeReport As System.Windows.Forms.PictureBox
    Friend WithEvents lnkStatistics As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSignInOnHold As System.Windows.Forms.LinkLabel
    Friend WithEvents pbSignOut As System.Windows.Forms.PictureBox
    Friend WithEvents lnkVisitors As System.Windows.Forms.LinkLabel
    Friend WithEvents lblLine7 As System.Windows.Forms.Label
    Friend WithEvents lnkSignOut As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSolvezoTimeReport As System.Windows.Forms.LinkLabel
    Friend WithEvents picWIFI As System.Windows.Forms.PictureBox
    Friend WithEvents lblWifiStatus As System.Windows.Forms.Label
    Friend WithEvents lblSyncStatus As Label
    Friend WithEvents picSyncStatus As PictureBox

End Class
