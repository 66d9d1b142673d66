' Supplies the Payroll business class with three overrides: naming the tables returned by payroll
' stored procedures, asking the user to confirm a delete, and routing dataset saves.
' NameDataTables gives the positional result tables in a DataSet their names, keyed on the
' procedure name, and passes any procedure it does not list to the base class. DeleteQuestion
' starts from default wording and, for certain forms, replaces it with a count of dependent
' records. It then shows a Yes/No box and turns the answer into an UpdateResults code. Option
' Compare Text makes every string comparison here case-insensitive, including the Select Case on
' procedure and form names.
Option Compare Text
Option Strict On

Imports NortaNix
Imports System.Data.SqlClient
Imports JalnoRen.Global.Dates
Imports JalnoRen.Global.Strings
Imports JalnoRen.Global.Numbers
Imports System.Security.Cryptography
Imports JalnoRen.SasReports
Imports JalnoRen.Global.SystemErrors
Imports JalnoRen.SasControls
Imports JalnoRen.Web
Imports JalnoRen.Global.SuFiles

Imports JalnoRen.Interfaces
Imports CookComputing.XmlRpc
Imports JalnoRen.Data

Partial Public Class Payroll
    Inherits SasBusiness
#Region "Name Datatable"
    ''' <summary>
    ''' Renames the tables of the DataSet in place by index, based on which procedure filled it.
    ''' Many branches start at index 1 and leave table 0 with the name it already has. An index past
    ''' the end of ds.Tables throws, and the catch below logs it. The DataSet is then returned with
    ''' only the names set before the failure.
    ''' </summary>
    Friend Overrides Function NameDataTables(ByVal ProcedureName As String, ByVal ds As DataSet) As DataSet
        Try
            ' Each Case compares against an enum member's name as text. Under Option Compare Text,
            ' a procedure name that differs only in letter case still matches.
            Select Case ProcedureName
                ' The first result set is left unnamed for this procedure, so the four mapped
                ' tables occupy indexes 1 through 4.
                Case SU.Procedures.Select.PrChecks.ToString
                    ds.Tables(1).TableName = SU.Tables.PrChecks.ToString
                    ds.Tables(2).TableName = SU.Tables.PrCheckOptions.ToString
                    ds.Tables(3).TableName = SU.Tables.PrChecksPreview.ToString
                    ds.Tables(4).TableName = SU.Tables.PrCheckFormats.ToString
                Case SU.Procedures.Select.PrChecksKS.ToString
                    ds.Tables(1).TableName = SU.Tables.prUserSettings.ToString
                    ds.Tables(2).TableName = SU.Tables.prChecksKSMain.ToString
                    ds.Tables(3).TableName = SU.Tables.prChecksKSPreview.ToString
                Case SU.Procedures.Select.PrChecksMO.ToString
                    ds.Tables(1).TableName = SU.Tables.glAccounts.ToString
                    ds.Tables(2).TableName = SU.Tables.PrCheckMoOptions.ToString
                    ds.Tables(3).TableName = SU.Tables.PrChecksMOPreview.ToString
                    ds.Tables(4).TableName = SU.Tables.PrChecksMOEmployees.ToString
                Case SU.Procedures.Select.PrChecksOK.ToString
                    ' Here index 0 is named too, so the installation settings table can be found
                    ' by name alongside the check data.
                    ds.Tables(0).TableName = SU.Tables.StSuInstallation.ToString
                    ds.Tables(1).TableName = SU.Tables.PrChecksOK.ToString
                    ds.Tables(2).TableName = SU.Tables.PrSysPayrollOK.ToString
                    ds.Tables(3).TableName = SU.Tables.PrBankCodes.ToString
                Case SU.Procedures.Select.PrChecksOKQtr.ToString
                    ds.Tables(0).TableName = SU.Tables.StSuInstallation.ToString
                    ds.Tables(1).TableName = SU.Tables.PrEmployeesView.ToString
                    ds.Tables(2).TableName = SU.Tables.PrChecksOKDept.ToString
                    ' The totals result set reuses the detail table's base name plus a "Totals"
                    ' suffix, giving PrChecksOKDept and PrChecksOKDeptTotals. A DataSet rejects
                    ' two tables with the same name, so the suffix keeps the names unique.
                    ds.Tables(3).TableName = SU.Tables.PrChecksOKDept.ToString & "Totals"
                    ds.Tables(4).TableName = SU.Tables.PrChecksOKEmpl.ToString
                    ds.Tables(5).TableName = SU.Tables.PrChecksOKEmpl.ToString & "Totals"
                    ds.Tables(6).TableName = SU.Tables.PrChecksOKChecks.ToString
                    ds.Tables(7).TableName = SU.Tables.PrSysPayrollOK.ToString
                Case SU.Procedures.Select.PrChecksOKWriteOne.ToString
                    ds.Tables(1).TableName = SU.Tables.PrSysPayrollOK.ToString
                    ds.Tables(2).TableName = SU.Tables.PrSysPayroll.ToString
                Case SU.Procedures.Select.PrChecksYTDManageDialog.ToString
                    ds.Tables(0).TableName = SU.Tables.PrFieldDescriptions.ToString
                    ds.Tables(1).TableName = SU.Tables.PrEmployees.ToString
                Case SU.Procedures.Select.PrEmplHistorySummary.ToString
                    ds.Tables(0).TableName = SU.Tables.ReportSettings.ToString
                    ds.Tables(1).TableName = SU.Tables.PrEmplHistory.ToString
                    ds.Tables(2).TableName = SU.Tables.PrEmployees.ToString
                Case SU.Procedures.Select.PrChoiceDetails.ToString
                    ds.Tables(1).TableName = SU.Tables.PrChoiceDetail.ToString
                    ds.Tables(2).TableName = SU.Tables.PrChoiceDeductions.ToString
                    ds.Tables(3).TableName = SU.Tables.PrChoices.ToString
                    ds.Tables(4).TableName = SU.AdditionalSelectInfo.Lookup.ToString
                Case SU.Procedures.Select.PrEEOCodes.ToString
                    ds.Tables(0).TableName = SU.Tables.PrEEOSettings.ToString
                    ds.Tables(1).TableName = SU.Tables.PrEEOCodes.ToString
                    ds.Tables(2).TableName = SU.Tables.PrEEOJobCategories.ToString
                    ds.Tables(3).TableName = SU.Tables.PrEEOEmployees.ToString
                ' Both the full employee procedure and the list procedure return the same table
                ' layout, so they share one mapping.
                Case SU.Procedures.Select.PrEmployees.ToString,
                        SU.Procedures.Select.PrEmployeesList.ToString
                    ds.Tables(1).TableName = SU.Tables.PrEmployeesDetail.ToString
                    ds.Tables(2).TableName = SU.Tables.PrEmployeesStateTax.ToString
                    ds.Tables(3).TableName = SU.Tables.PrEmployeesLocalTax.ToString
                    ds.Tables(4).TableName = SU.Tables.PrSysPayrollOK.ToString
                    ds.Tables(5).TableName = SU.Tables.PrSysPayroll.ToString
                    ' Index 6 gets a fixed literal name rather than an enum name.
                    ds.Tables(6).TableName = "SubReports"
                    ' Tables 0 to 6 are seven tables. If the procedure returned no eighth table
                    ' (Count 7 < 8), an empty typed links table is appended at index 7, so code
                    ' reading index 7 finds it either way. With 8 or more tables nothing is added.
                    If ds.Tables.Count < 8 Then
                        ds.Tables.Add(New dsSubreportLinks.LinksDataTable)
                    End If
                Case SU.Procedures.Select.PrDirectDeposit.ToString
                    ds.Tables(0).TableName = SU.Tables.PrDirectDeposit.ToString
                    ds.Tables(1).TableName = SU.Tables.PrDirectDepositCodes.ToString
                    ds.Tables(2).TableName = SU.Tables.PrEmplBankAccounts.ToString
                    ds.Tables(3).TableName = SU.Tables.PrDirectDepositBatch.ToString
                Case SU.Procedures.Select.PrEmplHistoryNet.ToString
                    ds.Tables(0).TableName = SU.Tables.PrEmplHistory.ToString
                    ds.Tables(1).TableName = SU.Tables.PrEmployees.ToString
                    ds.Tables(2).TableName = SU.Tables.ReportSettings.ToString
                Case SU.Procedures.Select.PrChecksQtrDept.ToString
                    ds.Tables(1).TableName = SU.Tables.PrCompanies.ToString
                    ds.Tables(2).TableName = SU.Tables.PrChecksQtrDept.ToString
                    ds.Tables(3).TableName = SU.Tables.PrChecksQtrEmpl.ToString
                    ' The totals names are built from the AdditionalSelectInfo.Totals enum instead
                    ' of a literal, giving PrChecksQtrDept plus that suffix and PrChecksQtrEmpl
                    ' plus that suffix. These stay distinct from the detail tables at indexes 2
                    ' and 3.
                    ds.Tables(4).TableName = SU.Tables.PrChecksQtrDept.ToString & SU.AdditionalSelectInfo.Totals.ToString
                    ds.Tables(5).TableName = SU.Tables.PrChecksQtrEmpl.ToString & SU.AdditionalSelectInfo.Totals.ToString
                    ds.Tables(6).TableName = SU.Tables.PrDepartments.ToString
                Case SU.Procedures.Select.PrCompanyCodes.ToString
                    ds.Tables(1).TableName = SU.Tables.PrCompanyCodes.ToString
                    ds.Tables(2).TableName = SU.Tables.PrCompanies.ToString
                Case SU.Procedures.Search.PrEmployeesSearch.ToString
                    ds.Tables(0).TableName = SU.Tables.PrEmployeesView.ToString
                    ds.Tables(1).TableName = SU.Tables.prListFactory.ToString
                Case SU.Procedures.Select.PrEmployeesSearch.ToString
                    ds.Tables(1).TableName = SU.Tables.prListFactory.ToString
                Case SU.Procedures.Select.PrEmployeesTransactions.ToString
                    ds.Tables(1).TableName = SU.Tables.PrTransactionCodes.ToString
                    ds.Tables(2).TableName = SU.Tables.PrEmplDistributions.ToString
                    ds.Tables(3).TableName = SU.Tables.PrEmplBankAccounts.ToString
                    ds.Tables(4).TableName = SU.Tables.PrEmplTransactions.ToString
                Case SU.Procedures.Select.PrMESSettings.ToString
                    ds.Tables(1).TableName = SU.Tables.PrTransactionCodes.ToString
                    ds.Tables(2).TableName = SU.Tables.SuStates.ToString
                    ds.Tables(3).TableName = SU.Tables.PrMESDefaults.ToString
                Case SU.Procedures.Select.PrEEOCodesMultiEmployees.ToString
                    ds.Tables(0).TableName = SU.Tables.ReportSettings.ToString
                    ds.Tables(1).TableName = SU.Tables.PrEEOCodes.ToString
                Case SU.Procedures.Select.PrKPERS.ToString
                    ds.Tables(1).TableName = SU.Tables.PrKPERS.ToString
                    ds.Tables(2).TableName = SU.Tables.PrDepartments.ToString
                Case SU.Procedures.Select.PrEmplHistoryGrossAdjustment.ToString
                    ds.Tables(0).TableName = SU.Tables.ReportSettings.ToString
                    ds.Tables(1).TableName = SU.Tables.PrEmplHistory.ToString
                Case SU.Procedures.Select.PrEmplSorts.ToString
                    ds.Tables(1).TableName = SU.Tables.PrEmplSorts.ToString
                    ds.Tables(2).TableName = SU.Tables.PrDepartments.ToString
                    ds.Tables(3).TableName = SU.Tables.PrEmplSortFields.ToString
                Case SU.Procedures.Select.PrMultiPayrollOptions.ToString
                    ds.Tables(0).TableName = SU.Tables.PrMultiPayrollOptions.ToString
                    ds.Tables(1).TableName = SU.Tables.PrTransactionCodes.ToString
                    ds.Tables(2).TableName = SU.Tables.PrMultiPayrollEmployees.ToString
                    ds.Tables(3).TableName = SU.Tables.PrMultiPayroll.ToString
                Case SU.Procedures.Select.PrMultiPayrollDatabases.ToString
                    ds.Tables(0).TableName = SU.Tables.PrTransactionCodes.ToString
                    ds.Tables(1).TableName = SU.Tables.StDatabases.ToString
                    ' Two database lists come back. The second gets an "SU" suffix so both can sit
                    ' in the same DataSet under different names.
                    ds.Tables(2).TableName = SU.Tables.StDatabases.ToString & "SU"
                Case SU.Procedures.Select.PrMultiPayrollCheckTotals.ToString
                    ds.Tables(0).TableName = SU.Tables.PrMultiPayrollOptions.ToString
                    ds.Tables(1).TableName = SU.Tables.PrMultiPayroll.ToString
                    ' The tax, state and KPERS breakdowns all derive from the PrMultiPayroll name
                    ' with a suffix, so each of the four related tables has a unique name.
                    ds.Tables(2).TableName = SU.Tables.PrMultiPayroll.ToString & "Tax"
                    ds.Tables(3).TableName = SU.Tables.PrMultiPayroll.ToString & "State"
                    ds.Tables(4).TableName = SU.Tables.PrMultiPayroll.ToString & "KPERS"
                Case SU.Procedures.Select.PrMultiPayrollDatabaseList.ToString
                    ds.Tables(0).TableName = SU.Tables.PrTransactionCodes.ToString
                    ds.Tables(1).TableName = SU.Tables.StDatabases.ToString
                Case SU.Procedures.Select.PrDeductionDetailsWizard.ToString
                    ds.Tables(0).TableName = SU.Tables.PrDeductions.ToString
                    ds.Tables(1).TableName = SU.Tables.PrDedExcludeCodes.ToString
                    ds.Tables(2).TableName = SU.Tables.PrDedMaxArrears.ToString
                Case SU.Procedures.Select.PrEmployeeAddresses.ToString
                    ds.Tables(0).TableName = SU.Tables.PrAddressTypes.ToString
                    ds.Tables(1).TableName = SU.Tables.PrEmployeeAddresses.ToString
                Case SU.Procedures.Select.PrTransactionCodesSearch.ToString
                    ds.Tables(0).TableName = SU.Tables.PrTransactionCodes.ToString
                    ds.Tables(1).TableName = SU.Tables.prListFactory.ToString
                    ds.Tables(2).TableName = SU.Tables.PrChecksTaxes.ToString
                Case SU.Procedures.Select.PrEmplTimeStatus.ToString
                    ' This name is built from the procedure's own name with "2" appended, not from
                    ' the Tables enum.
                    ds.Tables(1).TableName = SU.Procedures.Select.PrEmplTimeStatus.ToString & "2"
                Case SU.Procedures.Select.PrInstallation.ToString
                    ds.Tables(1).TableName = SU.Tables.StSuInstallation.ToString
                Case SU.Procedures.Select.PrEmployeesTransactionCodes.ToString
                    ds.Tables(1).TableName = SU.Tables.PrEmployees.ToString
                    ds.Tables(2).TableName = SU.Tables.PrTransactionCodes.ToString
                Case SU.Procedures.Select.PrKSUnemploymentRpt.ToString
                    ds.Tables(0).TableName = SU.Tables.PrKSUnemployment.ToString
                    ' Index 1 is named with a literal view name, next to the enum-named table at
                    ' index 0.
                    ds.Tables(1).TableName = "vprKSUnemployment"
                Case SU.Procedures.Select.PrEmployeesLookup.ToString
                    ds.Tables(1).TableName = SU.Tables.PrEmployees.ToString
                Case SU.Procedures.Select.PrLock.ToString
                    ds.Tables(1).TableName = SU.Tables.PrLock.ToString
                Case SU.Procedures.Select.PrKPERSByQuarter.ToString
                    ds.Tables(1).TableName = SU.Tables.PrKPERSQuarter.ToString
                    ds.Tables(2).TableName = SU.Tables.PrChoiceDetail.ToString
                    ds.Tables(3).TableName = SU.Tables.PrEEOCodes.ToString
                Case SU.Procedures.Select.PrDirectDepositSettings.ToString
                    ds.Tables(1).TableName = SU.Tables.PrDirectDepositSettings.ToString
                    ds.Tables(2).TableName = SU.Tables.SuStates.ToString
                    ds.Tables(3).TableName = SU.Tables.PrMESDefaults.ToString
                    ds.Tables(4).TableName = SU.Tables.PrCompanies.ToString
                Case SU.Procedures.Select.PrChecksList.ToString
                    ds.Tables(1).TableName = SU.Tables.PrChecks.ToString
                Case SU.Procedures.Select.PrMultiPayrollTransactions.ToString
                    ds.Tables(1).TableName = SU.Tables.PrChecksChoices.ToString
                    ds.Tables(2).TableName = SU.Tables.PrChecksDeductions.ToString
                    ds.Tables(3).TableName = SU.Tables.PrChecksTaxes.ToString
                Case SU.Procedures.Select.PrYTDUpdate.ToString
                    ds.Tables(0).TableName = SU.Tables.PrBanks.ToString
                    ds.Tables(1).TableName = SU.Tables.PrYTDUpdate.ToString
                Case SU.Procedures.Select.PrGLDistributionsMO.ToString
                    ds.Tables(1).TableName = SU.Tables.PrSysPayroll.ToString
                    ds.Tables(2).TableName = SU.Tables.PrChecksMOPreview.ToString
                Case SU.Procedures.Select.PrChecksDetail.ToString
                    ds.Tables(1).TableName = SU.Tables.PrChecks.ToString
                    ds.Tables(2).TableName = SU.Tables.PrCheckOptions.ToString
                    ds.Tables(3).TableName = SU.Tables.PrChecksPreview.ToString
                    ds.Tables(4).TableName = SU.Tables.PrChecksFederalTax.ToString
                    ds.Tables(5).TableName = SU.Tables.PrChecksStateTax.ToString
                    ds.Tables(6).TableName = SU.Tables.PrChecksLocalTax.ToString
                    ds.Tables(7).TableName = SU.Tables.PrChecksGLDistributions.ToString
                Case SU.Procedures.Select.PrEmplHistoryDetailNet.ToString
                    ds.Tables(0).TableName = SU.Tables.ReportSettings.ToString
                    ds.Tables(1).TableName = SU.Tables.PrEmployees.ToString
                    ds.Tables(2).TableName = SU.Tables.PrTaxHistory.ToString
                    ' Index 3 takes its name from a field enum member, not a table enum member.
                    ds.Tables(3).TableName = SU.Fields.moAmount.ToString
                Case SU.Procedures.Select.PrChoiceDetailsList.ToString
                    ds.Tables(1).TableName = SU.Tables.PrChoiceDetail.ToString
                Case SU.Procedures.Select.PrListGLDistributions.ToString
                    ds.Tables(1).TableName = SU.Tables.PrListGLDistributions.ToString
                Case SU.Procedures.Select.PrFicaRpt.ToString
                    ds.Tables(1).TableName = SU.Tables.PrFicaRpt.ToString
                Case Else
                    ' Unlisted procedures return the base class result directly and skip the
                    ' Return ds at the end.
                    Return MyBase.NameDataTables(ProcedureName, ds)
            End Select
        Catch ex As Exception
            ' The exception is logged under this method's name and is not rethrown, so callers
            ' always get the DataSet back.
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        ' Returns the same DataSet instance that was passed in, now carrying the names set above.
        Return ds
    End Function
