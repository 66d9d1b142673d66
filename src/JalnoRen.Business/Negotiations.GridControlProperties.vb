' Sets up a SuGrid's columns, drop-down lists, column groups, number formats and cell editability
' for the negotiation screens, choosing the layout from the parent form and the grid's data table
' name. Grids on the search form only get custom drop-downs for the negotiations search result.
' Every other grid is routed by DataTableName, and tables not listed fall back to the SasBusiness
' base setup. Once configured, the grid is flagged Initialized and its SortFields are pushed into
' its DataView. Option Compare Text makes the = and <> string comparisons in this file
' case-insensitive, including the form-name test.
Option Compare Text

Imports System.Data.SqlClient
Imports NortaNix
Imports JalnoRen.SasControls
Imports EVDEREL.EVDERELNumbers
Imports Infragistics.Win.UltraWinGrid
Imports System.Windows.Forms

Partial Public Class Negotiations
    Inherits SasBusiness

    ''' <summary>
    ''' Overrides the SasBusiness routine for Negotiations. It may run again on the same grid, so
    ''' parts that add things, such as the column groups, check first whether they already exist.
    ''' </summary>
    Friend Overrides Sub SetControlProperties(ByRef suGrid1 As SasControls.SuGrid)
        ' Every failure inside is caught below and logged or dropped, so a bad column key or a
        ' conversion error leaves the grid only partly configured instead of raising to the
        ' caller.
        Try
            With suGrid1
                ' Don't do anything if Columns haven't been created yet.
                If .DisplayLayout.Bands(0).Columns.Count = 0 Then Exit Sub

                ' This proc can be called if DataView is empty at empty set init time.
                If .DataView Is Nothing Then Exit Sub

                ' Runs for every grid that passes both guards, before any table-specific branch,
                ' so the calls below are applied after it.
                .ColumnFormat()

                Dim TableName As String
                ' SQL is only assigned in the search branch and in the NegPackages case. There it
                ' carries the last-name and first-name field names passed to the employee
                ' drop-down.
                Dim SQL() As String

                ' The search form is recognised only by its parent form's name. Under Option
                ' Compare Text, "FRMSEARCH" would also match.
                If (.ParentForm.Name = "frmSearch") Then
                    TableName = .DataView.Table.TableName

                    ' Only the negotiations search result gets custom drop-downs. Any other table
                    ' shown on the search form uses the base class setup.
                    If TableName = SU.Procedures.Search.pSearchNegotiations.ToString Then
                        SQL = New String() {SU.Fields.PA_LastName.ToString, SU.Fields.PA_FirstName.ToString}
                        ' These three drop-downs match the NegPackages case below and should be
                        ' kept in step with it. The employee list is the only one that takes the
                        ' name-field array plus a trailing False; the package and pay code lists
                        ' take a single ID field name.
                        .DropDownList(0, SU.Fields.PA_EmployeeID.ToString, SU.Fields.EmployeeID.ToString, SU.Fields.PA_FullNameReverse.ToString, "", "Employee ID", EditTypes.edtDropDownList, 0, True, False, SQL, False)
                        .DropDownList(0, SU.Fields.NR_PackageID.ToString, SU.Fields.NR_PackageID.ToString, SU.Fields.NR_Name.ToString, "", "Package ID", EditTypes.edtDropDownList, 0, True, False, SU.Fields.NR_ID.ToString)
                        .DropDownList(0, SU.Fields.PL_PayCodeID.ToString, SU.Fields.PL_PayCodeID.ToString, SU.Fields.PL_Description.ToString, "", "Pay Code ID", EditTypes.edtDropDownList, 0, True, False, SU.Fields.PL_ID.ToString)
                    Else
                        MyBase.SetControlProperties(suGrid1)
                    End If
                Else
                    Select Case .DataTableName
                        ' Negotiations deliberately gets no table-specific settings and does not
                        ' call the base class, but it still reaches the Initialized flag and the
                        ' sort at the end.
                        Case SU.Tables.Negotiations

                        Case SU.Tables.NegSteps
                            ' The column collection is cleared before the step and lane drop-downs
                            ' are added. The same four calls appear in the NegExitStep,
                            ' NegRecurringPay and NegTrailer cases. Step descriptions bind to the
                            ' NL_NegotiationLanePeriod columns and lane descriptions to the
                            ' NL_NegotiationPeriod columns. All four use edtDropDownValidate
                            ' rather than edtDropDownList.
                            .ColumnCollectionClear()
                            .DropDownList(0, SU.Fields.NL_NegotiationLanePeriodStart.ToString, SU.Fields.SL_StepsDesc.ToString, SU.Fields.SL_StepsDesc.ToString, "", "Starting Step", EditTypes.edtDropDownValidate, _
                                          0, True, False, SU.Fields.SL_StepsID.ToString)
                            .DropDownList(0, SU.Fields.NL_NegotiationLanePeriodEnd.ToString, SU.Fields.SL_StepsDesc.ToString, SU.Fields.SL_StepsDesc.ToString, "", "Ending Step", EditTypes.edtDropDownValidate, _
                                          0, True, False, SU.Fields.SL_StepsID.ToString)
                            .DropDownList(0, SU.Fields.NL_NegotiationPeriodStart.ToString, SU.Fields.LL_LaneDesc.ToString, SU.Fields.LL_LaneDesc.ToString, "", "Starting Lane", EditTypes.edtDropDownValidate, _
                                          0, True, False, SU.Fields.LL_LaneID.ToString)
                            .DropDownList(0, SU.Fields.NL_NegotiationPeriodEnd.ToString, SU.Fields.LL_LaneDesc.ToString, SU.Fields.LL_LaneDesc.ToString, "", "Ending Lane", EditTypes.edtDropDownValidate, _
                                          0, True, False, SU.Fields.LL_LaneID.ToString)
                            ' Attaches the Contract_Now lookup list, shown through
                            ' LK_ListDescReverse, and passes the week-number field and its
                            ' description field along with it.
                            GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.Contract_Now, SU.Fields.LK_ListDescReverse, False, SU.Fields.FI_WeekNumber, SU.Fields.NW_WeekNumberDesc)
                            ' NL_OT is limited by a validation mask of the characters 0 to 4 and
                            ' by a length of 1. The default of 2 set two lines down is therefore
                            ' one of the accepted entries.
                            .ColumnValidateMaskSet(SU.Fields.NL_OT.ToString, "01234")
                            .ColumnLength(SU.Fields.NL_OT.ToString, 1)
                            .DefaultValue(SU.Fields.NL_OT.ToString) = 2

                        Case SU.Tables.NegDeductions
                            ' Deductions only hide the taxable indicator column; no drop-downs are
                            ' added for this table.
                            .ColumnHide(SU.Fields.NL_NegTaxableInd.ToString, True)

                        Case SU.Tables.NegUnions
                            ' Union rows get deduction and tax drop-downs, keyed by the UR_
                            ' deduction and tax ID fields.
                            .DropDownList(0, SU.Fields.DN_DeductionID.ToString, SU.Fields.DN_DeductionID.ToString, SU.Fields.DN_Description.ToString, "", "Deduction ID", EditTypes.edtDropDownList, 0, True, False, SU.Fields.UR_DeductionID.ToString)
                            .DropDownList(0, SU.Fields.SU_TaxID.ToString, SU.Fields.SU_TaxID.ToString, SU.Fields.TX_TaxDescription.ToString, "", "Tax ID", EditTypes.edtDropDownList, 0, True, False, SU.Fields.UR_TaxID.ToString)

                        Case SU.Tables.NegPackages
                            ' Same name-field array and drop-downs as the search branch, so
                            ' packages edited here and packages found on the search form show the
                            ' same lists.
                            SQL = New String() {SU.Fields.PA_LastName.ToString, SU.Fields.PA_FirstName.ToString}
                            .DropDownList(0, SU.Fields.PA_EmployeeID.ToString, SU.Fields.EmployeeID.ToString, SU.Fields.PA_FullNameReverse.ToString, "", "Employee ID", EditTypes.edtDropDownList, 0, True, False, SQL, False)
                            .DropDownList(0, SU.Fields.NR_PackageID.ToString, SU.Fields.NR_PackageID.ToString, SU.Fields.NR_Name.ToString, "", "Package ID", EditTypes.edtDropDownList, 0, True, False, SU.Fields.NR_ID.ToString)
                            .DropDownList(0, SU.Fields.PL_PayCodeID.ToString, SU.Fields.PL_PayCodeID.ToString, SU.Fields.PL_Description.ToString, "", "Pay Code ID", EditTypes.edtDropDownList, 0, True, False, SU.Fields.PL_ID.ToString)

                        Case SU.Tables.NegCodeDetail
                            ' SortFields is set to the sequence column and the band's existing
                            ' sorted columns are cleared. This leaves the sequence column,
                            ' re-added further down, as the only sort on the band and, through the
                            ' final step, on the DataView.
                            .SortFields = SU.Fields.sg_seqOrder.ToString
                            .DisplayLayout.Bands(0).SortedColumns.Clear()

                            Dim Band As Infragistics.Win.UltraWinGrid.UltraGridBand = .DisplayLayout.Bands(0)
                            Dim PosibleNewGroup As UltraGridGroup

                            ' Groups are only built while the band has none. On a later call the
                            ' existing four groups are kept as they are, and only the formats,
                            ' styles, headers and activation below are applied again.
                            If Band.Groups.Count = 0 Then
                                ' Groups don't exist yet.
                                PosibleNewGroup = New UltraGridGroup
                                Band.Groups.Add(PosibleNewGroup)
                                ' The first group, keyed "General" with a blank caption, holds
                                ' only the sequence column, which shows an ascending sort
                                ' indicator.
                                PosibleNewGroup.Columns.Add(Band.Columns(SU.Fields.sg_seqOrder.ToString))
                                PosibleNewGroup.Key = "General"
                                PosibleNewGroup.Header.Caption = ""
                                PosibleNewGroup.Columns(SU.Fields.sg_seqOrder.ToString).SortIndicator = SortIndicator.Ascending

                                PosibleNewGroup = New UltraGridGroup
                                Band.Groups.Add(PosibleNewGroup)
                                ' "CurrentRates" groups the contract value, the current pay rate
                                ' amount and the current rate total.
                                PosibleNewGroup.Columns.Add(Band.Columns(SU.Fields.cl_ContractValue.ToString))
                                PosibleNewGroup.Columns.Add(Band.Columns(SU.Fields.PLD_PayRateAmount.ToString))
                                PosibleNewGroup.Columns.Add(Band.Columns(SU.Fields.pl_rateTotal.ToString))
                                PosibleNewGroup.Key = "CurrentRates"
                                PosibleNewGroup.Header.Caption = "Payroll Current Rates"

                                PosibleNewGroup = New UltraGridGroup
                                Band.Groups.Add(PosibleNewGroup)
                                ' "NewRates" groups the code description with the "PR_"-prefixed
                                ' copies of the employee, employer and total amounts. The
                                ' unprefixed columns with the same base names go into the fourth
                                ' group, so both sets must exist in the band.
                                PosibleNewGroup.Columns.Add(Band.Columns(SU.Fields.CodeDesc.ToString))
                                PosibleNewGroup.Columns.Add(Band.Columns.Item("PR_" & SU.Fields.nl_EmployeeAmount.ToString))
                                PosibleNewGroup.Columns.Add(Band.Columns.Item("PR_" & SU.Fields.nl_EmployerAmount.ToString))
                                PosibleNewGroup.Columns.Add(Band.Columns.Item("PR_" & SU.Fields.nl_rateTotal.ToString))
                                PosibleNewGroup.Key = "NewRates"
                                PosibleNewGroup.Header.Caption = "Payroll New Rates"

                                ' "NegotiationsRates" holds the unprefixed nl_ amount columns.
                                ' Groups are added in this order: General, CurrentRates, NewRates,
                                ' NegotiationsRates.
                                PosibleNewGroup = New UltraGridGroup
                                Band.Groups.Add(PosibleNewGroup)
                                PosibleNewGroup.Columns.Add(Band.Columns(SU.Fields.nl_EmployeeAmount.ToString))
                                PosibleNewGroup.Columns.Add(Band.Columns(SU.Fields.nl_EmployerAmount.ToString))
                                PosibleNewGroup.Columns.Add(Band.Columns(SU.Fields.nl_rateTotal.ToString))
                                PosibleNewGroup.Key = "NegotiationsRates"
                                PosibleNewGroup.Header.Caption = "Negotiations Rates"
                            End If
                            ' Only the local reference is dropped; the groups stay attached to the
                            ' grid's band.
                            Band = Nothing

                            ' Re-adds the sequence column after the clear above, so rows are
                            ' ordered by sequence.
                            .SortedColumnsAdd(SU.Fields.sg_seqOrder.ToString)
                            ' The money format puts thousands separators on the integer part and
                            ' shows two to four decimals. For example, 1234.5 shows as "1,234.50",
                            ' 1234.56789 as "1,234.5679" and 0.5 as ".50", because the leading #
                            ' prints no zero.
                            .SetColumnFormat(SU.Fields.cl_ContractValue.ToString, "#,###.00##")
                            .SetColumnFormat(SU.Fields.PLD_PayRateAmount.ToString, "#,###.00##")
                            .SetColumnFormat(SU.Fields.pl_rateTotal.ToString, "#,###.00##")
                            .SetColumnFormat("PR_" & SU.Fields.nl_EmployeeAmount.ToString, "#,###.00##")
                            .SetColumnFormat("PR_" & SU.Fields.nl_EmployerAmount.ToString, "#,###.00##")
                            .SetColumnFormat("PR_" & SU.Fields.nl_rateTotal.ToString, "#,###.00##")
                            .SetColumnFormat(SU.Fields.nl_EmployeeAmount.ToString, "#,###.00##")
                            .SetColumnFormat(SU.Fields.nl_EmployerAmount.ToString, "#,###.00##")
                            .SetColumnFormat(SU.Fields.nl_rateTotal.ToString, "#,###.00##")
                            ' Every grouped column is made read-only except nl_EmployeeAmount and
                            ' nl_EmployerAmount. Those two are left to the activation switch
                            ' below, which decides which of them can be edited.
                            .ColumnStyleSet(SU.Fields.sg_seqOrder.ToString, SuGrid.ColumnStyles.ReadOnly_Input, 0)
                            .ColumnStyleSet(SU.Fields.cl_ContractValue.ToString, SuGrid.ColumnStyles.ReadOnly_Input, 0)
                            .ColumnStyleSet(SU.Fields.PLD_PayRateAmount.ToString, SuGrid.ColumnStyles.ReadOnly_Input, 0)
                            .ColumnStyleSet(SU.Fields.pl_rateTotal.ToString, SuGrid.ColumnStyles.ReadOnly_Input, 0)
                            .ColumnStyleSet(SU.Fields.CodeDesc.ToString, SuGrid.ColumnStyles.ReadOnly_Input, 0)
                            .ColumnStyleSet("PR_" & SU.Fields.nl_EmployeeAmount.ToString, SuGrid.ColumnStyles.ReadOnly_Input, 0)
                            .ColumnStyleSet("PR_" & SU.Fields.nl_EmployerAmount.ToString, SuGrid.ColumnStyles.ReadOnly_Input, 0)
                            .ColumnStyleSet("PR_" & SU.Fields.nl_rateTotal.ToString, SuGrid.ColumnStyles.ReadOnly_Input, 0)
                            .ColumnStyleSet(SU.Fields.nl_rateTotal.ToString, SuGrid.ColumnStyles.ReadOnly_Input, 0)
                            ' Headers tell the "PR_" new payroll amounts apart from the negotiated
                            ' amounts that share the same base field names.
                            .ColumnHeader("PR_" & SU.Fields.nl_EmployeeAmount.ToString, "New Employee Rate")
                            .ColumnHeader("PR_" & SU.Fields.nl_EmployerAmount.ToString, "New Employer Rate")
                            .ColumnHeader("PR_" & SU.Fields.nl_rateTotal.ToString, "New Rate Total")
                            .ColumnHeader(SU.Fields.nl_EmployeeAmount.ToString, "Employee Rate")
                            .ColumnHeader(SU.Fields.nl_EmployerAmount.ToString, "Employer Rate")
                            .ColumnHeader(SU.Fields.nl_rateTotal.ToString, "Rate Total")

                            ' Reads PLC_ID from the data control's current edit row. For tax types
                            ' only the employer amount is editable, for entered contributions only
                            ' the employee amount is editable, and for any other value both are.
                            Select Case IntegerValue(suGrid1.SuDataControl.EditDataRow, SU.Fields.PLC_ID.ToString)
                                Case SU.PLC_IDs.TaxEntered, SU.PLC_IDs.TaxFixedRates
                                    .ColumnCellActivation(SU.Fields.nl_EmployeeAmount.ToString, Activation.Disabled)
                                    .ColumnCellActivation(SU.Fields.nl_EmployerAmount.ToString, Activation.AllowEdit)
                                Case SU.PLC_IDs.ContributionEntered
                                    .ColumnCellActivation(SU.Fields.nl_EmployeeAmount.ToString, Activation.AllowEdit)
                                    .ColumnCellActivation(SU.Fields.nl_EmployerAmount.ToString, Activation.Disabled)
                                Case Else
                                    .ColumnCellActivation(SU.Fields.nl_EmployeeAmount.ToString, Activation.AllowEdit)
                                    .ColumnCellActivation(SU.Fields.nl_EmployerAmount.ToString, Activation.AllowEdit)
                            End Select
                        Case SU.Tables.NegExitStep
                            .ColumnCollectionClear()
                            .DropDownList(0, SU.Fields.NL_NegotiationLanePeriodStart.ToString, SU.Fields.SL_StepsDesc.ToString, SU.Fields.SL_StepsDesc.ToString, "", "Starting Step", EditTypes.edtDropDownValidate, _
                                          0, True, False, SU.Fields.SL_StepsID.ToString)
                            .DropDownList(0, SU.Fields.NL_NegotiationLanePeriodEnd.ToString, SU.Fields.SL_StepsDesc.ToString, SU.Fields.SL_StepsDesc.ToString, "", "Ending Step", EditTypes.edtDropDownValidate, _
                                          0, True, False, SU.Fields.SL_StepsID.ToString)
                            .DropDownList(0, SU.Fields.NL_NegotiationPeriodStart.ToString, SU.Fields.LL_LaneDesc.ToString, SU.Fields.LL_LaneDesc.ToString, "", "Starting Lane", EditTypes.edtDropDownValidate, _
                                          0, True, False, SU.Fields.LL_LaneID.ToString)
                            .DropDownList(0, SU.Fields.NL_NegotiationPeriodEnd.ToString, SU.Fields.LL_LaneDesc.ToString, SU.Fields.LL_LaneDesc.ToString, "", "Ending Lane", EditTypes.edtDropDownValidate, _
                                          0, True, False, SU.Fields.LL_LaneID.ToString)
                            ' NL_ExitStep cells get the edit-button style; this routine sets no
                            ' other property on that column.
                            .ColumnStyle(SU.Fields.NL_ExitStep.ToString, Infragistics.Win.UltraWinGrid.ColumnStyle.EditButton)
                        Case SU.Tables.EditLogs
                            ' Edit logs get a column filter on AL_TableName using the Equals
                            ' operator, with the arguments as passed.
                            .ColumnFilterAdd(SU.Fields.AL_TableName.ToString, 0, FilterComparisionOperator.Equals, True, True)
                        Case SU.Tables.NegExtendServices

                            ' Each time this case runs, the week-number list is loaded from the
                            ' database through the pSearchNegWeeks procedure. The
                            ' Deductions_WeekNumbers list description is passed as @Description.
                            Dim Dv As DataView = GetDataView(SU.Procedures.Search.pSearchNegWeeks.ToString, New SqlParameter("@Description", _
                                SU.LookUpValues.LookUpListDescriptions.Deductions_WeekNumbers.ToString))

                            Dim Col As DataColumnCollection = Dv.Table.Columns

                            ' Captions are renamed and two indicator columns are removed from the
                            ' loaded table before it becomes the drop-down source.
                            ' DataColumnCollection.Remove throws if either column is missing,
                            ' which ends up in the Catch below.
                            Col(SU.Fields.NW_WeekNumberDesc.ToString).Caption = "Week Number Description"
                            Col(SU.Fields.NW_WeekNumberID.ToString).Caption = "Week Number"
                            Col.Remove(SU.Fields.NW_CurrentWeekNumberInd.ToString)
                            Col.Remove(SU.Fields.NW_NegotiateInd.ToString)
                            Col = Nothing

                            ' This overload takes the prepared DataView directly instead of a
                            ' lookup ID field. DN_WeekNumber is bound to FI_WeekNumber and shows
                            ' NW_WeekNumberDesc.
                            .DropDownList(0, SU.Fields.DN_WeekNumber.ToString, SU.Fields.FI_WeekNumber.ToString, SU.Fields.NW_WeekNumberDesc.ToString, "", "", "Week Number for Deductions", EditTypes.edtDropDownList, 5, True, Dv, False, "")
                            ' The number-of-pays column is hidden once the week-number drop-down
                            ' is in place.
                            .ColumnHide(SU.Fields.DN_NumberOfPays.ToString, True)
                        Case SU.Tables.NegRecurringPay
                            .ColumnCollectionClear()
                            .DropDownList(0, SU.Fields.NL_NegotiationLanePeriodStart.ToString, SU.Fields.SL_StepsDesc.ToString, SU.Fields.SL_StepsDesc.ToString, "", "Starting Step", EditTypes.edtDropDownValidate, _
                                          0, True, False, SU.Fields.SL_StepsID.ToString)
                            .DropDownList(0, SU.Fields.NL_NegotiationLanePeriodEnd.ToString, SU.Fields.SL_StepsDesc.ToString, SU.Fields.SL_StepsDesc.ToString, "", "Ending Step", EditTypes.edtDropDownValidate, _
                                          0, True, False, SU.Fields.SL_StepsID.ToString)
                            .DropDownList(0, SU.Fields.NL_NegotiationPeriodStart.ToString, SU.Fields.LL_LaneDesc.ToString, SU.Fields.LL_LaneDesc.ToString, "", "Starting Lane", EditTypes.edtDropDownValidate, _
                                          0, True, False, SU.Fields.LL_LaneID.ToString)
                            .DropDownList(0, SU.Fields.NL_NegotiationPeriodEnd.ToString, SU.Fields.LL_LaneDesc.ToString, SU.Fields.LL_LaneDesc.ToString, "", "Ending Lane", EditTypes.edtDropDownValidate, _
                                          0, True, False, SU.Fields.LL_LaneID.ToString)
                            ' Step and lane rates and amounts use the same two-to-four-decimal
                            ' money format as the code detail grid.
                            .SetColumnFormat(SU.Fields.SL_StepsRate.ToString, "#,###.00##")
                            .SetColumnFormat(SU.Fields.LL_LaneRate.ToString, "#,###.00##")
                            .SetColumnFormat(SU.Fields.SL_StepsAmount.ToString, "#,###.00##")
                            .SetColumnFormat(SU.Fields.LL_LaneAmount.ToString, "#,###.00##")
                            ' Defaults NL_OT to 2 as in NegSteps, but no mask or length limit is
                            ' set for it here.
                            .DefaultValue(SU.Fields.NL_OT.ToString) = 2
                        Case SU.Tables.NegTrailer
                            .ColumnCollectionClear()
                            .DropDownList(0, SU.Fields.NL_NegotiationLanePeriodStart.ToString, SU.Fields.SL_StepsDesc.ToString, SU.Fields.SL_StepsDesc.ToString, "", "Starting Step", EditTypes.edtDropDownValidate, _
                                          0, True, False, SU.Fields.SL_StepsID.ToString)
                            .DropDownList(0, SU.Fields.NL_NegotiationLanePeriodEnd.ToString, SU.Fields.SL_StepsDesc.ToString, SU.Fields.SL_StepsDesc.ToString, "", "Ending Step", EditTypes.edtDropDownValidate, _
                                          0, True, False, SU.Fields.SL_StepsID.ToString)
                            .DropDownList(0, SU.Fields.NL_NegotiationPeriodStart.ToString, SU.Fields.LL_LaneDesc.ToString, SU.Fields.LL_LaneDesc.ToString, "", "Starting Lane", EditTypes.edtDropDownValidate, _
                                          0, True, False, SU.Fields.LL_LaneID.ToString)
                            .DropDownList(0, SU.Fields.NL_NegotiationPeriodEnd.ToString, SU.Fields.LL_LaneDesc.ToString, SU.Fields.LL_LaneDesc.ToString, "", "Ending Lane", EditTypes.edtDropDownValidate, _
                                          0, True, False, SU.Fields.LL_LaneID.ToString)
                            ' The accrual types lookup list is shown in the Otherameountstype
                            ' column, with the week-number fields passed along.
                            GridLookupValueList(suGrid1, SU.LookUpValues.LookUpListDescriptions.Accruals_AccrualTypes, SU.Fields.Otherameountstype, False, SU.Fields.FI_WeekNumber, SU.Fields.NW_WeekNumberDesc)
                            .DefaultValue(SU.Fields.NL_OT.ToString) = 2
                            ' CInt turns a Tag of Nothing into 0, which takes the Else path. A
                            ' non-numeric Tag throws and is caught below. With Tag 14903 only the
                            ' amount type is editable; otherwise the type is locked, and the rate
                            ' and activation date columns are editable and get the money format.
                            If CInt(.Tag) = 14903 Then
                                .ColumnCellActivation(SU.Fields.Otherameountstype.ToString, Activation.AllowEdit)
                                .ColumnCellActivation(SU.Fields.PLX_PayRateAmount.ToString, Activation.NoEdit)
                                .ColumnCellActivation(SU.Fields.PLX_RateLevel1.ToString, Activation.NoEdit)
                                .ColumnCellActivation(SU.Fields.PLX_RateLevel2.ToString, Activation.NoEdit)
                                .ColumnCellActivation(SU.Fields.PLX_RateLevel3.ToString, Activation.NoEdit)
                                .ColumnCellActivation(SU.Fields.PLP_ActivationDate.ToString, Activation.NoEdit)
                            Else
                                .ColumnCellActivation(SU.Fields.Otherameountstype.ToString, Activation.NoEdit)
                                .ColumnCellActivation(SU.Fields.PLX_PayRateAmount.ToString, Activation.AllowEdit)
                                .ColumnCellActivation(SU.Fields.PLX_RateLevel1.ToString, Activation.AllowEdit)
                                .ColumnCellActivation(SU.Fields.PLX_RateLevel2.ToString, Activation.AllowEdit)
                                .ColumnCellActivation(SU.Fields.PLX_RateLevel3.ToString, Activation.AllowEdit)
                                .ColumnCellActivation(SU.Fields.PLP_ActivationDate.ToString, Activation.AllowEdit)
                                .SetColumnFormat(SU.Fields.PLX_PayRateAmount.ToString, "#,###.00##")
                                .SetColumnFormat(SU.Fields.PLX_RateLevel1.ToString, "#,###.00##")
                                .SetColumnFormat(SU.Fields.PLX_RateLevel2.ToString, "#,###.00##")
                                .SetColumnFormat(SU.Fields.PLX_RateLevel3.ToString, "#,###.00##")
                            End If
                        Case SU.Tables.NegOtherAmountTypes
                            .DropDownList(0, SU.Fields.PL_PayCodeID.ToString, SU.Fields.PL_PayCodeID.ToString, SU.Fields.PL_Description.ToString, "", "Pay Code ID", EditTypes.edtDropDownList, 0, True, False, SU.Fields.PL_ID.ToString)
                            ' ActivateOnly lets a pay code cell be selected but not changed. The
                            ' reference pay code drop-down reuses the same pay code list and ID
                            ' field.
                            .ColumnCellActivation(SU.Fields.PL_PayCodeID.ToString, Activation.ActivateOnly)
                            .DropDownList(0, SU.Fields.PL_RefPayCodeID.ToString, SU.Fields.PL_PayCodeID.ToString, SU.Fields.PL_Description.ToString, "", "Contract Pay Code ID", EditTypes.edtDropDownList, 0, True, False, SU.Fields.PL_ID.ToString)
                        Case Else
                            ' Tables not handled above get the SasBusiness default column setup.
                            MyBase.SetControlProperties(suGrid1)
                    End Select
                End If

                ' Set on every path that gets this far, including the empty Negotiations case and
                ' the base-class fallbacks. It is not set when a guard exits early or an exception
                ' is thrown.
                .Initialized = True

                ' The sort is only applied when SortFields is non-empty. For the code detail grid
                ' it is the sequence column set above.
                If .SortFields <> "" Then .DataView.Sort = .SortFields
            End With

        Catch ex As Exception
            ' The exception is always swallowed. It is only logged when the grid has a SasForm
            ' that is not closing, so errors during form shutdown or on grids without a SasForm
            ' leave no trace.
            If Not suGrid1.SasForm Is Nothing AndAlso Not suGrid1.SasForm.FormIsClosing Then _
                LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

End Class
