Option Compare Text

Imports EVDEREL
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports NortaNix
Imports JalnoRen.Business
Imports JalnoRen.Data
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class frmPrEmployees
    Inherits frmPrMaint


    ''' <summary>
    ''' Decides whether the claim row holds an entry. A blank claim with no payments is deleted
    ''' instead of saved, and a claim with an entry but no status gets the status Open.
    ''' </summary>
    Private Sub dcWorkComp_SaveAdditional(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.DataEventArgs) Handles dcWorkComp.SaveAdditional
        Try
            'Set the Employee key on the WorkComp Claim data row
            If e.SelectedDataRow.Item(SU.Fields.EmployeeKey.ToString) Is DBNull.Value Then
                e.SelectedDataRow.Item(SU.Fields.EmployeeKey.ToString) = dcWorkComp.BatchKey
            End If

            'Check if a record has been entered.  If the record is not new, check for changes
            'Use the same logic as UniqueFieldsAreEmpty in SasGlobal
            Dim bolDataRowNotBlank As Boolean = True
            If e.SelectedDataRow.RowState <> DataRowState.Deleted Then
                ' Only the first claim row is checked. An empty table throws here and lands in the
                ' Catch, which only logs it.
                Dim dr As DataRow = e.EditDataSet.Tables(NortaNix.SU.Tables.WorkCompClaims.ToString).Rows(0)

                For Each dc As DataColumn In e.EditDataSet.Tables(NortaNix.SU.Tables.WorkCompClaims.ToString).Columns

                    'Only check values that are not null and not empty
                    If dr.Item(dc.ColumnName) IsNot DBNull.Value And EVDERELStrings.ToString(dr.Item(dc.ColumnName)) <> "" Then
                        ' An unchecked Boolean counts as blank. Only a True value marks the row as
                        ' entered.
                        If dc.DataType Is GetType(Boolean) Then

                            'If Boolean is selected then return False
                            'We do not want to delete records with checked Boolean fields
                            If EVDERELMisc.ToBoolean(dr.Item(dc.ColumnName)) Then
                                bolDataRowNotBlank = False
                                Exit For
                            End If
                        Else
                            ' Columns ending in "Key" are ignored. The employee key is set just
                            ' above, so counting it would make every row look entered. For
                            ' example, a row with only EmployeeKey and SiteKey filled is still
                            ' blank.
                            If dc.ColumnName.EndsWith("Key") Then
                                ' Option Compare Text makes this name match case-insensitive.
                                If dc.ColumnName = SU.Fields.IllnessTypeLkUpKey.ToString Then
                                    'Of the key columns only the Illness Type counts as an entry
                                    bolDataRowNotBlank = False
                                    Exit For
                                End If
                            Else
                                'If we reach here the record has been updated.  Return no need to check other values
                                bolDataRowNotBlank = False
                                Exit For
                            End If
                        End If
                    End If
                Next

                ' A blank claim is kept while the payments grid has rows.
                If bolDataRowNotBlank Then
                    'Claim data row is blank
                    If Me.grdWorkCompPayments.Rows.Count = 0 Then
                        'No grid rows, claim data row can be deleted
                        dr.Delete()
                    End If
                Else
                    ' The combo must be given the text Open before PrimaryKeyValue is read, so the
                    ' key matches that text.
                    If dr.Item(SU.Fields.ClaimStatusLkUpKey.ToString) Is DBNull.Value Then
                        'Claim data row is valid and Claim Status is blank
                        'Default Claim Status to Open
                        Me.txtClaimStatusLkUpKey.Text = "Open"
                        dr.Item(SU.Fields.ClaimStatusLkUpKey.ToString) = txtClaimStatusLkUpKey.PrimaryKeyValue
                    End If
                End If
            End If
        Catch ex As Exception
            ' Failures are logged and not rethrown.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs after both delete and save. DataIsChanged is cleared so the claim save does not leave
    ''' the employee record flagged as changed.
    ''' </summary>
    Private Sub dcWorkComp_SaveDone(ByVal Sender As Object, ByVal e As SasControls.UpdateEventArgs) Handles dcWorkComp.DeleteDone, dcWorkComp.SaveDone
        SaveDone(e)
        dcWorkComp.SearchDataViewRefresh()
        Me.dcMainDataControl.DataIsChanged = False
        Me.txtInjuryDateTime.Focus()
    End Sub

    Private Sub txtClaimNumber_TextBoxTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtClaimNumber.TextBoxTextChanged
        Try
            'Don't undo the work comp section if the employee has a claim number
            'The user will have to delete the claim number
            If panWorkCompClaims.Visible = False And txtClaimNumber.TextBoxText > "" Then
                panWorkCompClaims.Visible = True
                splWorkCompRight.Panel2Collapsed = False

                'Default Claim Status to Open
                If Me.txtClaimStatusLkUpKey.Text = "" Then Me.txtClaimStatusLkUpKey.Text = "Open"

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtSiteKey_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtSiteKey.TextBoxValidated
        Try
            If e.ValidateCode = SasControls.ValidationCodes.LostFocus Or e.ValidateCode = SasControls.ValidationCodes.EndEdit Then

                ' Site changed, clear the Building's validation state before its filter is reset.
                txtBuildingKey.ValidCode = SasControls.ValidationCodes.Null

                'Site has been selected or validated. Set the filters for Building and Room
                BuildingFilters(txtSiteKey, txtBuildingKey)
                ' The Room filter depends on both Site and Building, so it is rebuilt after the
                ' Building filter.
                RoomFilters(txtSiteKey, txtBuildingKey, txtRoomKey)

            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtBuildingKey_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtBuildingKey.TextBoxValidated
        Try
            If e.ValidateCode = SasControls.ValidationCodes.LostFocus Or e.ValidateCode = SasControls.ValidationCodes.EndEdit Then

                'Building changed, clear Room data value
                txtRoomKey.ValidCode = SasControls.ValidationCodes.Null

                'Set the filter for Room
                RoomFilters(txtSiteKey, txtBuildingKey, txtRoomKey)

            End If
        Catch ex As Exception
        End Try
    End Sub
