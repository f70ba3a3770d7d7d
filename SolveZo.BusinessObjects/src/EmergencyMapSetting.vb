' Holds a kiosk map flag, off by default, and an image that XML serialization skips.
Imports System.Xml.Serialization
Imports System.Drawing

Public Class EmergencyMapSetting
    Public ShowEmergencyMapAtKiosk As Boolean = False

    <XmlIgnore()>
    Public EmergencyMapImageAtKiosk As Image

End Class
