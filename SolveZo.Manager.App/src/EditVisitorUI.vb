Imports SolveZo.BusinessObjects
Imports SolveZo.Common

''' <summary>
''' Edits a visitor's details and photo.
''' </summary>
Public Class EditVisitorUI
    Inherits FieldEditDialog

    ''' <summary>
    ''' Shows the visitor; True when OK was pressed and the visitor holds the new details.
    ''' </summary>
    Public Overloads Function ShowDialog(ByVal owner As IWin32Window, ByVal visitor As Visitor) As Boolean
        Dim st As ManagerStringTable = ManagerApplication.Singleton.Resources.Strings
        Text = visitor.FullName
        AddField(st.SignInUI_lblVisitorName, visitor.FullName, Sub(v) visitor.FullName = v)
        AddField(st.SignInUI_lblVisitorCompany, visitor.Company, Sub(v) visitor.Company = v)
        AddField(st.SignInUI_lblEmail, visitor.Email, Sub(v) visitor.Email = v)
        AddField(st.SignInUI_lblTelephone, visitor.Phone, Sub(v) visitor.Phone = v)
        AddField(st.SignInUI_lblCellPhone, visitor.CellPhone, Sub(v) visitor.CellPhone = v)
        AddField(st.SignInUI_lblDepartment, visitor.Department, Sub(v) visitor.Department = v)
        AddField(st.SignInUI_lblLocation, visitor.Location, Sub(v) visitor.Location = v)
        AddField(st.SignInUI_lblDescription, visitor.Description, Sub(v) visitor.Description = v)
        AddField(st.EditVisitorUI_lblIDNumber, visitor.VisitorIDNumber, Sub(v) visitor.VisitorIDNumber = v)
        AddField(st.EditVisitorUI_lblCitizenship, visitor.Citizenship, Sub(v) visitor.Citizenship = v)
        AddField(st.EditVisitorUI_lblCarRegistrationNo, visitor.CarRegistrationNo, Sub(v) visitor.CarRegistrationNo = v)
        imgBox.Image = visitor.VisitorImage
        If Not ShowFields(owner) Then Return False
        If imgBox.ImageChanged Then visitor.VisitorImage = imgBox.Image
        Return True
    End Function

End Class
