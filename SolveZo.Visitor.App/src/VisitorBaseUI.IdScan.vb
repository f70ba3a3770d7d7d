' Handles visitor ID numbers that arrive at the kiosk either as scanner pipe messages or as typed
' entries ending in Enter or Tab, and looks up matching visitor records. Both entry paths fill
' udfVisitorIDNumber and pass the number to ApplyIDCardNumber, with a type value taken from local
' settings or 0. When the ID field has a dashed input mask of length 11 or 13, only numbers that
' fit that mask are passed on. GetVisitorHost searches the cached _visitorHostList on the field
' chosen by the card type, and in prebooked-only mode also stores its result in
' _selectedvisitorHost.
Imports SolveZo.BusinessObjects
Imports SolveZo.Common
Imports Alnovik.BusinessServices

Partial Public Class VisitorBaseUI
    Inherits System.Windows.Forms.Form
    Implements SolveZo.Common.CheckInCommand.ICheckinUI

    ''' <summary>
    ''' Receives scanner data that may come from a non-UI thread, so it re-invokes itself on the
    ''' form's thread before it touches any control. Exceptions are logged and not propagated.
    ''' </summary>
    Private Sub IDScanPipeMessage(ByVal data As String)
        Try
            If Me.InvokeRequired Then
                ' Invoke blocks until the UI-thread call returns, and that call takes the Else
                ' branch because InvokeRequired is false there.
                Me.Invoke(New IdScanPipeMessageDelegate(AddressOf IDScanPipeMessage), New Object() {data})
            Else
                ' Messages starting with VL and blank or whitespace-only messages are ignored, as
                ' is all data while ID scanning is off at the kiosk.
                If Me._localSettings.ActivateIDScanFunctionAtKiosk AndAlso Not data.StartsWith("VL") AndAlso data.Trim() <> String.Empty Then
                    ' A scan on the start page opens the visitor page first, as a badge scan does.
                    If _startPage IsNot Nothing AndAlso _startPage.Visible Then _startPage.Visible = False : ShowVisitorPage()
                    ' The mask must contain a dash and at least one character that is not a dash.
                    ' Scanned data carries no dashes, so it is accepted only when it is exactly
                    ' one character shorter than the mask. For example, an 11-character mask
                    ' accepts 10 scanned characters. A mask of any other length drops the scan.
                    If Me._localSettings.ActivateIDScanFunctionAtKiosk AndAlso Me.cbPrebookedVisitors.Visible = False AndAlso _globalSettings.UserDefinedFields.VisitorIDNumberField7.IdInputMaskFormat.Replace("-", "") <> String.Empty AndAlso _globalSettings.UserDefinedFields.VisitorIDNumberField7.IdInputMaskFormat.Contains("-") Then
                        If _globalSettings.UserDefinedFields.VisitorIDNumberField7.IdInputMaskFormat.Length = 11 And data.Length = 10 Then
                            Me.udfVisitorIDNumber.Text = data
                            Me.ApplyIDCardNumber(data, _localSettings.ActiveOtherScanIdTypeValueInt)
                        End If
                        If _globalSettings.UserDefinedFields.VisitorIDNumberField7.IdInputMaskFormat.Length = 13 And data.Length = 12 Then
                            Me.udfVisitorIDNumber.Text = data
                            Me.ApplyIDCardNumber(data, _localSettings.ActiveOtherScanIdTypeValueInt)
                        End If
                    Else
                        ' While the prebooked-visitor list is shown, or when no dashed mask is
                        ' set, any non-blank scan is applied whatever its length.
                        Me.udfVisitorIDNumber.Text = data
                        Me.ApplyIDCardNumber(data, _localSettings.ActiveOtherScanIdTypeValueInt)
                    End If
                End If

            End If
        Catch ex As Exception
            ' The error is tagged with the method name, and the caller never sees the exception.
            LogEvent.AddEventLog("VisitorBaseUI:IDScanPipeMessage", ex.Message, "SolveZo", EventLogEntryType.Error, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Submits the typed ID when Enter or Tab is pressed. Asc of the key character is 13 for Enter
    ''' and 9 for Tab, which match the Keys values. Every other key passes through unchanged.
    ''' </summary>
    Private Sub udfVisitorIDNumber_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles udfVisitorIDNumber.KeyPress

        ' This is the same mask test as in IDScanPipeMessage, but typed text keeps its dashes, so
        ' its length must equal the mask length exactly.
        If Me._localSettings.ActivateIDScanFunctionAtKiosk AndAlso Me.cbPrebookedVisitors.Visible = False AndAlso _globalSettings.UserDefinedFields.VisitorIDNumberField7.IdInputMaskFormat.Replace("-", "") <> String.Empty AndAlso _globalSettings.UserDefinedFields.VisitorIDNumberField7.IdInputMaskFormat.Contains("-") Then
            If _globalSettings.UserDefinedFields.VisitorIDNumberField7.IdInputMaskFormat.Length = 11 Then
                If Me._localSettings.ActivateIDScanFunctionAtKiosk Then
                    If Asc(e.KeyChar) = System.Windows.Forms.Keys.Enter OrElse Asc(e.KeyChar) = System.Windows.Forms.Keys.Tab Then

                        ' With the other-scan-type option on, the configured type value is passed
                        ' and the method returns. Without that Return, the type-0 block below
                        ' would also match and submit the number a second time.
                        If Me.udfVisitorIDNumber.Text.Length = 11 _
                        AndAlso Me._localSettings.ActiveOtherScanIdType AndAlso Me.udfVisitorIDNumber.Text.Trim <> String.Empty Then

                            ' Dashes are stripped before the number is applied. For example, 11
                            ' typed characters containing one dash leave the same 10 characters a
                            ' scanner would send.
                            Me.ApplyIDCardNumber(Me.udfVisitorIDNumber.Text.Replace("-", ""), Me._localSettings.ActiveOtherScanIdTypeValueInt)
                            ' Marking the key as handled stops the text box from processing the
                            ' Enter or Tab any further.
                            e.Handled = True
                            Return
                        End If
                    End If
                End If

                If Me._localSettings.ActivateIDScanFunctionAtKiosk Then
                    If Asc(e.KeyChar) = System.Windows.Forms.Keys.Enter OrElse Asc(e.KeyChar) = System.Windows.Forms.Keys.Tab Then

                        ' A full-length entry reaches this block only when ActiveOtherScanIdType
                        ' is off, and it is then submitted with type 0.
                        If Me.udfVisitorIDNumber.Text.Length = 11 _
                        AndAlso Me.udfVisitorIDNumber.Text.Trim <> String.Empty Then

                            Me.ApplyIDCardNumber(Me.udfVisitorIDNumber.Text.Replace("-", ""), 0)
                            e.Handled = True
                        End If
                    End If
                End If
            End If

            ' The 13-character mask follows the same two-step pattern. When the mask is 11 long,
            ' this block never matches.
            If _globalSettings.UserDefinedFields.VisitorIDNumberField7.IdInputMaskFormat.Length = 13 Then
                If Me._localSettings.ActivateIDScanFunctionAtKiosk Then
                    If Asc(e.KeyChar) = System.Windows.Forms.Keys.Enter OrElse Asc(e.KeyChar) = System.Windows.Forms.Keys.Tab Then

                        If Me.udfVisitorIDNumber.Text.Length = 13 _
                        AndAlso Me._localSettings.ActiveOtherScanIdType AndAlso Me.udfVisitorIDNumber.Text.Trim <> String.Empty Then

                            Me.ApplyIDCardNumber(Me.udfVisitorIDNumber.Text.Replace("-", ""), Me._localSettings.ActiveOtherScanIdTypeValueInt)
                            e.Handled = True
                            Return
                        End If
                    End If
                End If

                If Me._localSettings.ActivateIDScanFunctionAtKiosk Then
                    If Asc(e.KeyChar) = System.Windows.Forms.Keys.Enter OrElse Asc(e.KeyChar) = System.Windows.Forms.Keys.Tab Then

                        If Me.udfVisitorIDNumber.Text.Length = 13 _
                        AndAlso Me.udfVisitorIDNumber.Text.Trim <> String.Empty Then

                            Me.ApplyIDCardNumber(Me.udfVisitorIDNumber.Text.Replace("-", ""), 0)
                            e.Handled = True
                        End If
                    End If
                End If
            End If
        Else

            ' Without a dashed mask, any entry at least MinimumIDNumberLength long is submitted,
            ' and the text is passed with any dashes left in. For example, with a minimum of 6,
            ' 'AB1234' is submitted and 'AB123' waits for more input. Whitespace-only text never
            ' submits, even when the minimum is 0.
            If Me._localSettings.ActivateIDScanFunctionAtKiosk Then
                If Asc(e.KeyChar) = System.Windows.Forms.Keys.Enter OrElse Asc(e.KeyChar) = System.Windows.Forms.Keys.Tab Then

                    If Me.udfVisitorIDNumber.Text.Length >= Me._localSettings.MinimumIDNumberLength _
                    AndAlso Me._localSettings.ActiveOtherScanIdType AndAlso Me.udfVisitorIDNumber.Text.Trim <> String.Empty Then

                        Me.ApplyIDCardNumber(Me.udfVisitorIDNumber.Text, Me._localSettings.ActiveOtherScanIdTypeValueInt)
                        e.Handled = True
                        Return
                    End If
                End If
            End If

            ' This is the type-0 fallback, used when ActiveOtherScanIdType is off.
            If Me._localSettings.ActivateIDScanFunctionAtKiosk Then
                If Asc(e.KeyChar) = System.Windows.Forms.Keys.Enter OrElse Asc(e.KeyChar) = System.Windows.Forms.Keys.Tab Then

                    If Me.udfVisitorIDNumber.Text.Length >= Me._localSettings.MinimumIDNumberLength _
                    AndAlso Me.udfVisitorIDNumber.Text.Trim <> String.Empty Then

                        Me.ApplyIDCardNumber(Me.udfVisitorIDNumber.Text, 0)
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the cached visitor-host record for an ID number, or Nothing when none matches. Types
    ''' 1 to 5 apply only while ID scanning and ActiveOtherScanIdType are both on. In every other
    ''' case the plain VisitorIDNumber field is compared.
    ''' </summary>
    Private Function GetVisitorHost(ByVal idCardNumber As String, Optional ByVal idCardType As Integer = 0) As VisitorHost
        Dim visitorHost As VisitorHost = Nothing
        If Me._localSettings.ActivateIDScanFunctionAtKiosk AndAlso Me._localSettings.ActiveOtherScanIdType AndAlso idCardType = 1 Then


            ' Each branch has three modes. Prebooked-only takes the first match and stores it, or
            ' Nothing, in _selectedvisitorHost. Auto-fill or kiosk scanning takes the match with
            ' the highest VisitOccassionID. Otherwise the first match is taken.
            If Me._localSettings.IDNumberScanOnlyAllowAlreadyPrebookedVisitors Then
                ' The record's stored ID type must also equal 1, so the same number saved under
                ' another type does not match.
                visitorHost = Me._visitorHostList.Where(Function(o) o.VisitorIDNumberField1 = idCardNumber And o.VisitorIDNumberFieldIdType = 1).FirstOrDefault
                Me._selectedvisitorHost = visitorHost
            ElseIf Me._localSettings.UseAutoFill Or Me._localSettings.ActivateIDScanFunctionAtKiosk Then
                visitorHost = Me._visitorHostList.Where(Function(o) o.VisitorIDNumberField1 = idCardNumber And o.VisitorIDNumberFieldIdType = 1).OrderByDescending(Function(o) o.VisitOccassionID).FirstOrDefault
            Else
                ' This fallback drops the ID-type filter and compares the number field alone.
                visitorHost = Me._visitorHostList.Where(Function(o) o.VisitorIDNumberField1 = idCardNumber).FirstOrDefault
            End If

            Return visitorHost
        ElseIf Me._localSettings.ActivateIDScanFunctionAtKiosk AndAlso Me._localSettings.ActiveOtherScanIdType AndAlso idCardType = 2 Then

            If Me._localSettings.IDNumberScanOnlyAllowAlreadyPrebookedVisitors Then
                visitorHost = Me._visitorHostList.Where(Function(o) o.VisitorIDNumberField2 = idCardNumber And o.VisitorIDNumberFieldIdType = 2).FirstOrDefault
                Me._selectedvisitorHost = visitorHost
            ElseIf Me._localSettings.UseAutoFill Or Me._localSettings.ActivateIDScanFunctionAtKiosk Then
                visitorHost = Me._visitorHostList.Where(Function(o) o.VisitorIDNumberField2 = idCardNumber And o.VisitorIDNumberFieldIdType = 2).OrderByDescending(Function(o) o.VisitOccassionID).FirstOrDefault
            Else
                visitorHost = Me._visitorHostList.Where(Function(o) o.VisitorIDNumberField2 = idCardNumber).FirstOrDefault
            End If

            Return visitorHost
        ElseIf Me._localSettings.ActivateIDScanFunctionAtKiosk AndAlso Me._localSettings.ActiveOtherScanIdType AndAlso idCardType = 3 Then

            If Me._localSettings.IDNumberScanOnlyAllowAlreadyPrebookedVisitors Then
                visitorHost = Me._visitorHostList.Where(Function(o) o.VisitorIDNumberField3 = idCardNumber And o.VisitorIDNumberFieldIdType = 3).FirstOrDefault
                Me._selectedvisitorHost = visitorHost
            ElseIf Me._localSettings.UseAutoFill Or Me._localSettings.ActivateIDScanFunctionAtKiosk Then
                visitorHost = Me._visitorHostList.Where(Function(o) o.VisitorIDNumberField3 = idCardNumber And o.VisitorIDNumberFieldIdType = 3).OrderByDescending(Function(o) o.VisitOccassionID).FirstOrDefault
            Else
                visitorHost = Me._visitorHostList.Where(Function(o) o.VisitorIDNumberField3 = idCardNumber).FirstOrDefault
            End If

            Return visitorHost
        ElseIf Me._globalSettings.BookingIDFormat AndAlso Me._localSettings.ActivateIDScanFunctionAtKiosk AndAlso Me._localSettings.ActiveOtherScanIdType AndAlso idCardType = 5 Then

            ' Type 5 is handled here only while BookingIDFormat is on. Otherwise the type 4 check
            ' fails for it, and it ends up in the VisitorIDNumber search at the end. A non-numeric
            ' input makes TryParse fail, which leaves cardNumber at 0.
            Dim cardNumber As Integer = 0
            Integer.TryParse(idCardNumber, cardNumber)

            If Me._localSettings.IDNumberScanOnlyAllowAlreadyPrebookedVisitors Then
                ' VisitOccassionID and VisitPrefixID must both equal the parsed number. For
                ' example, input '42' matches only a record where both values are 42.
                visitorHost = Me._visitorHostList.Where(Function(o) o.VisitOccassionID = cardNumber And o.VisitPrefixID = cardNumber).FirstOrDefault
                Me._selectedvisitorHost = visitorHost
            ElseIf Me._localSettings.UseAutoFill Or Me._localSettings.ActivateIDScanFunctionAtKiosk Then
                visitorHost = Me._visitorHostList.Where(Function(o) o.VisitOccassionID = cardNumber And o.VisitPrefixID = cardNumber).OrderByDescending(Function(o) o.VisitOccassionID).FirstOrDefault
            Else
                ' This fallback compares VisitOccassionID only.
                visitorHost = Me._visitorHostList.Where(Function(o) o.VisitOccassionID = cardNumber).FirstOrDefault
            End If

            Return visitorHost
        ElseIf Me._localSettings.ActivateIDScanFunctionAtKiosk AndAlso Me._localSettings.ActiveOtherScanIdType AndAlso idCardType = 4 Then

            ' Type 4 parses into a Long and matches on VisitOccassionID alone.
            Dim cardNumber As Long = 0


            ' The configured VisitorIDPrefix is removed wherever it occurs in the input before
            ' parsing. For example, with a prefix 'V', the input 'V1234' becomes 1234. With no
            ' prefix set, or when the input lacks it, the input is parsed as it is, and a failed
            ' parse leaves 0.
            If SolveZoApplicationBase.Singleton.GlobalSettings.VisitorIDPrefix <> String.Empty AndAlso idCardNumber.Contains(SolveZoApplicationBase.Singleton.GlobalSettings.VisitorIDPrefix) Then
                idCardNumber = idCardNumber.Replace(SolveZoApplicationBase.Singleton.GlobalSettings.VisitorIDPrefix, "")
                Long.TryParse(idCardNumber, cardNumber)
            Else
                Long.TryParse(idCardNumber, cardNumber)
            End If


            If Me._localSettings.IDNumberScanOnlyAllowAlreadyPrebookedVisitors Then
                visitorHost = Me._visitorHostList.Where(Function(o) o.VisitOccassionID = cardNumber).FirstOrDefault
                Me._selectedvisitorHost = visitorHost
            ElseIf Me._localSettings.UseAutoFill Or Me._localSettings.ActivateIDScanFunctionAtKiosk Then
                visitorHost = Me._visitorHostList.Where(Function(o) o.VisitOccassionID = cardNumber).OrderByDescending(Function(o) o.VisitOccassionID).FirstOrDefault
            Else
                visitorHost = Me._visitorHostList.Where(Function(o) o.VisitOccassionID = cardNumber).FirstOrDefault
            End If

            Return visitorHost
        Else

            ' This default covers type 0 and any type whose required settings are off, and it
            ' compares the plain VisitorIDNumber field.
            If Me._localSettings.IDNumberScanOnlyAllowAlreadyPrebookedVisitors Then
                visitorHost = Me._visitorHostList.Where(Function(o) o.VisitorIDNumber = idCardNumber).FirstOrDefault
                Me._selectedvisitorHost = visitorHost
            ElseIf Me._localSettings.UseAutoFill Or Me._localSettings.ActivateIDScanFunctionAtKiosk Then
                visitorHost = Me._visitorHostList.Where(Function(o) o.VisitorIDNumber = idCardNumber).OrderByDescending(Function(o) o.VisitOccassionID).FirstOrDefault
            Else
                visitorHost = Me._visitorHostList.Where(Function(o) o.VisitorIDNumber = idCardNumber).FirstOrDefault
            End If

            Return visitorHost
        End If
    End Function
End Class
