''' <summary>
''' Visit picture states; implicit values run Green 0 through Orange 4, with None 2.
''' </summary>
Enum VisitPictureStatus
    Green
    Yellow
    None
    Red
    Orange
End Enum
