' Routes a payroll save request to the save or import routine that handles the data being edited,
' and returns that routine's update result. The form overload chooses by the form's selected
' procedure. When no form is given, it chooses by the name of the data control's edit dataset, and
' the employee form's procedure re-enters the same overload without a form to reach that branch.
' The grid overload chooses by the name of the table behind the grid's view, and some cases read
' the batch key from the passed row. Exceptions in either overload come back as a result from
' SystemExceptionMessage, and unmatched procedures or table names go to the SasBusiness
' implementation, except in the dataset-name branch, which returns a -100 result instead.
Option Compare Text
Option Explicit On

Imports JalnoRen.SasControls
Imports SU = NortaNix.SU

Partial Public Class Payroll
    Inherits SasBusiness

#Disable Warning BC42105, BC42106 ' Function doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Disable Warning BC42105, BC42106 ' Function doesn't return a value on all code paths. Are you missing a 'Return' statement?
    ''' <summary>
    ''' The form and data control pick the save routine. Most routines receive the control's
    ''' EditDataSet, and some also receive its BatchKey, DataGroup, PrimaryKey or UpdateOpt.
    ''' suDataControl1 is read on every path, so passing Nothing for it ends in the exception
    ''' handler, not in a save.
    ''' </summary>
    Friend Overrides Function SaveDataset(ByVal SasBaseForm1 As Interfaces.ISasForms, ByVal suDataControl1 As SasControls.SuDataControl) As NortaNix.UpdateResults
        Try
            ' A missing form is the signal to route by dataset name. The employee form case below
            ' uses this branch by calling back with Nothing.
            If SasBaseForm1 Is Nothing Then
                ' Because of Option Compare Text, these string cases match the dataset name
                ' without regard to case. The cases compare against the ToString names of both the
                ' Select and the Search procedure enums, so a dataset named after either can
                ' match.
                Select Case suDataControl1.EditDataSet.DataSetName
                    ' Two dataset names share one save here, and the same pattern applies to the
                    ' direct deposit case below.
                    Case SU.Procedures.Select.Deductions.ToString, SU.Procedures.Select.DeductionsPayables.ToString
                        Return PrDeductionPayablesSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.spprEmployeeCustomFieldsFormSelect.ToString
                        Return suCustomCodesSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                    Case SU.Procedures.Select.spprEmployeeDeductionsFormSelect.ToString
                        Return PrEmployeeDeductionsSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                    Case SU.Procedures.Select.EmployeeDirectDeposit.ToString, SU.Procedures.Select.GetPrBankInfo.ToString
                        Return PrEmployeeDirectDepositSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                    Case SU.Procedures.Select.GetPrEmployments.ToString
                        Return PrEmployeeEmploymentSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.HR_EMP_LEAVES_SELECT.ToString
                        Return PrEmployeeLeavesSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                    Case SU.Procedures.Select.EmployeesNameAndAddress.ToString
                        Return PrEmployeesSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                    Case SU.Procedures.Select.Pr_WagesSel.ToString
                        Return PrEmployeeWagesSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                    Case SU.Procedures.Select.dboSelect_tpr_TAXES.ToString
                        Return PrEmployeeTaxesSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                    Case SU.Procedures.Select.RefStates.ToString
                        ' This routine is given a table name as a string, not the batch key that
                        ' the employee saves receive.
                        Return suSystemFileSave(suDataControl1.EditDataSet, SU.Tables.RefStates.ToString)
                    Case SU.Procedures.Select.RefCities.ToString
                        Return suSystemFileSave(suDataControl1.EditDataSet, SU.Tables.RefStates.ToString)
                    Case SU.Procedures.Select.IaBeds.ToString
                        Return IaBedsSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.tprIXRATRO.ToString
                        Return tprIXRATROSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.tprIXRATROPayPeriodEntries.ToString
                        Return tprIXRATROPayPeriodEntriesSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Search.PrMOSISCore.ToString
                        Return PrMOSISCoreSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Search.PrMOSISSchool.ToString
                        Return PrMOSISSchoolSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Search.PrNDEmployeeCompensation.ToString
                        Return PrNDEmployeeCompensationSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Search.PrNEStaffAssignmentDatesUpdate.ToString
                        Return PrNEStaffAssignmentDatesUpdate(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.PrNEStaffAssignment.ToString
                        Return PrNEStaffAssignmentSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Search.PrNEStaffTemplate.ToString
                        Return PrNEStaffTemplateSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Search.PrBatches12th.ToString
                        Return PrBatches12thSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Select.PrStateReportsHours.ToString
                        Return PrStateReportsHoursSave(suDataControl1.EditDataSet)
                    Case SU.Procedures.Search.tprStateReportReferences.ToString
                        Return tprStateReportReferencesSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                    Case SU.Procedures.Select.PrTaxTables.ToString
                        Return PrTaxTablesSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                    Case SU.Procedures.Select.PrPayPeriodEntriesChildTables.ToString
                        Return PrPayPeriodEntriesChildTablesSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                    Case Else
                        ' Every matched case above returns, so leaving the Select here only
                        ' happens for an unrecognized dataset name.
                        Exit Select
                End Select

                ' For an unmatched dataset name, this branch returns a -100 result and never
                ' consults the base class.
                Return New NortaNix.UpdateResults(-100, "Need to call SaveDataset for")
            End If

            ' In this branch, ProcedureSelect is compared with enum members directly rather than
            ' with their string names.
            Select Case SasBaseForm1.ProcedureSelect
                Case SU.Procedures.Select.PRBatches_SearchStateReports
                    ' PrimaryKey goes through CInt, so a value that is not numeric or is outside
                    ' the Int32 range throws. That exception ends in the handler below. The two
                    ' other state report procedures further down make this same call.
                    Return PrStateReportsSave(suDataControl1.EditDataSet, CInt(suDataControl1.PrimaryKey), suDataControl1.DataGroup, SasBaseForm1.Name)
                ' The employee form's tabs save through their data controls, keyed by dataset name as above.
                Case SU.Procedures.Select.PrEmployeeSelect
                    ' Passing Nothing for the form sends the call into the dataset-name branch,
                    ' which returns on every path. The recursion therefore stops after one level.
                    Return SaveDataset(Nothing, suDataControl1)
                Case SU.Procedures.Select.PrBatches
                    Return PrBatchesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.Select.None
                    ' An unset procedure gets the same -100 code as an unmatched dataset name,
                    ' with a different message.
                    Return New NortaNix.UpdateResults(-100, "Need to call SaveDataset!")
                Case SU.Procedures.Select.Employee_BeginningBalances_Main
                    Return PrEmployeeBeginningBalances(suDataControl1.EditDataSet)
                Case SU.Procedures.Select.PrCalculate
                    Return PrCalculateSave(suDataControl1.EditDataSet, suDataControl1.DataGroup)
                Case SU.Procedures.Select.Deductions
                    Return PrDeductionsSave(suDataControl1.EditDataSet, suDataControl1.DataGroup, suDataControl1.UpdateOpt)
                Case SU.Procedures.Select.DeductionTaxAdjustments
                    Return PrDeductionAdjustmentsSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                Case SU.Procedures.Select.PrEmployeeChecks
                    ' The wizard save gets Nothing for both of its extra arguments, and the payee
                    ' checks case below does the same.
                    Return WizardEmployeeChecksSave(suDataControl1.EditDataSet, Nothing, Nothing)
                Case SU.Procedures.Select.PrEmployeeForm
                    Return PrEmployeeFormSave(suDataControl1.EditDataSet)
                Case SU.Procedures.Select.PrintPaycheckReportsSelect
                    Return Pr941Save(suDataControl1.EditDataSet)
                Case SU.Procedures.Select.SAS_PR_Function_EY_W2_Values_S
                    ' This case takes the batch key from the form, while most other cases take it
                    ' from the data control.
                    Return PrW2sSave(suDataControl1.EditDataSet, SasBaseForm1.BatchKey)
                Case SU.Procedures.Select.BatchEntry_Search
                    ' The third argument is True only when the control's current DataGroup equals
                    ' its MainDataGroup. The fixed 0, False and Nothing arguments differ from the
                    ' grid overload's call, which passes False as the third argument and True as
                    ' the sixth.
                    Return PrPayPeriodEntriesSave(suDataControl1.EditDataSet, suDataControl1.BatchKey, _
                                                  suDataControl1.DataGroup = suDataControl1.MainDataGroup, _
                                                  SasBaseForm1.HelpNameSpace, 0, False, Nothing)
                Case SU.Procedures.Select.LeaveSelect
                    Return PrLeavesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.Select.spprPayCodesFormSelect
                    Return PrPayCodesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.Select.PrPayeeChecks
                    Return WizardPayeeChecksSave(suDataControl1.EditDataSet, Nothing, Nothing)
                Case SU.Procedures.Select.spprPayeesFormSelect
                    Return PrPayeesSave(suDataControl1.EditDataSet, suDataControl1.DataGroup)
                Case SU.Procedures.Select.GetPayGroupListItem1
                    Return PrPayGroupsSave(suDataControl1.EditDataSet)
                Case SU.Procedures.Select.PrStateReportsECS
                    Return PrStateReportsSave(suDataControl1.EditDataSet, CInt(suDataControl1.PrimaryKey), suDataControl1.DataGroup, SasBaseForm1.Name)
                Case SU.Procedures.Select.PrStateReportsQWEC
                    Return PrStateReportsSave(suDataControl1.EditDataSet, CInt(suDataControl1.PrimaryKey), suDataControl1.DataGroup, SasBaseForm1.Name)
                Case SU.Procedures.Select.PrTaxesSelect
                    Return PrTaxesSave(suDataControl1.EditDataSet)
                Case SU.Procedures.Select.PrTaxTableSelect
                    Return PrTaxTableMasterSave(suDataControl1.EditDataSet)
                ' The labor and the time-card form's procedures share one save, as in the grid overload.
                Case SU.Procedures.Select.PrTimeCardsLabor, SU.Procedures.Select.spprTimeCardsSelect
                    Return PrTimeCardsSave(suDataControl1.EditDataSet, suDataControl1.BatchKey)
                Case SU.Procedures.Select.PrWorkersCompensation_Select
                    Return PrWorkersCompSave(suDataControl1.EditDataSet)
                Case Else
                    ' Procedures this class does not list are handled by the SasBusiness
                    ' implementation.
                    Return MyBase.SaveDataset(SasBaseForm1, suDataControl1)
            End Select
        Catch ex As Exception
            ' The exception becomes the returned result, so the caller receives an UpdateResults
            ' and not an exception.
            Return SystemExceptionMessage(ex)
        End Try
    End Function

    ''' <summary>
    ''' The name of the table behind the grid's DataView decides the save. Most routines receive
    ''' that table's whole DataSet, not just the row, and dr is used only where a case reads its
    ''' batch key or passes it on.
    ''' </summary>
    Friend Overrides Function SaveDataset(ByVal SuGrid1 As SuGrid, ByVal dr As System.Data.DataRow) As NortaNix.UpdateResults
        Try
            ' With Option Compare Text, the table name matches these strings without regard to
            ' case. No Case Else is needed, because unmatched names fall through to the base call
            ' after the Try block.
            Select Case SuGrid1.DataView.Table.TableName
                Case SU.Procedures.Select.PrBeginningBalanceDeductions.ToString
                    Return PrBeginningBalanceDeductionsImport(SuGrid1.DataView.Table.DataSet)
                Case SU.Procedures.Select.PrBeginningBalanceTaxes.ToString
                    Return PrBeginningBalanceTaxesImport(SuGrid1.DataView.Table.DataSet)
                Case SU.Procedures.Select.PrBeginningBalanceWages.ToString
                    Return PrBeginningBalanceWagesImport(SuGrid1.DataView.Table.DataSet)
                Case SU.Tables.AdjustLeaves.ToString
                    Return PrAdjustLeavesSave(SuGrid1.DataView.Table.DataSet)
                Case SU.Procedures.Select.PrDeductionAdjustmentsGrid.ToString
                    ' In this case and the four custom-field imports below, the batch key is read
                    ' from the BatchKey field of the passed row, not from a form or control.
                    Return PrDeductionAdjustmentsSave(SuGrid1.DataView.Table.DataSet, EVDEREL.EVDERELNumbers.IntegerValue(dr, SU.Fields.BatchKey.ToString))
                Case SU.Procedures.Select.PrEmployeeCustomDates.ToString
                    Return PrEmployeeCustomDatesImport(SuGrid1.DataView.Table.DataSet, EVDEREL.EVDERELNumbers.IntegerValue(dr, SU.Fields.BatchKey.ToString))
                Case SU.Procedures.Select.PrEmployeeCustomNumeric.ToString
                    Return PrEmployeeCustomNumericImport(SuGrid1.DataView.Table.DataSet, EVDEREL.EVDERELNumbers.IntegerValue(dr, SU.Fields.BatchKey.ToString))
                Case SU.Procedures.Select.PrEmployeeCustomReference.ToString
                    Return PrEmployeeCustomReferenceImport(SuGrid1.DataView.Table.DataSet, EVDEREL.EVDERELNumbers.IntegerValue(dr, SU.Fields.BatchKey.ToString))
                Case SU.Procedures.Select.PrEmployeeCustomText.ToString
                    Return PrEmployeeCustomTextImport(SuGrid1.DataView.Table.DataSet, EVDEREL.EVDERELNumbers.IntegerValue(dr, SU.Fields.BatchKey.ToString))
                Case SU.Procedures.Select.PrEmployeeDeductions.ToString
                    Return PrEmployeeDeductionsImport(SuGrid1.DataView.Table.DataSet)
                Case SU.Procedures.Select.PrAdjustLeavesEmployeeLeaves.ToString
                    Return PrAdjustLeavesSave(SuGrid1.DataView.Table.DataSet, dr)
                Case SU.Procedures.Select.PrEmployeesEmployment.ToString
                    Return PrEmployeesEmploymentImport(SuGrid1.DataView.Table.DataSet)
                Case SU.Procedures.Select.PrEmployeesNameAndAddress.ToString
                    Return PrEmployeesNameAndAddressImport(SuGrid1.DataView.Table.DataSet)
                Case SU.Procedures.Select.PrEmployeesPayroll.ToString
                    Return PrEmployeeWagesImport(SuGrid1.DataView.Table.DataSet)
                Case SU.Procedures.Select.PrEmployeeW2.ToString
                    ' This case and the staff assignment case pass the grid's DataView and its
                    ' ValidationInformation, where most cases pass the DataSet.
                    Return PrW2ImportSave(SuGrid1.DataView, SuGrid1.ValidationInformation)
                Case SU.Procedures.Select.PrPayPeriodEntriesEarnings.ToString
                    ' The batch key and HelpNameSpace come from the grid's owning form. The fixed
                    ' False and True arguments are the reverse of the form overload's call for
                    ' batch entry.
                    Return PrPayPeriodEntriesSave(SuGrid1.DataView.Table.DataSet, _
                                                  SuGrid1.SasForm.BatchKey, False, SuGrid1.SasForm.HelpNameSpace, 0, True, Nothing)
                Case SU.Procedures.Select.PrPayPeriodEntries.ToString
                    ' Rows of this table are saved through the overload that takes the DataView
                    ' together with the row.
                    Return PrAdjustLeavesSave(SuGrid1.DataView, dr)
                Case SU.Procedures.Select.PrNEStaffAssignmentGrid.ToString
                    Return PrNEStaffAssignmentSave(SuGrid1.DataView, SuGrid1.ValidationInformation.ToString)
                Case SU.Procedures.Select.PrTimeCardsLabor.ToString, SU.Procedures.Select.PrTimeCards.ToString
                    ' The labor and time-card tables share one save, which uses the owning form's
                    ' batch key.
                    Return PrTimeCardsSave(SuGrid1.DataView.Table.DataSet, SuGrid1.SasForm.BatchKey)
            End Select
        Catch ex As Exception
            ' An exception in any routine above returns here, so the base call below is skipped.
            Return SystemExceptionMessage(ex)
        End Try

        ' Every matched case returns inside the Try, so only an unmatched table name reaches the
        ' base implementation.
        Return MyBase.SaveDataset(SuGrid1, dr)
    End Function
#Enable Warning BC42105, BC42106 ' Function doesn't return a value on all code paths. Are you missing a 'Return' statement?
#Enable Warning BC42105, BC42106 ' Function doesn't return a value on all code paths. Are you missing a 'Return' statement?
End Class
