' Routes save requests for general ledger data to a specific save routine, chosen by the saved
' table's name, the dataset name, a procedure name, or the form and data control. When nothing
' matches, the request falls back to the base SasBusiness save. Four SaveDataset overloads cover
' grid saves, whole-dataset saves, named-procedure saves and form saves. Grid saves of
' transactions, cash receipts and direct journals run SaveAdditionalValues before saving. Two
' helpers split a signed net amount into a debit or a credit value. Option Compare Text makes the
' string Select Case matches below case-insensitive.
Option Compare Text
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports JalnoRen.SasBusiness.ActivityLog
Imports JalnoRen.SasControls
Imports EVDEREL.SUIDBMisc
Imports EVDEREL.EVDERELMisc

Imports <xmlns:ns="urn:sus-schema">
Partial Public Class GeneralLedger
    Inherits SasBusiness

#Region "Save Methods"

    ''' <summary>
    ''' Routes on the grid's underlying table name. A case that returns nothing, such as an inner
    ''' Select Case with no matching form, falls through to the base save at the end.
    ''' </summary>
    Friend Overrides Function SaveDataset(ByVal suGrid1 As SuGrid, ByVal drExtra As DataRow) As NortaNix.UpdateResults
        Try
            Dim dt As DataTable

            Select Case suGrid1.DataView.Table.TableName
                Case SU.Procedures.Select.StartNewFiscalYear.ToString
                    Return StartNewFiscalYearSave(suGrid1.DataView.Table.DataSet)
                Case SU.Procedures.Select.GLTransactions.ToString, SU.Procedures.Search.GL_Transactions.ToString, SU.Procedures.Select.GL_Transactionsbyentity.ToString, _
                        SU.Procedures.Search.GL_Transactions_byentity.ToString
                    ' SaveAdditionalValues runs before the save routine, so any changes it makes
                    ' to the grid's data are in place when the dataset is saved.
                    SaveAdditionalValues(suGrid1, drExtra)
                    Return GlTransactionsSave(suGrid1.DataView.Table.DataSet)
                Case SU.Procedures.Select.GLCashReceipts.ToString, SU.Procedures.Search.GL_cashreceipts.ToString
                    SaveAdditionalValues(suGrid1, drExtra)
                    Return GLCashReceiptsSave(suGrid1.DataView.Table.DataSet)
                Case SU.Tables.GLFlexWizard.ToString, SU.AdditionalSelectInfo.GLFlexWizardAccounts.ToString, SU.AdditionalSelectInfo.GLFlexWizardSegments.ToString, _
                        SU.AdditionalSelectInfo.GLFlexWizardFunds.ToString
                    ' Only the GLFlexWizard form saves these tables here. Grids on any other form
                    ' fall through to the base save.
                    Select Case suGrid1.ParentForm.Name
                        Case SU.Forms.GLFlexWizard.ToString
                            dt = suGrid1.DataView.Table
                            ' The owner is read from the first row, so an empty table throws here,
                            ' and the Catch turns that into an exception result.
                            Return GlChangeAccountStructure(dt.DataSet, dt.TableName, CInt(dt.Rows(0)(SU.Fields.Owner.ToString)))
                    End Select
                Case SU.Procedures.Select.GLChartOfAccoounts_Entity.ToString
                    Return GlChartOfAccountsSave(suGrid1.DataView.Table)
                Case SU.Procedures.Select.GLChecks.ToString
                    ' Unlike the wizard case above, this case checks the grid's OwnerName rather
                    ' than ParentForm.Name. Any other owner falls through to the base save.
                    Select Case suGrid1.OwnerName
                        Case SU.Forms.GLCheckReconciliation.ToString
                            Return GLCheckReconciliationSave(suGrid1.DataView.Table.DataSet)
                        Case SU.Forms.GLChecks.ToString
                            Return GLChecksSave(suGrid1.DataView.Table.DataSet)
                    End Select
                Case SU.Procedures.Search.GL_crosswalk_to_new_FY.ToString
                    ' True selects the crosswalk to a new fiscal year. The next case and the form
                    ' overload pass False for the entity chart-of-accounts crosswalk.
                    Return GlCrosswalkSave(suGrid1.DataView.Table.DataSet, True)
                Case SU.Procedures.Search.GL_crosswalk_to_new_entity_chart_of_accounts.ToString
                    Return GlCrosswalkSave(suGrid1.DataView.Table.DataSet, False)
                Case SU.Tables.GLFundsChartOfAccounts.ToString
                    ' The fund code comes from the data control's current edit row, not from the
                    ' grid's table.
                    Return GlFundsChartOfAccountsSave(suGrid1.DataView.Table.DataSet, suGrid1.SuDataControl.EditDataRow(SU.Fields.FundCode.ToString))
                Case SU.Procedures.Select.GLTransactionsDirect.ToString, SU.Procedures.Search.GL_transactions_direct.ToString
                    SaveAdditionalValues(suGrid1, drExtra)
                    Return GlManualJournalSave(suGrid1.DataView.Table.DataSet)
                Case SU.Procedures.Select.GLStateReportsRevenueEstimates.ToString
                    Return GlStateReportsRevenueSave(suGrid1.DataView.Table.DataSet)
                Case SU.Procedures.Search.GL_View_SDAR_Transfer.ToString
                    Return SDARSave(suGrid1.DataView.Table.DataSet)
                Case SU.Procedures.Search.GL_View_WYO_AR_Import.ToString
                    ' ValidationInformation must hold at least two integers: the entity key first
                    ' and the filter value second. A shorter array throws and is caught below.
                    ' Today's date is passed as the date argument.
                    Dim Vals() As Integer = suGrid1.ValidationInformation, EntityKey As Integer = Vals(0), FilterValue As Integer = Vals(1)
                    Return WY_ARSave(suGrid1.DataView.Table.DataSet, True, EntityKey, FilterValue, Date.Today)

            End Select

            Return MyBase.SaveDataset(suGrid1, drExtra)
        Catch ex As Exception
            ' Exceptions become a result instead of being rethrown. Unlike the DataSet overload,
            ' this one does not log them.
            Return SystemExceptionMessage(ex)
        End Try
    End Function

    ''' <summary>
    ''' An exception here is logged and returned as an exception result, and the base save does
    ''' not run afterwards.
    ''' </summary>
    Public Overrides Function SaveDataset(ByRef ds As DataSet) As NortaNix.UpdateResults
        Try
            ' Routes on the DataSetName, not on a table name.
            Select Case ds.DataSetName
                Case SU.Procedures.Select.GLAdjustAPPosting.ToString
                    Return AdjustAPPostedEntriesSave(ds)

                Case SU.Procedures.Select.GLAdjustPRPosting.ToString
                    Return AdjustPRPostedEntriesSave(ds)

                Case SU.Procedures.Search.WY_Parrascope_ParrascopeSkips.ToString
                    Return WyomingParrascopeParrascopeSkipsSave(ds)

            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
            Return SystemExceptionMessage(ex)
        End Try
        ' Reached only when no case returned, so matched routines never also run the base save.
        Return MyBase.SaveDataset(ds)
    End Function

    ''' <summary>
    ''' This overload has no base fallback and no exception handling. Any name other than GLBatches
    ''' gets a NoAction result, and nothing is saved.
    ''' </summary>
    Public Overrides Function SaveDataset(ByVal ProcedureName As String, ByRef ds As DataSet) As NortaNix.UpdateResults
        Select Case ProcedureName
            Case SU.Procedures.Select.GLBatches.ToString
                Return GlBatchesSave(ds)
            Case Else
                Return New NortaNix.UpdateResults(0, "", NortaNix.Results.NoAction)
        End Select
    End Function

    Friend Overrides Function SaveDataset(ByVal SasBaseForm1 As JalnoRen.Interfaces.ISasForms, ByVal suDataControl1 As SasControls.SuDataControl) As NortaNix.UpdateResults
        Try
            ' With a form, routing uses the form's ProcedureSelect. Without one, it uses the data
            ' control's ProcedureSelect, and for NoAction it then uses the control's
            ' ProcedureSearch.
            If SasBaseForm1 IsNot Nothing Then
                Select Case SasBaseForm1.ProcedureSelect
                    Case SU.Procedures.Select.NoAction
                        ' A form reporting NoAction gets a -100 result with a message and skips
                        ' the base save.
                        Return New NortaNix.UpdateResults(-100, "Need to call SaveDataset!")

                    Case SU.Procedures.Select.SELECT_ACCT_GROUP
                        Return GLAccountGroupsSave(suDataControl1.EditDataSet, suDataControl1.UpdateOpt)
                    Case SU.Procedures.Select.GLTransactions
                        Return GlTransactionsSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.GL_Transactionsbyentity
                        Return GlTransactionsSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.SEL_Checks_Account_ById
                        Return GlCheckingAccountsSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.CheckReconciliation
                        Return GLCheckReconciliationSave(suDataControl1.EditDataSet, suDataControl1.DataGroup)
                    ' All five batch procedures share one save routine, and the form's BatchType
                    ' tells them apart.
                    Case SU.Procedures.Select.GLMJEBatches, SU.Procedures.Select.GlBeginningBalancesBatch, SU.Procedures.Select.Select_GLBudgetBatches, SU.Procedures.Select.p_Batch_SL_GL_CR, SU.Procedures.Select.BatchSelect
                        Return GlBatchesSave(suDataControl1.EditDataSet, SasBaseForm1.BatchType)
                    Case SU.Procedures.Select.CashReceiptsDetail
                        Return GLCashReceiptsSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.GLChartOfAccoounts_AccountGroups
                        Return GLChartOfAccountsAccountGroupsSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.SelectGlChartOfAccounts
                        Return GlChartOfAccountsSave(suDataControl1.EditDataSet, suDataControl1.DataGroup, suDataControl1.UpdateOpt)
                    Case SU.Procedures.Select.spSelectCheckMaint
                        Return GLChecksSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.ChartOfAccountXwalk
                        Return GlCrosswalkSave(suDataControl1.EditDataSet, False)
                    Case SU.Procedures.Select.spglDirectDepositBanksSelect
                        Return GlDirectDepositBanksSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.spglDirectDepositDebitRecordsSelect
                        Return GLDirectDepositDebitRecordsSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.GlFlexWizard
                        ' The FlexWizard form save passes Nothing, Nothing and 0 for the extra
                        ' arguments that the grid path fills in through GlChangeAccountStructure.
                        Return GlFlexWizardSave(suDataControl1.EditDataSet, Nothing, Nothing, 0)
                    Case SU.Procedures.Select.Funds
                        Return GlFundsSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.TransactionMJSelect
                        Return GlManualJournalSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.ReceiptSelect
                        Return GLReceivedFromsSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.DMDRF_SELECT
                        Return GlReferencesSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.StateReports
                        Return GLStateReportsSave(suDataControl1.EditDataSet, SasBaseForm1.FormKey)

                    Case SU.Procedures.Select.spCSF_GLWyomingParrascope
                        Return WyomingParrascopeParrascopeOptionsSave(suDataControl1.EditDataSet)

                End Select
            Else
                Select Case suDataControl1.ProcedureSelect
                    Case SU.Procedures.Select.GLCheckReconciliationTransactions
                        ' Passes the current edit row and batch key along with the dataset.
                        Return GLCheckReconciliationTransactionsSave(suDataControl1.EditDataSet, suDataControl1.EditDataRow, suDataControl1.BatchKey)
                    Case SU.Procedures.Select.GLStateReportsRevenueEstimates
                        Return GlStateReportsRevenueSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.NoAction
                        Select Case suDataControl1.ProcedureSearch
                            Case SU.Procedures.Search.GLStateReportBudgetsBatches
                                Return GLStateReportBudgetBatchesSave(suDataControl1.EditDataSet)
                        End Select
                End Select
            End If
            ' Reached when no case above returned, whether or not a form was supplied.
            Return MyBase.SaveDataset(SasBaseForm1, suDataControl1)
        Catch ex As Exception
            Return SystemExceptionMessage(ex)
        End Try
    End Function

