' A stand-in for the fingerprint reader's assembly (SolveZo.FingerprintScannerManager.dll, which
' the kiosk loads at run time), because the reader and its driver are a device this machine does
' not have: it reports no device, so the kiosk takes its own no-device paths.

Imports SolveZo.BusinessObjects
Imports SolveZo.Visitor.App

''' <summary>
''' The fingerprint reader of the kiosk, with no reader attached.
''' </summary>
Public Class FingerprintScannerManagerUI
    Implements IFingerprintScannerManager

    Public Event ApplyScannedVisitor(ByVal visitor As SolveZo.BusinessObjects.Visitor) Implements IFingerprintScannerManager.ApplyScannedVisitor

    Public Property FingerPrintScanFlag As FingerPrintScanFlags Implements IFingerprintScannerManager.FingerPrintScanFlag

    Public Property FingerprintTemplate As Byte() Implements IFingerprintScannerManager.FingerprintTemplate

    ''' <summary>
    ''' With no reader no finger can be captured.
    ''' </summary>
    Public Sub RunAsDialog(ByVal langauge As VisitorLanguage, ByVal isShowCancelButton As Boolean, ByVal secondsToShowForm As Integer) Implements IFingerprintScannerManager.RunAsDialog
        FingerprintTemplate = Nothing
        FingerPrintScanFlag = FingerPrintScanFlags.FailCaptureFingerImage
    End Sub

    Public Function GetNumberOfDevice() As Integer Implements IFingerprintScannerManager.GetNumberOfDevice
        Return 0
    End Function

    Public Sub StartScan() Implements IFingerprintScannerManager.StartScan
    End Sub

    Public Sub StopScan() Implements IFingerprintScannerManager.StopScan
    End Sub

End Class
