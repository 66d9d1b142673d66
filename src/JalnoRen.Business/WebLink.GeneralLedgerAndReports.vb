' Looks up chart-of-accounts rows through stored procedures and checks that an account can be
' used. It also returns fund and budget balances for purchase orders and requisitions, fiscal-year
' keys and the latest processing dates. A second part builds report parameter datasets and writes
' user selections into them. Most public methods check LoggedIn first and send exceptions to
' CatchError, then return Nothing or 0. GetParameters builds the dataset whose named tables
' SetSelectList later edits in place, so it has to run first. Option Compare Text makes string
' comparisons such as CoaNumber = "" case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports EVDEREL
Imports JalnoRen.Data
Imports EVDEREL.EVDERELData
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELDates
Imports EVDEREL.EVDERELMisc
Imports SasBaseClasses
Imports NortaNix

Partial Public Class WebLink
	Inherits SasBusiness
	Partial Public Class GeneralLedger
		Inherits WebLink

        ''' <summary>
        ''' Reads the fund key from the account row found by its key. It returns 0 when the user is
        ''' not logged in, and also after CatchError has handled a failed lookup.
        ''' </summary>
        Friend Function GetFundKey(ByVal CoaKey As Integer) As Integer
            If Not LoggedIn() Then Return 0
            Try
                Dim drCOA As DataRow = GetDataRow(SU.Procedures.Select.gl_account.ToString, "@Key", CoaKey)
                Return IntegerValue(drCOA, SU.Fields.gl_fund_key.ToString)
            Catch ex As Exception
                CatchError(ex)
                Return 0
            End Try
        End Function
        Public Function SearchCOA(ByVal ProcessingMonth As Date, Optional ByVal bFromAP As Boolean = True, Optional ByVal bUseUserKey As Boolean = True) As DataSet
            If Not LoggedIn() Then Return Nothing
            Try
                Dim SqlParameter() As SqlParameter
                If bUseUserKey Then
                    SqlParameter = New SqlParameter(1) {}
                    SqlParameter(0) = New SqlParameter("@ProcessingMonth", ProcessingMonth)
                    SqlParameter(1) = New SqlParameter("@UserKey", UserKey)
                Else
                    SqlParameter = New SqlParameter(0) {}
                    SqlParameter(0) = New SqlParameter("@ProcessingMonth", ProcessingMonth)
                End If
                If bFromAP Then
                    Return GetDataSet(SU.Procedures.Search.gl_account.ToString, SqlParameter)
                Else
                    Return GetDataSet(SU.Procedures.Search.cm_revenue_account.ToString, SqlParameter)
                End If
            Catch ex As Exception
                CatchError(ex)
                Return Nothing
            End Try
        End Function
        Public Function GetCOA(ByVal CoaKey As Integer, Optional ByVal bIncludeUserKey As Boolean = True) As DataSet
            Return GetCOA(CoaKey, "", bIncludeUserKey)
        End Function
        Public Function GetCOA(ByVal CoaNumber As String, Optional ByVal bIncludeUserKey As Boolean = True) As DataSet
            Return GetCOA(0, CoaNumber, bIncludeUserKey)
        End Function
        Private Function GetCOA(ByVal CoaKey As Integer, ByVal CoaNumber As String, Optional ByVal bIncludeUserKey As Boolean = True) As DataSet
            If Not LoggedIn() Then Return Nothing
            Try
                Dim SqlParameter() As SqlParameter
                If bIncludeUserKey Then
                    SqlParameter = New SqlParameter(2) {}
                    SqlParameter(0) = New SqlParameter("@Key", CoaKey)
                    SqlParameter(1) = New SqlParameter("@ID", CoaNumber)
                    SqlParameter(2) = New SqlParameter("@UserKey", UserKey)
                Else
                    SqlParameter = New SqlParameter(1) {}
                    SqlParameter(0) = New SqlParameter("@Key", CoaKey)
                    SqlParameter(1) = New SqlParameter("@ID", CoaNumber)
                End If
                If CoaKey <= 0 Then
                    SqlParameter(0).Value = DBNull.Value
                End If
                If CoaNumber = "" Then
                    SqlParameter(1).Value = DBNull.Value
                End If
                Dim ds As DataSet = GetDataSet(SU.Procedures.LookUp.gl_account.ToString, SqlParameter)
                Return GetCOA(ds)
            Catch ex As Exception
                CatchError(ex)
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Checks only the first row, in a fixed order: missing dataset, no rows, inactive, control
        ''' account, then group membership. Each failure throws an InvalidDataError with its own
        ''' code and message. The group check runs only when the procedure returned the user-key
        ''' column. On success the dataset is returned unchanged.
        ''' </summary>
        Private Function GetCOA(ByVal ds As DataSet) As DataSet
            Dim dsReturn As DataSet = ds
            If ds Is Nothing Then Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "Account Number not found.")
            If ds.Tables(0).Rows.Count = 0 Then Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "Account Number not found.")
            If Not CBool(ds.Tables(0).Rows(0)(SU.Fields.gl_active.ToString)) Then Throw New InvalidDataError(InvalidDataError.DataException.InactiveEntry, "Account Number is inactive.")
            If CBool(ds.Tables(0).Rows(0)(SU.Fields.gl_control_account.ToString)) Then Throw New InvalidDataError(InvalidDataError.DataException.ControlAccount, "This is a control account and cannot be used.")
            If ds.Tables(0).Columns.IndexOf(SU.Fields.ch_user_key.ToString) >= 0 Then ' Group security is turned on.
                If Not EVDEREL.EVDERELMisc.BooleanValue(ds, SU.Fields.ch_user_key.ToString) Then Throw New InvalidDataError(InvalidDataError.DataException.InvalidGroup, "Account is not in your account groups.")
            End If
            Return dsReturn
        End Function

        Public Function FundBalanceKey(ByVal CoaKey As Integer) As Integer
            Dim drCOA As DataRow = GetDataRow(SU.Procedures.LookUp.gl_account.ToString, "@Key", CoaKey)
            Return IntegerValue(drCOA, SU.Fields.gl_balance_key.ToString)
        End Function

        Public Function FundBalanceKey(ByVal CoaNumber As String) As Integer
            Dim drCOA As DataRow = GetDataRow(SU.Procedures.LookUp.gl_account.ToString, "@ID", CoaNumber)
            Return IntegerValue(drCOA, SU.Fields.gl_balance_key.ToString)
        End Function

        ''' <summary>
        ''' The login check sits inside the Try, and the show_fund_balance web option gates access
        ''' by throwing InvalidCredentialError. Only System.SystemException is caught here, so
        ''' exceptions of other types leave the method. When nothing is returned, or after a caught
        ''' error, the result stays 0.
        ''' </summary>
        Public Function FundBalancePO(ByVal ChartOfAccountKey As Integer, ByVal ProcessingMonth As Date, ByVal PurchaseOrderNumber As String, ByVal BatchKey As Integer) As Decimal
            Dim decReturn As Decimal = 0

            Try
                If Not LoggedIn() Then Return 0
                If Not CBool(WebOption(SU.SystemFields.WL.show_fund_balance)) Then Throw New InvalidCredentialError(InvalidCredentialError.InvalidCredentialErrors.AccessViolation, "Don't display fund balance.", _SourceIP, UserKey)
                Dim PurchaseOrderKey As Integer

                ' GetPOKey yields 0 when the purchase order is not found or its lookup fails, and
                ' that 0 is still sent as the purchase key.
                PurchaseOrderKey = GetPOKey(PurchaseOrderNumber, BatchKey)

                Dim SqlParameter(2) As SqlParameter
                SqlParameter(0) = New SqlParameter("@" & SU.Fields.gl_account_key.ToString, ChartOfAccountKey)
                SqlParameter(1) = New SqlParameter("@" & SU.Fields.ap_processing_month.ToString, ProcessingMonth)
                SqlParameter(2) = New SqlParameter("@" & SU.Fields.ap_purchase_key.ToString, PurchaseOrderKey)
                Dim ObjectResult As Object = ExecuteScalar(SU.Procedures.[Select].vl_balance_po.ToString, SqlParameter)
                If ObjectResult IsNot Nothing Then
                    decReturn = DecimalValue(ObjectResult)
                End If
            Catch SysEx As System.SystemException
                CatchError(SysEx)
            End Try
            Return decReturn
        End Function
        ''' <summary>
        ''' DateExpected is a string and is parsed with DateValue(..., True). The parsed date is
        ''' sent as the processing month to the same balance procedure the PO version uses, but
        ''' without a purchase key parameter.
        ''' </summary>
        Public Function FundBalanceRQ(ByVal ChartOfAccountKey As Integer, ByVal DateExpected As String, ByVal RequisitionNumber As String) As Decimal
            Dim decReturn As Decimal = 0

            Try
                If Not LoggedIn() Then Return 0
                If Not CBool(WebOption(SU.SystemFields.WL.show_fund_balance)) Then Throw New InvalidCredentialError(InvalidCredentialError.InvalidCredentialErrors.AccessViolation, "Don't display fund balance.", _SourceIP, UserKey)
                Dim dtmDateExpected As Date
                dtmDateExpected = EVDERELDates.DateValue(DateExpected, True)

                Dim SqlParameter(1) As SqlParameter
                SqlParameter(0) = New SqlParameter("@" & SU.Fields.gl_account_key.ToString, ChartOfAccountKey)
                SqlParameter(1) = New SqlParameter("@" & SU.Fields.ap_processing_month.ToString, dtmDateExpected)
                Dim ObjectResult As Object = ExecuteScalar(SU.Procedures.[Select].vl_balance_po.ToString, SqlParameter)
                If ObjectResult IsNot Nothing Then
                    decReturn = DecimalValue(ObjectResult)
                End If
            Catch SysEx As System.SystemException
                CatchError(SysEx)
            End Try
            Return decReturn
        End Function
        ''' <summary>
        ''' Works like FundBalancePO. The difference is that the show_budget_balance option gates it
        ''' and it calls the budget balance procedure.
        ''' </summary>
        Public Function BudgetBalancePO(ByVal ChartOfAccountKey As Integer, ByVal ProcessingMonth As Date, ByVal PurchaseOrderNumber As String, ByVal BatchKey As Integer) As Decimal
            Dim decReturn As Decimal = 0

            Try
                If Not LoggedIn() Then Return 0
                If Not CBool(WebOption(SU.SystemFields.WL.show_budget_balance)) Then Throw New InvalidCredentialError(InvalidCredentialError.InvalidCredentialErrors.AccessViolation, "Don't display budget balance.", _SourceIP, UserKey)
                Dim PurchaseOrderKey As Integer

                PurchaseOrderKey = GetPOKey(PurchaseOrderNumber, BatchKey)

                Dim SqlParameter(2) As SqlParameter
                SqlParameter(0) = New SqlParameter("@" & SU.Fields.gl_account_key.ToString, ChartOfAccountKey)
                SqlParameter(1) = New SqlParameter("@" & SU.Fields.ap_processing_month.ToString, ProcessingMonth)
                SqlParameter(2) = New SqlParameter("@" & SU.Fields.ap_purchase_key.ToString, PurchaseOrderKey)
                Dim ObjectResult As Object = ExecuteScalar(SU.Procedures.[Select].vl_balance_po_buddy.ToString, SqlParameter)
                If ObjectResult IsNot Nothing Then
                    decReturn = DecimalValue(ObjectResult)
                End If
            Catch SysEx As System.SystemException
                CatchError(SysEx)
            End Try
            Return decReturn
        End Function

        ''' <summary>
        ''' decUnapprovedRequisitions is reset to 0 before the Try, so the caller sees 0 after a
        ''' login failure, a denied option, a caught error or a missing row. When a row comes back,
        ''' both values are read from that same row: the gl_budget column and the
        ''' UnapprovedRequisitions column.
        ''' </summary>
        Public Function BudgetBalanceRQ(ByVal ChartOfAccountKey As Integer, ByVal DateExpected As String, ByVal RequisitionNumber As String, ByRef decUnapprovedRequisitions As Decimal) As Decimal
            Dim decReturn As Decimal = 0
            decUnapprovedRequisitions = 0
            Try
                If Not LoggedIn() Then Return 0
                If Not CBool(WebOption(SU.SystemFields.WL.show_budget_balance)) Then Throw New InvalidCredentialError(InvalidCredentialError.InvalidCredentialErrors.AccessViolation, "Don't display budget balance.", _SourceIP, UserKey)
                Dim drBalance As DataRow
                Dim lngRequisitionKey As Integer
                Dim dtmDateExpected As Date

                ' The requisition number becomes a key through GetRQKey, which yields 0 when the
                ' requisition is not found or its lookup fails.
                lngRequisitionKey = GetRQKey(RequisitionNumber)
                dtmDateExpected = EVDERELDates.DateValue(DateExpected, True)

                Dim SqlParameter(2) As SqlParameter
                SqlParameter(0) = New SqlParameter("@" & SU.Fields.gl_account_key.ToString, ChartOfAccountKey)
                SqlParameter(1) = New SqlParameter("@" & SU.Fields.ap_processing_month.ToString, dtmDateExpected)
                SqlParameter(2) = New SqlParameter("@" & SU.Fields.cr_requisition_key.ToString, lngRequisitionKey)
                drBalance = GetDataRow(SU.Procedures.[Select].vl_balance_rq_buddy.ToString, SqlParameter)
                If Not (drBalance Is Nothing) Then
                    decReturn = DecimalValue(drBalance, SU.Fields.gl_budget.ToString)
                    decUnapprovedRequisitions = DecimalValue(drBalance, "UnapprovedRequisitions")
                End If
            Catch SysEx As System.SystemException
                CatchError(SysEx)
            End Try
            Return decReturn
        End Function

        ''' <summary>
        ''' Builds an AccountsPayable object from this object's own user key, source IP, database
        ''' path and password. It then takes the purchase key from the first row of the second table
        ''' returned by GetPo. Any exception is swallowed, so failure simply returns 0. Finally
        ''' disposes the object whenever it was created.
        ''' </summary>
        Private Function GetPOKey(ByVal PurchaseOrderNumber As String, ByVal BatchKey As Integer) As Integer
            Dim lngReturn As Integer = 0
            'Get the PO.
            Dim blAP As AccountsPayable = Nothing

            Try
                blAP = New AccountsPayable(_UserKey, _SourceIP, _DatabasePath, _AppUserPassword)
                Dim ds As DataSet = blAP.GetPo(PurchaseOrderNumber, BatchKey)
                If ds.Tables(1).Rows.Count > 0 Then
                    lngReturn = CInt(ds.Tables(1).Rows(0)(SU.Fields.ap_purchase_key.ToString))
                End If
                blAP.Dispose()
            Catch ex As Exception
            Finally
                If Not (blAP Is Nothing) Then
                    blAP.Dispose()
                End If
            End Try
            Return lngReturn
        End Function
        ''' <summary>
        ''' Works like GetPOKey, but reads the requisition key from the second table returned by
        ''' GetRQ. Any failure returns 0.
        ''' </summary>
        Private Function GetRQKey(ByVal RequisitionNumber As String) As Integer
            Dim lngReturn As Integer = 0
            'Get the RQ.
            Dim blAP As AccountsPayable = Nothing

            Try
                blAP = New AccountsPayable(_UserKey, _SourceIP, _DatabasePath, _AppUserPassword)
                Dim ds As DataSet = blAP.GetRQ(RequisitionNumber)
                If ds.Tables(1).Rows.Count > 0 Then
                    lngReturn = CInt(ds.Tables(1).Rows(0)(SU.Fields.cr_requisition_key.ToString))
                End If
                blAP.Dispose()
            Catch ex As Exception
            Finally
                If Not (blAP Is Nothing) Then
                    blAP.Dispose()
                End If
            End Try
            Return lngReturn
        End Function

        Public Function FiscalYearKey(ByVal FundKey As Integer, ByVal ProcessingMonth As Date) As Integer
            Return FiscalYearKey(New SqlParameter() {New SqlParameter("@FundKey", FundKey), New SqlParameter("@ProcessingMonth", ProcessingMonth)})
        End Function
        Public Function FiscalYearKey(ByVal ProcessingMonth As Date, ByVal CoaKey As Integer) As Integer
            Return FiscalYearKey(New SqlParameter() {New SqlParameter("@ChartOfAccountKey", CoaKey), New SqlParameter("@ProcessingMonth", ProcessingMonth)})
        End Function
        ''' <summary>
        ''' A missing row or a key of 0 or below is treated as a fiscal year that has not started,
        ''' and throws InvalidDataError. There is no Catch here, so callers receive that exception.
        ''' </summary>
        Private Function FiscalYearKey(ByVal SqlParameter() As SqlParameter) As Integer
            Dim drFiscalYear As DataRow
            drFiscalYear = GetDataRow(SU.Procedures.[Select].gl_fiscal_year_fund.ToString, SqlParameter)
            Dim intFiscalYearKey As Integer = IntegerValue(drFiscalYear, SU.Fields.gl_fiscal_year_key.ToString)
            If intFiscalYearKey <= 0 Then Throw New InvalidDataError(InvalidDataError.DataException.FiscalYearNotStarted, "Fiscal Year not started for this fund.")
            Return intFiscalYearKey
        End Function

#Region "Max Dates"
        ''' <summary>
        ''' Calls SqlHelper directly with ConnectionString and skips the LoggedIn check. It moves
        ''' the latest date to the first of its month, so a mid-month value becomes day 1 of that
        ''' month.
        ''' </summary>
        Public Function MaximumProcessingMonth() As Date
            Return FirstOfMonth(EVDERELDates.DateValue(SqlHelper.ExecuteScalar(ConnectionString, CommandType.StoredProcedure, SU.Procedures.[Select].max_date_all.ToString)))
        End Function

        ''' <summary>
        ''' Uses the same latest date as MaximumProcessingMonth but moves it to the end of its
        ''' month. This gives the last usable day, where the other method gives the month's start.
        ''' </summary>
        Public Function MaximumDate() As Date
            Return EndOfMonth(EVDERELDates.DateValue(SqlHelper.ExecuteScalar(ConnectionString, CommandType.StoredProcedure, SU.Procedures.[Select].max_date_all.ToString)))
        End Function

