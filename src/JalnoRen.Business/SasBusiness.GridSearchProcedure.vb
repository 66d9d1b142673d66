' Picks the stored search procedure for a grid cell's lookup, based on the column key. It also
' fills the SQL parameters and can turn off the Add and Edit buttons through the ByRef arguments.
' A program-type column is first redirected to the key named in its own row. A single Select Case
' then chooses the procedure, sometimes by the grid's table name or owning form, and FullSearch
' usually picks the fuller variant. Option Compare Text makes every string comparison here
' case-insensitive, so "payeekey" and "PayeeKey" hit the same branch. A failure, or a key that
' matches no branch, ends at the final line: an empty name with both buttons off.
Option Compare Text

Imports System.Net.Mail
Imports System.Windows.Forms
Imports ActiveReports.Document
Imports Infragistics
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.DataControls
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports JalnoRen.SasForms
Imports JalnoRen.SasUserControls
Imports JalnoRen.SasViews
Imports JalnoRen.SasViews2
Imports JalnoRen.Data
Imports NortaNix
Imports QueueModeEnum = NortaNix.SU.QueueModeEnum
Imports System.Data
Imports System.Data.SqlClient
Imports System.Reflection

Partial Public Class SasBusiness
    Implements JalnoRen.Interfaces.IBusiness
    Implements System.IDisposable
    ''' <summary>
    ''' Parameters, AddButton and EditButton are outputs. A branch that does not assign Parameters
    ''' leaves the caller's array as it came in. No path ever sets a button to True, so this method
    ''' can only hide buttons. When the procedure name is empty, the caller has nothing to search
    ''' with.
    ''' </summary>
    Friend Overridable Function SearchProcedure(ByRef suGrid1 As SasControls.SuGrid,
                                  ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, strColKey As String, strParentColKey As String,
                                  ByRef Parameters() As System.Data.SqlClient.SqlParameter, ByRef AddButton As Boolean, ByRef EditButton As Boolean,
                                  ByVal FullSearch As Boolean) As String
        ' Any exception, such as a column missing from the row, is logged with this method's name.
        ' Control then drops to the default return at the end.
        Try
            ' A program-type column holds no fixed lookup, so the row says which field it stands
            ' for. For example, a TextFieldName cell of "PayeeKey" sends the call to the payee
            ' branch below. Both conditions are plain comparisons, so the non-short-circuit And
            ' dereferences nothing.
            If strColKey = SU.Fields.ProgramTypeLook.ToString And Not suGridCell Is Nothing Then
                strColKey = suGridCell.Row.Cells(dsImport.Fields.TextFieldName.ToString).Text
                ' A blank name or the literal None name falls back to the row's CodeLook cell text
                ' as the key.
                If strColKey = "" Or strColKey = SU.Fields.None.ToString Then strColKey = suGridCell.Row.Cells(SU.Fields.CodeLook.ToString).Text
                ' Buttons are cleared for every redirected program-type lookup, whatever branch
                ' the new key reaches.
                AddButton = False : EditButton = False
            End If
            ' The first matching Case wins, so a key listed in two Case lines only ever reaches
            ' the earlier one. A key found in no Case falls out of the Select and gets the default
            ' return.
            Select Case strColKey
                Case SU.Fields.PrimaryPensionPlanCodeLook.ToString, SU.Fields.SecondaryPensionPlanCodeLook.ToString
                    AddButton = False : EditButton = False
                    ' Pension plan codes are pick-only, so both buttons are hidden here.
                    Return SU.Procedures.Search.PensionPlanCodes.ToString
                Case SU.Fields.DescriptionCodeGroupLook.ToString, SU.Fields.DescriptionCodeGroupKey.ToString
                    Return SU.Procedures.Search.InternationalTaxCountryGroup.ToString
                Case SU.Fields.TaxWhereCreatedLook.ToString, SU.Fields.TaxWhereCode.ToString
                    AddButton = False : EditButton = False
                    Return SU.Procedures.Search.TaxWhoCreated.ToString
                Case SU.Fields.InvestmentIncomeTypeLook.ToString, SU.Fields.InvestmentIncomeTypeCode.ToString
                    ' FullSearch chooses the calendar-based income type list; otherwise the plain
                    ' income type search is used.
                    If FullSearch Then Return SU.Procedures.Search.CalendarIncomeType.ToString
                    Return SU.Procedures.Search.IncomeType.ToString
                Case SU.Fields.GLNumberAsString.ToString()
                    AddButton = False : EditButton = False
                    ' The primary key of the data control nested inside the grid's data control is
                    ' sent under the @EmployeeKey parameter name.
                    Parameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.EmployeeKey.ToString(), suGrid1.SuDataControl.SuDataControl.PrimaryKey)}
                    Return SU.Procedures.Search.GetBankReconciliationAccounts.ToString()
                Case SU.Fields.BenefitPlanLook.ToString, SU.Fields.BenefitKey.ToString
                    If FullSearch Then Return SU.Procedures.Search.FullSelectBenefitPlans.ToString
                    Return SU.Procedures.Search.SelectBenefitPlan.ToString
                Case SU.Fields.SourceJournalLook.ToString, SU.Fields.SourceJournal.ToString
                    Return SU.Procedures.Search.SourceJournals.ToString
                Case SU.Fields.TransactionTypeLook.ToString, SU.Fields.TransactionTypeCode.ToString
                    ' OrElse stops before touching Row when no cell is given. A null BenefitKey
                    ' also returns here directly, so the default line never runs and the buttons
                    ' and Parameters stay as the caller passed them.
                    If suGridCell Is Nothing OrElse suGridCell.Row.Cells(SU.Fields.BenefitKey.ToString).Value Is DBNull.Value Then
                        Return ""
                    End If
                    ' Transaction types are filtered by the BenefitKey value already chosen in the
                    ' same row.
                    Parameters = New SqlParameter() {New SqlParameter("@BenefitKey", suGridCell.Row.Cells(SU.Fields.BenefitKey.ToString).Value)}
                    Return SU.Procedures.Search.SelectTransactionType.ToString
                Case SU.Fields.PayeeLook.ToString, SU.Fields.PayeeKey.ToString
                    If FullSearch Then Return SU.Procedures.Search.Payees.ToString
                    Return SU.Procedures.Search.SearchPayee.ToString
                Case SU.Fields.DepartmentLook.ToString, SU.Fields.DepartmentCode.ToString
                    ' The three filter parameters are only built when the grid's form has a batch
                    ' row. Without one, Parameters is left unchanged and only the procedure name
                    ' is chosen.
                    If Not suGrid1.SasForm Is Nothing AndAlso Not suGrid1.SasForm.BatchDataRow Is Nothing Then
                        ' The batch row's CheckDate is read as a nullable date, so a missing date
                        ' becomes Nothing rather than failing.
                        Dim CheckDate As Date? = EVDEREL.EVDERELDates.NullableDateValue(suGrid1.SasForm.BatchDataRow, SU.Fields.CheckDate.ToString, True)
                        Parameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.CheckDate.ToString, CheckDate),
                                                         New SqlParameter("@" & SU.Fields.UserKey.ToString(), SystemSettings.CurrentUserKey),
                                                         New SqlParameter("@MaximumAccountType", "7")}
                    End If
                    If FullSearch Then Return SU.Procedures.Search.FullSelectDepartments.ToString
                    Return SU.Procedures.Search.SelectDepartments.ToString
                Case SU.Fields.InsuranceCodeLook.ToString, SU.Fields.InsuranceCode.ToString
                    Return SU.Procedures.Search.Insurances.ToString
                Case SU.Fields.OrganizationLook.ToString, SU.Fields.OrganizationCode.ToString
                    If Not suGrid1.SasForm Is Nothing AndAlso Not suGrid1.SasForm.BatchDataRow Is Nothing Then
                        Dim BatchCheckDate As Date? = EVDEREL.EVDERELDates.NullableDateValue(suGrid1.SasForm.BatchDataRow, SU.Fields.CheckDate.ToString, True)
                        ' Organizations are filtered by the batch check date only when a batch row
                        ' exists, the same guard as the department branch.
                        Parameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.CheckDate.ToString, BatchCheckDate)}
                    End If
                    ' FullSearch gives the full organization list; otherwise the
                    ' current-organization search is used. The Organizations table case and the
                    ' balance sheet case reuse this same pair.
                    If FullSearch Then Return SU.Procedures.Search.SelectOrganizations.ToString
                    Return SU.Procedures.Search.CurrentOrganization.ToString
                Case SU.Fields.FormVersionLook.ToString, SU.Fields.FormVersionCode.ToString
                    Return SU.Procedures.Search.SelectingFormVersions.ToString
                Case SU.Fields.VendorStatusDescription.ToString, SU.Fields.VendorStatusCode.ToString
                    Return SU.Procedures.Search.SelectVendorStatus.ToString

                Case SU.Fields.TaxDirectoryCodeLook.ToString, SU.Fields.BuyerForPayeeKey.ToString, SU.Fields.TaxDirectoryCode.ToString, SU.Fields.ReceivedFromKey.ToString()
                    ' These four column keys share one branch, and the procedure depends on which
                    ' table the grid shows. Both buttons are cleared before that choice is made.
                    AddButton = False : EditButton = False
                    ' A table name matching none of the four cases leaves both nested Selects
                    ' without a Return, so the call ends at the default empty result.
                    Select Case suGrid1.DataTableName
                        Case SU.Tables.VendorGroups
                            If FullSearch Then Return SU.Procedures.Search.FullSelectVendorGroups.ToString
                            Return SU.Procedures.Search.SelectVendorGroups.ToString
                        Case SU.Tables.Configurations
                            If FullSearch Then Return SU.Procedures.Search.Configurations.ToString
                            Return SU.Procedures.Search.ConfigurationByName.ToString
                        Case SU.Tables.Organizations
                            If FullSearch Then Return SU.Procedures.Search.SelectOrganizations.ToString
                            Return SU.Procedures.Search.CurrentOrganization.ToString
                        Case SU.Tables.Employer
                            ' For the Employer table the owning form decides which entity list to
                            ' show. Each of these forms passes a single flag parameter set to 0.
                            Select Case suGrid1.OwnerName
                                Case SU.Forms.AccountsPayableByCheckType.ToString
                                    Parameters = New SqlParameter() {New SqlParameter("@VendorsOnly", 0)}
                                    Return SU.Procedures.Search.Vendors.ToString
                                Case SU.Forms.AccountsReceivable.ToString
                                    Parameters = New SqlParameter() {New SqlParameter("@ShipToAddressesOnly", 0)}
                                    Return SU.Procedures.Search.ShipToAddresses.ToString
                                Case SU.Forms.CashReceipts.ToString
                                    Parameters = New SqlParameter() {New SqlParameter("@ReceivedFromsOnly", 0)}
                                    Return SU.Procedures.Search.ReceivedFroms.ToString
                                Case SU.Forms.EmployeeHistoryDetails.ToString
                                    Parameters = New SqlParameter() {New SqlParameter("@EmployerHistoryOnly", 0)}
                                    ' EmployeeHistoryDetails and the employee forms both return
                                    ' the Employees procedure. They differ only in the flag
                                    ' parameter name passed with it.
                                    Return SU.Procedures.Search.Employees.ToString
                                Case SU.Forms.EmployeeHistory.ToString, SU.Forms.Employee.ToString
                                    Parameters = New SqlParameter() {New SqlParameter("@EmployeesOnly", 0)}
                                    Return SU.Procedures.Search.Employees.ToString
                                Case SU.Forms.Payee.ToString
                                    Parameters = New SqlParameter() {New SqlParameter("@PayeesOnly", 0)}
                                    Return SU.Procedures.Search.EmployersForPayees.ToString
                                Case Else
                                    ' Any other owning form gets the full employer list, with
                                    ' Parameters left untouched.
                                    Return SU.Procedures.Search.FullSelectEmployers.ToString
                            End Select
                    End Select
                Case SU.Fields.VendorGroupCode.ToString(), SU.Fields.VendorGroupName.ToString()
                    Return SU.Procedures.Search.FullSelectVendorGroups.ToString()
                Case SU.Fields.AdditionalCommentLook.ToString, SU.Fields.AdditionalComment.ToString, SU.Fields.AdditionalComment1Text.ToString, SU.Fields.AdditionalComment2Text.ToString, SU.Fields.AdditionalComment3Text.ToString, SU.Fields.AdditionalComment4Text.ToString
                    Return SU.Procedures.Search.SelectAdditionalCommentsByChunk2.ToString
                Case SU.Fields.EmployerGroupCodeLook.ToString, SU.Fields.EmployerGroupCode.ToString
                    If FullSearch Then Return SU.Procedures.Search.EmployerGroups.ToString()
                    Return SU.Procedures.Search.EmployerGroupsHelpScreen.ToString()
                Case SU.Fields.MasterVendorNumberLook.ToString, SU.Fields.EmployerKey.ToString
                    ' This branch switches on ParentForm.Name, not on SasForm.
                    ' AccountsPayableByTransaction has an empty case, so it falls through to the
                    ' empty default result with both buttons off.
                    Select Case suGrid1.ParentForm.Name
                        Case SU.Forms.AccountsPayableByTransaction.ToString
                        Case Else
                            ' The row's VendorPayeeKey is passed as @Key only when a cell exists.
                            ' A call without a cell still returns the procedure, with the caller's
                            ' Parameters.
                            If Not suGridCell Is Nothing Then Parameters = New SqlParameter() {New SqlParameter("@Key", suGridCell.Row.Cells(SU.Fields.VendorPayeeKey.ToString).Value)}
                            Return SU.Procedures.Search.VendorPayee.ToString
                    End Select
                Case SU.Fields.FieldGroupTitleLook.ToString, SU.Fields.FieldGroupName.ToString
                    Return SU.Procedures.Search.SelectFieldGroupTitles.ToString
                Case SU.Fields.TaxExplanationCodeLook.ToString, SU.Fields.TaxExplanationCode.ToString
                    AddButton = False : EditButton = False
                    Return SU.Procedures.Search.TaxExplanationCodes.ToString()
                Case SU.Fields.FieldNameLook.ToString, SU.Fields.FieldName.ToString
                    Return SU.Procedures.Search.ImportMapAndFieldNames.ToString
                Case SU.Fields.InvoiceNumberLook.ToString, SU.Fields.InvoiceNumber.ToString
                    Return SU.Procedures.Search.SelectInvoiceNumbersByVendor.ToString
                Case SU.Fields.TransactionCode.ToString
                    AddButton = False : EditButton = False
                    ' Here the data control's BatchKey, not its primary key, is sent under the
                    ' @EmployeeKey name.
                    Parameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.EmployeeKey.ToString(), suGrid1.SuDataControl.BatchKey)}
                    Return SU.Procedures.Search.TransactionDetails.ToString()
                Case SU.Fields.EmployeeLook.ToString, SU.Fields.EmployeeKey.ToString
                    'User cannot add or edit from along side the AccountsReceivable grid
                    AddButton = False : EditButton = False
                    ' FullSearch returns the complete employee list; the short search looks up by
                    ' employee number.
                    If FullSearch Then Return SU.Procedures.Search.Employees.ToString()
                    Return SU.Procedures.Search.SelectEmployeeNumber.ToString()
                Case SU.Fields.UnionCodeLook.ToString, SU.Fields.UnionCode.ToString
                    If FullSearch Then Return SU.Procedures.Search.Unions.ToString()
                    Return SU.Procedures.Search.SelectUnions.ToString()
                Case SU.Fields.FundNumberLook.ToString, SU.Fields.FundNumber.ToString
                    If FullSearch Then Return SU.Procedures.Search.Funds.ToString()
                    Return SU.Procedures.Search.SelectFund.ToString()
                Case SU.Fields.RegionCodeLook.ToString, SU.Fields.RegionCode.ToString
                    Return SU.Procedures.Search.SelectRegionCodes.ToString
                Case SU.Fields.EmployerNumberLook.ToString, SU.Fields.EmployerNumber.ToString
                    'No add or edit buttons
                    AddButton = False : EditButton = False
                    If FullSearch Then Return SU.Procedures.Search.FullSelectEmployers.ToString()
                    Return SU.Procedures.Search.SelectEmployerForEE.ToString()
                Case SU.Fields.GroupLevelMenu.ToString
                    ' Exit Try skips the rest of the Try block and lands on the default line. A
                    ' group level menu column therefore never gets a search procedure.
                    Exit Try
                Case SU.Fields.DateFormatLook.ToString, SU.Fields.DateFormat.ToString
                    Return SU.Procedures.Search.SelectDateFormats.ToString()
                Case SU.Fields.PlanCodeLook.ToString, SU.Fields.PlanCode.ToString
                    Return SU.Procedures.Search.ClientFeeCalculationPlanCodeSearch.ToString
                Case SU.Fields.QueueStatusLook.ToString, SU.Fields.PromptStatusLook.ToString, SU.Fields.ScriptStatusLook.ToString, SU.Fields.QueueStatusDescription.ToString, SU.Fields.PromptStatusDescription.ToString, SU.Fields.ScriptStatusDescription.ToString
                    Return SU.Procedures.Search.SelectPromptQueueStatus.ToString()
                Case SU.Fields.CaseNumber.ToString
                    AddButton = False : EditButton = False
                    Parameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.EmployeeKey.ToString(), suGrid1.SuDataControl.SuDataControl.PrimaryKey)}
                    ' Only this branch takes its name from the Select procedure group rather than
                    ' the Search group.
                    Return SU.Procedures.Select.PayeeCaseNumbers.ToString()
                Case SU.Fields.TransactionLook.ToString
                    Return SU.Procedures.Search.SelectTransactions.ToString()
                Case SU.Fields.GLAccountCodeLook.ToString, SU.Fields.VendorDepositGLAccount.ToString, SU.Fields.FundAccountNumber.ToString, SU.Fields.FundAccountNumberLook.ToString
                    Return SU.Procedures.Search.SelectVendorDepositGLAccounts.ToString()
                Case SU.Fields.GLBankAccountsLook.ToString, SU.Fields.BankGLAccountNumber.ToString
                    'No add or edit buttons
                    AddButton = False : EditButton = False
                    ' ActiveOnly is fixed at 1 for the company GL account search.
                    Parameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.ActiveOnly.ToString(), 1)}
                    Return SU.Procedures.Search.GLCompanyAccountSearch.ToString()
                Case SU.Fields.PayrollPeriodLook.ToString
                    ' With no data control there is no Return, so the call falls to the empty
                    ' default. When neither key name is PayrollPeriodKey, the procedure is still
                    ' returned but Parameters is unchanged.
                    If Not suGrid1.SuDataControl Is Nothing Then
                        ' The primary key wins when both the primary and batch key names are
                        ' PayrollPeriodKey.
                        If suGrid1.SuDataControl.PrimaryKeyName = SU.Fields.PayrollPeriodKey Then
                            Parameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.PayrollPeriodKey.ToString(), suGrid1.SuDataControl.PrimaryKey)}
                        ElseIf suGrid1.SuDataControl.BatchKeyName = SU.Fields.PayrollPeriodKey Then
                            Parameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.PayrollPeriodKey.ToString(), suGrid1.SuDataControl.BatchKey)}
                        End If
                        Return SU.Procedures.Search.SelectPayrollPeriods.ToString
                    End If
                Case SU.Fields.ApplyToEarningCodeLook.ToString, SU.Fields.ApplyToEarningCodeNumber.ToString
                    If FullSearch Then Return SU.Procedures.Search.EmployeeEarningCodes.ToString()
                    Return SU.Procedures.Search.SelectEmployeeEarningCode.ToString()
                Case SU.Fields.PayrollPeriodKey.ToString, SU.Fields.PayrollPeriodCodeLook.ToString
                    If FullSearch Then Return SU.Procedures.Search.FullSelectPayrollPeriods.ToString
                    Return SU.Procedures.Search.SelectPayrollPeriodByEmployer.ToString
                Case SU.Fields.EmployeePayrollMessageLookup.ToString(), SU.Fields.EmployeePayrollMessageCode.ToString()
                    If FullSearch Then Return SU.Procedures.Search.EmployeePayrollMessages.ToString
                    Return SU.Procedures.Search.SelectEmployeePayrollMessage.ToString
                Case SU.Fields.CheckTypeLook.ToString, SU.Fields.CheckTypeCode.ToString
                    If FullSearch Then Return SU.Procedures.Search.CheckTypeEmployerFull.ToString
                    Return SU.Procedures.Search.CheckTypeEmployer.ToString
                Case SU.Fields.BenefitStatusLook.ToString, SU.Fields.BenefitStatus.ToString
                    If FullSearch Then Return SU.Procedures.Search.FullSelectBenefit.ToString
                    Return SU.Procedures.Search.SelectBenefit.ToString
                Case SU.Fields.BenefitTypePositionLook.ToString, SU.Fields.PositionTypeUsageDescription.ToString
                    ' The position type filter is always the fixed text "External", whichever
                    ' variant FullSearch picks.
                    Parameters = New SqlParameter() {New SqlParameter("@PositionTypeUsageDescription", "External")}
                    If FullSearch Then Return SU.Procedures.Search.PositionTypeFull.ToString
                    Return SU.Procedures.Search.PositionTypes.ToString
                Case SU.Fields.LifeParameterDescriptionSQL.ToString, SU.Fields.LifeParameterDescriptionSQLLook.ToString
                    Return SU.Procedures.Search.SelectVGLifeSQLColumn.ToString
                Case SU.Fields.InsuranceLook.ToString, SU.Fields.Insurance.ToString
                    If FullSearch Then Return SU.Procedures.Search.FullSearchInsurance.ToString
                    Return SU.Procedures.Search.SelectInsuranceDependents.ToString
                Case SU.Fields.TaxPayerNumberLook.ToString, SU.Fields.TaxPayerID.ToString
                    'No add or edit buttons
                    AddButton = False : EditButton = False
                    ' Both tax payer procedures receive ActiveOnly = 1.
                    Parameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.ActiveOnly.ToString(), 1)}
                    If FullSearch Then Return SU.Procedures.Search.SelectTaxPayersFund.ToString()
                    Return SU.Procedures.Search.SelectTaxPayer.ToString()
                Case SU.Fields.ReceivedFromLook.ToString, SU.Fields.ReceivedFromCode.ToString
                    If FullSearch Then Return SU.Procedures.Search.ReceivedFroms.ToString
                    Return SU.Procedures.Search.SelectReceivedFrom.ToString
                Case SU.Fields.DashboardComponentLook.ToString, SU.Fields.DashboardComponentKey.ToString
                    If Not suGridCell Is Nothing Then
                        ' In this single-line If, both button assignments sit after Then, so both
                        ' are cleared only for a "Fund" dashboard type. The @Key parameter is set
                        ' for every row that has a cell.
                        If suGridCell.Row.Cells(SU.Fields.DashboardTypeDescription.ToString).Text = "Fund" Then AddButton = False : EditButton = False
                        Parameters = New SqlParameter() {New SqlParameter("@Key", suGridCell.Row.Cells(SU.Fields.ReportCodeSearchKey.ToString).Value)}
                    End If
                    Return SU.Procedures.Search.SelectDashboardField.ToString
                Case SU.Fields.SelectionFieldLook.ToString, SU.Fields.SearchFieldName.ToString
                    AddButton = False : EditButton = False
                    If Not suGridCell Is Nothing Then
                        ' @ReportSelectionNumber is always 1, and @Key comes from the row's
                        ' SearchFieldKey cell.
                        Parameters = New SqlParameter() {New SqlParameter("@Key", suGridCell.Row.Cells(SU.Fields.SearchFieldKey.ToString).Value),
                                                         New SqlParameter("@ReportSelectionNumber", 1)}
                    End If
                    Return SU.Procedures.Search.BuildEmployerReportSelectionOptionsAPFields.ToString()
                Case SU.Fields.ConfigurationKeyLook.ToString, SU.Fields.ConfigurationName.ToString
                    ' The EmployerFields form always gets the full configuration list, as if
                    ' FullSearch were set.
                    If FullSearch OrElse suGrid1.SasForm.Name = SU.Forms.EmployerFields.ToString Then Return SU.Procedures.Search.Configurations.ToString
                    Return SU.Procedures.Search.ConfigurationByName.ToString
                Case SU.Fields.CoverageRule.ToString, SU.Fields.CoverageRuleLook.ToString
                    Return SU.Procedures.Search.SelectCoverageRule.ToString
                Case SU.Fields.ShipToLook.ToString, SU.Fields.ShipToCode.ToString
                    If FullSearch Then Return SU.Procedures.Search.ShipToAddresses.ToString
                    Return SU.Procedures.Search.SelectShipToAddress.ToString
                Case SU.Fields.Relationship.ToString, SU.Fields.RelationshipLook.ToString
                    Return SU.Procedures.Search.SelectRelationships.ToString
                Case SU.Fields.Salutation.ToString, SU.Fields.SalutationLook.ToString
                    Return SU.Procedures.Search.SelectDefaultSalutation.ToString
                Case SU.Fields.PayrollPeriodForm.ToString
                    ' Same key selection as the payroll period lookup above, but it returns the
                    ' form procedure. With no data control it still falls to the empty default.
                    If Not suGrid1.SuDataControl Is Nothing Then
                        If suGrid1.SuDataControl.PrimaryKeyName = SU.Fields.PayrollPeriodKey Then
                            Parameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.PayrollPeriodKey.ToString(), suGrid1.SuDataControl.PrimaryKey)}
                        ElseIf suGrid1.SuDataControl.BatchKeyName = SU.Fields.PayrollPeriodKey Then
                            Parameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.PayrollPeriodKey.ToString(), suGrid1.SuDataControl.BatchKey)}
                        End If
                        Return SU.Procedures.Search.SelectPayrollPeriodForm.ToString
                    End If
                Case SU.Fields.AccountTypeLook.ToString, SU.Fields.AccountType.ToString
                    'No add or edit buttons
                    AddButton = False : EditButton = False
                    Return SU.Procedures.Search.SelectAccountTypes.ToString()
                Case SU.Fields.SourceCodeLook.ToString, SU.Fields.SourceCode.ToString
                    Return SU.Procedures.Search.SelectEmployeeSource.ToString()
                Case SU.Fields.PayrollCodeLook.ToString, SU.Fields.Account.ToString
                    If FullSearch Then Return SU.Procedures.Search.FullPayrollAccount.ToString
                    Return SU.Procedures.Search.PayrollAccount.ToString
                Case SU.Fields.FundFolderLook.ToString, SU.Fields.ReportMenu.ToString
                    Return SU.Procedures.Search.FundFolder.ToString()
                Case SU.Fields.UserLook.ToString, SU.Fields.UserCode.ToString, SU.Fields.UserKey.ToString, SU.Fields.UserName.ToString, SU.Fields.ModifiedBy.ToString
                    'No add or edit buttons
                    AddButton = False : EditButton = False
                    If FullSearch Then Return SU.Procedures.Search.Users.ToString
                    Return SU.Procedures.Search.UserSearch.ToString
                Case SU.Fields.VendorGroupKeyLook.ToString, SU.Fields.VendorGroupKey.ToString
                    Return SU.Procedures.Search.SelectVendorGroup.ToString
                Case SU.Fields.VendorLook.ToString, SU.Fields.VendorCode.ToString
                    ' On the VendorPortal form vendors can only be picked, not added or edited.
                    If suGrid1.SasForm.Name = SU.Forms.VendorPortal.ToString Then
                        AddButton = False : EditButton = False
                    End If
                    ' The vendor group filter applies only to a positive group key on an editable
                    ' form. For example, key 5 on an editable form sends @VendorGroupKey = 5. With
                    ' key 0, Parameters stays as passed and all client vendors are searched.
                    If SystemSettings.VendorGroupKey > 0 And Not suGrid1.SasForm.ReadOnlyRights Then
                        Parameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.VendorGroupKey.ToString(), SystemSettings.VendorGroupKey)}
                    End If
                    If FullSearch Then Return SU.Procedures.Search.Vendors.ToString
                    Return SU.Procedures.Search.SelectClientVendors.ToString
                Case SU.Fields.BalanceSheetOrganizationLook.ToString, SU.Fields.BalanceSheetOrganizationCode.ToString
                    If Not suGridCell Is Nothing Then
                        ' Balance sheet organizations are filtered by the row's FundKey and the
                        ' fixed account type "Balance Sheet". Without a cell, only the procedure
                        ' name is chosen.
                        Parameters = New SqlParameter() {New SqlParameter("@FundKey", suGridCell.Row.Cells(SU.Fields.FundKey.ToString).Value),
                                                         New SqlParameter("@" & SU.Fields.AccountType.ToString(), "Balance Sheet")}
                    End If
                    If FullSearch Then Return SU.Procedures.Search.SelectOrganizations.ToString
                    Return SU.Procedures.Search.CurrentOrganization.ToString
            End Select
        Catch ex As Exception : LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

        ' This line is reached for an unmatched key, a branch with no Return, Exit Try or a logged
        ' exception. It always hides both buttons and returns an empty procedure name.
        AddButton = False : EditButton = False : Return ""
    End Function

End Class
