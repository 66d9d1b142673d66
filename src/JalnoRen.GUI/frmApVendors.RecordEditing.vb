' Adds vendor-specific behaviour to the hooks of the base maintenance form: loading, new records,
' editing, saving, toolbar options, search bar text and validation. On edit, each "same as
' primary" checkbox for the PO and tax addresses is set from whether its extra address table holds
' a row. On save, that row is deleted when the checkbox is checked. The fields _1099Vendor and
' _CheckCycle are set when a record is added or edited and read by SaveAdditional. SaveAdditional
' uses them to warn about changes to the 1099 flag and to direct deposit. Option Compare Text
' makes the string comparisons below, including the Select Case on tool keys, case-insensitive.
Option Compare Text
Option Strict On
Option Explicit On

Imports System.Reflection
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinEditors
Imports SasBaseClasses
Imports JalnoRen.SasDatabase
Imports JalnoRen.SasControls
Imports EVDEREL

Partial Public Class frmApVendors
    Inherits frmApMaint

    ''' <summary>
    ''' Runs after the base Load; nothing is wired in design mode.
    ''' </summary>
    Private Sub frmApVendors_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Exit if the form is in design mode
        If DesignMode Then Exit Sub

        ' Each pair of controls is cross-linked in both directions through ValidationInformation,
        ' so either control of a pair can reach its partner.
        Try
            'Initializes states for the form
            txtCountry.ValidationInformation = txtState
            txtState.ValidationInformation = txtCountry

            'Initializes Po States
            txtPoCountry.ValidationInformation = txtPoState
            txtPoState.ValidationInformation = txtPoCountry

            'Initializes the Tax States
            txtTaxCountry.ValidationInformation = txtTaxState
            txtTaxState.ValidationInformation = txtTaxCountry

            ' Last name and legal business name are paired in the same way as the country and
            ' state fields.
            txtLastName.ValidationInformation = txtLegalBusinessName
            txtLegalBusinessName.ValidationInformation = txtLastName

            ' Each tab registers its business layer under its own tab key; EditAdditional later
            ' compares DataGroup with the Miscellaneous tab key.
            SetBusinessLayer(tpAddress, tpAddress.Tab.Key)
            SetBusinessLayer(tpMiscellaneous, tpMiscellaneous.Tab.Key)
            SetBusinessLayer(tpDirectDeposit, tpDirectDeposit.Tab.Key)

            txtW9ReceivedDate.ValidationInformation = txtW9SentDate
            txtW9SentDate.ValidationInformation = txtW9ReceivedDate

        Catch ex As Exception
            ' On an exception, the links made before the failing line stay in place and the error
            ' is only logged.
            LogError(ex, MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Changes the state of some variables
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        ' The base defaults are applied first so the vendor defaults below overwrite them.
        MyBase.AddNewAdditional(e)

        'Purchase order address option is default to yes
        chkPoSame.Checked = True

        'Sets the tax address the same as the primary address
        chkTaxSame.Checked = True
        chkActive.Checked = True

        ' A new record starts with the Vendor role, and its country is editable because no state
        ' has been entered yet.
        txtEntityRoles.TextBoxText = "Vendor"
        txtCountry.Editable = True

        StateFilters(txtState, txtCountry)

        ' The PO and tax panels and two single controls are made non-editable, which matches the
        ' "same" checkboxes being checked above.
        GroupControlsEditable(panPoAddress, False, False, True)
        GroupControlsEditable(panTaxAddress, False, False, True)
        ControlEditable(txtFederalID, False, False, True)
        ControlEditable(txtPrintLocation, False, False, True)
        ' Cleared after the defaults are set, so the defaults alone are not reported as a data
        ' change.
        dcMainDataControl.DataIsChanged = False
        ' With _1099Vendor as Nothing, SaveAdditional skips the 1099 check for a new record; with
        ' _CheckCycle False, it skips the direct deposit warning.
        _1099Vendor = Nothing
        _CheckCycle = False

        txt1099Box.Required = False

        If txtVendorID.Visible Then
            txtVendorID.Focus()
        End If

        splMiscFixed.BorderStyle = BorderStyle.None

    End Sub

    ''' <summary>
    ''' Additional screen manipulations for editing
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            ' Each "same" checkbox is derived from its extra address table, and the panel is
            ' editable only when the box is unchecked. A country is editable only while its state
            ' is empty: with state "" the country opens, and with any state entered it stays
            ' locked.
            SameChecked(chkPoSame, NortaNix.SU.AdditionalSelectInfo.VendorPoAddress)

            GroupControlsEditable(panPoAddress, Not chkPoSame.Checked, False, chkPoSame.Checked)

            If Not (chkPoSame.Checked) Then
                txtPoCountry.Editable = (txtPoState.TextBoxText = "")
                StateFilters(txtPoState, txtPoCountry)
            End If

            SameChecked(chkTaxSame, NortaNix.SU.AdditionalSelectInfo.VendorTaxAddress)

            GroupControlsEditable(panTaxAddress, Not chkTaxSame.Checked, False, chkTaxSame.Checked)

            If Not (chkTaxSame.Checked) Then
                txtTaxCountry.Editable = (txtTaxState.TextBoxText = "")
                StateFilters(txtTaxState, txtTaxCountry)
            End If

            txtCountry.Editable = (txtState.TextBoxText = "")

            StateFilters(txtState, txtCountry)

            'The Federal Id will only be displayed if the group is misc. on edit of the record
            FederalIDType(dcMainDataControl.DataGroup = tpMiscellaneous.Tab.Key)

            'Stores whether this record is a 1099 vendor
            _1099Vendor = EVDERELMisc.BooleanValue(e.SelectedDataRow, NortaNix.SU.Fields.Field51Key.ToString)

            ' The line above stores the loaded 1099 flag as the original value that SaveAdditional
            ' compares against. The line below sets _CheckCycle when the Count column of the
            ' direct-deposit select result is above 0.
            txt1099Box.Required = chk1099.Checked

            'Checks to see if the check cycle switch is on
            _CheckCycle = EVDERELNumbers.IntegerValue(e.EditDataSet, NortaNix.SU.AdditionalSelectInfo.VendorDirectDeposit.ToString, "Count") > 0

            ' If the ID lacks the Vendor role, Yes marks it active, resets the changed status and
            ' saves it straight away. No starts a fresh record, leaving this ID.
            If Not EntityRoles(txtEntityRoles, NortaNix.SU.EntityRoles.Vendor) Then
                'Vendor role was not found
                Select Case MessageBox.Show("This ID is not currently flagged as a ""Vendor"".  Would you like to make it one?", NortaNix.SystemSettings.ApplicationTitle.ToString.ToString, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    Case Windows.Forms.DialogResult.Yes
                        chkActive.Checked = True
                        dcMainDataControl.SetDataIsChangedStatus(False)
                        RecordSave(False)
                    Case Windows.Forms.DialogResult.No
                        RecordNew(frmMaint.Tools.New.ToString)
                End Select
            End If

            ' The print location is editable only when an additional recipient name is present;
            ' otherwise it is locked as on a new record.
            If txtAdditionalRecipientName.TextBoxText = "" Then
                ControlEditable(txtPrintLocation, False, False, True)
            Else
                ControlEditable(txtPrintLocation, True, True, False)
            End If
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name)
        End Try

    End Sub

    ''' <summary>
    ''' Checks to see whether something is the same as the primary address
    ''' </summary>
    ''' <param name="chkSame"></param>
    Private Sub SameChecked(ByVal chkSame As SuCheckBox, ByVal AdditionalSelectInfo As NortaNix.SU.AdditionalSelectInfo)
        ' The table name joins the Table330Key name with the address kind. No row, or a first row
        ' with a null Field81Key, means the address is the same as the primary one. Only row 0 is
        ' examined.
        If dcMainDataControl.EditDataSet.Tables(NortaNix.SU.Tables.Table330Key.ToString & AdditionalSelectInfo.ToString).Rows.Count = 0 Then
            chkSame.Checked = True
        Else
            If dcMainDataControl.EditDataSet.Tables(NortaNix.SU.Tables.Table330Key.ToString _
                                                    & AdditionalSelectInfo.ToString).Rows(0).Item(NortaNix.SU.Fields.Field81Key.ToString) Is System.DBNull.Value Then
                chkSame.Checked = True
            Else
                chkSame.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Creates the form specific off of the tag off of the menu item
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        'Save the data before continuing
        If MaintSave(True, True, False) = System.Windows.Forms.DialogResult.Cancel Then
            ' If the pending-changes prompt is cancelled, no option runs.
            Exit Sub
        End If

        ' Export matches but does nothing.
        Select Case e.Tool.Key
            Case frmMaint.Tools.Adjust1099Amounts.ToString

                'Shows the adjust 1099 form.  Will not show the same form twice
                If Not frmMaint.ShowLoadedForm(NortaNix.SU.Forms.frmAp1099Adjust.ToString) Then
                    ' A new window is created only when ShowLoadedForm reports that none is
                    ' already open; otherwise the existing one is reused.
                    Dim frmAp1099 As New frmAp1099Adjust
                    ' The adjust form receives the vendor's current edit row.
                    frmAp1099.SearchDataRow = dcMainDataControl.EditDataRow()
                    SubFormPermission(frmAp1099)
                    frmAp1099.Show()
                End If
            Case frmMaint.Tools.Combine.ToString
                CombineIDs(txtVendorID, e.Tool.Key)
            Case frmMaint.Tools.Convert.ToString
                ConvertIDsToAlpha(e.Tool.Key)
            Case frmMaint.Tools.Export.ToString
            Case frmMaint.Tools.VendorInquiry.ToString

                If Not frmMaint.ShowLoadedForm(NortaNix.SU.Forms.frmApInquiry.ToString) Then
                    Dim frmInquiry As New frmApInquiry()

                    ' A vendor key is passed only for a saved record with a positive key;
                    ' otherwise the inquiry opens without one.
                    If dcMainDataControl.PrimaryKey > 0 Then
                        frmInquiry.VendorKey = EVDERELNumbers.IntegerValue(dcMainDataControl.PrimaryKey)
                    End If

                    frmInquiry.Show()

                End If

        End Select
    End Sub

    ''' <summary>
    ''' Additional statements for saving
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)

        Dim ConfirmMessage As String

        Dim dr As DataRow
        Dim yearAmounts As Decimal
        Dim yearInvoiceAmount As Decimal

        ' When a box is checked and exactly one extra address row exists, that row is deleted so
        ' that the save removes the separate PO or tax address.
        Try
            'Deletes the checks data set is the checked is checked
            If chkPoSame.Checked AndAlso dcMainDataControl.EditDataSet.Tables(NortaNix.SU.Tables.Table330Key.ToString & NortaNix.SU.AdditionalSelectInfo.VendorPoAddress.ToString).Rows.Count = 1 Then
                dcMainDataControl.EditDataSet.Tables(NortaNix.SU.Tables.Table330Key.ToString & NortaNix.SU.AdditionalSelectInfo.VendorPoAddress.ToString).Rows(0).Delete()
            End If

            If chkTaxSame.Checked AndAlso dcMainDataControl.EditDataSet.Tables(NortaNix.SU.Tables.Table330Key.ToString & NortaNix.SU.AdditionalSelectInfo.VendorTaxAddress.ToString).Rows.Count = 1 Then
                dcMainDataControl.EditDataSet.Tables(NortaNix.SU.Tables.Table330Key.ToString & NortaNix.SU.AdditionalSelectInfo.VendorTaxAddress.ToString).Rows(0).Delete()
            End If

            'Checks to see if the 1099 was modified from a 1099 vendor to a none 1099 vendor
            If dcMainDataControl.EditDataRow.Item(NortaNix.SU.Fields.Field51Key.ToString) Is System.DBNull.Value Then
                ' A null 1099 flag is stored as 0 so the comparison below reads a definite value.
                dcMainDataControl.EditDataRow.Item(NortaNix.SU.Fields.Field51Key.ToString) = 0
            End If

            ' This runs only for records loaded through EditAdditional, and only when the 1099
            ' flag differs from its loaded value. _1099Vendor is then updated, so a second save
            ' attempt with the same change skips this warning.
            If Not _1099Vendor Is Nothing AndAlso Not dcMainDataControl.EditDataRow Is Nothing AndAlso _1099Vendor.Value <> EVDERELMisc.BooleanValue(dcMainDataControl.EditDataRow, NortaNix.SU.Fields.Field51Key.ToString) Then

                _1099Vendor = EVDERELMisc.BooleanValue(dcMainDataControl.EditDataRow, NortaNix.SU.Fields.Field51Key.ToString)

                ' Select86 returns the vendor's invoice total and accumulated 1099 amount.
                dr = BusLayer.GetDataRow(NortaNix.SU.Procedures.[Select].Select86.ToString, "@VendorKey", dcMainDataControl.PrimaryKey)

                If Not dr Is Nothing Then

                    ConfirmMessage = ""

                    yearInvoiceAmount = EVDERELNumbers.DecimalValue(dr, NortaNix.SU.AccumulationFieldNames.apVendorInvoiceDetailTotal.ToString)
                    yearAmounts = EVDERELNumbers.DecimalValue(dr, NortaNix.SU.Fields.Field2314Key.ToString)

                    ' Example: turning the flag on with invoices of 500 and a 1099 amount of 300
                    ' warns. Turning it off with a 1099 amount of 300 warns. Turning it off with
                    ' an amount of 0 passes silently.
                    If _1099Vendor.Value AndAlso yearInvoiceAmount <> yearAmounts Then
                        ConfirmMessage = "This vendor has accumulations. Use ""Adjust 1099 Amounts"" to correct."

                    Else
                        If Not _1099Vendor.Value AndAlso yearAmounts <> 0 Then
                            ConfirmMessage = "This vendor has accumulated 1099 amounts. Use ""Adjust 1099 Amounts"" to zero."
                        End If
                    End If

                    If ConfirmMessage <> "" Then
                        ' OK lets the save continue; Cancel stops it through e.Cancel.
                        If MessageBox.Show(ConfirmMessage, NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk) = Windows.Forms.DialogResult.Cancel Then
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                End If

            End If

            ' The warning appears only when a check cycle was found on edit, exactly one
            ' direct-deposit row exists, and that row is new or modified; OK still saves.
            If _CheckCycle And dcMainDataControl.EditDataSet.Tables(NortaNix.SU.Tables.Table85Key.ToString).Rows.Count = 1 Then
                With dcMainDataControl.EditDataSet.Tables(NortaNix.SU.Tables.Table85Key.ToString).Rows(0)
                    If (.RowState = DataRowState.Added Or .RowState = DataRowState.Modified) AndAlso MessageBox.Show("There is an accounts payable checks cycle in progress. This direct deposit change will not take effect unless you delete the check batch and start over.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk) = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                        Exit Sub
                    End If
                End With
            End If
        Catch ex As System.Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name)
        Finally
            ' Runs for either cancel path, and also after an exception if e.Cancel had already
            ' been set.
            If e.Cancel Then
                StatusMessage("Update cancelled")
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Adds additional information on the search bar
    ''' </summary>
    Protected Overrides Sub SearchBarUpdate()
        Try
            'Calls the parent to create the search bar
            MyBase.SearchBarUpdate()

            ' When the description field is null, the caption becomes the last name, a comma and
            ' space, then the Field994Key value; an empty last name still leaves the comma in
            ' front.
            If dcMainDataControl.EditDataRow.Item(DescriptionFieldName.ToString) Is System.DBNull.Value Then

                mainMenuBar.Tools.Item(frmMaint.Tools.Description.ToString).SharedProps.Caption = EVDERELStrings.StringValue(dcMainDataControl.EditDataRow, NortaNix.SU.Fields.LastName.ToString) & ", " & EVDERELStrings.StringValue(dcMainDataControl.EditDataRow, NortaNix.SU.Fields.Field994Key.ToString)

            End If
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

    ''' <summary>
    ''' Additional validation process
    ''' </summary>
    Protected Overrides Sub ValidateDone(ByVal e As SasControls.DataEventArgs)
        Try
            ' The PO address is validated first; if it fails, the tax address is not checked.
            If Not ValidateAddresses(chkPoSame, panPoAddress, "Purchase Order Address") Then Exit Sub
            If Not ValidateAddresses(chkTaxSame, panTaxAddress, "Tax Address") Then Exit Sub
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod().Name)
        End Try
    End Sub

End Class
