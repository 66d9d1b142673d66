' Drives the payee maintenance form while a record is edited. It prepares controls when a record
' is added or loaded, routes the extra toolbar options, and fills in the search-bar caption. Its
' event handlers keep dependent fields consistent as the user works: state and country, stub
' printing preference, additional recipient and print location, tax exemption and the 1099 box,
' direct deposit, and federal ID type. Most handlers decide whether a related control is editable
' or required and apply that through ControlEditable. Two handlers use Static flags to block
' nested calls. Option Compare Text makes the =, <> and > string tests below case-insensitive.
Option Compare Text

Imports SasBaseClasses
Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL
Imports JalnoRen.SasControls
Imports Infragistics.Win.UltraWinToolbars

Partial Public Class frmPrPayees
    Inherits frmPrMaint

''' <summary>
''' Sets the defaults for a new payee: active, with role "Payee". Federal ID and print location
''' start locked until a federal ID type or an additional recipient name unlocks them.
''' </summary>
Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
    Try

       'Call the base class.
        MyBase.AddNewAdditional(e)

        chkActive.Checked = True
        txtEntityRoles.TextBoxText = "Payee"

        ' Clearing the flag after the defaults are set means the defaults alone do not leave the
        ' new record marked as changed.
        Me.dcMainDataControl.DataIsChanged = False

        'Data Control
        txtCountry.Editable = True
        StateFilters(txtState, txtCountry)
        StubPrintingPreferences()
        'Federal ID Type
        ControlEditable(txtFederalID, False, False, True)
        'Print Location
        ControlEditable(txtPrintLocation, False, False, True)
    Catch ex As Exception
        LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