#End Region

#Region "Business Methods"

    ''' <summary>
    ''' Returns Object so the result can go straight into a data column. In debit mode, a positive
    ''' amount comes back unchanged. In the other mode, a negative amount comes back as its absolute
    ''' value. For example, (True, 150) gives 150, (True, -150) gives DBNull, and (False, -150)
    ''' gives 150. Zero always gives DBNull.
    ''' </summary>
    Public Function DebitValue(ByVal DebitDoubleEntry As Boolean, ByVal NetEntry As Decimal)
        Try
            If DebitDoubleEntry Then
                If NetEntry > 0 Then Return NetEntry
            Else
                If NetEntry < 0 Then Return Math.Abs(NetEntry)
            End If
        Catch ex As Exception

        End Try
        ' DBNull marks the side that receives no amount, so the column is left null rather than
        ' zero.
        Return DBNull.Value
    End Function

    ''' <summary>
    ''' Mirror of DebitValue: for any nonzero amount, exactly one of the two helpers returns a
    ''' value. For example, (True, -40) gives 40 here and DBNull from DebitValue, while (False, 40)
    ''' gives 40 here.
    ''' </summary>
    Public Function CreditValue(ByVal DebitDoubleEntry As Boolean, ByVal NetEntry As Decimal)
        Try
            If ToBoolean(DebitDoubleEntry) Then
                If NetEntry < 0 Then Return Math.Abs(NetEntry)
            Else
                If NetEntry > 0 Then Return NetEntry
            End If
        Catch ex As Exception

        End Try
        ' Zero, and any amount on the debit side for this mode, yields DBNull.
        Return DBNull.Value
    End Function

#End Region

End Class
