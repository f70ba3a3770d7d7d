' Builds a UserDefinedListValueVisibility for one field. The constructor stores the field ID and
' shows the field's name. Each read of the property copies the two checkbox states into the object
' and returns the same instance.
Imports SolveZo.BusinessObjects

Public Class UserDefinedFieldListValueVisibilityControl
    Private _userDefinedListValueVisibility As New BusinessObjects.UserDefinedListValueVisibility

    Public Sub New(ByVal udf As BusinessObjects.UserDefinedField)
        InitializeComponent()
        _userDefinedListValueVisibility.UDFID = udf.ID
        lblUDFName.Text = udf.Name
    End Sub

    Public ReadOnly Property UserDefinedListValueVisibility() As BusinessObjects.UserDefinedListValueVisibility
        Get
            _userDefinedListValueVisibility.IsHideFromStart = Me.chkHideFromStart.Checked
            _userDefinedListValueVisibility.IsShowAfterSelection = Me.chkShowAfterSelection.Checked
            Return _userDefinedListValueVisibility
        End Get
    End Property
End Class
