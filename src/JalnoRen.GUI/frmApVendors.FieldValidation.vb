' Field-level validation for the vendor maintenance form, which decides which dependent controls
' are editable, required or flagged invalid as the user edits. Address "same as" checkboxes lock
' or unlock their address panels. Direct deposit and automatic payment are kept mutually
' exclusive. The 1099 box value is kept aside and restored. The federal ID mask follows the
' selected ID type, and a country locks once a state is filled in. Validation failures clear
' dcMainDataControl.DataValid. The _TaxesIsReadOnly flag, set by the ControlRightsReadOnly
' override, stops FederalIDType from unlocking or flagging the federal ID. Option Compare Text
' makes every string comparison here case-insensitive.
Option Compare Text

Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports NortaNix.SU

Partial Public Class frmApVendors
    Inherits JalnoRen.GUI.frmApMaint

    'Taxes Security

#Region "Methods that handle Validation"

#Region "frmApMaint Methods"
    ''' <summary>
    ''' The check runs only while the data is still valid, the address group is current and chkSame
    ''' is unchecked. It then passes if any control in panAddress holds text. If the panel is
    ''' entirely blank, chkSame shows "&lt;Msg&gt; requires data.", DataValid is cleared and False
    ''' is returned. Every other path clears chkSame's message and returns True.
    ''' </summary>
    Private Function ValidateAddresses(ByVal chkSame As SasControls.SuCheckBox, ByVal panAddress As Panel, _
                                       ByVal Msg As String) As Boolean
        If dcMainDataControl.DataValid Then
            If dcMainDataControl.DataGroup = tpAddress.Tab.Key AndAlso Not chkSame.Checked Then
                Dim DataPresent As Boolean
                For Each ctl As Control In panAddress.Controls
                    ' Only the panel's direct children are scanned, and only SuControlParent
                    ' controls count. The first non-empty one is enough to pass.
                    If TypeOf ctl Is SuControlParent AndAlso Not CType(ctl, SuControlParent).TextBoxText = "" Then
                        DataPresent = True
                        Exit For
                    End If
                Next
                If Not DataPresent Then
                    chkSame.ValidationChange(Msg & " requires data.", "", ValidationCodes.Invalid, True)
                    dcMainDataControl.DataValid = False
                    Return False
                End If
            End If
        End If
        chkSame.ValidationChange("", "", ValidationCodes.Valid, True)
        Return True
    End Function
#End Region

#End Region

