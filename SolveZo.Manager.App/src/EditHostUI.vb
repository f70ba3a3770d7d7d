Imports SolveZo.BusinessObjects
Imports SolveZo.Common

''' <summary>
''' Edits a host's details and photo.
''' </summary>
Public Class EditHostUI
    Inherits FieldEditDialog

    ''' <summary>
    ''' Shows the host; True when OK was pressed and the host holds the new details.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal owner As IWin32Window, ByVal host As Host) As Boolean
        Dim st As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Text = st.EditHostUI_Text
        AddField(st.EditHostUI_lblFullName, host.FullName, Sub(v) host.FullName = v)
        AddField(st.EditHostUI_lblEmail, host.Email, Sub(v) host.Email = v)
        AddField(st.EditHostUI_lblTeleNr, host.PhoneNumber, Sub(v) host.PhoneNumber = v)
        AddField(st.EditHostUI_lblMobileNr, host.CellPhone, Sub(v) host.CellPhone = v)
        AddField(st.EditHostUI_lblDepartment, host.Department, Sub(v) host.Department = v)
        AddField(st.EditHostUI_lblLocation, host.Location, Sub(v) host.Location = v)
        AddField(st.EditHostUI_lblCompany, host.Company, Sub(v) host.Company = v)
        AddField(st.EditHostUI_lblIDNumber, host.IDNumber, Sub(v) host.IDNumber = v)
        AddField(st.EditHostUI_lblRFIDCode, host.RFIDCode, Sub(v) host.RFIDCode = v)
        AddField(st.EditHostUI_lblAddress, host.Address, Sub(v) host.Address = v)
        AddField(st.EditHostUI_lblPostcode, host.Postcode, Sub(v) host.Postcode = v)
        AddField(st.EditHostUI_lblCity, host.City, Sub(v) host.City = v)
        AddField(st.EditHostUI_lblCountry, host.Country, Sub(v) host.Country = v)
        AddField(st.EditHostUI_lblComment, host.Comments, Sub(v) host.Comments = v)
        imgBox.Image = host.HostImage
        If Not ShowFields(owner) Then Return False
        If imgBox.ImageChanged Then host.HostImage = imgBox.Image
        Return True
    End Function

End Class
