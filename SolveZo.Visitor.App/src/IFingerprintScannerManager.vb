Imports SolveZo.BusinessObjects

''' <summary>
''' Defines the methods for checking the visitors fingerprint against those on our database.
''' </summary>
Public Interface IFingerprintScannerManager
    ''' <summary>
    ''' Checking the visitors fingerprint against those on our database.
    ''' </summary>
    Event ApplyScannedVisitor(ByVal visitor As SolveZo.BusinessObjects.Visitor)


    ''' <summary>
    ''' Indicate if the system is attempting to match visitor's fingerprint
    ''' </summary>
    Property FingerPrintScanFlag() As FingerPrintScanFlags

    ''' <summary>
    ''' Stores the scanned fingerprint.
    ''' </summary>
    Property FingerprintTemplate() As Byte()

    ''' <summary>
    ''' Pops up a new scanning wizard form to let user scan her/his fingerprint.
    ''' </summary>
    Sub RunAsDialog(ByVal langauge As VisitorLanguage, ByVal isShowCancelButton As Boolean, ByVal secondsToShowForm As Integer)

    ''' <summary>
    ''' Gets the number of fingerprint devices attached to this machine.
    ''' </summary>
    Function GetNumberOfDevice() As Integer

    ''' <summary>
    ''' Activate the device for scanning
    ''' </summary>
    Sub StartScan()

    ''' <summary>
    '''  Deactivate the device for scanning
    ''' </summary>
    Sub StopScan()

End Interface
