' Payroll-specific overrides of the search combo hooks inherited from SasBusiness: how a combo's
' dropdown grid is laid out and sorted, which stored procedure and SQL parameters feed its search
' or lookup, and which column filters narrow its rows. Each override picks its case from the
' control's DataFieldName, the search table's name or the hosting form's Name, and hands unhandled
' cases to the base class. Option Compare Text makes the string comparisons in these Select Case
' blocks case-insensitive. Exceptions are logged through LogSystemException rather than rethrown,
' so a failure only leaves the combo with a default or empty result.
Option Compare Text

Imports System.ComponentModel
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports ColumnFilter = NortaNix.ColumnFilter
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.SluBase
Imports NortaNix
Imports JalnoRen.SasControls
Imports EVDEREL
Imports JalnoRen.SasReports
Imports System.Drawing


Partial Public Class Payroll
    Inherits SasBusiness

#Region " Internal Methods "

    ''' <summary>
    ''' Applies a shared default layout (key column hidden, text column first, text sorted
    ''' ascending), then per-table adjustments keyed on the search table's name. Only the
    ''' FieldValueSearch branch and the Case Else branch also run the base class settings; every
    ''' other listed table skips them.
    ''' </summary>
    Friend Overrides Sub SetControlProperties(ByRef suEntry1 As SasControls.SuComboEntry, ByVal ComboBox1 As UltraCombo)
        Try
            With suEntry1
                ' With no grid columns or no search table there is nothing to lay out, so the
                ' method leaves before setting Initialized.
                If ComboBox1.DisplayLayout.Bands(0).Columns.Count = 0 Then Exit Sub
                If .SearchDataView.Table Is Nothing Then Exit Sub
                .ColumnHide(.KeyFieldName.ToString, True)
                .ColumnVisiblePositionSet(.TextFieldName.ToString, 0, 0)
                ' This default sort stands unless a later case clears the sorted columns and adds
                ' its own.
                .ColumnSort(New ColumnSort(.TextFieldName.ToString, SortIndicator.Ascending))
                Select Case .SearchDataView.Table.TableName
                    Case SU.Procedures.Search.BatchHeaderSearchBatchType.ToString
                        .SortedColumnsClear()
                        ' Batch searches drop the text sort and order by batch number, then
                        ' description.
                        .SortedColumnsAdd(SU.Fields.BatchNumber.ToString, 0, True)
                        .SortedColumnsAdd(SU.Fields.Description.ToString, 0, False)
                    Case SU.Procedures.Count.StubCount.ToString
                        Select Case .SasForm.Name
                            Case SU.Forms.frmPrCheckSequencing.ToString, SU.Forms.frmPrDirectDeposit.ToString, SU.Forms.frmPrDirectDepositEmail.ToString
                                ' The "CheckCount" header is renamed only on these three forms;
                                ' other forms see the stub count under its raw column name.
                                .ColumnHeader("CheckCount", "Stub Count")
                        End Select
                    Case SU.Procedures.Search.EmployeePayeeSearch.ToString
                        .ColumnHeader(SU.Fields.EmployeeKey.ToString, "Employee/Payee ID")
                    Case SU.Procedures.Search.ProcessListSearch.ToString
                        .SortedColumnsClear(0)
                        .SortedColumnsAdd(SU.Fields.ProcessListDescription.ToString, 0, True)
                    Case SU.Procedures.Search.FieldValueSearch.ToString
                        Select Case .DataFieldName
                            Case SU.Fields.CheckRateKey, SU.Fields.PayCodeKey, SU.Fields.EmployeePayCodeKey
                                .ColumnWidth(SU.Fields.RateType.ToString, 650)
                            Case SU.Fields.RateTypesKey
                                ' Rate type lookups leave out the row whose Code equals the Rate
                                ' lookup value.
                                .ColumnFilterAdd(SU.Fields.Code.ToString, FilterComparisionOperator.NotEquals, SU.LookUpValues.RateTypes.Rate.ToString)
                        End Select
                        ' This branch adds its column tweaks and then also applies the base class
                        ' settings.
                        MyBase.SetControlProperties(suEntry1, ComboBox1)
                    Case SU.Procedures.Search.PrEmployeePayCodeSearch.ToString
                        Select Case .SasForm.Name
                            ' The empty branch keeps the default text sort on the employee pay
                            ' codes form itself.
                            Case SU.Forms.frmPrEmployeePayCodes.ToString
                            Case Else
                                ' Elsewhere rows sort by EmployeePayCode descending first and by
                                ' the text column ascending second.
                                .ColumnSort(New ColumnSort("EmployeePayCode", SortIndicator.Descending), New ColumnSort(.TextFieldName.ToString, SortIndicator.Ascending))
                        End Select
                    Case SU.Tables.PRGeneralSetup.ToString
                        .ColumnHide("CheckCount", True)
                        .ColumnHide("DirectDepositCount", True)
                        .ColumnHide("AutoPayCount", True)
                        .ColumnHide("DirectDepositEmailCount", True)
                    Case SU.Procedures.Search.DirectDepositSearch.ToString
                        .SortedColumnsClear()
                        ' Direct deposit rows sort by DirectDepositKey, which some forms below
                        ' head as "Stub Sort".
                        .SortedColumnsAdd(SU.Fields.DirectDepositKey.ToString, 0, False)
                        Select Case .SasForm.Name
                            Case SU.Forms.frmPrAPPayments.ToString
                                .ColumnHeader(SU.Fields.StubNumber.ToString, "Stub Number")
                                .ColumnHeader(SU.Fields.StubSequence.ToString, "Stub Sequence")
                                .ColumnHeader(SU.Fields.Amount.ToString, "Automatic Payment Amount")
                                .ColumnHeader(SU.Fields.DirectDepositKey.ToString, "Stub Sort")
                                .ColumnHide(SU.Fields.Payee.ToString, True)
                            ' These two forms label the amount as a direct deposit amount and keep
                            ' the Payee column visible.
                            Case SU.Forms.frmPrCheckSequencing.ToString, SU.Forms.frmPrDirectDeposit.ToString
                                .ColumnHeader(SU.Fields.StubNumber.ToString, "Stub Number")
                                .ColumnHeader(SU.Fields.StubSequence.ToString, "Stub Sequence")
                                .ColumnHeader(SU.Fields.Amount.ToString, "Direct Deposit Amount")
                                .ColumnHeader(SU.Fields.DirectDepositKey.ToString, "Stub Sort")
                            Case SU.Forms.frmPrCheckPrinting.ToString
                                .ColumnHide(SU.Fields.Payee.ToString, True)
                        End Select
                    Case SU.Procedures.Search.EducationAttainmentSearch.ToString
                        Select Case .SasForm.Name
                            Case SU.Forms.frmPrEmployeeEducationAttainment.ToString
                                .ColumnHide(SU.Fields.EducationDegreeCode.ToString, True)
                        End Select
                    Case Else
                        MyBase.SetControlProperties(suEntry1, ComboBox1)
                End Select
                ' Set after every branch that returns normally, including those that ran the base
                ' settings.
                .Initialized = True
            End With
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Overrides Function LookupProcedure(ByRef suEntry1 As SuControlParent, ByRef Parameters() As System.Data.SqlClient.SqlParameter) As String
        Dim ReturnValue As String = ""
        Try
            With suEntry1
                If .ProcedureSelect <> 0 Then
                    ReturnValue = .ProcedureSelect.ToString
                ElseIf .ProcedureLookup <> 0 Then
                    ReturnValue = .ProcedureLookup.ToString
                Else
                    ' When neither procedure is configured, nothing is looked up and Parameters
                    ' keeps its incoming value.
                    Return ""
                End If
                Select Case .DataFieldName
                    Case SU.Fields.FieldValueKey
                        Parameters = New SqlParameter() {New SqlParameter("@ID", suEntry1.TextBoxText), New SqlParameter("@BatchKey", suEntry1.SasForm.BatchKey)}
                        Return SU.Procedures.Select.FieldValueSelect.ToString
                End Select
                Return MyBase.LookupProcedure(suEntry1, Parameters)
            End With
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
        ' Reached only after an exception, returning whichever configured procedure name was
        ' chosen before it.
        Return ReturnValue
    End Function
    ''' <summary>
    ''' Returns the column filters for a control's search rows. Filters saved with the control's
    ''' search settings win unless IgnoreSaved is True. A field with no matching case, or a case
    ''' that returns nothing, falls through to the base class filters.
    ''' </summary>
    Friend Overrides Function SearchColumnFilters(suEntry1 As SasControls.SuControlParent, IgnoreSaved As Boolean) As NortaNix.ColumnFilter()
        Try
            If suEntry1.SearchSettingsSaved And Not IgnoreSaved Then
                Return suEntry1.SearchColumnFilters
            End If
            Select Case suEntry1.DataFieldName
                Case SU.Fields.APControl
                    Return {New ColumnFilter(SU.Fields.Active.ToString, FilterComparisionOperator.Equals, "True")}
                Case SU.Fields.DefaultCheckingAccountKey
                    Select Case suEntry1.SasForm.Name
                        Case SU.Forms.frmPrControl.ToString
                            ' On the payroll control form only rows of CodeType "D" are offered.
                            Return {New ColumnFilter(SU.Fields.CodeType.ToString, FilterComparisionOperator.Equals, "D")}
                        ' Under Option Compare Text this literal also matches a form named with
                        ' different letter case.
                        Case "frmPrTaxes"
                            Return {New ColumnFilter(SU.Fields.CodeType.ToString, FilterComparisionOperator.Equals, "T")}
                    End Select
                Case SU.Fields.EmployeeKey, SU.Fields.PayeeKey
                    ' The UPS setting is read only on the payroll and HR employee forms, from
                    ' their own module's system data; on every other form the filter is Active.
                    Dim UPSActive As Boolean = False
                    Select Case suEntry1.SasForm.Name
                        Case SU.Forms.frmPrEmployees.ToString
                            UPSActive = EVDERELMisc.ToBoolean(SystemDataRead(SU.SystemFields.PR.UPSActive.ToString, SU.LookUpValues.Modules.PR))
                        Case SU.Forms.frmHrEmployees.ToString
                            UPSActive = EVDERELMisc.ToBoolean(SystemDataRead(SU.SystemFields.HR.UPSActive.ToString, SU.LookUpValues.Modules.HR))
                    End Select
                    If UPSActive = True Then
                        ' With UPS active the list shows UPS-flagged employees instead of active
                        ' ones.
                        Return {New ColumnFilter(SU.Fields.UPSEmployeeFlag.ToString, FilterComparisionOperator.Equals, True)}
                    Else
                        Return {New ColumnFilter(SU.Fields.Active.ToString, FilterComparisionOperator.Equals, True)}
                    End If
                Case SU.Fields.DefaultWorkerCompState
                    Return {New ColumnFilter(SU.Fields.Active.ToString, FilterComparisionOperator.Equals, "True"), New ColumnFilter(SU.Fields.WorkCompFlag.ToString, FilterComparisionOperator.Equals, "True")}
                Case SU.Fields.DefaultTaxStateKey, SU.Fields.DefaultLaborLctnStateKey
                    Return {New ColumnFilter(SU.Fields.Active.ToString, FilterComparisionOperator.Equals, "True")}
                Case SU.Fields.RateTypesKey
                    ' Without a data control there is no data group to test, so this field falls
                    ' through to the base filters.
                    If suEntry1.SuDataControl Is Nothing = True Then Exit Select
                    Select Case suEntry1.SuDataControl.DataGroup
                        ' For example, a control in the "Taxes" data group sees codes whose
                        ' CodeType contains "TAX"; a control in any other group sees codes
                        ' containing "DED".
                        Case "Taxes"
                            Return {New ColumnFilter(SU.Fields.CodeType.ToString, FilterComparisionOperator.Contains, "TAX")}
                        Case Else
                            Return {New ColumnFilter(SU.Fields.CodeType.ToString, FilterComparisionOperator.Contains, "DED")}
                    End Select
                Case SU.Fields.PrEmployeePayCodeKey
                    ' Only pay codes whose IncludePayCodeFlag is False are offered.
                    Return {New ColumnFilter(SU.Fields.IncludePayCodeFlag.ToString, FilterComparisionOperator.Equals, "False")}
                Case SU.Fields.DefaultPayCodePayCycleKey
                    Return {New ColumnFilter(SU.Fields.Active.ToString, FilterComparisionOperator.Equals, "True")}
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
        Return MyBase.SearchColumnFilters(suEntry1, IgnoreSaved)
    End Function

    ''' <summary>
    ''' Returns the search procedure for a control and may replace Parameters. Each case either
    ''' returns its own procedure, returns "" to disable searching, defers to the base class, or
    ''' only sets Parameters and returns the default name computed first.
    ''' </summary>
    Protected Overrides Function SearchProcedure(suEntry1 As SuControlParent, ByRef Parameters() As System.Data.IDbDataParameter, FullSearch As Boolean) As String
        Dim ReturnValue As String
        Try
            ' Computed before the cases so branches that only set Parameters can return this name
            ' at the end.
            ReturnValue = SearchProcedure(suEntry1, FullSearch)
            Select Case suEntry1.DataFieldName
                Case SU.Fields.BatchTypeKey
                    Select Case suEntry1.SasForm.Name
                        Case SU.Forms.frmPrAPInterface.ToString
                            ' The AP interface form searches batch headers of the accounts payable
                            ' batch type only.
                            Parameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.BatchTypeCode.ToString, SU.LookUpValues.BatchTypes.AccountsPayable.ToString), New SqlParameter("@" & SU.Fields.BatchTypeDescription.ToString, SU.LookUpValues.BatchTypes.AccountsPayable), New SqlParameter("@ExcludeErrors", 0)}
                            Return SU.Procedures.Search.BatchHeaderSearchBatchType.ToString
                        Case Else
                            Return MyBase.SearchProcedure(suEntry1, Parameters, FullSearch)
                    End Select
                Case SU.Fields.DocumentNumber
                    Select Case suEntry1.SasForm.Name
                        Case SU.Forms.frmPrCheckPrinting.ToString, SU.Forms.frmPrDirectDeposit.ToString, SU.Forms.frmPrCheckSequencing.ToString, SU.Forms.frmPrDirectDepositEmail.ToString
                            ' These four forms get no document number search.
                            Return ""
                        Case Else
                            ' Other forms search document numbers limited to the payroll module,
                            ' using the default procedure.
                            Parameters = New SqlParameter() {New SqlParameter("@Module", SU.LookUpValues.Modules.PR.ToString)}
                    End Select
                Case SU.Fields.EIFiling
                    If suEntry1.SasForm.Name = SU.Forms.frmPrFederalReports.ToString Then
                        ' The federal reports form searches 1099 filings; any other form searches
                        ' W2 filings, both through the control's own ProcedureSearch.
                        Parameters = New SqlParameter() {New SqlParameter("@FederalFormType", "1099"), New SqlParameter("@Searchable", 1)}
                    Else
                        Parameters = New SqlParameter() {New SqlParameter("@FederalFormType", "W2"), New SqlParameter("@Searchable", 1)}
                    End If
                    Return suEntry1.ProcedureSearch.ToString
                Case SU.Fields.StateFormFund
                    ' The processing month comes from the batch row's Period.
                    Parameters = New SqlParameter() {New SqlParameter("@StructureTypeDescription", "Expenditure"), New SqlParameter("@ProcessingMonth", suEntry1.SasForm.BatchDataRow.Item(SU.Fields.Period.ToString))}
                    ' A null Period is replaced with today's date so the parameter always holds a
                    ' date.
                    If suEntry1.SasForm.BatchDataRow.Item(SU.Fields.Period.ToString) Is DBNull.Value Then
                        Parameters(1).Value = Date.Today()
                    End If
                Case SU.Fields.DefaultTaxStateKey
                    ' The control's own command parameters are passed through unchanged.
                    Parameters = suEntry1.CommandParameters
                    Return SearchProcedure(suEntry1, FullSearch)
                Case SU.Fields.W2Type1, SU.Fields.W2Type2, SU.Fields.W2Type3, SU.Fields.W2Type4, SU.Fields.W2Type5, SU.Fields.W2Type6, SU.Fields.W2Type7, SU.Fields.W2Type8, SU.Fields.W2Type9, SU.Fields.W2Type10
                    ' The control's Tag supplies @ID; a Tag of Nothing throws here and the search
                    ' returns "".
                    Parameters = New SqlParameter() {New SqlParameter("@ID", suEntry1.Tag.ToString)}
                Case SU.Fields.RemittanceKey
                    Select Case suEntry1.SasForm.Name
                        Case SU.Forms.frmPrNACHARemittances.ToString
                            ' Only this NACHA form also includes expensed remittances.
                            Parameters = New SqlParameter() {New SqlParameter("@IncludeExpensed", True), New SqlParameter("@Posted", True)}
                        ' The UPS remittance form leaves Parameters as passed in.
                        Case SU.Forms.frmPrNACHARemittancesUPS.ToString
                        Case Else
                            Parameters = New SqlParameter() {New SqlParameter("@Posted", True)}
                    End Select
                Case SU.Fields.CustomReportID
                    ' StartsWith lets any form whose name begins with the saved reports form name,
                    ' in any letter case, search the current user's saved reports for that form.
                    If suEntry1.SasForm.Name.StartsWith(SU.Forms.frmSySavedReports.ToString, StringComparison.CurrentCultureIgnoreCase) = True Then
                        Parameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.SystemFormKey.ToString, suEntry1.SasForm.FormKey), New SqlParameter("@" & SU.Fields.UserKey.ToString, SystemSettings.CurrentUserKey)}
                        Return SU.Procedures.Search.SaveReportSearch.ToString
                    Else
                        Return MyBase.SearchProcedure(suEntry1, Parameters, FullSearch)
                    End If
                Case SU.Fields.FieldValueKey
                    ' The batch key parameter is added only when ValidationInformation holds an
                    ' Integer; otherwise Parameters keeps its incoming value.
                    If TypeOf suEntry1.ValidationInformation Is Integer Then Parameters = New SqlParameter() {New SqlParameter("@BatchKey", suEntry1.ValidationInformation)}
                    Return SearchProcedure(suEntry1, FullSearch)
                Case SU.Fields.ProcessListKey
                    Parameters = New SqlParameter() {New SqlParameter("@BatchKey", suEntry1.SasForm.BatchKey)}
                    Return SU.Procedures.Search.BatchProcessListSearch.ToString
                Case Else
                    Return MyBase.SearchProcedure(suEntry1, Parameters, FullSearch)
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
            ' A failure yields no procedure, so the caller runs no search.
            Return ""
        End Try
        Return ReturnValue
    End Function

#End Region

End Class