End Sub

Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
    Try

        ' Country can be edited only while State is blank, the same rule txtState_TextBoxValidated
        ' applies.
        txtCountry.Editable = txtState.TextBoxText = ""
        StateFilters(txtState, txtCountry)
        StubPrintingPreferences()
        ' Calls the handler directly so the loaded record's tax-exempt value sets the 1099 box
        ' default.
        chkTaxExempt_CheckStateChanged(chkTaxExempt, Nothing)
        'Verify that this is a Payee.
        If Not EntityRoles(txtEntityRoles, SU.EntityRoles.Payee) Then
            ' Yes marks the ID active, flags the data as changed and saves it. No abandons this
            ' record and starts a new one instead.
            Select Case MessageBox.Show("This ID is not currently flagged as a ""Payee"".  Would you like to make it one?", SystemSettings.ApplicationTitle.ToString, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.Yes
                    chkActive.Checked = True
                    Me.dcMainDataControl.DataIsChanged(False) = True
                    RecordSave(False, False, True)
                Case Windows.Forms.DialogResult.No
                    RecordNew(frmMaint.Tools.[New].ToString)
            End Select
        End If
        'Data Control
        'Federal ID Type
        FederalIDType(dcMainDataControl.DataGroup = tpMiscellaneous.Tab.Key)
        'Print Location
        If txtAdditionalRecipientName.TextBoxText = "" Then
            ' Print location is editable only while an additional recipient name is present.
            ControlEditable(txtPrintLocation, False, False, True)
        Else
            ControlEditable(txtPrintLocation, True, True, False)
        End If

    Catch ex As Exception
        LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
End Sub

Protected Overrides Sub ModuleSpecificOptions(ByVal e As ToolClickEventArgs)
    ' Pending edits go through MaintSave first. If it returns Cancel, the chosen tool is not run.
    If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then Exit Sub
    Select Case e.Tool.Key
        Case frmMaint.Tools.Combine.ToString
            CombineIDs(txtEntityID, e.Tool.Key)
        Case frmMaint.Tools.Convert.ToString
            ConvertIDsToAlpha(e.Tool.Key)
        Case frmMaint.Tools.EmployeePayeeInquiry.ToString
            ' A new inquiry form is created only when ShowLoadedForm does not find one already
            ' open. It is handed the current record's primary key.
            If Not frmMaint.ShowLoadedForm(Forms.frmPrInquiry.ToString) Then
                Dim frmPrInquiry As New frmPrInquiry
                frmPrInquiry.Module = [Module]
                frmPrInquiry.Icon = Icon
                frmPrInquiry.EntityKey = dcMainDataControl.PrimaryKey
                frmPrInquiry.Show()
            End If
    End Select
End Sub

Protected Overrides Sub SearchBarUpdate()
    Try
        'Call the base class.
        MyBase.SearchBarUpdate()
        ' When the description field is null, the caption is built from two fields, for example
        ' category "Vendor" and description "Supplies" give "Vendor, Supplies".
        If dcMainDataControl.EditDataRow(DescriptionFieldName.ToString) Is DBNull.Value Then
            mainMenuBar.Tools.Item(frmMaint.Tools.Description.ToString).SharedProps.Caption = EVDEREL.EVDERELStrings.StringValue(dcMainDataControl.EditDataRow, Fields.EntityCategory.ToString) & ", " & EVDEREL.EVDERELStrings.StringValue(dcMainDataControl.EditDataRow, Fields.EntityDescription.ToString)
        End If
    Catch ex As Exception
        LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
End Sub

''' <summary>
''' Checks an address panel only when the data is still valid, the General tab is the active data
''' group, and the "same" box is unchecked. At least one direct child SuControlParent must hold
''' text; nested containers are not searched. If none does, the box gets "&lt;Msg&gt; requires
''' data." and DataValid goes False. In every other case the box's validation is cleared and True is
''' returned.
''' </summary>
Private Function ValidateAddresses(ByVal chkSame As SuCheckBox, ByVal panAddress As Panel, ByVal Msg As String) As Boolean
    If dcMainDataControl.DataValid AndAlso dcMainDataControl.DataGroup = tpGeneral.Tab.Key AndAlso Not chkSame.Checked Then
        Dim blnHasData As Boolean
        For Each ctl As Control In panAddress.Controls
            If TypeOf ctl Is SuControlParent Then
                If DirectCast(ctl, SuControlParent).TextBoxText <> "" Then
                    blnHasData = True
                    Exit For
                End If
            End If
        Next
        If Not blnHasData Then
            chkSame.ValidationChange(Msg & " requires data.", "", ValidationCodes.Invalid, True)
            dcMainDataControl.DataValid = False
            Return False
        End If
    End If
    chkSame.ValidationChange("", "", ValidationCodes.Valid, True)
    Return True
End Function

''' <summary>
''' Keeps direct deposit and automatic payment mutually exclusive. Unchecking the other box raises
''' CheckedChanged again, and the Static flag makes that nested call return at once. Finally clears
''' the flag even after an error.
''' </summary>
Private Sub DirectDepositCheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDirectDeposit.CheckedChanged, chkAutomaticPayment.CheckedChanged
  Static blnLastCall As Boolean

    If blnLastCall Then Return

    Try
        blnLastCall = True
        'Check for chkAutomaticPayment.
        If chkAutomaticPayment.Checked And sender Is chkAutomaticPayment Then
            chkDirectDeposit.Checked = False
            'Check for chkDirectDeposit.
        ElseIf chkDirectDeposit.Checked And sender Is chkDirectDeposit Then
            chkAutomaticPayment.Checked = False
        End If
        Application.DoEvents()

        ' Each direct-deposit field becomes required and flagged Required while direct deposit is
        ' checked, and is reset to Valid otherwise.
        DirectDepositRequired(txtAccountNumber)
        DirectDepositRequired(txtDirectDepositBankKey)
        DirectDepositRequired(txtDirectDepositTransactionCodeLkUpKey)
        DirectDepositRequired(txtStandardEntryClassCodeLkUpKey)
        ' Exactly one of the two panels is visible, chosen by the direct deposit state.
        panDirectDepositActive.Visible = chkDirectDeposit.Checked
        panDirectDepositInactive.Visible = Not chkDirectDeposit.Checked
        txtAccountNumber.Required = chkDirectDeposit.Checked
        txtDirectDepositBankKey.Required = chkDirectDeposit.Checked
        txtDirectDepositTransactionCodeLkUpKey.Required = chkDirectDeposit.Checked
        txtStandardEntryClassCodeLkUpKey.Required = chkDirectDeposit.Checked
    Catch ex As Exception
        LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    Finally
        blnLastCall = False
    End Try
End Sub

''' <summary>
''' Sets both the Required property and the validation code from chkDirectDeposit, so a field's flag
''' always matches the checkbox.
''' </summary>
Private Sub DirectDepositRequired(ByVal ctl As SuControlParent)
    ctl.Required = chkDirectDeposit.Checked
    If chkDirectDeposit.Checked Then
        ctl.ValidCode = ValidationCodes.Required
    Else
        ctl.ValidCode = ValidationCodes.Valid
    End If
End Sub

Private Sub txtCountry_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtCountry.TextBoxValidated
    Try
        ' A changed country re-filters the states offered.
        StateFilters(txtState, txtCountry)
    Catch ex As Exception
        LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
End Sub

Private Sub txtState_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtState.TextBoxValidated
    Try
        ' Any state value locks Country; clearing State unlocks it again.
        If txtState.TextBoxText = "" Then
            txtCountry.Editable = True
        Else
            txtCountry.Editable = False
        End If
    Catch ex As Exception
        LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
End Sub

Private Sub txtStubPrintingPreference_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtStubPrintingPreference.TextBoxTextChanged
    StubPrintingPreferences()
End Sub

Private Sub StubPrintingPreferences()
    Try
        ' Only the integer key of the chosen preference matters. 16401 unlocks the school ID box
        ' alone, and 16402 unlocks the member number, employee ID and social security boxes. The
        ' two tests cannot both be true. Any other key locks all four boxes.
        Dim blnEnabled As Boolean = EVDEREL.EVDERELNumbers.IntegerValue(txtStubPrintingPreference.PrimaryKeyValue) = 16401
        Dim blnNotNoneClicked As Boolean = EVDEREL.EVDERELNumbers.IntegerValue(txtStubPrintingPreference.PrimaryKeyValue) = 16402

        'Member
        ControlEditable(chkStubPrintMemberNumber, blnNotNoneClicked, False, Not blnNotNoneClicked)
        '   Employee

        ControlEditable(chkStubPrintEmployeeID, blnNotNoneClicked, False, Not blnNotNoneClicked)
        ControlEditable(chkStubPrintEmployeeSocialSecurityNumber, blnNotNoneClicked, False, Not blnNotNoneClicked)
        ControlEditable(chkStubPrintSchoolIDNumber, blnEnabled, False, Not blnEnabled)

    Catch ex As Exception
        LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
End Sub

Private Sub txtAdditionalRecipientName_TextBoxTextChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles txtAdditionalRecipientName.TextBoxTextChanged
    Try
        ' Under Option Compare Text, > "" is true for any non-empty text, so typing a name unlocks
        ' print location at once. Locking again waits for the Validated handler below, so the
        ' field stays editable until the name field is validated blank.
        If txtAdditionalRecipientName.TextBoxText > "" Then
            If Not txtPrintLocation.Editable Then
                ControlEditable(txtPrintLocation, True, True, False)
            End If
        End If
    Catch ex As Exception
        LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
End Sub

Private Sub txtAdditionalRecipientName_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtAdditionalRecipientName.TextBoxValidated
    Try
        If txtAdditionalRecipientName.TextBoxText = "" Then
            If txtPrintLocation.Editable Then
                ControlEditable(txtPrintLocation, False, False, True)
            End If
        End If
    Catch ex As Exception
        LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
End Sub

Private Sub chkTaxExempt_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTaxExempt.CheckStateChanged, chkTaxExempt.CheckStateChangedByUser, chkTaxExempt.CheckedChanged
    ' Handles three events, so one change can run it more than once; each run sets the same
    ' result. Exempt clears the default and resets the box through NewData. Not exempt makes "7"
    ' the default.
    If chkTaxExempt.Checked Then
        txt1099Box.DefaultText = ""
        txt1099Box.NewData()
    Else
        txt1099Box.DefaultText = "7"
    End If
End Sub

Private Sub txtFederalID_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtFederalID.TextBoxValidated
    Try
        ' Blanking the federal ID resets its type and locks the ID field again.
        If txtFederalID.TextBoxText = "" Then
            txtFederalIDType.NewData()
            ControlEditable(txtFederalID, False, False, True)
        End If
    Catch ex As Exception
    End Try
End Sub

Private Sub txtFederalIDType_SearchSelected(ByVal sender As Object, ByVal e As DataEventArgs) Handles txtFederalIDType.SearchSelected
    ' Selection passes False, so a bad combination is flagged on the controls but DataValid is
    ' left alone; only validation (True) can clear it.
    FederalIDType(False)
End Sub

Private Sub txtFederalIDType_TextBoxRowSelected(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowSelectedEventArgs) Handles txtFederalIDType.TextBoxRowSelected
    FederalIDType(False)
End Sub

Private Sub txtFederalIDType_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtFederalIDType.TextBoxValidated
    FederalIDType(True)
End Sub

''' <summary>
''' With no type row and a blank ID, the ID is locked. With no type row but an ID present, the type
''' is flagged invalid and the ID's edit type becomes Clear. With a type row, the type's lookup code
''' picks DetailedDash or DetailedDashUneditable, and a non-blank ID is checked by TextFormat after
''' its dashes are stripped ("12-3456789" is checked as "123456789"). The Static flag blocks nested
''' calls, and errors are swallowed without logging.
''' </summary>
Private Sub FederalIDType(ByVal Validation As Boolean)
    Static blnLastCall As Boolean
    If blnLastCall Then Return
    Try
        blnLastCall = True
        Dim Row As DataRow
        Row = txtFederalIDType.SearchDataRow
        If Row Is Nothing Then
            If txtFederalID.TextBoxText = "" Then
                ControlEditable(txtFederalID, False, False, True)
            Else
                ControlEditable(txtFederalID, True, False, False)
                txtFederalIDType.ValidationChange("Invalid Data", ValidationCodes.Invalid)
                txtFederalID.EditType = EditTypes.Clear
                If Validation Then dcMainDataControl.DataValid = False
            End If
        Else
            ControlEditable(txtFederalID, True, True, False)
            If Row(Fields.FederalIDTypeLkUpCode.ToString).ToString = LookUpValues.FederalIDTypes.EmployeeIdentificationNumber.ToString Then
                txtFederalID.EditType = EditTypes.DetailedDash
            Else
                txtFederalID.EditType = EditTypes.DetailedDashUneditable
            End If

            If txtFederalID.TextBoxText <> "" Then
                If txtFederalID.TextFormat(txtFederalID.TextBoxText.Replace("-", ""), False) Then
                    txtFederalID.ValidationChange("", ValidationCodes.Valid)
                Else
                    txtFederalID.ValidationChange("Invalid Data", ValidationCodes.Invalid)
                    If Validation Then dcMainDataControl.DataValid = False
                End If
            End If
        End If
        Row = Nothing
    Catch
    Finally
        blnLastCall = False
    End Try
End Sub

End Class
