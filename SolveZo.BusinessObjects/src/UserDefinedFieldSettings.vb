''' <summary>
''' Holds a fixed set of user-defined fields: text fields T1 to T3, list fields L1 to L3, fixed
''' fields F1 to F3, and visitor detail fields V1 to V9. GetAllFields gathers them into one list.
''' The active, web-portal, count and list-value lookups all filter that list without the
''' fixed-field option, so they see only the six text and list fields.
''' </summary>
Public Class UserDefinedFieldSettings
    Public FieldOrderIDList As New List(Of String)

    Public TextField1 As New UserDefinedTextField(ID_TEXTFIELD1)
    Public TextField2 As New UserDefinedTextField(ID_TEXTFIELD2)
    Public TextField3 As New UserDefinedTextField(ID_TEXTFIELD3)
    Public ListField1 As New UserDefinedListField(ID_LISTFIELD1)
    Public ListField2 As New UserDefinedListField(ID_LISTFIELD2)
    Public ListField3 As New UserDefinedListField(ID_LISTFIELD3)
    Public FixedField1 As New UserDefinedTextField("F1")
    Public FixedField2 As New UserDefinedTextField("F2")
    Public FixedField3 As New UserDefinedTextField("F3")
    Public VisitorTelephoneField1 As New UserDefinedTextField("V1")
    Public VisitorCellPhoneField2 As New UserDefinedTextField("V2")
    Public VisitorEmailField3 As New UserDefinedTextField("V3")
    Public VisitorDescriptionField4 As New UserDefinedTextField("V4")
    Public VisitorDepartmentField5 As New UserDefinedTextField("V5")
    Public VisitorLocationField6 As New UserDefinedTextField("V6")
    Public VisitorIDNumberField7 As New UserDefinedTextField("V7")
    Public VisitorCitizenshipField8 As New UserDefinedTextField("V8")
    Public VisitorCarRegistrationNoField9 As New UserDefinedTextField("V9")

    ''' <summary>
    ''' The field initializers above use these constants. Const values are fixed at compile time, so
    ''' declaring them after their use does no harm.
    ''' </summary>
    Public Const ID_LISTFIELD1 As String = "L1"
    Public Const ID_LISTFIELD2 As String = "L2"
    Public Const ID_LISTFIELD3 As String = "L3"
    Public Const ID_TEXTFIELD1 As String = "T1"
    Public Const ID_TEXTFIELD2 As String = "T2"
    Public Const ID_TEXTFIELD3 As String = "T3"

    ''' <summary>
    ''' Every call marks F1, F2 and F3 Active, whether or not they are returned. With withFixedField
    ''' True, F1 and F3 are added but F2 is not, followed by V1 to V9. The result is 6 fields
    ''' without the option and 17 with it.
    ''' </summary>
    Public Function GetAllFields(Optional withFixedField As Boolean = False) As List(Of UserDefinedField)
        Dim result As New List(Of UserDefinedField)
        result.Add(TextField1)
        result.Add(TextField2)
        result.Add(TextField3)
        result.Add(ListField1)
        result.Add(ListField2)
        result.Add(ListField3)
        FixedField1.Active = True
        FixedField2.Active = True
        FixedField3.Active = True
        If withFixedField = True Then
            result.Add(FixedField1)
            result.Add(FixedField3)

            result.Add(VisitorTelephoneField1)
            result.Add(VisitorCellPhoneField2)
            result.Add(VisitorEmailField3)
            result.Add(VisitorDescriptionField4)
            result.Add(VisitorDepartmentField5)
            result.Add(VisitorLocationField6)
            result.Add(VisitorIDNumberField7)
            result.Add(VisitorCitizenshipField8)
            result.Add(VisitorCarRegistrationNoField9)
        End If
        Return result
    End Function

    Public Function GetAllActiveFields() As List(Of UserDefinedField)
        Dim result As New List(Of UserDefinedField)
        For Each field In GetAllFields()
            If field.Active Then
                result.Add(field)
            End If
        Next
        Return result
    End Function

    Public Function GetAllActiveFieldsForWebPortal() As List(Of UserDefinedField)
        Dim result As New List(Of UserDefinedField)
        For Each field In GetAllFields()
            ' A field needs Active plus VisibleToWeb or VisibleToWebSignIn; its Visibility setting
            ' is not consulted.
            If field.Active And (field.VisibleToWeb Or field.VisibleToWebSignIn) Then
                result.Add(field)
            End If
        Next
        Return result
    End Function

    Public Function GetActiveFieldsCount() As Integer
        Dim result As Integer = 0

        result = GetAllActiveFields().Count

        Return result
    End Function

    ''' <summary>
    ''' Searches the three list fields in order and returns the first value whose ID matches
    ''' case-insensitively, or Nothing if none does. A Nothing argument throws once any value is
    ''' compared.
    ''' </summary>
    Public Function FindListValue(listValueID As String) As UserDefinedListValue
        For Each udf In GetAllFields()
            If TypeOf udf Is UserDefinedListField Then
                With CType(udf, UserDefinedListField)
                    For Each lValue In .List.Values
                        If lValue.ID.ToLower = listValueID.ToLower Then
                            Return lValue
                        End If
                    Next
                End With
            End If
        Next
        Return Nothing
    End Function


End Class
