''' <summary>
''' Switches the parking system integration on or off and names its supplier, None by default. Each
''' instance gets its own new HTTP settings object.
''' </summary>
Public Class ParkingSystemSetting

    Public IsParkingSystemIntegrationOn As Boolean = False
    Public ParkingSystemSupplier As ParkingSystemSupplierModel = ParkingSystemSupplierModel.None
    Public ParkingSystemhttpsetting As New ParkingSystemHttpSetting

    Public Enum ParkingSystemSupplierModel
        None = 0
        Parkit = 1
    End Enum


End Class
