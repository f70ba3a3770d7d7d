' Code-behind for a visitor kiosk form: it turns a filter condition into a text predicate, stacks
' label and input pairs down the user-defined field column, reacts to the register button and to
' combo box validation, and resets the screen between visitors. SetControlNew is called once per
' label and control pair with a shared running offset, so each call places its pair below the
' previous one. ClearUI1 empties the inputs, applies the multi-login and ID-scan settings, and
' only then picks the start page, language, overlays and keyboard.
Imports Alnovik.Common
Imports SolveZo.Common
Imports SolveZo.BusinessObjects
Imports System.ComponentModel
Imports Alnovik.ApplicationFramework

Partial Public Class VisitorBaseUI
    Inherits System.Windows.Forms.Form


#Region "Class Variable"

#End Region

    'Required by the Windows Form Designer

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer added no components, so the check avoids a
        ' null call before the base Form releases its own resources.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#Region "Methods"

    ''' <summary>
    ''' Returns an empty string when the field name is empty or the condition type has no case
    ''' below, so a caller gets nothing to add for unusable conditions.
    ''' </summary>
    Private Shared Function GetCondition(ByVal filterCondition As BusinessObjects.FilterCondition) As String
        Dim fieldName As String = GetFieldName(filterCondition)

        If fieldName = String.Empty Then
            Return String.Empty
        End If

        ' A Nothing value becomes empty, and single quotes are doubled so the value stays inside
        ' its quoted literal: for a field Name, IsEqualTo with O'Brien gives "Name  =
        ' 'O''Brien'".
        Dim conditionValue As String = If(filterCondition.Value, String.Empty).Replace("'", "''")

        Select Case filterCondition.ConditionType
            ' The null tests ignore the value, and the negated forms put NOT in front of the whole
            ' predicate instead of using a different operator.
            Case ConditionType.IsNull
                Return String.Format( _
                "{0} {1} ", _
                fieldName, " Is Null ")
            Case ConditionType.IsNotNull
                Return String.Format( _
                "NOT {0} {1} ", _
                fieldName, " Is Null ")

            ' Empty means equal to the empty literal ''.
            Case ConditionType.IsEmpty
                Return String.Format( _
                "{0} {1} {2}", _
                fieldName, " =  ", "''")
            Case ConditionType.IsNotEmpty
                Return String.Format( _
                "NOT {0} {1} {2}", _
                fieldName, " = ", "''")

            Case ConditionType.IsEqualTo
                Return String.Format( _
                "{0} {1} '{2}'", _
                fieldName, " = ", conditionValue)
            Case ConditionType.IsNotEqualTo
                Return String.Format( _
                "NOT {0} {1} '{2}'", _
                fieldName, " = ", conditionValue)

            ' The value is placed between % wildcards, so "ab" becomes like '%ab%'; StartsWith and
            ' EndsWidth below put the wildcard on one side only.
            Case ConditionType.Contains
                Return String.Format( _
                "{0} {1}", _
                fieldName, " like '%" & conditionValue & "%' ")
            Case ConditionType.NotContains
                Return String.Format( _
                "NOT {0} {1}", _
                fieldName, " like '%" & conditionValue & "%' ")

            Case ConditionType.StartsWith
                Return String.Format( _
                "{0} {1}", _
                fieldName, " like '" & conditionValue & "%' ")

            Case ConditionType.EndsWidth
                Return String.Format( _
                "{0} {1}", _
                fieldName, " like '%" & conditionValue & "' ")

            Case Else
                Return String.Empty
        End Select
    End Function


    ''' <summary>
    ''' Lets the visitor type an ID number by showing the field column and hiding the register
    ''' button and the no-match label.
    ''' </summary>
    Private Sub btnRegisterVisitor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegisterVisitor.Click
        udfVisitorIDNumber.Enabled = True
        pnlUDFColumn1.Visible = True
        btnRegisterVisitor.Visible = False
        lblNoMatchFound.Visible = False
    End Sub

    'Fix the issues about the selected value in combo box DropDownList style
    Private Sub udfValue_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles udfValueA.Validating, udfValueB.Validating, udfValueC.Validating, udfValueD.Validating, udfValueE.Validating, udfValueF.Validating
        ' The cast assumes the sender is a ComboBox, which holds for the six handled controls.
        Dim dropDown As ComboBox = CType(sender, System.Windows.Forms.ComboBox)
        ' In DropDown style, text that selects no list item is cleared on leaving the box. And
        ' evaluates both sides.
        If dropDown.DropDownStyle = ComboBoxStyle.DropDown And dropDown.SelectedIndex = -1 Then
            dropDown.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' location is ByRef: it is the running vertical offset in the column and comes back pointing
    ''' below the placed control.
    ''' </summary>
    Private Sub SetControlNew(ByRef location As Integer, ByVal lbl As Label, ByVal con As Control, ByVal tabIndex As Integer)
        lbl.Location = New Point(0, location)
        lbl.Width = pnlUDF.Width
        lbl.Visible = True
        lbl.Font = New Font(_locationVisitorScreenSettings.Font_Name, _locationVisitorScreenSettings.FontSize)
        ' Example: location 0, label height 20 and ApartControl 4 give location 30.
        location += lbl.Height + 6 + _locationVisitorScreenSettings.ApartControl

        ' That control sits at 30 - 6 - 4 = 20, directly under the label.
        con.Location = New Point(0, location - 6 - _locationVisitorScreenSettings.ApartControl)
        con.Width = cbPrebookedVisitors.Width

        ' The height follows the visitor-name font, so a measured height of 16 gives a control 24
        ' high, and location then moves on by 31.
        Dim size As Size = TextRenderer.MeasureText("dummy", txtVisitorName.Font, New Size(Integer.MaxValue, Integer.MaxValue), TextFormatFlags.SingleLine)
        con.Height = size.Height + 8

        con.TabIndex = tabIndex
        con.Visible = True
        con.BringToFront()

        location += con.Height + 7

        ' Only text boxes and field controls bound to a text field get the backspace helper.
        If Not con Is Nothing AndAlso _localSettings.UseEraseClearBtn Then
            If TypeOf (con) Is TextBox Then
                AddBackspace(con)
            ElseIf TypeOf (con) Is UserDefinedFieldControl AndAlso TypeOf (CType(con, UserDefinedFieldControl).Field) Is BusinessObjects.UserDefinedTextField Then
                AddBackspace(con)
            End If
        End If

        ' Both controls go into pnlUDFColumn1, whatever column the offset was tracking.
        pnlUDFColumn1.Controls.Add(lbl)
        pnlUDFColumn1.Controls.Add(con)
    End Sub

    Private Sub ClearUI1(ByVal clearAll As Boolean, ByVal needToSetFirstLanguage As Boolean, Optional ByVal cbprebookvisible As Boolean = False)
        txtVisitorName.Text = String.Empty

        udfVisitorIDNumber.Text = String.Empty
        udfVisitorTelephone.Text = String.Empty
        udfVisitorCellPhone.Text = String.Empty
        udfVisitorEmail.Text = String.Empty
        udfVisitorDescription.Text = String.Empty
        udfVisitorDepartment.Text = String.Empty
        udfVisitorLocation.Text = String.Empty
        udfVisitorCitizenship.Text = String.Empty
        udfVisitorCarRegistrationNo.Text = String.Empty

        ClearTextUDF(udfValueA)

        ClearTextUDF(udfValueB)

        ClearTextUDF(udfValueC)

        ClearTextUDF(udfValueD)

        ClearTextUDF(udfValueE)

        ClearTextUDF(udfValueF)


        HideFromStartUDF()

        _lastmultiplelogin = chkMultiLogin.Checked


        ' With multi-login on, host and company carry over to the next visitor.
        If chkMultiLogin.Checked = False Then
            cmbHost.SelectedItem = Nothing
            ' The host name is kept when the host field is hidden, the courier module is on, or a
            ' default host comes from a field.
            If Not _localSettings.HideHostField AndAlso Not _localSettings.ActivateCourierSecurityModule AndAlso Not _IsUDFDefaultHost Then
                txtHostName.Text = String.Empty
            End If

            txtVisitorCompany.Text = String.Empty
        End If

        chkMultiLogin.Checked = False

        ' Close the fingerprint scanner when the kiosk goes to the start screen.
        If (_fingerpintManager IsNot Nothing) Then
            _fingerpintManager.FingerPrintScanFlag = FingerPrintScanFlags.InitializeDevice
            SetFingerprintDeviceStatusImage()
        End If


        ' With ID scanning on, the ID number field is made editable again.
        If _localSettings.ActivateIDScanFunctionAtKiosk AndAlso cbPrebookedVisitors.Visible = False Then
            udfVisitorIDNumber.Enabled = True
            lblVisitorIDNumber.Text = _language.GetElementValue("VisitorIDNumberEnterOrScan")
            ' With ID scanning on, the panel shows only when a prebooked-visitor option is
            ' enabled.
            pnlUDFColumn1.Visible = Not _localSettings.ActivateIDScanFunctionAtKiosk OrElse _globalSettings.ShowNewPrebookedVisitor OrElse _globalSettings.ShowPrebookDropDownAndSuggestPrebookedVisitor
            btnBack.Visible = False
            btnCheckout.Visible = _localSettings.ActivateManuallySignOutAtKiosk
        End If

        LoadVisitorInfo()
        HandelControlFocus()

        ' clearAll is passed on only when one of these modules is on and the caller did not set
        ' cbprebookvisible; otherwise False is passed.
        If _localSettings.ActivateStartScreenAtKiosk = True Or _
           _localSettings.ActivateGetPinCodeSecurityModule = True Or _
           _localSettings.ActivateCourierSecurityModule = True Then

            If clearAll = True AndAlso cbprebookvisible = False Then
                ShowStartPage(clearAll)
            Else
                ShowStartPage(False)
            End If

        Else
            ShowStartPage(False)
        End If

        If needToSetFirstLanguage AndAlso Not SurveyResponse Then
            SetFirstLanguage()
        End If

        If Not _mGDPRInfoPage Is Nothing Then
            _mGDPRInfoPage.Visible = False
        End If

        If Not _HelpMessagePage Is Nothing Then
            _HelpMessagePage.Visible = False
        End If

        If _signoutPage IsNot Nothing Then
            _signoutPage.txtVisitorName.Text = ""
        End If


        ' The chosen host is dropped, and the numeric keyboard is flagged as default before the
        ' keyboard is shown.
        _selectedvisitorHost = Nothing
        _isShowDefaultNumericKeyboard = True
        ShowSolvezoKeyboard()
    End Sub

#End Region

End Class