#End Region

    End Class

	Partial Public Class Reports
		Inherits WebLink

#Region "Instantiation"
		''' <summary>
		''' Passes the caller's credentials straight to the WebLink base constructor. The inherited
		''' members used below depend on them.
		''' </summary>
		Public Sub New(ByVal UserKey As Integer, ByVal SourceIP As String, ByVal DatabasePath As String, ByVal AppUserPassword As String)
			MyBase.New(UserKey, SourceIP, DatabasePath, AppUserPassword)
		End Sub

#End Region

#Region "Business Methods"

		''' <summary>
		''' Keeps only rows whose rw_active column equals 1. It returns a new dataset holding a
		''' single filtered copy of the first table. Errors go to CatchError and return Nothing.
		''' </summary>
		Public Function GetReportList() As DataSet
			Try
				Dim ds As DataSet
				ds = GetDataSet(SU.Procedures.Search.report.ToString, "@UserKey", UserKey)

				'Filter the Report List by Active Status
				Dim dsAct As DataSet
				Dim dv As DataView = New DataView(ds.Tables(0))
				dv.RowFilter = SU.Fields.rw_active.ToString & "=1"
				dsAct = New DataSet()
				dsAct.Tables.Add(dv.ToTable())

				Return dsAct

			Catch ex As Exception
				CatchError(ex)
				Return Nothing
			End Try
		End Function

		''' <summary>
		''' The report key is checked before the Try, so a rejected key returns Nothing without
		''' reaching CatchError. The selection number sent is always 1.
		''' </summary>
		Public Function GetReportSelection(ByVal ReportKey As Integer) As DataSet
			If Not ValidateReportKey(ReportKey) Then Return Nothing
			Try
				Return GetDataSet(SU.Procedures.Search.rw_run_report_selections.ToString, New SqlParameter() {New SqlParameter("@Key", ReportKey), New SqlParameter("@UserKey", UserKey), New SqlParameter("@ReportSelectionNumber", 1)})
			Catch ex As Exception
				CatchError(ex)
				Return Nothing
			End Try
		End Function

        ''' <summary>
        ''' Returns three tables. Table 0 holds the variables that appear in the run's selected
        ''' Variables, each with a ParameterValue column. Table 1 is named rw_report_parameters and
        ''' holds a copy of the subreport parameter rows. Table 2 is an empty table with the same
        ''' columns, named SubreportParameters, for SetSelectList to filter. Passing
        ''' bIgnoreReportKeyValidation as True skips ValidateReportKey.
        ''' </summary>
        Public Function GetParameters(ByVal ReportKey As Integer, Optional ByVal bIgnoreReportKeyValidation As Boolean = False) As DataSet
            If Not bIgnoreReportKeyValidation AndAlso Not ValidateReportKey(ReportKey) Then Return Nothing
            Try
                Dim vars As clsRwVariables = New clsRwVariables()
                Dim report As clsRwReport = New clsRwReport(ReportKey)
                Dim formulas As clsRwFormulas = New clsRwFormulas(report.ViewGroupKey)
                Dim rsel As dsRunReportSelections = New dsRunReportSelections()
                Dim selections As clsRwSelections = New clsRwSelections(ReportKey)

                Dim run As clsRwRunReportFields = New clsRwRunReportFields(report.ActiveReport, selections, formulas, vars)
                rsel = run.RunReportSelections

                Dim dsReturn As DataSet = New System.Data.DataSet()

                ' Takes the variable dataset, and converts it to a parameter dataset
                ' for Reporting services. Removes the default value and prompt-from-list columns and adds a ParameterValue column.
                dsReturn.Tables.Add(vars.DataSet.Tables(0).Copy())
                dsReturn.Tables(0).TableName = SU.Tables.rw_run_report_variables.ToString

                Dim colParameterCollection As DataColumnCollection = dsReturn.Tables(0).Columns
                ' These two columns are removed before ParameterValue is added, so the returned
                ' table has one more column than it had after the removals.
                colParameterCollection.Remove(SU.Fields.rw_default_value.ToString)
                colParameterCollection.Remove(SU.Fields.rw_prompt_from_list.ToString)
                colParameterCollection.Add(New System.Data.DataColumn("ParameterValue", GetType(System.String)))
                colParameterCollection = Nothing
                ' Looks through the ReportList to look to see if the variable is selected,
                ' applies data from ReportSelection to set the ParameterList
                ' for Reporting services.

                Dim dt As DataTable = rsel.Tables(dsRunReportSelections.TableNames.Variables.ToString)
                Dim dv As DataView = New DataView(dt)

                Dim i As Integer = 0
                ' The loop runs backwards so the remaining indexes stay valid if Delete removes a
                ' row outright. AcceptChanges below then drops any rows only marked as deleted.
                For i = dsReturn.Tables(0).Rows.Count - 1 To 0 Step -1
                    Dim row As DataRow = dsReturn.Tables(0).Rows(i)
                    ' The key is compared as a quoted string. For example, key 12 gives the filter
                    ' "rw_variable_key = '12'". A variable counts as selected when the run's
                    ' Variables table holds at least one row with that key.
                    dv.RowFilter = SU.Fields.rw_variable_key.ToString & " = '" & row(SU.Fields.rw_variable_key.ToString).ToString() & "'"
                    If dv.Count = 0 Then
                        row.Delete()
                    Else
                        ' Each kept parameter starts with the value of its rw_default_values
                        ' column, which is a different column from the rw_default_value column
                        ' removed above.
                        row("ParameterValue") = row(SU.Fields.rw_default_values.ToString)
                    End If
                Next

                dsReturn.Tables(0).AcceptChanges()

                ' Applies a DataTable with the copy of the SubreportParameters, so descriptions can be
                ' added to the allowed ParameterValues.
                Dim vl As DataSet = GetDataSet(SU.Procedures.[Select].vl_report_subreport_parameters.ToString, "@ReportKey", ReportKey)
                dsReturn.Tables.Add(vl.Tables(0).Copy())
                dsReturn.Tables(1).TableName = SU.Tables.rw_report_parameters.ToString

                ' Clone copies only the schema, so this table starts empty. SetSelectList looks it
                ' up later by this exact name.
                dsReturn.Tables.Add(vl.Tables(0).Clone())
                dsReturn.Tables(2).TableName = "SubreportParameters"

                ' Used to add the static array values to the SubReports ( that are not variables)
                ' and set the Inactive values
                ValidateParameters(report.ViewGroupKey, -1, dsReturn.Tables(SU.Tables.rw_report_parameters.ToString))

                ' The tables were copied into dsReturn before this call, so disposing the source
                ' dataset leaves the returned data in place.
                vl.Dispose()
                Return dsReturn
            Catch ex As Exception
                CatchError(ex)
                Return Nothing
            End Try
        End Function
		''' <summary>
		'''	SELECTS a variable passed
		''' </summary>
		''' <param name="ReportKey"></param>
		''' <param name="ParameterKey"></param>
		''' <param name="dsSelectList"></param>
		''' <param name="dsParameters"></param>
		''' <remarks></remarks>
		Public Sub SetSelectList(ByVal ReportKey As Integer, ByVal ParameterKey As Integer, _
					 ByVal dsSelectList As DataSet, ByRef dsParameters As DataSet)
			' Passes ParentReportKey 0, which makes the worker treat ParameterKey as a parameter
			' of ReportKey itself.
			SetSelectList(ReportKey, ParameterKey, dsSelectList, dsParameters, 0)
		End Sub

		''' <summary>
		''' A ParentReportKey above 0 means ReportKey is a subreport. In that case it is the parent
		''' key that gets validated, and all SubreportParameters rows for that subreport are
		''' updated. Otherwise ReportKey is validated, and only the rw_report_parameters row
		''' matching ParameterKey is updated. A null selection list or a rejected key returns
		''' silently. Other failures, such as finding no option rows, go to CatchError.
		''' </summary>
		Public Sub SetSelectList(ByVal ReportKey As Integer, ByVal ParameterKey As Integer, _
					 ByVal dsSelectList As DataSet, ByRef dsParameters As DataSet, ByVal ParentReportKey As Integer)
			Try
				If dsSelectList Is Nothing Then Return
				Dim dvOptions As DataView = New DataView()
                If ParentReportKey > 0 Then ' ParameterKey = SubreportKey.
                    If Not ValidateReportKey(ParentReportKey) Then
                        Return
                    End If
					dvOptions.Table = dsParameters.Tables("SubreportParameters")
					dvOptions.RowFilter = "SubReportKey =" & ReportKey.ToString
                Else
                    If Not ValidateReportKey(ReportKey) Then
                        Return
                    End If
                    dvOptions.Table = dsParameters.Tables(SU.Tables.rw_report_parameters.ToString)
                    dvOptions.RowFilter = SU.Fields.rw_report_parameter_key.ToString & "=" & ParameterKey.ToString
				End If
				If dvOptions.Count = 0 Then
					Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "Cannot retrieve Report Parameters")
				End If
				Dim strDataType As String = dvOptions(0)(SU.Fields.rw_data_type.ToString).ToString()
				' rw_allowed_parameters holds a dotted name, and the text after the first dot
				' names the column read from each selected row. For example, "table.field" gives
				' "field". A value with no dot makes strArray(1) fail, which ends in CatchError.
				Dim strSelectingField As String = dvOptions(0)(SU.Fields.rw_allowed_parameters.ToString).ToString()
				Dim strArray() As String = strSelectingField.Split(New Char() {"."c})
				strSelectingField = strArray(1)
				Dim sbSelectionList As System.Text.StringBuilder = New System.Text.StringBuilder()
				Dim sbSearchList As System.Text.StringBuilder = New System.Text.StringBuilder()
				Dim dvSelect As DataView = New DataView(dsSelectList.Tables(0))
                ' Only rows with a nonzero Total count as selected.
                dvSelect.RowFilter = SU.Fields.Total.ToString & "<>0"
                For Each drvSelected As DataRowView In dvSelect
                    If sbSelectionList.Length > 0 Then sbSelectionList.Append(",")
                    ' Builds two lists in step. One is a comma-joined list of SQL expressions for
                    ' the split value. The other is a ", "-joined list of display text for the
                    ' summary.
                    sbSelectionList.Append(EVDEREL.EVDERELData.SQLExpression(drvSelected(strSelectingField), strDataType))
                    If sbSearchList.Length > 0 Then sbSearchList.Append(", ")
					sbSearchList.Append(EVDEREL.EVDERELData.DisplayData(drvSelected(strSelectingField), strDataType))
				Next
				' Every matching option row gets the same split list. Its value and label are
				' cleared, so the selection list takes their place. A summary longer than 50
				' characters is replaced by a count. For example, 12 selected rows giving a
				' 70-character summary become "12 Records Selected", and that short text then
				' stays for the remaining rows.
				For Each drvSelect As DataRowView In dvOptions
                    drvSelect(SU.Fields.rw_parameter_split.ToString) = sbSelectionList.ToString()
                    If sbSearchList.Length > 50 Then
                        sbSearchList = New System.Text.StringBuilder()
                        sbSearchList.Append(dvSelect.Count & " Records Selected")
                    End If
                    drvSelect(SU.Fields.rw_parameter_summary.ToString) = sbSearchList.ToString()
                    drvSelect(SU.Fields.rw_parameter_value.ToString) = ""
                    drvSelect(SU.Fields.rw_view_group_field_label.ToString) = ""
                Next
			Catch ex As Exception
				CatchError(ex)
			Finally
			End Try
		End Sub


		''' <summary>
		''' Lists the values of a report or subreport parameter.
		''' </summary>
		''' <param name="SubReportKey"></param>
		''' <param name="SubReportParameterKey">Primary Key of the rw_report_parameters record for the subreport</param>
		''' <param name="dsParameters">Call list(WebLink.GetParameters()), and pass it to me.</param>
        Public Function CountParameterValues(ByVal SubReportKey As Integer, ByVal SubReportParameterKey As Integer, ByVal dsParameters As DataSet) As DataSet
            ' Sends selection number 0 and the subreport parameter table name to
            ' ListParameterValues.
            Return ListParameterValues(SubReportKey, SubReportParameterKey, 0, dsParameters, "SubReportParameters")
        End Function

        Public Function CountParameterValues(ByVal ReportKey As Integer, ByVal ParameterKey As Integer, ByVal SelectionNumber As Integer, ByVal dsParameters As DataSet) As DataSet
            ' Uses the caller's selection number and the rw_report_parameters table, the table
            ' GetParameters fills for the report's own parameters.
            Return ListParameterValues(ReportKey, ParameterKey, SelectionNumber, dsParameters, SU.Tables.rw_report_parameters.ToString)
        End Function
#End Region
    End Class
End Class
