' Saves state report revenue rows and adjusts how general ledger controls are validated, looked up
' and searched. The save method picks one of two write paths from the dataset's name. One path
' hands three stored procedure commands to SqlHelper.UpdateDataset. The other walks the modified
' rows inside one transaction and decides per row whether to insert, delete or update. The three
' overrides switch on a control's field, table or form name to pick a procedure name and
' parameters, and hand any case they do not handle to the base class. Option Compare Text makes
' every string comparison and Select Case on names here case-insensitive.
Option Compare Text
Imports System.Windows.Forms
Imports JalnoRen.SasControls
Imports JalnoRen.SasForms
Imports EVDEREL
Imports JalnoRen.Data
Imports CookComputing.XmlRpc

Partial Public Class GeneralLedger
    Inherits SasBusiness
    ''' <summary>
    ''' Update the state report
    ''' </summary>
    ''' <param name="ds">The state report data</param>
    ''' <returns>the results of the update</returns>
    Private Function GlStateReportsRevenueSave(ByVal ds As DataSet) As NortaNix.UpdateResults
        ' The connection is opened only inside a matched branch, and the Finally block closes and
        ' disposes it on every path. If DataSetName matches neither case, nothing is opened and
        ' the method returns the initial no-error result.
        Dim cn As New SqlClient.SqlConnection(ConnectionString)
        Dim cm As New SqlClient.SqlCommand
        Dim cmUpdate As New SqlClient.SqlCommand
        Dim cmDelete As New SqlClient.SqlCommand
        ' The result starts as no error and is replaced only in the Catch, so a caller sees a
        ' failure only when some step threw.
        Dim ur As New NortaNix.UpdateResults(NortaNix.SU.Errors.None, "")
        ' In the select-named branch tr is still Nothing when it is assigned to the three
        ' commands, so those commands carry no transaction and the commit below is skipped for
        ' that branch.
        Dim tr As SqlClient.SqlTransaction = Nothing
        Try
            Select Case ds.DataSetName
                ' This branch builds the insert, update and delete commands and passes them, with
                ' the first table's name, to SqlHelper.UpdateDataset, which applies the dataset's
                ' pending changes.
                Case NortaNix.SU.Procedures.Select.GlStateReportsRevenueSelect.ToString
                    'set up the update commands
                    'insert
                    With cm
                        .Connection = cn
                        .Transaction = tr
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = NortaNix.SU.Procedures.Insert.GlStateReportsRevenueInsert.ToString
                        ' Each input parameter's source column matches its field name, so its
                        ' value is read from the row being written. CurrentUserKey has no source
                        ' column and instead carries the value captured when the command is built.
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CashAccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.CashAccountKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.NoNote.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.NoNote.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.NoLimitation.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.NoLimitation.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                    End With
                    'update
                    With cmUpdate
                        .Connection = cn
                        .Transaction = tr
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = NortaNix.SU.Procedures.Update.GlStateReportsRevenueUpdate.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.StateReportRevenueKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.StateReportRevenueKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CashAccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.CashAccountKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.NoNote.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.NoNote.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.NoLimitation.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.NoLimitation.ToString, DataRowVersion.Current, Nothing))
                        ' The Original_ parameters read DataRowVersion.Original, so the procedure
                        ' receives the key and last change date as they were loaded, not any
                        ' edited values.
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.StateReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.StateReportKey.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.LastChangeDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.LastChangeDate.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                    End With
                    'delete
                    With cmDelete
                        .Connection = cn
                        .Transaction = tr
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = NortaNix.SU.Procedures.Delete.GlStateReportsRevenueDelete.ToString
                        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.StateReportRevenueKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.StateReportRevenueKey.ToString, DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.StateReportKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.StateReportKey.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.LastChangeDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.LastChangeDate.ToString, DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                    End With
                    ' All three commands share this connection, so it must be open before
                    ' UpdateDataset runs them.
                    cn.Open()
                    SqlHelper.UpdateDataset(cm, cmDelete, cmUpdate, ds, ds.Tables(0).TableName)
                ' This branch runs every row's statement through one transaction begun here, so a
                ' failure on any row lets the Catch roll back the rows already written.
                Case NortaNix.SU.Procedures.Search.GlStateReportsRevenueSearch.ToString
                    cn.Open()
                    tr = cn.BeginTransaction
                    ' The view holds only rows in the ModifiedCurrent state and keeps those with a
                    ' saved key or a note. A row with both columns null is skipped. For example,
                    ' no key and a note of "X" leads to an insert. Key 5 with no note leads to a
                    ' delete, and key 5 with a note of "Y" leads to an update.
                    Dim dv As New DataView(ds.Tables(0), NortaNix.SU.Fields.StateReportRevenueKey.ToString & " Is Not Null or " & NortaNix.SU.Fields.NoNote.ToString & " Is Not Null", "", DataViewRowState.ModifiedCurrent)
                    For Each drv As DataRowView In dv
                        ' No saved revenue key means no record exists yet, so the row is inserted.
                        If drv(NortaNix.SU.Fields.StateReportRevenueKey.ToString) Is DBNull.Value Then
                            'insert
                            Dim i_parameters() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CashAccountKey.ToString, drv.Item(NortaNix.SU.Fields.CashAccountKey.ToString)), _
                                New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.NoNote.ToString, drv.Item(NortaNix.SU.Fields.NoNote.ToString)), _
                                New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.NoLimitation.ToString, drv.Item(NortaNix.SU.Fields.NoLimitation.ToString)), _
                                New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
                            SqlHelper.ExecuteNonQuery(tr, CommandType.StoredProcedure, NortaNix.SU.Procedures.Insert.GlStateReportsRevenueInsert.ToString, i_parameters)
                        ElseIf drv(NortaNix.SU.Fields.NoNote.ToString) Is DBNull.Value Then
                            'delete
                            Dim d_parameters() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.StateReportRevenueKey.ToString, drv.Item(NortaNix.SU.Fields.StateReportRevenueKey.ToString)), _
                                New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.StateReportKey.ToString, drv.Item(NortaNix.SU.Fields.StateReportKey.ToString)), _
                                New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.LastChangeDate.ToString, drv.Item(NortaNix.SU.Fields.LastChangeDate.ToString)), _
                                New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
                            SqlHelper.ExecuteNonQuery(tr, CommandType.StoredProcedure, NortaNix.SU.Procedures.Delete.GlStateReportsRevenueDelete.ToString, d_parameters)
                        Else
                            'update
                            Dim u_parameters() As SqlClient.SqlParameter = {New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.StateReportRevenueKey.ToString, drv.Item(NortaNix.SU.Fields.StateReportRevenueKey.ToString)), _
                                   New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.CashAccountKey.ToString, drv.Item(NortaNix.SU.Fields.CashAccountKey.ToString)), _
                                   New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.NoNote.ToString, drv.Item(NortaNix.SU.Fields.NoNote.ToString)), _
                                   New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.NoLimitation.ToString, drv.Item(NortaNix.SU.Fields.NoLimitation.ToString)), _
                                   New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.StateReportKey.ToString, drv.Item(NortaNix.SU.Fields.StateReportKey.ToString)), _
                                   New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.LastChangeDate.ToString, drv.Item(NortaNix.SU.Fields.LastChangeDate.ToString)), _
                                   New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
                            SqlHelper.ExecuteNonQuery(tr, CommandType.StoredProcedure, NortaNix.SU.Procedures.Update.GlStateReportsRevenueUpdate.ToString, u_parameters)
                        End If
                    Next
            End Select
            ' Only the search branch begins a transaction, so only that branch commits here.
            If tr IsNot Nothing Then tr.Commit()
        Catch ex As Exception
            ' The exception is turned into the returned UpdateResults instead of being rethrown.
            ur = SystemExceptionMessage(ex)
            ' Rolling back undoes every statement the loop already ran on this transaction.
            If tr IsNot Nothing Then tr.Rollback()
        Finally
            If cn IsNot Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            cn.Dispose()
        End Try
        Return ur
    End Function
    ''' <summary>
    ''' Adds a check only for the cash basis checkbox on cash account or fund records that already
    ''' exist and are being unchecked. The record's primary key is passed to a validate procedure.
    ''' No row back means the record is unused, so the method returns True at once. A returned row
    ''' supplies a batch type and number for the message, and the method returns False. Both early
    ''' returns skip the base validation. Every other case, and any exception, falls through to
    ''' MyBase.ValidateControl.
    ''' </summary>
    Protected Overrides Function ValidateControl(ByVal suCheckBox1 As SasControls.SuCheckBox) As Boolean
        Try
            Select Case suCheckBox1.DataFieldName
                Case NortaNix.SU.Fields.CashBasis
                    Select Case suCheckBox1.DataTableName
                        Case NortaNix.SU.Tables.CashAccount
                            If Not suCheckBox1.SuDataControl.DataIsNew AndAlso Not suCheckBox1.Checked Then
                                Dim dr As DataRow = GetDataRow(NortaNix.SU.Procedures.Validate.GlCashAccountValidate.ToString, "@" & NortaNix.SU.Fields.CashAccountKey.ToString, suCheckBox1.SuDataControl.PrimaryKey)
                                If dr Is Nothing Then
                                    ' Empty message text is passed because the record is unused,
                                    ' and the method returns without running the base validation.
                                    suCheckBox1.ValidationChange("", "", SasControls.ValidationCodes.TransactionFile, True)
                                    Return True
                                Else
                                    suCheckBox1.ValidationChange("This account is used in " & dr("BatchTypeDescription").ToString & " """ & dr(NortaNix.SU.Fields.CashAccountNumber.ToString).ToString & """ and cannot be inactivated.", "", SasControls.ValidationCodes.TransactionFile, True)
                                    Return False
                                End If
                            End If
                        Case NortaNix.SU.Tables.Fund
                            If Not suCheckBox1.SuDataControl.DataIsNew AndAlso Not suCheckBox1.Checked Then
                                Dim dr As DataRow = GetDataRow(NortaNix.SU.Procedures.Validate.GlFundValidate.ToString, "@" & NortaNix.SU.Fields.FundKey.ToString, suCheckBox1.SuDataControl.PrimaryKey)
                                If dr Is Nothing Then
                                    suCheckBox1.ValidationChange("", "", SasControls.ValidationCodes.TransactionFile, True)
                                    Return True
                                Else
                                    ' The fund message also reads the CashAccountNumber column
                                    ' from the validate row, the same column the cash account
                                    ' message uses.
                                    suCheckBox1.ValidationChange("This fund is used in " & dr("BatchTypeDescription").ToString & " """ & dr(NortaNix.SU.Fields.CashAccountNumber.ToString).ToString & """ and cannot be inactivated.", "", SasControls.ValidationCodes.TransactionFile, True)
                                    Return False
                                End If
                            End If
                    End Select
            End Select
        Catch ex As Exception
            ' After logging, the code falls through, so the base validation decides the result.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return MyBase.ValidateControl(suCheckBox1)
    End Function
    ''' <summary>
    ''' Picks ProcedureSelect if it is set, otherwise ProcedureLookup. If neither is set, it returns
    ''' an empty name and leaves Parameters unchanged. Only a transaction number entry on the open
    ''' items form gets its own check number lookup. All other fields and forms return the base
    ''' class result. Both arguments are ByRef, so the caller receives the replaced parameter array.
    ''' </summary>
    Protected Overrides Function LookupProcedure(ByRef suEntry1 As SuControlParent, ByRef Parameters() As SqlClient.SqlParameter) As String
        Dim leadingProcedure As String = ""
        Try
            With suEntry1
                If .ProcedureSelect <> 0 Then
                    leadingProcedure = .ProcedureSelect.ToString
                ElseIf .ProcedureLookup <> 0 Then
                    leadingProcedure = .ProcedureLookup.ToString
                Else
                    Return ""
                End If

                Select Case .DataFieldName
                    Case NortaNix.SU.Fields.TransactionNumber
                        Select Case .ParentForm.Name
                            Case NortaNix.SU.Forms.OpenItems.ToString
                                ' The checking account key comes from the control's
                                ' ValidationInformation, and the check number is the entry text
                                ' converted to an integer.
                                Parameters = {New SqlClient.SqlParameter("@CheckingAccountKey", .ValidationInformation), _
                                   New SqlClient.SqlParameter("@CheckNumber", Convert.ToInt32(.TextBoxValue))}
                                leadingProcedure = NortaNix.SU.Procedures.LookUp.GlCheckNumberLookUp.ToString
                            Case Else
                                Return MyBase.LookupProcedure(suEntry1, Parameters)
                        End Select
                    Case Else
                        Return MyBase.LookupProcedure(suEntry1, Parameters)
                End Select
            End With
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return leadingProcedure
    End Function
    ''' <summary>
    ''' The procedure name comes first from the two-argument SearchProcedure overload. Each handled
    ''' field then only replaces Parameters. Unlisted fields return the base class result, and any
    ''' exception returns an empty name.
    ''' </summary>
    Protected Overrides Function SearchProcedure(ByVal suEntry1 As SuControlParent, ByRef Parameters() As System.Data.IDbDataParameter, ByVal FullSearch As Boolean) As String
        Dim leadingProcedure As String = SearchProcedure(suEntry1, FullSearch)
        Try
            Select Case suEntry1.DataFieldName
                Case NortaNix.SU.Fields.CashAccountTypeKey
                    Dim processMonth As Date? = Nothing
                    ' The processing month is read from the form's batch row only when both the
                    ' form and the row exist. Otherwise it stays Nothing and reaches the parameter
                    ' as a null value, not DBNull.
                    If suEntry1.SasForm IsNot Nothing AndAlso suEntry1.SasForm.BatchDataRow IsNot Nothing Then processMonth = EVDEREL.EVDERELDates.NullableDateValue(suEntry1.SasForm.BatchDataRow, NortaNix.SU.Fields.ProcessMonth.ToString, True)
                    Parameters = {New SqlClient.SqlParameter("@MaximumAccountType", "7"), New SqlClient.SqlParameter("@ProcessingMonth", processMonth)}
                Case NortaNix.SU.Fields.CashAccountKey
                    Dim processMonth As Date? = Nothing
                    If suEntry1.SasForm IsNot Nothing AndAlso suEntry1.SasForm.BatchDataRow IsNot Nothing Then processMonth = EVDEREL.EVDERELDates.NullableDateValue(suEntry1.SasForm.BatchDataRow, NortaNix.SU.Fields.ProcessMonth.ToString, True)
                    Select Case suEntry1.ParentForm.Name
                        ' The deposit forms bound the account type from below and the check
                        ' disbursement form bounds it from above. Both pass their bounds as
                        ' strings together with the current user and month.
                        Case NortaNix.SU.Forms.Deposit_Cash.ToString, NortaNix.SU.Forms.Deposit_Long.ToString
                            Parameters = {New SqlClient.SqlParameter("@MinimumAccountType", "8"), _
                                          New SqlClient.SqlParameter("@UserKey", NortaNix.SystemSettings.CurrentUserKey), _
                                          New SqlClient.SqlParameter("@ProcessingMonth", processMonth)}
                        Case NortaNix.SU.Forms.CheckDisbursement.ToString
                            Parameters = {New SqlClient.SqlParameter("@MaximumAccountType", "7"), _
                                          New SqlClient.SqlParameter("@UserKey", NortaNix.SystemSettings.CurrentUserKey), _
                                          New SqlClient.SqlParameter("@ProcessingMonth", processMonth)}
                        ' These forms filter only by month and user, with no account type bound.
                        Case NortaNix.SU.Forms.Adjustment_CashAccount.ToString, NortaNix.SU.Forms.StateReportRevenueTiles.ToString
                            Parameters = {New SqlClient.SqlParameter("@ProcessingMonth", processMonth), _
                                          New SqlClient.SqlParameter("@UserKey", NortaNix.SystemSettings.CurrentUserKey)}
                        ' ValidationInformation must be a SuControlParent here. If it is not, the
                        ' cast throws and the method returns an empty name. Forms not listed leave
                        ' the caller's Parameters as they were.
                        Case NortaNix.SU.Forms.OpenItems.ToString
                            Parameters = {New SqlClient.SqlParameter("@CheckingAccountKey", CType(suEntry1.ValidationInformation, SuControlParent).PrimaryKeyValue)}
                    End Select
                ' An audit date keeps the name from the overload and the caller's parameters, and
                ' does not call the base search.
                Case NortaNix.SU.Fields.AuditDate
                Case NortaNix.SU.Fields.AccountCategory
                    ' This case tests SasForm.Name, while the cash account case tests
                    ' ParentForm.Name.
                    Select Case suEntry1.SasForm.Name
                        Case NortaNix.SU.Forms.GL_Note.ToString
                            ' The enum value itself is passed as the form key, not its name. Other
                            ' forms pass a flag of 1 to select by processing month.
                            Parameters = {New SqlClient.SqlParameter("@FormKey", NortaNix.SU.Forms.GL_Note)}
                        Case Else
                            Parameters = {New SqlClient.SqlParameter("@SelectByProcessingMonth", 1)}
                    End Select
                Case NortaNix.SU.Fields.StateReportNoteKey
                    ' Both state report lookups use the data control's primary key as the report
                    ' key.
                    Parameters = {New SqlClient.SqlParameter("@StateReportKey", suEntry1.SuDataControl.PrimaryKey)}
                Case NortaNix.SU.Fields.StateReportRevenueTypeKey
                    Parameters = {New SqlClient.SqlParameter("@StateReportKey", suEntry1.SuDataControl.PrimaryKey)}
                Case NortaNix.SU.Fields.BudgetId
                    ' The budget search is scoped to the form's own FormKey.
                    Parameters = {New SqlClient.SqlParameter("@FormKey", suEntry1.SasForm.FormKey)}
                Case NortaNix.SU.Fields.AutoComplete
                    ' A class value of 0 searches "Balance Sheet" accounts with no fund filter. A
                    ' value of 12, for example, adds @FundKey = 12.
                    Dim classValue As Integer = EVDEREL.EVDERELNumbers.IntegerValue(suEntry1.ValidationInformation)
                    If classValue = 0 Then
                        Parameters = {New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ChartofAccountName.ToString, "Balance Sheet")}
                    Else
                        Parameters = {New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.ChartofAccountName.ToString, "Balance Sheet"), _
                                      New SqlClient.SqlParameter("@FundKey", classValue)}
                    End If
                Case Else
                    ' The base class result replaces the name computed from the overload at the
                    ' top.
                    Return MyBase.SearchProcedure(suEntry1, Parameters, FullSearch)
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            ' Parameter arrays are built in full before they are assigned, so Parameters is either
            ' unchanged or fully replaced when this empty name is returned.
            Return ""
        End Try
        Return leadingProcedure
    End Function
End Class
