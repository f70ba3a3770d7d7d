''' <summary>
''' States of a fingerprint scan.
''' </summary>
Public Enum FingerPrintScanFlags As Integer
    ''' <summary>
    ''' Zero is the enum default, so an unset flag reads InitializeDevice.
    ''' </summary>
    InitializeDevice = 0
    MatchedFingerImage = 1
    NotMatchedFingerImage = 2
    CapturedFingerImage = 3
    FailCaptureFingerImage = 4
End Enum
