' Saves the Parrascope settings and void state, uploads ledger transactions to the Parrascope
' XML-RPC service, and routes state report generation and editing by form name. The two save
' routines each run their database writes inside one local transaction, which they commit only
' after every step has succeeded. The upload builds one XML-RPC struct per eligible row and sends
' it through the private proxy overload. After each accepted upload it inserts or updates a
' tracking record, and the insert writes the returned project ID back into the row. Option Compare
' Text makes every Select Case on strings here case-insensitive.
Option Compare Text
Imports System.Data.SqlClient
Imports CookComputing.XmlRpc
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports JalnoRen.Data
Imports EVDEREL
Imports NortaNix
Imports NortaNix.SU
Partial Public Class GeneralLedger
    Inherits SasBusiness

#Region " Wyoming Parrascope"
    ''' <summary>
    ''' Writes the first table and the changed report options in a single transaction. On any
    ''' exception it rolls back and returns the converted error instead of the empty success result.
    ''' </summary>
    Private Function WyomingParrascopeParrascopeOptionsSave(ByVal ds As DataSet) As UpdateResults
        Dim xcn As New SqlConnection(ConnectionString)
        Dim xtr As SqlTransaction = Nothing
        Dim sqlCmdInsertParam As New SqlCommand
        Dim sqlCmdUpdateParam As New SqlCommand
        Dim sqlCmdDeleteParam As New SqlCommand
        Dim Results As New UpdateResults(0, "")
        Try
            ' The account columns are cleared only when the first table has exactly one row and
            ' the activation flag is off. With zero rows or several rows they are left as they
            ' are.
            If ds.Tables(0).Rows.Count = 1 Then
                If Not EvderelMisc.BooleanValue(ds, Fields.Activated_Parrascope_.ToString()) Then
                    ds.Tables(0).Rows(0)(Fields.Parrascope_Expenditures_Account__A_.ToString()) = DBNull.Value
                    ds.Tables(0).Rows(0)(Fields.Parrascope_Revenues_Account__A_.ToString()) = DBNull.Value
                End If
            End If
            'Open connection.
            xcn.Open()
            'Start a local transaction
            xtr = xcn.BeginTransaction()
            ' The parameters key is read from the ReportOptionsParameters table. The three
            ' commands are handed the open connection and transaction before UpdateDataset uses
            ' them.
            Dim ReportOptionsParametersKey As Integer = EvderelNumbers.IntegerValue(ds, Tables.ReportOptionsParameters.ToString(), Fields.ReportOptionsParametersKey.ToString())
            StateReportsParameters(xcn, xtr, sqlCmdInsertParam, sqlCmdUpdateParam, sqlCmdDeleteParam, ReportOptionsParametersKey)
            SqlHelper.UpdateDataset(sqlCmdInsertParam, sqlCmdDeleteParam, sqlCmdUpdateParam, ds, ds.Tables(0).TableName)
            ' ModifiedCurrent limits the view to edited rows, so added and deleted rows never
            ' reach the ReportOptions update procedure.
            Dim dv As DataView = New DataView(ds.Tables(Tables.ReportOptions.ToString()), _
                                     "", "", DataViewRowState.ModifiedCurrent)
            For Each drv As DataRowView In dv
                ' Only rows whose flag actually flipped are sent. For example, original False and
                ' current True issues one update, while a row edited in other columns but still
                ' False is skipped.
                If EvderelMisc.BooleanValue(drv.Row, Fields.Print_as_of_Date_on_Budget_Summary_Report.ToString()) <> _
                        EvderelMisc.BooleanValue(drv.Row, Fields.Print_as_of_Date_on_Budget_Summary_Report.ToString(), DataRowVersion.Original) Then
                    ' The flag itself is passed as the option's Value. The Original_ concurrency
                    ' parameters come from the row's current Changed_By and Changed_Time values.
                    Dim sqlParameters() As SqlParameter = { _
                        New SqlParameter("@" & Fields.ReportOptionsKey.ToString(), drv(Fields.ReportOptionsKey.ToString())), _
                        New SqlParameter("@" & Fields.ReportListKey.ToString(), drv(Fields.ReportListKey.ToString())), _
                        New SqlParameter("@" & Fields.ReportGroupKey.ToString(), drv(Fields.ReportGroupKey.ToString())), _
                        New SqlParameter("@" & Fields.Option_Name.ToString(), drv(Fields.Option_Name.ToString())), _
                        New SqlParameter("@" & Fields.Value.ToString(), drv(Fields.Print_as_of_Date_on_Budget_Summary_Report.ToString())), _
                        New SqlParameter("@Original_" & Fields.Changed_By.ToString(), drv(Fields.Changed_By.ToString())), _
                        New SqlParameter("@Original_" & Fields.Changed_Time.ToString(), drv(Fields.Changed_Time.ToString())), _
                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    SqlHelper.ExecuteNonQuery(xtr, CommandType.StoredProcedure, _
                        Procedures.Update.ReportOptions.ToString(), sqlParameters)
                End If
            Next
            ' Committing last means the dataset update and the option updates land together or not
            ' at all.
            If Not xtr Is Nothing Then xtr.Commit()
        Catch ex As Exception
            If Not xtr Is Nothing Then xtr.Rollback()
            Return SystemExceptionMessage(ex)
        Finally
            ' The connection is closed and disposed on every path, including the early error
            ' return from the Catch block.
            If Not xcn Is Nothing AndAlso xcn.State <> ConnectionState.Closed Then xcn.Close()
            xcn.Dispose()
        End Try
        Return Results
    End Function

    ''' <summary>
    ''' Processes the same view in two filter passes. The first pass writes tracking records for
    ''' voided rows that were never reported or uploaded. The second pass deletes tracking records
    ''' for rows that are reported but no longer void, then clears their local reported and change
    ''' fields. The connection opens only when a filter matches at least one row.
    ''' </summary>
    Private Function WyomingParrascopeParrascopeSkipsSave(ByVal ds As DataSet) As UpdateResults
        Dim xcn As New SqlConnection(ConnectionString)
        Dim xtr As SqlTransaction = Nothing
        Dim Results As New UpdateResults(0, "")
        Try
            ' Only the first table is examined. The row filters below are reassigned on this same
            ' view.
            Dim dv As New DataView(ds.Tables(0))
            dv.RowFilter = Fields.Void.ToString() & " = True and " & _
                Fields.Parrascope_Reported_Time.ToString() & " is null and " & _
                Fields.Uploaded_To_Parrascope_Time.ToString() & " is null"
            If dv.Count > 0 Then
                'Open connection.
                xcn.Open()
                'Start a local transaction
                xtr = xcn.BeginTransaction()
                For Each drv As DataRowView In dv
                    ' The transaction overload runs the insert inside this transaction and copies
                    ' the returned project ID into the row.
                    WyomingParrascopeTransactionsInsert(drv, xtr)
                Next
            End If
            dv.RowFilter = Fields.Void.ToString() & " = false and " & _
                Fields.Parrascope_Reported_Time.ToString() & " is not null and " & _
                Fields.Uploaded_To_Parrascope_Time.ToString() & " is null"
            If dv.Count > 0 Then
                ' If the first pass already opened the connection, its transaction is reused.
                ' Otherwise the connection is opened here.
                If xcn.State <> ConnectionState.Open Then
                    'Open connection.
                    xcn.Open()
                    'Start a local transaction
                    xtr = xcn.BeginTransaction()
                End If
                For Each drv As DataRowView In dv
                    Dim sqlParameters() As SqlParameter = { _
                        New SqlParameter("@" & Fields.Parrascope_Reported_Time.ToString(), drv(Fields.Parrascope_Reported_Time.ToString())), _
                        New SqlParameter("@Original_" & Fields.Changed_By.ToString(), drv(Fields.Changed_By.ToString())), _
                        New SqlParameter("@Original_" & Fields.Changed_Time.ToString(), drv(Fields.Changed_Time.ToString())), _
                    New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    SqlHelper.ExecuteNonQuery(xtr, CommandType.StoredProcedure, _
                        Procedures.Delete.WyomingParrascopeTransactions.ToString(), sqlParameters)
                    ' With the reported time cleared, the row matches the first filter again if it
                    ' is later voided, so a new tracking record would then be inserted.
                    drv.Row(Fields.Parrascope_Reported_Time.ToString()) = DBNull.Value
                    drv(Fields.Changed_By.ToString()) = DBNull.Value
                    drv(Fields.Changed_Time.ToString()) = DBNull.Value
                Next
            End If
            ' Marks the local edits as unchanged so the cleared fields are not treated as pending
            ' modifications. This runs even when neither filter matched any rows.
            dv.Table.AcceptChanges()
            If Not xtr Is Nothing Then xtr.Commit()
        Catch ex As Exception
            If Not xtr Is Nothing Then xtr.Rollback()
            Return SystemExceptionMessage(ex)
        Finally
            If Not xcn Is Nothing AndAlso xcn.State <> ConnectionState.Closed Then xcn.Close()
            xcn.Dispose()
        End Try
        Return Results
    End Function

    ''' <summary>
    ''' Uploads each non-void, not-yet-uploaded row and returns a summary. Returns -999 "Nothing to
    ''' report" when the view is empty. Setting RowFilter here changes the caller's view as well.
    ''' </summary>
    Public Function WyomingParrascopeTransactions(ByVal dvTransactions As DataView, ByVal Member_ID As String, ByVal User_Name As String, ByVal Password As String, ByVal Test As Boolean) As UpdateResults
        Dim Results As New UpdateResults(0, "")
        Try
            Dim ErrorCount As Integer = 0
            Dim AddCount As Integer = 0
            ' This check counts rows before the filter is applied. A view holding only voided or
            ' already-uploaded rows passes it, loops zero times, and ends with "Errors encountered
            ' during upload." because both counters are 0.
            If dvTransactions.Count = 0 Then Return New UpdateResults(-999, "Nothing to report")
            Dim xmlrpc As IEpay = XmlRpcProxyGen.Create(GetType(IEpay))
            Dim xcp As XmlRpcClientProtocol = New XmlRpcClientProtocol
            ' The generated proxy derives from XmlRpcClientProtocol, so this cast exposes Url. The
            ' instance created on the line above is discarded.
            xcp = xmlrpc

            If Test Then
                xcp.Url = "http://test.parrascope.com/cgi-bin/parra_xmlrpc"
            Else
                xcp.Url = "https://www.parrascope.com/cgi-bin/parra_xmlrpc"
            End If
            ' A non-empty ParrascopeUrl setting overrides both the test and live endpoints.
            If My.Settings.ParrascopeUrl <> "" Then xcp.Url = My.Settings.ParrascopeUrl
            dvTransactions.RowFilter = Fields.Void.ToString() & " = False and " & _
                Fields.Uploaded_To_Parrascope_Time.ToString() & " is null"
            For Each drv As DataRowView In dvTransactions
                ' The credentials and the fixed payment type go first, followed by the row's own
                ' columns.
                Dim TranStruct As New XmlRpcStruct
                TranStruct.Add("member_id", Member_ID)
                TranStruct.Add("user_name", User_Name)
                TranStruct.Add("password", Password)
                TranStruct.Add("payment_type", "project_expend")
                ' Void, Results, UploadDateTime, names ending in "Key", and null or empty values
                ' are all skipped. Keys are lowercased column names, and dates are sent as
                ' yyyy-MM-dd. EndsWith is a method call, so Option Compare Text does not make it
                ' case-insensitive.
                For Each dc As DataColumn In dvTransactions.Table.Columns
                    Select Case dc.ColumnName
                        Case Fields.Void.ToString()
                            Continue For
                        Case "Results"
                            Continue For
                        Case "UploadDateTime"
                            Continue For
                    End Select
                    If Not dc.ColumnName.EndsWith("Key") Then
                        If Not drv(dc.ColumnName) Is DBNull.Value AndAlso _
                                drv(dc.ColumnName).ToString() <> "" Then
                            Select Case dc.DataType.Name
                                Case "Date", "DateTime"
                                    TranStruct.Add(dc.ColumnName.ToLower(), _
                                        EvderelDates.Format(drv(dc.ColumnName), "yyyy-MM-dd"))
                                Case Else
                                    TranStruct.Add(dc.ColumnName.ToLower(), _
                                        drv(dc.ColumnName).ToString())
                            End Select
                        End If
                    End If
                Next
                ' A result of 0 means payment_add succeeded. Any other number is the service's
                ' fault code.
                Results = WyomingParrascopeTransactions(xmlrpc, TranStruct)
                Select Case Results.ErrorNumber
                    ' A row without a reported time has no tracking record yet, so one is inserted
                    ' outside any transaction. Otherwise the existing record is updated, with the
                    ' upload time sent as a formatted string.
                    Case 0  'Upload Sucessful
                        AddCount = AddCount + 1
                        Dim TimeStamp As DateTime = Date.Now()
                        drv(Fields.Uploaded_To_Parrascope_Time.ToString()) = TimeStamp
                        If drv(Fields.Parrascope_Reported_Time.ToString()) Is DBNull.Value Then
                            WyomingParrascopeTransactionsInsert(drv)
                        Else
                            Dim SqlParams() As SqlParameter = { _
                                New SqlParameter("@" & Fields.Parrascope_Reported_Time.ToString(), _
                                    drv(Fields.Parrascope_Reported_Time.ToString())), _
                                New SqlParameter("@" & Fields.Parrascope_Project_ID.ToString(), _
                                    drv(Fields.Parrascope_Project_ID.ToString())), _
                                New SqlParameter("@" & Fields.Check_Approved_Time.ToString(), _
                                    drv(Fields.Check_Approved_Time.ToString())), _
                                New SqlParameter("@" & Fields.Check_Writer_Approved_Time.ToString(), _
                                    drv(Fields.Check_Writer_Approved_Time.ToString())), _
                                New SqlParameter("@" & Fields.Invoice_Number_or_Payment_Ref_.ToString(), _
                                    drv(Fields.Invoice_Number_or_Payment_Ref_.ToString())), _
                                New SqlParameter("@" & Fields.Void.ToString(), _
                                    drv(Fields.Void.ToString())), _
                                New SqlParameter("@" & Fields.Uploaded_To_Parrascope_Time.ToString(), _
                                    TimeStamp.ToString("MM/dd/yyyy hh:mm:sstt")), _
                                New SqlParameter("@Original_" & Fields.Changed_By.ToString(), _
                                    drv(Fields.Changed_By.ToString())), _
                                New SqlParameter("@Original_" & Fields.Changed_Time.ToString(), _
                                    drv(Fields.Changed_Time.ToString())), _
                                New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                            ExecuteStoredProcedure(Procedures.Update.WyomingParrascopeTransactions.ToString(), SqlParams)
                        End If
                    ' Fault 201 ends the whole upload at once. AcceptChanges is skipped, so rows
                    ' uploaded earlier keep their new upload times as pending changes.
                    Case 201    'Duplicate Payment
                        Return New UpdateResults(-999, Results.ResultMessage)
                    ' Other faults leave the row un-stamped and put the message in its Results
                    ' column.
                    Case Else
                        drv("Results") = Results.ResultMessage
                        ErrorCount = ErrorCount + 1
                End Select

            Next
            dvTransactions.Table.AcceptChanges()
            ' For example, three accepted and one rejected gives -999 "3 record(s) uploaded. 1
            ' record(s) rejected.". Three accepted and none rejected gives 0 with a success
            ' message.
            If AddCount > 0 And ErrorCount > 0 Then
                Results = New UpdateResults(-999, _
                    AddCount.ToString() & " record(s) uploaded. " & _
                    ErrorCount.ToString() & " record(s) rejected.")
            ElseIf AddCount > 0 Then
                Results = New UpdateResults(0, _
                    AddCount.ToString() & " record(s) uploaded successfully.")
            Else
                Results = New UpdateResults(-999, _
                    "Errors encountered during upload.")
            End If
        Catch ex As Exception
            ' Other exceptions rethrown by the proxy overload arrive here and abandon the
            ' remaining rows.
            Results = SystemExceptionMessage(ex)
        End Try
        Return Results
    End Function

    ''' <summary>
    ''' Passing Nothing routes the insert through GetDataSet instead of the caller's transaction.
    ''' </summary>
    Private Sub WyomingParrascopeTransactionsInsert(ByVal drv As DataRowView)
        WyomingParrascopeTransactionsInsert(drv, Nothing)
    End Sub

    ''' <summary>
    ''' Inserts a tracking record from the row's values and copies Parrascope_Project_ID from the
    ''' procedure's first result row back into the row. The procedure must return at least one row,
    ''' or Rows(0) throws.
    ''' </summary>
    Private Sub WyomingParrascopeTransactionsInsert(ByVal drv As DataRowView, ByVal xtr As SqlTransaction)
        Dim sqlParameters() As SqlParameter = { _
            New SqlParameter("@" & Fields.Parrascope_Project_ID.ToString(), _
                drv(Fields.Parrascope_Project_ID.ToString())), _
            New SqlParameter("@" & Fields.Check_Approved_Time.ToString(), _
                drv(Fields.Check_Approved_Time.ToString())), _
            New SqlParameter("@" & Fields.Check_Writer_Approved_Time.ToString(), _
                drv(Fields.Check_Writer_Approved_Time.ToString())), _
            New SqlParameter("@" & Fields.Invoice_Number_or_Payment_Ref_.ToString(), _
                drv(Fields.Invoice_Number_or_Payment_Ref_.ToString())), _
            New SqlParameter("@" & Fields.Void.ToString(), _
                drv(Fields.Void.ToString())), _
            New SqlParameter("@" & Fields.Uploaded_To_Parrascope_Time.ToString(), _
                    drv(Fields.Uploaded_To_Parrascope_Time.ToString())), _
            New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
        Dim DataSet As DataSet
        If xtr Is Nothing Then
            DataSet = GetDataSet(Procedures.Insert.WyomingParrascopeTransactions.ToString(), sqlParameters)
        Else
            DataSet = SqlHelper.ExecuteDataset(xtr, CommandType.StoredProcedure, _
                Procedures.Insert.WyomingParrascopeTransactions.ToString(), sqlParameters)
        End If
        drv(Fields.Parrascope_Project_ID.ToString()) = DataSet.Tables(0).Rows(0)(Fields.Parrascope_Project_ID.ToString())
    End Sub

    ''' <summary>
    ''' Sends one struct through payment_add and ignores the returned array. XML-RPC faults become a
    ''' result carrying the fault code and string. Any other exception propagates to the upload
    ''' loop's handler.
    ''' </summary>
    Private Function WyomingParrascopeTransactions(ByVal iRpcProxy As IEpay, ByVal TranStruct As XmlRpcStruct) As UpdateResults
        Try
            Dim trsOut() As XmlRpcStruct = iRpcProxy.payment_add(TranStruct)
            Return New UpdateResults()
        Catch xrfe As CookComputing.XmlRpc.XmlRpcFaultException
            Return New UpdateResults(xrfe.FaultCode, xrfe.FaultString)
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region " State Reports"
    ''' <summary>
    ''' Chooses the generator by form name. A name that matches no case keeps the -999 "Unable to
    ''' determine report to generate." result.
    ''' </summary>
    Public Function GenerateStateReport(ByVal ds As DataSet, ByVal SasForm As ISasForms, ByVal YearValueDataRow As DataRow, ByVal StateReportsNames As DataTable, ByVal COOP_AEA As Boolean) As UpdateResults
        Dim Results As New UpdateResults(-999, "Unable to determine report to generate.")
        Try
            Select Case SasForm.Name
                Case Forms.IA_Budget_Summary.ToString()
                    Return IABudgetSummaryGenerate(ds, YearValueDataRow, StateReportsNames)
                Case Forms.MO_AR.ToString()
                    Return MO_ARGenerate(ds, YearValueDataRow, StateReportsNames)
                Case Forms.MO_SDAC.ToString()
                    Return MO_SDACGenerate(ds, YearValueDataRow, StateReportsNames)
                Case Forms.COMPASS_Working_Budget.ToString(), _
                    Forms.COMPASS_Amended_Working_Budget.ToString(), _
                    Forms.SD_Amended_Detail.ToString(), _
                    Forms.SD_Final_Detail.ToString(), _
                    Forms.SD_Amended_Uniform_Budget_Report.ToString(), _
                    Forms.SD_Final_Uniform_Budget_Report.ToString()
                    Return GASB_Generate(ds, SasForm, YearValueDataRow, StateReportsNames, COOP_AEA)
            End Select
        Catch ex As Exception
            Results = SystemExceptionMessage(ex)
        End Try
        Return Results
    End Function


    ''' <summary>
    ''' Reads the report name, budget year, fund and their keys from the three rows, then dispatches
    ''' by form name. The IA summary returns its own result before ValidCode is set. The GASB forms
    ''' ignore GASBEdit's outcome and keep the 0 result. Any other form yields -999 "Nothing to
    ''' generate." and still sets ValidCode.
    ''' </summary>
    Public Function StateReportsEdit(ByVal SasForm As ISasForms, ByVal YearValueDataRow As DataRow, ByVal StateReportNamesDataRow As DataRow, ByVal StateReportFundsDataRow As DataRow, ByRef Pages() As Integer, ByRef sprReport As SuSpread) As UpdateResults
        Dim Results As New UpdateResults(0, "")
        Try
            Dim ReportName As String = EVDEREL.EVDERELStrings.StringValue(StateReportNamesDataRow, Fields.Report_Name.ToString())
            Dim BudgetYear As String = EVDEREL.EVDERELStrings.StringValue(YearValueDataRow, Fields.Budget_Year.ToString())
            Dim Fund As String = EVDEREL.EVDERELStrings.StringValue(StateReportFundsDataRow, Fields.Fund.ToString())
            Dim StateReportNamesKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(StateReportNamesDataRow, Fields.StateReportNamesKey.ToString())
            Dim BudgetYearKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(YearValueDataRow, Fields.YearKey.ToString())
            Dim StateReportFundsKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(StateReportFundsDataRow, Fields.StateReportFundsKey.ToString())
            Select Case SasForm.Name
                Case Forms.IA_Budget_Summary.ToString()
                    Return IABudgetSummaryEdit(sprReport, BudgetYear, ReportName, Fund, StateReportNamesKey, _
                        BudgetYearKey, StateReportFundsKey, Pages)
                Case Forms.COMPASS_Working_Budget.ToString(), _
                    Forms.COMPASS_Amended_Working_Budget.ToString(), _
                    Forms.SD_Amended_Detail.ToString(), Forms.SD_Final_Detail.ToString(), _
                    Forms.SD_Amended_Uniform_Budget_Report.ToString(), _
                    Forms.SD_Final_Uniform_Budget_Report.ToString()
                    Call GASBEdit(sprReport, BudgetYear, ReportName, Fund, StateReportNamesKey, _
                        BudgetYearKey, StateReportFundsKey, Pages)
                Case Else
                    Results = New UpdateResults(-999, _
                        "Nothing to generate.")
            End Select
            sprReport.ValidCode = ValidationCodes.Report_
        Catch ex As Exception
            Results = SystemExceptionMessage(ex)
        End Try
        Return Results
    End Function

#End Region

End Class
