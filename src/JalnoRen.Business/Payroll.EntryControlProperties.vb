' Configures a Payroll data-entry control from the field it is bound to and, for several fields,
' from the name of the form that hosts it, setting its select, search and lookup procedures,
' drop-down lists, default text and search buttons. Fields not handled here, and some
' form-specific cases, are handed to the base class's SetControlProperties. After a field handled
' here is set up, a combo control is passed on once more, cast to SuComboEntry, for combo-specific
' setup. Any exception is logged rather than raised. Option Compare Text makes the string
' comparisons in the Select Case blocks case-insensitive.
Option Compare Text

Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports JalnoRen.SasControls.ComboEntry
Imports JalnoRen.SasControls.DateTimeEntry
Imports JalnoRen.SasControls.NumericEntry
Imports JalnoRen.SasControls.TextEntry
Imports JalnoRen.SasControls.YesNoComboEntry
Imports JalnoRen.SasGrid
Imports NortaNix
Imports EVDEREL

Imports System.Windows.Forms

Partial Public Class Payroll
    Inherits SasBusiness

#Region " Controls "

    ''' <summary>
    ''' Overrides the base setup. The parameter is ByRef, but this body only sets members of the
    ''' control and never assigns a new control to it.
    ''' </summary>
    Friend Overrides Sub SetControlProperties(ByRef suEntry1 As JalnoRen.SasControls.SuControlParent)

        ' Any exception raised while configuring is caught below and only logged, so the caller
        ' sees no error and the control may be left partly configured.
        Try

            ' A parent form should have been defined before we are using the set control properties functionality.

            With suEntry1

                ' Each handled field returns here, or is configured and then falls through to the
                ' combo step at the end; Case Else defers the whole job to the base class.
                Select Case .DataFieldName

                    Case SU.Fields.hrs_fm_o_no, SU.Fields.hrs_line_ins_by

                        ' On the billing-code state form, the base class sets up both fields. The
                        ' ID-column check below still runs afterwards.
                        If .SasForm.Name = SU.Forms.wcc_billing_code_state_maint.ToString Then

                            MyBase.SetControlProperties(suEntry1)

                        Else

                            ' Both fields use hrs_line_ins_by as the third select argument.
                            ' hrs_line_ins_by passes 0 as the first argument, while hrs_fm_o_no
                            ' passes its own field name.
                            If .DataFieldName = SU.Fields.hrs_line_ins_by Then .SetSelectInformation(0, 0, SU.Fields.hrs_line_ins_by) Else .SetSelectInformation(.DataFieldName, 0, SU.Fields.hrs_line_ins_by)

                            ' Combo controls and ID-column controls get the rate select and search
                            ' procedures. Any other control gets no procedures and is only flagged
                            ' for additional validation.
                            If TypeOf (suEntry1) Is SuComboEntry Or .IDColumn Then

                                .ProcedureSelect = SU.Procedures.Select.hrs_rate_Select ' 371)
                                .ProcedureSearch = SU.Procedures.Search.prl_hrs_s_fm_o_no_Full_Search ' 311)

                            Else

                                .RequiresAdditionalValidation = True

                            End If

                        End If

                        ' This runs on every form, including the one handled by the base class, so
                        ' an ID-column control is always flagged.
                        If .IDColumn = True Then .RequiresAdditionalValidation = True


                    ' Only combo controls are configured. A non-combo control bound to these
                    ' fields gets no setup at all, not even from the base class.
                    Case SU.Fields.wcc_ins_ratio_no, SU.Fields.acct_ref_wcc

                        If TypeOf (suEntry1) Is SuComboEntry Then

                            .SetSelectInformation(.DataFieldName, 0, .DataFieldName)
                            .SetSearchInformation(SU.Fields.wcc_master_no, , SU.Fields.wcc_master_no, True)
                            ' A descending sort lists the highest master numbers first in the
                            ' search grid.
                            .SearchColumnSorts = {New NortaNix.ColumnSort(SU.Fields.wcc_master_no.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Descending)}
                            .ProcedureSearch = SU.Procedures.Search.wcc_master_ratio_no_Default_Full_Search ' 417)
                            .EditType = EditTypes.Combo

                        End If

                    Case SU.Fields.row_no

                        ' This branch is chosen by ParentForm rather than SasForm, unlike the
                        ' other form-dependent cases.
                        Select Case .ParentForm.Name

                            Case SU.Forms.prl_hrs_sch_d_maint.ToString, SU.Forms.prl_shift_chg_info_maint.ToString

                                .ProcedureSearch = SU.Procedures.Search.prl_hrs_s_row_no_Full_Search ' 363)
                                .SetSearchInformation(SU.Fields.row_no, , SU.Fields.row_no, True)

                            ' On these two forms the control uses a lookup procedure instead of a
                            ' search. The default prompt text comes from Payroll system data.
                            Case SU.Forms.prl_break_at_t_o_clock_maint.ToString, SU.Forms.prl_hrs_rows_ref_maint.ToString

                                .DefaultText = SystemDataRead(SU.SystemFields.PR.row_prompt.ToString, SU.LookUpValues.Modules.Payroll)
                                .ProcedureLookup = SU.Procedures.LookUp.GetRowNumber ' 99)

                            ' On all remaining forms the control gets both the Payroll row prompt
                            ' and the row-number search.
                            Case Else

                                .DefaultText = SystemDataRead(SU.SystemFields.PR.row_prompt.ToString, SU.LookUpValues.Modules.Payroll)
                                .ProcedureSearch = SU.Procedures.Search.prl_hrs_s_row_no_Full_Search '363)
                                .SetSearchInformation(SU.Fields.row_no, , SU.Fields.row_no, True)

                        End Select

                    ' This empty case keeps row_no_to out of Case Else, so the base setup is
                    ' skipped; only the combo step at the end can still apply.
                    Case SU.Fields.row_no_to

                    ' The control's Tag names which lookup list fills the drop-down. A Tag that
                    ' matches neither list leaves the control unchanged.
                    Case SU.Fields.AnyCust1Type

                        ' Setup to display a combo drop down.

                        Select Case .Tag.ToString

                            Case SU.LookUpValues.LookUpListDescriptions.ClassCode.ToString

                                ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.ClassCode)

                            Case SU.LookUpValues.LookUpListDescriptions.RateGroups.ToString

                                ' Rate groups are fetched by description. Only rows with
                                ' ShowInList equal to '1' are kept, sorted by description, and the
                                ' list is built from the ListCode and ListDescription columns.
                                Dim dataView1 As New DataView(GetDataSet(SU.Procedures.Search.PRRateGroupsNoCodeSearch.ToString,
                                                                         "@Description", SU.LookUpValues.LookUpListDescriptions.RateGroups.ToString).Tables(0))
                                dataView1.RowFilter = SU.Fields.ShowInList.ToString & "='1'"
                                dataView1.Sort = SU.Fields.ListDescription.ToString
                                ComboBoxDropDownList(suEntry1, SU.Fields.ListCode, SU.Fields.ListDescription, , dataView1)

                        End Select

                    Case SU.Fields.StateCode, SU.Fields.StateCode3_ST, SU.Fields.StateCode1, SU.Fields.StateCode2, SU.Fields.StateCode3, SU.Fields.StateCode4, SU.Fields.StateCode5, SU.Fields.StateCode6, SU.Fields.StateCode7, SU.Fields.StateCode1_ST, SU.Fields.StateCode2_ST

                        If TypeOf (suEntry1) Is SuComboEntry Then

                            Dim comboEntry1 As SuComboEntry = CType(suEntry1, SuComboEntry)

                            ' EVDERELStrings.ToString is used on the Tag here, rather than
                            ' Tag.ToString as in the AnyCust1Type case.
                            Select Case EVDERELStrings.ToString(suEntry1.Tag)

                                Case SU.LookUpValues.LookUpListDescriptions.ClassCode.ToString

                                    ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.ClassCode)

                                Case SU.LookUpValues.CustomFields.FederalState.ToString, SU.LookUpValues.CustomFields.Locality_State.ToString, _
                                    SU.LookUpValues.CustomFields.Locality_1_State.ToString, SU.LookUpValues.CustomFields.Locality_ST_State.ToString, _
                                    SU.LookUpValues.CustomFields.Locality_Local_State.ToString

                                    ' State lists come from the Payroll states lookup, fed by a
                                    ' default-type search whose @ID is the control's Tag. The key
                                    ' field becomes the bound field, while search results are
                                    ' matched on state_code.
                                    ComboBoxDropDownList(comboEntry1, SU.LookUpValues.Modules.Payroll, SU.LookUpTypes.states, , GetDataView(SU.Procedures.Search.co_s_tx_DefaultTypeSearch.ToString, "@ID", suEntry1.Tag))
                                    .KeyFieldName = .DataFieldName
                                    .SearchKeyFieldName = SU.Fields.state_code

                            End Select

                        End If

                        ' Search add and edit buttons are hidden for every state-code control,
                        ' whether or not it is a combo.
                        .SearchAddButton = False : .SearchEditButton = False

                    Case SU.Fields.arbitrary_block_no

                        .SetSelectInformation(SU.Fields.arbitrary_block_no, 0, SU.Fields.arbitrary_block_no)
                        ' They can enter a new one if needed.
                        .SearchAddButton = False : .SearchEditButton = False

                        ' The select information above applies on every form. The search key,
                        ' sort, procedure and edit type depend on the hosting form.
                        Select Case .SasForm.Name

                            Case SU.Forms.wcc_deduction_history_recalculate_maint.ToString

                                .SetSearchInformation(SU.Fields.row_no, 0, SU.Fields.row_no, True)
                                .SearchColumnSorts = {New NortaNix.ColumnSort(SU.Fields.row_no.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Descending)}
                                .ProcedureSearch = SU.Procedures.Search.row_no_Default_Full_Search ' 146 ' Default full search
                                ' Unlike the Case Else branch, this form shows the field as a
                                ' plain search rather than a combo.
                                .EditType = EditTypes.Search

                            Case SU.Forms.wcc_billing_line_maint.ToString, SU.Forms.wcc_final_billing_cutoff_maint.ToString,
                                SU.Forms.wps_submission_maint.ToString, SU.Forms.wcc_mod_maint.ToString,
                                SU.Forms.wcc_ded_maint.ToString, SU.Forms.wcc_billing_code_maint.ToString,
                                SU.Forms.wcc_def_desc_maint.ToString
                                ' Other edit do not allow the user to add a new record.

                                .SetSearchInformation(SU.Fields.AcctRefNo, 0, SU.Fields.AcctRefNo, True)
                                .SearchColumnSorts = {New NortaNix.ColumnSort(SU.Fields.AcctRefNo.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Descending)}
                                .ProcedureSearch = SU.Procedures.Search.acct_ref_master_Default_Search '418
                                .EditType = EditTypes.Search

                            ' On the CR account form, the field searches ledger accounts by
                            ' account number, newest first.
                            Case SU.Forms.CRAccount.ToString

                                .SetSearchInformation(SU.Fields.account_no, 0, SU.Fields.account_no, True)
                                .SearchColumnSorts = {New NortaNix.ColumnSort(SU.Fields.account_no.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Descending)}
                                .ProcedureSearch = SU.Procedures.Search.co_ledg_master_Full_Search '380
                                .EditType = EditTypes.Search

                            ' The credit forms keep only the select information and hidden
                            ' buttons, with no search procedure.
                            Case SU.Forms.cl_credit_maint.ToString, SU.Forms.cl_credit_credit_maint.ToString

                                ' Do nothing.

                            Case Else

                                .SetSearchInformation(SU.Fields.wcc_master_no, 0, SU.Fields.wcc_master_no, True)
                                .SearchColumnSorts = {New NortaNix.ColumnSort(SU.Fields.wcc_master_no.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Descending)}
                                .ProcedureSearch = SU.Procedures.Search.wcc_master_ratio_no_Default_Full_Search '417)
                                ' This matches the ratio setup of the wcc_ins_ratio_no case:
                                ' master search, sorted descending, shown as a combo.
                                .EditType = EditTypes.Combo

                        End Select

                    Case SU.Fields.hr_sch_rate_no

                        If TypeOf (suEntry1) Is SuComboEntry Then

                            Dim comboEntry1 As SuComboEntry = CType(suEntry1, SuComboEntry)
                            ' Schedule rates are fetched with an explicit @Description parameter.
                            ' The form-dependent row filter below then narrows them.
                            Dim dataView1 As DataView = GetDataView(SU.Procedures.Search.PRRateGroupsNoCodeSearch.ToString, _
                                                                    New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@" & SU.Fields.Description.ToString, SU.LookUpValues.LookUpListDescriptions.ScheduleRates.ToString)})

                            Select Case .SasForm.Name

                                Case SU.Forms.wps_employers_name_maint.ToString

                                    dataView1.RowFilter = SU.Fields.ShowInList.ToString & "='BEDS' AND " & SU.Fields.ListValue.ToString & ">'1'"

                                Case Else

                                    ' On other forms, the rows kept are those whose ShowInList
                                    ' value equals the control's Tag text.
                                    dataView1.RowFilter = SU.Fields.ShowInList.ToString & "='" & .Tag.ToString & "'"

                            End Select

                            ComboBoxDropDownList(comboEntry1, SU.Fields.ListCode, SU.Fields.ListDescription, , dataView1)

                        End If

                    Case SU.Fields.prl_pypr_tx_str_no

                        ' The match is a prefix test, ignoring case, so every form whose name
                        ' begins with cl_sites gets the state-detail setup.
                        If suEntry1.ParentForm.Name.StartsWith(SU.Forms.cl_sites.ToString, StringComparison.CurrentCultureIgnoreCase) Then

                            ' The select is keyed on state_ref_no, and the control gets both a
                            ' search and a lookup procedure plus additional validation.
                            .SetSelectInformation(SU.Fields.prl_pypr_tx_str_no, 0, SU.Fields.state_ref_no)
                            .ProcedureSearch = SU.Procedures.Search.GetStateDetail_Search
                            .ProcedureLookup = SU.Procedures.LookUp.GetStateDetail_LookUp
                            .RequiresAdditionalValidation = True
                            ' They can enter a new one if needed.
                            .SearchAddButton = False : .SearchEditButton = False

                        Else

                            MyBase.SetControlProperties(suEntry1)

                            ' Return skips the combo step at the end, leaving the base class as
                            ' the only setup on other forms.
                            Return

                        End If

                    ' These fields only get a class-code drop-down, and only when the control is a
                    ' combo whose Tag is ClassCode. Otherwise they get nothing here.
                    Case SU.Fields.co_div_no, SU.Fields.co_trans_no, SU.Fields.day_1_hr_hrs, SU.Fields.day_2_hr_hrs, SU.Fields.day_3_hr_hrs, _
                        SU.Fields.day_4_hr_hrs, SU.Fields.day_5_hr_hrs, SU.Fields.day_6_hr_hrs, SU.Fields.day_7_hr_hrs, SU.Fields.co_loc_no

                        If TypeOf (suEntry1) Is SuComboEntry Then

                            Dim comboEntry1 As SuComboEntry = CType(suEntry1, SuComboEntry)

                            Select Case EVDERELStrings.ToString(suEntry1.Tag)

                                Case SU.LookUpValues.LookUpListDescriptions.ClassCode.ToString

                                    ' ListDescription is passed for both column arguments, so the
                                    ' class-code list uses the description for both roles.
                                    ComboBoxDropDownList(suEntry1, SU.LookUpValues.LookUpListDescriptions.ClassCode, _
                                                          SU.Fields.ListDescription, SU.Fields.ListDescription)

                            End Select

                        End If

                    Case Else

                        MyBase.SetControlProperties(suEntry1)

                        ' Return skips the combo step below, so unhandled fields get only the base
                        ' class's setup.
                        Return

                End Select

            End With

            ' Only controls configured by a case above reach this point, and combos among them
            ' receive further setup through the SuComboEntry-typed call.
            If TypeOf (suEntry1) Is SuComboEntry Then

                SetControlProperties(CType(suEntry1, SuComboEntry))

            End If

        Catch ex As Exception

            ' The method name is logged with the exception so the failing setup can be traced.
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name)

        End Try

    End Sub 'SetControlProperties

#End Region 'Controls

End Class ' Payroll.vb