#Region "txtAdditionalRecipientName Methods and functions"

    Private Sub txtAdditionalRecipientName_TextBoxTextChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles txtAdditionalRecipientName.TextBoxTextChanged
        Try
            ' Comparing with > "" is true for any non-empty text, so any recipient name unlocks
            ' the print location.
            If txtAdditionalRecipientName.TextBoxText > "" Then
                If Not txtPrintLocation.Editable Then
                    ControlEditable(txtPrintLocation, True, True, False)
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Private Sub txtAdditionalRecipientName_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) _
                                                      Handles txtAdditionalRecipientName.TextBoxValidated
        Try
            ' The reverse of the TextChanged handler: the print location is locked again only once
            ' an emptied recipient name has been validated.
            If txtAdditionalRecipientName.TextBoxText = "" Then
                If txtPrintLocation.Editable Then
                    ControlEditable(txtPrintLocation, False, False, True)
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region "Direct Deposit Methods and Functions"

    Private Sub DirectDepositCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                            Handles chkDirectDeposit.CheckedChanged, _
                            chkAutomaticPayment.CheckedChanged
        ' A Static variable, so a single flag is shared by both checkboxes that this handler
        ' serves.
        Static Busy As Boolean
        If Busy Then Exit Sub
        Try
            Busy = True
            'Ensure that not both are checked
            If chkAutomaticPayment.Checked And sender Is chkAutomaticPayment Then
                ' Unchecking the other box raises CheckedChanged again. Busy makes that nested
                ' call exit at once, so the steps below run once with the final states.
                chkDirectDeposit.Checked = False
            ElseIf chkDirectDeposit.Checked And sender Is chkDirectDeposit Then
                chkAutomaticPayment.Checked = False
            End If
            ' Pending window messages are processed before the required states are recalculated.
            Application.DoEvents()
            'Set required statuses
            DirectDepositRequired(txtAccountNumber)
            DirectDepositRequired(txtDirectDepositBankKey)
            DirectDepositRequired(txtDirectDepositTransactionCodeLkUpKey)
            DirectDepositRequired(txtStandardEntryClassCodeLkUpKey)
            ' Exactly one of the two panels is visible, chosen by the direct deposit box.
            panDirectDepositActive.Visible = chkDirectDeposit.Checked
            panDirectDepositInactive.Visible = Not chkDirectDeposit.Checked
            txtAccountNumber.Required = chkDirectDeposit.Checked
            txtDirectDepositBankKey.Required = chkDirectDeposit.Checked
            txtDirectDepositTransactionCodeLkUpKey.Required = chkDirectDeposit.Checked
            txtStandardEntryClassCodeLkUpKey.Required = chkDirectDeposit.Checked
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            Busy = False
        End Try
    End Sub

    ''' <summary>
    ''' With direct deposit on, the field becomes required and is reset to NotValidated so it has to
    ''' pass validation again. With it off, the field is not required and is marked Valid whatever
    ''' it contains.
    ''' </summary>
    Private Sub DirectDepositRequired(ByVal ctl As SuControlParent)
        ctl.Required = chkDirectDeposit.Checked
        If chkDirectDeposit.Checked Then
            ctl.ValidCode = ValidationCodes.NotValidated
        Else
            ctl.ValidCode = ValidationCodes.Valid
        End If
    End Sub

#End Region

#Region "1099 Methods and Functions"

    Private Sub chk1099_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chk1099.CheckStateChangedByUser
        ' Checking makes the box required and refills an empty box from OriginalText, or with "7"
        ' if nothing was kept. Unchecking keeps the current value in OriginalText, clears the box
        ' and marks it valid. For example, box "3" unchecked leaves OriginalText "3", and checking
        ' again shows "3".
        If chk1099.Checked Then
            txt1099Box.Required = True
            If txt1099Box.TextBoxText = "" Then
                If txt1099Box.OriginalText = "" Then
                    txt1099Box.TextBoxText = "7"
                Else
                    txt1099Box.TextBoxText = txt1099Box.OriginalText
                End If
            End If
        Else
            txt1099Box.Required = False
            If txt1099Box.TextBoxText <> "" Then
                txt1099Box.OriginalText = txt1099Box.TextBoxText
            End If
            txt1099Box.TextBoxText = ""
            txt1099Box.ValidationChange("", "", ValidationCodes.Valid, True)
        End If
    End Sub

#End Region

#Region "Address Methods and Functions"

#Region "Purchase Orders"

    'The ever popular "Purchase Order Same as Address" checkbox.
    Private Sub chkPoSame_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPoSame.CheckedChanged
        'Either enable purchase order address controls for data entry if 
        'different, or disable them and transfer address to purchase order
        'address.
        GroupControlsEditable(panPoAddress, Not chkPoSame.Checked, False, _
                              chkPoSame.Checked)
        ' With its own PO address, the country can be edited only while the state is blank,
        ' matching the txtPoState validation rule.
        If Not chkPoSame.Checked Then
            txtPoCountry.Editable = txtPoState.TextBoxText = ""
            StateFilters(txtPoState, txtPoCountry)
        End If
        ' The record is marked changed on every toggle, including ones that copy the main address.
        dcMainDataControl.DataIsChanged = True
    End Sub

#End Region

#Region "Taxes"

    'This one, too. 
    Private Sub chkTaxSame_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTaxSame.CheckedChanged
        'Either enable tax address controls for data entry if 
        'different, or disable them and transfer address to tax
        'address.
        GroupControlsEditable(panTaxAddress, Not chkTaxSame.Checked, False, _
                              chkTaxSame.Checked)
        If Not chkTaxSame.Checked Then
            ' Same rule as for the PO address: the country is editable only while the tax state is
            ' blank.
            txtTaxCountry.Editable = txtTaxState.TextBoxText = ""
            StateFilters(txtTaxState, txtTaxCountry)
        End If
        dcMainDataControl.DataIsChanged = True
    End Sub

#End Region

#End Region

#Region "txtFederalID Methods and Functions"

    Private Sub txtFederalID_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) _
                                              Handles txtFederalID.TextBoxValidated
        Try
            ' An emptied federal ID also resets its type and locks the ID field again.
            If txtFederalID.TextBoxText = "" Then
                txtFederalIDType.NewData()
                ControlEditable(txtFederalID, False, False, True)
            End If
        Catch
        End Try
    End Sub

#End Region

#Region "txtFederalIDType Methods and Functions"

    Private Sub txtFederalIDType_SearchSelected(ByVal sender As Object, ByVal e As SasControls.DataEventArgs) _
            Handles txtFederalIDType.SearchSelected

        ' Selection events pass False, so they only adjust the mask and messages and never clear
        ' DataValid.
        FederalIDType(False)

    End Sub

    Private Sub txtFederalIDType_TextBoxRowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) _
            Handles txtFederalIDType.TextBoxRowSelected

        FederalIDType(False)

    End Sub

    Private Sub txtFederalIDType_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) _
            Handles txtFederalIDType.TextBoxValidated

        FederalIDType(True)

    End Sub

    ''' <summary>
    ''' Validation is True only from the type's Validated event, and only then does a failure clear
    ''' DataValid. Busy makes any nested call made while this one runs return immediately.
    ''' </summary>
    Private Sub FederalIDType(ByVal Validation As Boolean)
        Static Busy As Boolean
        If Busy Then Exit Sub
        Try
            Busy = True
            'Check Mask
            Dim dr As DataRow = txtFederalIDType.SearchDataRow()
            ' No type is selected and taxes are editable. A blank ID stays locked. An ID entered
            ' without a type is unlocked with a plain numeric edit type, and the type is flagged
            ' invalid. When taxes are read-only and no type is chosen, nothing changes.
            If dr Is Nothing AndAlso Not _TaxesIsReadOnly Then
                'Not linked to 1099 or P.O. or business
                If txtFederalID.TextBoxText = "" Then
                    ControlEditable(txtFederalID, False, False, True)
                Else
                    'data entered without type
                    ControlEditable(txtFederalID, True, False, False)
                    txtFederalIDType.ValidationChange("Invalid Data", ValidationCodes.Invalid)
                    txtFederalID.EditType = EditTypes.anyNum
                    If Validation Then
                        dcMainDataControl.DataValid = False
                    End If
                End If
            ElseIf dr IsNot Nothing Then
                'find proper mask
                If dr(Fields.LkUpKey.ToString).ToString = _
                             LookUpValues.FederalIDTypes.FEDERALTAXPAYERIDNUMBER.ToString Then
                    txtFederalID.EditType = EditTypes.Phone
                Else
                    txtFederalID.EditType = EditTypes.SocialSecurityNumber
                End If
                If Not _TaxesIsReadOnly Then
                    ControlEditable(txtFederalID, True, True, False)
                    ' A blank ID gets no validation change. Otherwise dashes are stripped before
                    ' the format check, so "12-3456789" is checked as "123456789".
                    If txtFederalID.TextBoxText <> "" Then
                        If Not txtFederalID.TextFormat(txtFederalID.TextBoxText.Replace("-", ""), False) Then
                            txtFederalID.ValidationChange("Invalid Data", ValidationCodes.Invalid)
                            If Validation Then
                                dcMainDataControl.DataValid = False
                            End If
                        Else
                            txtFederalID.ValidationChange("", ValidationCodes.Valid)
                        End If
                    End If
                End If
            End If
            dr = Nothing
        Catch
        Finally
            Busy = False
        End Try
    End Sub

#End Region

#Region "txtPoCountry Methods and Functions"

    Private Sub txtPoCountry_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) _
            Handles txtPoCountry.TextBoxValidated
        Try
            StateFilters(txtPoState, txtPoCountry)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region "txtPoState Methods and Functions"

    Private Sub txtPoState_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) _
            Handles txtPoState.TextBoxValidated
        Try
            ' A chosen state locks its country and a blank state frees it. The tax and main
            ' address handlers below apply the same rule to their own pair.
            If txtPoState.TextBoxText = "" Then
                txtPoCountry.Editable = True
            Else
                txtPoCountry.Editable = False
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region "txtTaxCountry Methods and Functions"

    Private Sub txtTaxCountry_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) _
            Handles txtTaxCountry.TextBoxValidated
        Try
            StateFilters(txtTaxState, txtTaxCountry)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region "txtTaxState Methods and Functions"

    Private Sub txtTaxState_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) _
            Handles txtTaxState.TextBoxValidated
        Try
            If txtTaxState.TextBoxText = "" Then
                txtTaxCountry.Editable = True
            Else
                txtTaxCountry.Editable = False
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region "txtCountry Methods and Functions"

    Private Sub txtCountry_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) _
            Handles txtCountry.TextBoxValidated
        Try
            ' After the country is validated, StateFilters is reapplied to the main state with
            ' that country.
            StateFilters(txtState, txtCountry)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

#End Region

#Region "txtState Methods and Functions"

    Private Sub txtState_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) _
            Handles txtState.TextBoxValidated
        Try
            If txtState.TextBoxText = "" Then
                txtCountry.Editable = True
            Else
                txtCountry.Editable = False
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub
#End Region

#Region "Overrides"

    'Taxes Read-Only
    Protected Overrides Sub ControlRightsReadOnly(ByVal ParentControl As System.Windows.Forms.Control)
        ' Flags read-only rights on the taxes group so FederalIDType leaves the federal ID alone,
        ' then applies the base behaviour.
        If ParentControl Is grpTaxes Then _TaxesIsReadOnly = True
        MyBase.ControlRightsReadOnly(ParentControl)
    End Sub

    ''' <summary>
    ''' Resolves these four container names to their controls. Any other name, or an exception,
    ''' gives Nothing.
    ''' </summary>
    Protected Overrides Function GetControl(ByVal ControlName As String) As Control
        Try
            Select Case ControlName
                Case grpTaxes.Name
                    Return grpTaxes
                Case tpAddress.Name
                    Return tpAddress
                Case tpMiscellaneous.Name
                    Return tpMiscellaneous
                Case tpDirectDeposit.Name
                    Return tpDirectDeposit
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        Return Nothing
    End Function
#End Region

End Class