#Region " Form Functions "
    ''' <summary>
    ''' Clears old filters first so they do not stack. The claim number filter is added only when
    ''' the number is non-empty and its ValidCode is not Unique.
    ''' </summary>
    Private Sub PreviousClaimFilter()
        Try
            'Clear all current filters
            txtPreviousClaimKey.UltraCombo.DisplayLayout.Bands(0).ColumnFilters.ClearAllFilters()

            'Set Claim Number filter
            If txtClaimNumber.TextBoxText > "" And Not txtClaimNumber.ValidCode = ValidationCodes.Unique Then
                Me.txtPreviousClaimKey.ColumnFilterAdd(SU.Fields.ClaimNumber.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, txtClaimNumber.TextBoxText)
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads form and control permissions. Under the name frmPrEmployees the PAY rights form and
    ''' the PR_Work_Comp module are used. Under any other name, frmPrEmployees and Pr_Employees are
    ''' used.
    ''' </summary>
    Protected Overrides Sub FormInformationAdditional(ByVal ds As System.Data.DataSet)
        Try
            Dim enumThisFormPermissionType As SU.LookUpValues.PermissionTypes = SU.LookUpValues.PermissionTypes.Node
            Dim enumFormPermissionType As SU.LookUpValues.PermissionTypes = SU.LookUpValues.PermissionTypes.Node
            Dim busComponent As IBusiness = New Business.SasBusiness
            Dim dsUse As DataSet
            If Name = SU.Forms.frmPrEmployees.ToString Then
                dsUse = busComponent.FormInformation(CType(SU.Forms.frmPrEmployees_PAY_Rights, SU.Forms).ToString, True)
                Dim enumThisModule As SU.LookUpValues.Modules = SU.LookUpValues.Modules.PR_Work_Comp
                Try
                    enumFormPermissionType = CType([Enum].Parse(GetType(SU.LookUpValues.PermissionTypes), EVDERELStrings.StringValue(dsUse, SU.Tables.FormInformation.ToString, "FormPermission")), SU.LookUpValues.PermissionTypes)
                Catch ex As Exception
                    enumFormPermissionType = 0
                End Try

                ' Zero means the stored value could not be parsed or was zero. The module
                ' permission is used instead.
                If enumFormPermissionType = 0 Then

                    'Database lookup failed, assign values
                    enumFormPermissionType = SystemSettings.ModulePermission(SU.LookUpValues.Modules.PR_Work_Comp.ToString, FormType.ToString)
                End If
            Else
                dsUse = busComponent.FormInformation(CType(SU.Forms.frmPrEmployees, SU.Forms).ToString, True)
                Dim enumThisModule As SU.LookUpValues.Modules = SU.LookUpValues.Modules.Pr_Employees
                Try
                    enumFormPermissionType = CType([Enum].Parse(GetType(SU.LookUpValues.PermissionTypes), EVDERELStrings.StringValue(dsUse, SU.Tables.FormInformation.ToString, "FormPermission")), SU.LookUpValues.PermissionTypes)
                Catch ex As Exception
                    enumFormPermissionType = 0
                End Try

                If enumFormPermissionType = 0 Then

                    'Database lookup failed, assign values
                    enumFormPermissionType = SystemSettings.ModulePermission(SU.LookUpValues.Modules.Pr_Employees.ToString, FormType.ToString)
                End If
            End If

            'Assign the attached forms
            Dim dvLoad As New DataView(ds.Tables(SU.Tables.FormLoad.ToString))
            ' Child forms already present in the FormLoad table of ds are skipped. The rest are
            ' set visible from the Load right, and only when the user has a permission key or the
            ' form permission is not Node.
            For Each dr As DataRow In dsUse.Tables(SU.Tables.FormLoad.ToString).Rows
                dvLoad.RowFilter = SU.Fields.FormKeyUse.ToString & "='" & dr.Item(SU.Fields.FormKeyUse.ToString).ToString & "'"
                If dvLoad.Count <= 0 Then
                    If dr.Item(SU.Fields.UserFormPermissionKey.ToString) IsNot DBNull.Value OrElse enumFormPermissionType <> SU.LookUpValues.PermissionTypes.Node Then
                        'Allow LOAD is tied to a users permission to the form in the Name table
                        'Inherit the child forms permission type to the Module
                        enumThisFormPermissionType = SystemSettings.ModulePermission(dr.Item(SU.Fields.ModuleLkUpKey.ToString).ToString, dr.Item(SU.Fields.FormTypeLkUpKey.ToString).ToString)

                        'The Allow Load is based on the users rights to the form and the functions selected
                        ChildFormVisible(dr.Item(SU.Fields.FormKeyUse.ToString).ToString, mBusLayer.FormRights("Load", enumThisFormPermissionType, dr.Item(SU.Fields.UserFormPermissionKey.ToString).ToString))
                    End If
                End If
            Next


            'Assign the Data Entry controls
            Dim dv As New DataView(ds.Tables(SU.Tables.FormPermissionControls.ToString))
            ' Sets each control's rights. The first matching branch wins, so their order matters.
            For Each dr As DataRow In dsUse.Tables(SU.Tables.FormPermissionControls.ToString).Rows

                'Look for a override permission set for the user
                dv.RowFilter = SU.Fields.ControlName.ToString & "='" & dr.Item(SU.Fields.ControlName.ToString).ToString & "'"
                ' A user row with no form type, or with its own PermissionType, leaves the control
                ' untouched by this loop.
                If dv.Count > 0 AndAlso (dv.Item(0)(SU.Fields.FormTypeLkUpKey.ToString) Is DBNull.Value Or dv.Item(0)("PermissionType") IsNot DBNull.Value) Then

                ElseIf dv.Count > 0 AndAlso dv.Item(0)(SU.Fields.FormTypeLkUpKey.ToString) IsNot DBNull.Value Then

                    'For an SS, do not allow edit of the Social Security Number
                    If _SSRights <> SU.LookUpValues.PermissionTypes.Full AndAlso dv.Item(0)(SU.Fields.ControlName.ToString).ToString = txtFederalID.Name Then
                        'Apply the override permission to the control
                    ElseIf _ActiveRights <> SU.LookUpValues.PermissionTypes.Full AndAlso dv.Item(0)(SU.Fields.ControlName.ToString).ToString = chkActive.Name Then
                        'Apply the override permission to the control
                    Else
                        Continue For
                    End If

                    ' An upper bound of 1 gives two parameters.
                    Dim sqlParam(1) As SqlParameter
                    sqlParam(0) = New SqlParameter("@FormTypeKey", dr.Item(SU.Fields.FormCategoryTypeLkUpKey.ToString))
                    sqlParam(1) = New SqlParameter("@PermissionTypeLkUpKey", enumFormPermissionType)

                    Dim drUsePermission As DataRow = mBusLayer.GetDataRow(SU.Procedures.Select.Form_Permission.ToString, sqlParam)
                    Dim intUsePermissionType As SU.LookUpValues.PermissionTypes = EVDERELNumbers.IntegerValue(drUsePermission, SU.Fields.PermissionTypeLkUpKey.ToString)
                    ControlRights(GetControl(dr.Item(SU.Fields.ControlName.ToString).ToString), intUsePermissionType)

                ElseIf enumFormPermissionType = SU.LookUpValues.PermissionTypes.Node AndAlso dr.Item(SU.Fields.SecurityPermissionType.ToString) Is DBNull.Value Then
                    'Set control security to none
                    ControlRights(GetControl(dr.Item(SU.Fields.ControlName.ToString).ToString), SU.LookUpValues.PermissionTypes.Node)
                Else
                    ' SecurityPermissionType may be an enum name or number. A value that fails to
                    ' parse falls back to Node.
                    If dr.Item(SU.Fields.SecurityPermissionType.ToString) IsNot DBNull.Value Then
                        'Control has an override  permission

                        Try

                            'Set control security based on SecurityPermissionType or sU.LookUpValues.PermissionTypes.Node
                            ControlRights(GetControl(dr.Item(SU.Fields.ControlName.ToString).ToString), CType([Enum].Parse(GetType(SU.LookUpValues.PermissionTypes), dr.Item(SU.Fields.SecurityPermissionType.ToString).ToString), SU.LookUpValues.PermissionTypes))

                        Catch ex As Exception

                            'Set control security based on sU.LookUpValues.PermissionTypes.Node
                            ControlRights(GetControl(dr.Item(SU.Fields.ControlName.ToString).ToString), SU.LookUpValues.PermissionTypes.Node)
                        End Try
                    Else

                        'Set the control rights to the form's permission type or sU.LookUpValues.PermissionTypes.Node
                        ControlRights(GetControl(dr.Item(SU.Fields.ControlName.ToString).ToString), enumFormPermissionType)
                    End If
                End If

            Next

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

        ' Runs even when the code above failed, because it sits outside the Try.
        MyBase.FormInformationAdditional(ds)
    End Sub

#End Region


    Protected Overrides Sub ReportList()
        ' Pending changes are offered for saving first. Cancel stops the report.
        If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' Reports need a saved employee. A new record is refused like no record.
        If Me.dcMainDataControl.EditDataRow Is Nothing Or Me.dcMainDataControl.DataIsNew Then
            MessageBox.Show("Please select an Employee to print.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' If the summary report form is already open, it is shown and no new report list is
        ' opened.
        If ShowLoadedForm(SU.Forms.frmPrRpPrSummaryDetailed.ToString) Then Exit Sub

        Dim fl As New frmSuReportList
        If Not Me.dcMainDataControl Is Nothing Then
            If Not Me.dcMainDataControl.IdentityControl Is Nothing Then
                ' The report list is filtered on the employee key taken from the identity
                ' control's text.
                fl.ParameterValue = Me.dcMainDataControl.IdentityControl.Text
                fl.ParameterType = SU.RwParameterTypes.EmployeeKey
            End If
        End If

        fl.IdFieldName = Me.IdFieldName
        fl.SearchParameters = New SqlParameter() {New SqlParameter("@FormKey", FormKey), New SqlParameter("@ParameterTypeKey", SU.RwParameterTypes.EmployeeKey), New SqlParameter("@UserKey", SystemSettings.CurrentUserKey)}
        fl.Icon = Me.Icon
        fl.Show()
    End Sub

    Private Sub GroupByCheckBoxClicked(ByVal sender As Object, ByVal e As JalnoRen.SasControls.GroupByCheckBoxEventArgs) Handles chkWagesSelectedGroupBy.GroupByCheckBoxClicked, chkTaxesSelectedGroupBy.GroupByCheckBoxClicked, chkDeductionsSelectedGroupBy.GroupByCheckBoxClicked
        'Parameters
        'e.CheckState - CheckState.Checked or CheckState.Unchecked is selected
        'e.GroupByRow - Group by Row

        GridSelectAll(e.GroupByRow, e.CheckState = CheckState.Checked)
    End Sub

    ''' <summary>
    ''' Blocks unchecking Active while the employee has batch entries or a payroll is in progress.
    ''' Checking Active is never blocked.
    ''' </summary>
    Private Sub chkActive_BeforeCheckStateChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles chkActive.BeforeCheckStateChanged
        'Employee was checked and a payroll record exists.  If a payroll record has been submitted, this employee record should not be unchecked

        Try
            If Me.chkActive.Checked Then
                ' Changes made while a record is loaded or saved are not checked. A record with
                ' key 0 is not saved yet and is not checked either.
                If Me.dcMainDataControl.InDataEditEvents Then Exit Sub
                If Me.dcMainDataControl.InDataSaveEvents Then Exit Sub
                If Me.dcMainDataControl.PrimaryKey = 0 Then Exit Sub
            Else

                'Checking active checkbox. No validation required
                Exit Sub
            End If

            Dim dsBatches As DataView = BusLayer.GetDataView(SU.Procedures.Search.Employee_Batches.ToString, "@" & SU.Fields.EmployeeKey.ToString, Me.dcMainDataControl.PrimaryKey)

            ' With no batches, this is reached only when a payroll is in progress. That case gets
            ' the fixed message below.
            If dsBatches.Count = 0 And bolPayrollInProgress = False Then Exit Sub

            ' Cancel is set before the message is built, so the change stays blocked even if
            ' building or showing the message throws into the Catch.
            e.Cancel = True

            Dim strMessage As New System.Text.StringBuilder
            ' Batch keys are listed in ascending order.
            dsBatches.Sort = SU.Fields.BatchKey.ToString

            For Each view As DataRowView In dsBatches
                EVDERELStrings.StringBuilderAppend(strMessage, "This employee cannot be inactivated with entries in the following batch(es):" & Environment.NewLine, Environment.NewLine, EVDERELStrings.StringValue(view.Row, SU.Fields.BatchKey.ToString))
            Next

            If strMessage.Length = 0 Then
                strMessage.Append("There is a payroll in progress. This employee cannot be inactivated.")
            End If
            MessageBox.Show(strMessage.ToString, SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' Any change made by hand needs a Yes. No is the default button, so pressing Enter keeps the
    ''' current value. Changes made while a record is loaded skip the prompt.
    ''' </summary>
    Private Sub chkWebLinkW2Consent_BeforeCheckStateChanged(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles chkWebLinkW2Consent.BeforeCheckStateChanged

        Try
            If dcMainDataControl.InDataEditEvents = False Then
                If Me.chkWebLinkW2Consent.Checked Then
                    If MessageBox.Show("The employee authorized their consent through Web Link. Are you sure you want to continue unselecting this field?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        e.Cancel = True
                    End If
                Else
                    If MessageBox.Show("The employee should authorize their consent through Web Link. Are you sure you want to continue selecting this field?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                        e.Cancel = True
                    End If
                End If
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
End Class
