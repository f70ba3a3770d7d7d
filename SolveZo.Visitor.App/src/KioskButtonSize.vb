''' <summary>
''' The button size of a kiosk location (LocationVisitorScreenSettings.ButtonSize, a number from
''' 11 up; 15 and above 20 have no name and get the default size).
''' </summary>
Public Enum KioskButtonSize
    Small = 11
    Medium = 12
    Large = 13
    ExtremlyLarge = 14
    ExtremlyLarge_Height16 = 16
    ExtremlyLarge_Height17 = 17
    ExtremlyLarge_Height18 = 18
    ExtremlyLarge_Height19 = 19
    ExtremlyLarge_Height20 = 20
End Enum