#End Region
#Region "Questions"
    ''' <summary>
    ''' Builds the confirmation text, shows it in a Yes/No message box and reports the choice. A
    ''' result of 0 means delete, and -999 means do not delete. An exception also yields -999, with
    ''' the exception message attached.
    ''' </summary>
    Public Overrides Function DeleteQuestion(ByVal SasBaseForm As ISasForms, ByVal controlObject As ISasControls, ByVal dr As DataRow) As UpdateResults
        Try
            ' The default wording is computed first, so it is shown whenever no branch below finds
            ' dependent records.
            Dim strQuestion As String = DeleteQuestionWording(SasBaseForm, controlObject, dr)
            Dim intRowKey As Integer
            Dim intCount As Integer
            ' With no form the default wording is kept and the dialog still appears. This branch
            ' also keeps the later branches from reading Name on a missing form.
            If SasBaseForm Is Nothing Then
            ElseIf TypeOf controlObject Is SasControls.SuGrid Then
                Select Case SasBaseForm.Name
                    Case SU.Forms.ScAbsenceAddEdit.ToString
                        Dim gridAbsences As SasControls.SuGrid = CType(controlObject, SasControls.SuGrid)
                        ' For grids the key comes from the grid's active row, not from dr. A key
                        ' of 0 or less skips the count and keeps the default wording.
                        intRowKey = IntegerValue(gridAbsences.ActiveRow.Cells(SU.Fields.ScEmplAbsenceKey.ToString).Value)
                        If intRowKey > 0 Then
                            ' EmployeeCount is given a table name and a key. Any count above 0
                            ' switches the prompt to one that states how many linked records
                            ' exist, for example "tied to 3 Substitute record(s)".
                            intCount = EmployeeCount(SU.Tables.ScAbsence.ToString, intRowKey)
                            If intCount > 0 Then
                                strQuestion = "This entry is tied to " & intCount.ToString & " Substitute record(s). Do you want to delete this row?"
                            End If
                        End If
                End Select
            ElseIf SasBaseForm.Name = SU.Forms.prCustFieldEdit.ToString _
                    OrElse SasBaseForm.Name = SU.Forms.prCustFields.ToString Then
                ' The table to count against comes from the control's Tag, and the key comes from
                ' the row's custom field index. A non-numeric or null index makes CInt throw,
                ' which skips the dialog and returns -999 with the exception message.
                intCount = EmployeeCount(CType(controlObject, SasControls.SuDataControl).Tag.ToString, CInt(dr(SU.Fields.prCustFieldIndex.ToString)))
                If intCount > 0 Then
                    strQuestion = "This Custom Field is used in " & intCount.ToString & " Employee record(s). Do you want to delete this record?"
                End If
            ElseIf SasBaseForm.Name = SU.Forms.ScAbsenceAddEdit.ToString Then
                Dim gridAbsences As SasControls.SuDataControl = CType(controlObject, SasControls.SuDataControl)
                ' Data not yet saved has no stored primary key to look up, so the count is only
                ' run for existing records.
                If Not gridAbsences.DataIsNew Then
                    intCount = EmployeeCount(SU.Tables.ScAbsence.ToString, gridAbsences.PrimaryKey)
                    If intCount > 0 Then
                        strQuestion = "This entry is tied to " & intCount.ToString & " Substitute record(s). Do you want to delete this record?"
                    End If
                End If
            ElseIf SasBaseForm.Name = SU.Forms.PrEmplSorts.ToString Then
                ' Counts employees that reference this sort group, using the key from the row
                ' being deleted.
                intCount = EmployeeCount(SU.Tables.PrEmplSorts.ToString, CInt(dr(SU.Fields.PrEmplSortsKey.ToString)))
                If intCount > 0 Then
                    strQuestion = "This Sort Group is used in " & intCount.ToString & " Employee record(s). Do you want to delete this record?"
                End If
            End If
            ' The message box is modal, so this method waits until the user answers before
            ' returning.
            Dim result As DialogResult = MessageBox.Show(strQuestion, SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = Windows.Forms.DialogResult.Yes Then
                ' Only an explicit Yes returns code 0 with an empty message.
                Return New UpdateResults(0, "")
            Else
                ' Any answer other than Yes returns -999 with an empty message. This separates a
                ' declined delete from the error case below, which also returns -999 but carries
                ' text.
                Return New UpdateResults(-999, "")
            End If
        Catch ex As Exception
            ' Errors from the wording, the counts or the casts above end up here as a refusal to
            ' delete, with the exception text in the result.
            Return New UpdateResults(-999, ex.Message)
        End Try
    End Function
#End Region
#Region "Save Data Set"
    ''' <summary>
    ''' ds is ByRef and is passed through to the base class as is, so the base save can hand back a
    ''' different DataSet instance to the caller.
    ''' </summary>
    Public Overrides Function SaveDataset(ByVal ProcedureName As String, ByRef ds As DataSet) As UpdateResults
        Select Case ProcedureName
            ' Only batch datasets are saved by this class's own routine. Every other procedure
            ' name goes to the base implementation.
            Case SU.Procedures.Select.PrBatches.ToString
                Return PrBatchesSave(ds)
            Case Else
                Return MyBase.SaveDataset(ProcedureName, ds)
        End Select
    End Function

#End Region
End Class
