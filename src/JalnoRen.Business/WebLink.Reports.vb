Option Compare Text
Imports NortaNix
Imports Microsoft.VisualBasic
Imports EVDEREL.BLL.Storage
Imports System.Reflection
Imports JalnoRen.Data
Imports System.Data.SqlClient
Imports System.Data
Imports EVDEREL

Partial Public Class WebLink
    Inherits SasBusiness

    Partial Public Class Reports
        Inherits WebLink

#Region "Private"
        ''' <summary>
        ''' Builds the pick list for one report parameter: a query result of distinct values with a
        ''' Selected bit column, plus a one-row "Count" table. That table gives the row count and a
        ''' name and type for each value column. Candidate rows are filtered by the parameter table,
        ''' and the other parameters' current selections become the WHERE clause. On any failure the
        ''' error goes to CatchError and the caller gets Nothing.
        ''' </summary>
        Private Function ListParameterValues(ByVal ReportKey As Integer, ByVal ParameterKey As Integer, _
                ByVal SelectionNumber As Integer, ByVal dsParameters As DataSet, ByVal ParameterTable As String) As DataSet
            Try
                Dim dvParameters As New DataView(dsParameters.Tables(ParameterTable))
                Dim strFieldName As String
                ' Option Compare Text makes this table-name check case-insensitive.
                If ParameterTable = "SubreportParameters" Then
                    dvParameters.RowFilter = "SubReportKey=" & ReportKey.ToString
                Else
                    dvParameters.RowFilter = SU.Fields.ReportParameterKey.ToString & "=" & ParameterKey.ToString
                End If
                ' Holds one metadata row: Column1 describes the main value field and ColumnN
                ' describes each additional field in field order.
                Dim dt As New DataTable("Count")
                dt.Columns.Add("RowCount", GetType(Integer))
                dt.Columns.Add("Column1Name", GetType(String))
                dt.Columns.Add("Column1Type", GetType(String))
                Dim dCount As DataRow
                dCount = dt.NewRow
                dt.Rows.Add(dCount)
                Dim strQuery As String
                ' Brackets are stripped so the name can be split on the dot, e.g. "[Emp].[ID]"
                ' becomes "Emp.ID"; if the filter matched no rows, indexing row 0 throws and the
                ' method returns Nothing.
                strQuery = dvParameters(0)(SU.Fields.FieldName.ToString).ToString.Replace("[", "").Replace("]", "")
                Dim ParameterKeyFirstParameter As Integer
                ' Additional fields are looked up by the key held in the first filtered row, which
                ' for subreport parameters need not equal the ParameterKey argument.
                ParameterKeyFirstParameter = EVDERELNumbers.IntegerValue(dvParameters(0)(SU.Fields.ReportParameterKey.ToString))

                'adds the main table to the view statement for QB.
                Dim vfvFields As New clsRwViewFields(True)
                ' The field name must contain a dot; with none, MainTable(1) throws and the catch
                ' returns Nothing, and with more than one dot only the first two parts are used.
                Dim MainTable As String() = strQuery.Split(".")
                vfvFields.Add(MainTable(0), MainTable(1), SU.RWDataTypes.ntVarchar)

                dCount("Column1Name") = dvParameters(0)(SU.Fields.ParameterName.ToString).ToString
                dCount("Column1Type") = dvParameters(0)(SU.Fields.ParameterType.ToString).ToString
                ' Sorting by field order keeps the ColumnN metadata aligned with the order of the
                ' columns in the SELECT list.
                Dim dvAdd As DataView = GetDataView(SU.Procedures.Search.ReportParameterFields.ToString, "@ReportParameterKey", ParameterKeyFirstParameter)
                dvAdd.Sort = SU.Fields.FieldOrder.ToString
                ' Numbering starts at 2 because Column1 is the main field; two additional fields
                ' add Column2 and Column3.
                For y = 2 To dvAdd.Count + 1
                    dt.Columns.Add(("Column" & y) & "Name", GetType(String))
                    dt.Columns.Add(("Column" & y) & "Type", GetType(String))
                Next
                For x = 0 To dvAdd.Count - 1
                    strFieldName = dvAdd(x)(SU.Fields.AdditionalFieldName.ToString).ToString
                    ' A qualified name keeps its own table, while a bare name is prefixed with the
                    ' main table, e.g. "Name" with main table "Emp" adds ", Emp.Name".
                    If strFieldName.IndexOf(".") >= 0 Then
                        Dim Table As String() = dvAdd(x)(SU.Fields.AdditionalFieldName.ToString).ToString.Split(".")
                        vfvFields.Add(Table(0), Table(1), SU.RWDataTypes.ntVarchar)
                        strQuery = strQuery & ", " & strFieldName
                    Else
                        vfvFields.Add(MainTable(0), strFieldName, SU.RWDataTypes.ntVarchar)
                        strQuery = strQuery & ", " & MainTable(0) & "." & strFieldName
                    End If
                    ' The x + 2 offset maps the zero-based loop index onto the Column2-based
                    ' names.
                    dCount(("Column" & (x + 2)) & "Name") = EVDERELStrings.FriendlyName(strFieldName)
                Next

                Dim dvValues As DataView
                'Create where statements for all parameters except
                'for the parameter currently being checked for values.
                dvValues = New DataView(dsParameters.Tables(ParameterTable))
                ' The current parameter is excluded so its own selection does not narrow the list
                ' of its choices.
                dvValues.RowFilter = SU.Fields.ReportParameterKey.ToString & "<>" & ParameterKey.ToString
                Dim strWhere As String = CreateWhereClause(dvValues)
                ' Restricting account group status when user is an agency user working on AR Agency report.
                If EVDERELStrings.StringValue(dvParameters, SU.Fields.ParameterCode.ToString) = SU.RwParameterTypes.rpAgencies.ToString Then
                    Dim ruser As DataRow
                    ruser = GetDataRow(SU.Procedures.Search.UserAccountGroups.ToString, "@UserKey", UserKey)
                    Dim strWhereUser As String = EVDERELStrings.StringValue(ruser, "AccountGroupIDList")
                    If strWhereUser <> "" Then
                        ' Reuses the view with the opposite filter to reach the current
                        ' parameter's row and read its field name for the account-group
                        ' restriction.
                        dvValues.RowFilter = SU.Fields.ReportParameterKey.ToString & "=" & ParameterKey.ToString
                        strWhere = AddWhere(strWhere, EVDERELStrings.StringValue(dvValues(0).Row, SU.Fields.FieldName.ToString) & " in (" & strWhereUser & ")")
                    End If
                End If
                dvValues.Dispose()
                Dim rptList As New clsRwReport(ReportKey)
                Dim clsQBData As New clsRwQueryBuilderData(False)

                Dim strSelect As String = ""
                Dim strSQLString As String

                ' Its result is concatenated directly after the select list below.
                strSQLString = clsQBData.NewSQL(vfvFields, rptList, Nothing, Nothing, Nothing, strWhere, SelectionNumber, Nothing, Nothing, Nothing, Nothing, True, Nothing)
                rptList = Nothing


                'This code simply selects the values for a parameter.  Anything like an id, name or
                'category.
                Dim strReturnSelect As String = RowWhereClause(dvParameters(0))
                dvParameters.Dispose()
                ' Under Option Compare Text this is a non-empty test; an existing selection such
                ' as "[Emp].[ID] in (3,5)" marks rows with ID 3 or 5 as Selected = 1.
                If strReturnSelect > "" Then
                    strSelect = "SELECT DISTINCT  CAST((CASE when " & strReturnSelect & " THEN 1 ELSE 0 END) as Bit) Selected," & strQuery & strSQLString
                Else
                    strSelect = "SELECT DISTINCT CAST(0 as Bit) Selected, " & strQuery & strSQLString
                End If
                Dim strfilterSelect As String
                ' Drops rows whose main value is null so the list never offers an empty choice.
                strfilterSelect = " NOT " & MainTable(0) & "." & MainTable(1) & " IS NULL "
                ' String.Contains is an ordinal, case-sensitive check, so only an uppercase "
                ' WHERE " surrounded by spaces counts as an existing clause.
                If strSelect.Contains(" WHERE ") Then
                    strSelect = strSelect & " AND (" & strfilterSelect & ")"
                Else
                    strSelect = strSelect & " WHERE " & strfilterSelect
                End If
                Dim ds As DataSet

                ' Result columns are Selected at index 0, the main field at 1 and the additional
                ' fields from 2, so index y lines up with ColumnY.
                ds = SqlHelper.ExecuteDataset(ConnectionString, CommandType.Text, strSelect)

                dCount("RowCount") = ds.Tables(0).Rows.Count
                For y = 2 To dvAdd.Count + 1
                    If dCount(("Column" & y) & "Name") IsNot DBNull.Value Then
                        ' Column1Type comes from the parameter row, but these types come from the
                        ' actual result columns.
                        dCount(("Column" & y) & "Type") = FieldType(ds, y)
                    End If
                Next
                ' The caller receives the query rows as table 0 and the metadata as the added
                ' "Count" table.
                ds.Tables.Add(dt)
                Return ds
            Catch ex As Exception
                CatchError(ex)
                Return Nothing
            End Try
        End Function
        ''' <summary>
        ''' Maps a result column's .NET type name to a display type: String gives "Text", DateTime
        ''' gives "Month" when the column name contains "Month" (case-sensitive) and "Date"
        ''' otherwise, and any other type returns its own name, e.g. "Int32".
        ''' </summary>
        Private Function FieldType(ByVal ds As DataSet, ByVal ColumnIndex As Integer) As String
            Dim strType As String
            strType = ds.Tables(0).Columns(ColumnIndex).DataType.Name
            Select Case strType
                Case "String"
                    Return "Text"
                Case "DateTime"
                    If ds.Tables(0).Columns(ColumnIndex).ColumnName.Contains("Month") Then
                        Return "Month"
                    Else
                        Return "Date"
                    End If
                Case Else
                    Return ds.Tables(0).Columns(ColumnIndex).DataType.Name
            End Select
        End Function
        ''' <summary>
        ''' Copies main-report conditions onto a subreport by matching field names,
        ''' case-insensitively under Option Compare Text. The first pass adds conditions from main
        ''' rows whose Master flag is false, and the second pass adds those whose flag is true, so
        ''' non-master conditions come first in the And chain. Errors are logged and the clause
        ''' built so far is still returned.
        ''' </summary>
        Private Function CreateSubReportWhereClause(ByVal dtSubReportParams As DataTable, ByVal dvMainParams As DataView) As String
            Dim strWhere As String = ""
            Try
                Dim dvx As DataView
                For During = 0 To 1
                    dvx = New DataView(dtSubReportParams)
                    For Each subDataRowView As DataRowView In dvx
                        For Each mainDataRowView As DataRowView In dvMainParams
                            If mainDataRowView(SU.Fields.FieldName.ToString).ToString = EVDERELStrings.StringValue(subDataRowView.Row, SU.Fields.FieldName.ToString) Then
                                ' During <> 0 is False on the first pass and True on the second,
                                ' so each pass accepts only rows whose Master flag equals it.
                                If EVDERELMisc.ToBoolean(mainDataRowView(SU.Fields.Master.ToString).ToString) <> (During <> 0) Then
                                    ' Leaving the loop here means a later main row with the same
                                    ' field name is never examined for this subreport row in this
                                    ' pass.
                                    Exit For
                                End If
                                strWhere = AddWhere(strWhere, RowWhereClause(mainDataRowView))
                                Exit For
                            End If
                        Next
                    Next
                Next
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            Finally
                ' Assigning in Finally returns the partial clause even after an exception has been
                ' logged.
                CreateSubReportWhereClause = strWhere
            End Try
        End Function
        ''' <summary>
        ''' ANDs together the condition of every row in the view; rows that produce no condition are
        ''' skipped by AddWhere, and an empty view yields "".
        ''' </summary>
        Private Function CreateWhereClause(ByVal dvParameters As DataView) As String
            Dim strWhere As String = ""
            Try
                For Each dataRowView As DataRowView In dvParameters
                    strWhere = AddWhere(strWhere, RowWhereClause(dataRowView))
                Next
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            Finally
                CreateWhereClause = strWhere
            End Try
        End Function
        ''' <summary>
        ''' Turns one parameter row into an SQL condition. A non-empty SelectAll becomes an IN list;
        ''' otherwise SelectFrom and SelectMonth act as the lower and upper bounds, formatted by the
        ''' parameter data type. When all three are empty there is no condition. Agency parameters
        ''' also get the user's account-group restriction. Any error yields "1=0", which matches no
        ''' rows.
        ''' </summary>
        Private Function RowWhereClause(ByVal row As DataRowView) As String
            Dim strWhere As String = ""
            Try
                Dim strFieldName As String
                Dim strFrom As String
                Dim strTo As String

                strFieldName = AddBrackets(row(SU.Fields.FieldName.ToString).ToString)
                ' The empty branch is deliberate: a parameter with nothing selected adds no
                ' condition.
                If row(SU.Fields.SelectAll.ToString).ToString = "" And _
                    row(SU.Fields.SelectFrom.ToString).ToString = "" And _
                    row(SU.Fields.SelectMonth.ToString).ToString = "" Then
                ElseIf row(SU.Fields.SelectAll.ToString).ToString > "" Then
                    ' SelectAll is inserted verbatim, so it must already be a comma-separated list
                    ' in SQL form.
                    strWhere = strFieldName & " in (" & _
                        row(SU.Fields.SelectAll.ToString).ToString & ")"
                Else
                    strFrom = EVDERELStrings.SelectString(row(SU.Fields.SelectFrom.ToString).ToString, row(SU.Fields.ParameterDataType.ToString).ToString)
                    strTo = EVDERELStrings.SelectString(row(SU.Fields.SelectMonth.ToString).ToString, row(SU.Fields.ParameterDataType.ToString).ToString)
                    ' Wildcards are checked in the raw SelectFrom text, not in the formatted
                    ' value, and turn the condition into a LIKE.
                    If row(SU.Fields.SelectFrom.ToString).ToString.LastIndexOfAny(New Char() {"%"c, "_"c}) >= 0 Then
                        strWhere = strFieldName & " Like " & strFrom
                    Else
                        ' Equal bounds give an exact match; with Option Compare Text this equality
                        ' ignores case.
                        If strFrom = strTo Then
                            strWhere = strFieldName & "=" & strFrom
                        Else
                            ' A missing upper bound gives an open-ended range, e.g. from 5 with no
                            ' upper bound yields field >= the formatted 5.
                            If strTo = "" Then
                                strWhere = strFieldName & ">=" & strFrom
                            Else
                                If strFrom = "" Then
                                    strWhere = strFieldName & "<=" & strTo
                                Else
                                    strWhere = strFieldName & " Between " & strFrom & " And " & strTo
                                End If
                            End If
                        End If
                    End If
                End If
                ' The restriction is ANDed onto whatever condition the selection produced, and the
                ' user's group list is fetched from the database on every call.
                If EVDERELStrings.StringValue(row.Row, SU.Fields.ParameterCode.ToString) = SU.RwParameterTypes.rpAgencies.ToString Then
                    Dim ruser As DataRow
                    ruser = GetDataRow(SU.Procedures.Search.UserAccountGroups.ToString, "@UserKey", UserKey)
                    Dim strWhereUser As String = EVDERELStrings.StringValue(ruser, "AccountGroupIDList")
                    If strWhereUser <> "" Then
                        strWhere = AddWhere(strWhere, EVDERELStrings.StringValue(row.Row, SU.Fields.FieldName.ToString) & " in (" & strWhereUser & ")")
                    End If
                End If
            Catch ex As Exception
                LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
                ' Returning a condition that is always false makes a failed parameter show no rows
                ' instead of unfiltered data.
                strWhere = "1=0"
            Finally
                RowWhereClause = strWhere
            End Try
        End Function

        ''' <summary>
        ''' Brackets each dotted part, e.g. "Emp.ID" becomes "[Emp].[ID]" and "a.b.c" becomes
        ''' "[a].[b].[c]"; names already containing "].[" and empty names are returned unchanged.
        ''' </summary>
        Private Function AddBrackets(ByVal FieldName As String) As String
            If FieldName <> "" AndAlso Not FieldName.Contains("].[") Then
                FieldName = "[" & FieldName.Replace(".", "].[") & "]"
            End If
            Return FieldName
        End Function


        ''' <summary>
        ''' Wraps each condition in parentheses and joins with " And ": "" plus "x=1" gives "(x=1)",
        ''' then plus "y=2" gives "(x=1) And (y=2)"; an empty new condition returns the old text
        ''' untouched.
        ''' </summary>
        Private Function AddWhere(ByVal strOldWhere As String, ByVal strNewSelect As String) As String
            If strNewSelect = "" Then Return strOldWhere
            If strOldWhere = "" Then
                Return "(" & strNewSelect & ")"
            Else
                Return strOldWhere & " And (" & strNewSelect & ")"
            End If
        End Function


        ''' <summary>
        ''' Returns False without a database call when nobody is logged in; otherwise the access
        ''' procedure's scalar result for this user and report is converted to Boolean.
        ''' </summary>
        Private Function ValidateReportKey(ByVal ReportKey As Integer) As Boolean
            If Not LoggedIn() Then
                Return False
            End If
            ' An upper bound of 1 declares two elements, one for each parameter.
            Dim sqlParams(1) As SqlParameter
            sqlParams(0) = New SqlParameter("@UserKey", UserKey)
            sqlParams(1) = New SqlParameter("@ReportKey", ReportKey)
            Return EVDERELMisc.ToBoolean(ExecuteScalar(SU.Procedures.Validate.ReportAccess.ToString, sqlParams))
        End Function



        ''' <summary>
        ''' For each parameter of the view group, locks employee-type and user-type parameter rows
        ''' to the current user's own ID. Locking sets CanEdit False, fills SelectAll and
        ''' SelectValue, and accepts the change so the row no longer reads as modified. Any
        ''' exception, including the credential errors thrown here, goes to CatchError and gives
        ''' False.
        ''' </summary>
        Private Function ValidateParameters(ByVal ViewGroupKey As Integer, ByVal SelectionNumber As Integer, ByVal dtParameters As DataTable) As Boolean
            Try
                Dim dvreports As DataView
                dvreports = GetDataView(SU.Procedures.Select.ViewGroupParameters.ToString, "@ViewGroupKey", ViewGroupKey)
                For Each drvReport As DataRowView In dvreports
                    Dim drow As DataRow = GetDataRow(SU.Procedures.Select.Users.ToString, "@Key", UserKey)
                    Dim strFilter As String = ""
                    ' A negative SelectionNumber disables this filter; 2 gives "(SelectionNumber=0
                    ' or SelectionNumber=2) And ", keeping shared rows and those of selection 2.
                    If SelectionNumber >= 0 Then
                        strFilter = "(" & SU.Fields.SelectionNumber.ToString & "=0 or " & SU.Fields.SelectionNumber.ToString & "=" & SelectionNumber.ToString & ") And "
                    End If
                    Select Case EVDERELNumbers.IntegerValue(drvReport.Row, SU.Fields.ParameterTypeLkupKey.ToString)
                        Case SU.RwParameterTypes.rpEmployees, SU.RwParameterTypes.rpEmployeeSupersedings
                            Dim dvEmployees As New DataView(dtParameters)
                            dvEmployees.RowFilter = strFilter & " (" & SU.Fields.ParameterName.ToString & " = 'Employee ID'  OR " & _
                                SU.Fields.ParameterName.ToString & " = 'Employee/Payee ID' OR " & _
                                SU.Fields.ParameterName.ToString & " = 'Entity ID'  OR " & _
                                SU.Fields.FieldName.ToString & " = 'vprEmployees.EmployeeID')"
                            Dim cs As String = EVDERELStrings.StringValue(drow, SU.Fields.EntityID.ToString)
                            For Each rv As DataRowView In dvEmployees
                                ' The throw sits inside the loop, so a user without an entity ID
                                ' is rejected only when a matching employee row exists.
                                If cs = "" Then Throw New InvalidCredentialError(InvalidCredentialError.InvalidCredentialErrors.AccessViolation, "You do not have access to this report.", _SourceIP, UserKey)
                                rv(SU.Fields.CanEdit.ToString) = False
                                rv(SU.Fields.SelectAll.ToString) = SearchString(cs)
                                rv(SU.Fields.SelectValue.ToString) = cs
                                ' AcceptChanges makes the forced values look like original data to
                                ' later change tracking.
                                rv.Row.AcceptChanges()
                            Next
                        Case SU.RwParameterTypes.rpUsers
                            Dim cls As New Security(UserKey, _SourceIP, _DatabasePath, _AppUserPassword)
                            Try
                            ' Users with the approve-requisitions right keep an editable User ID
                            ' parameter; everyone else is pinned to their own ID.
                            If Not cls.UserAccess(Security.AccessOptions.ApproveRequisitions) Then
                                Dim dvUsers As New DataView(dtParameters)
                                dvUsers.RowFilter = strFilter & " (" & SU.Fields.ParameterName.ToString & " = 'User ID')"
                                Dim cs As String = EVDERELStrings.StringValue(drow, SU.Fields.UserID.ToString)
                                For Each rv As DataRowView In dvUsers
                                    If cs = "" Then Throw New InvalidCredentialError(InvalidCredentialError.InvalidCredentialErrors.AccessViolation, "User doesn't have UserID", _SourceIP, UserKey)
                                    rv(SU.Fields.CanEdit.ToString) = False
                                    rv(SU.Fields.SelectAll.ToString) = SearchString(cs)
                                    rv(SU.Fields.SelectValue.ToString) = cs
                                    rv.Row.AcceptChanges()
                                Next
                            End If
                            Finally
                                ' Disposal is in Finally so the Security object is released even
                                ' when the credential error is thrown.
                                cls.Dispose()
                            End Try
                    End Select
                    drow = Nothing
                Next drvReport
                Return True
            Catch ex As Exception
                CatchError(ex)
                Return False
            End Try
        End Function


#End Region

        ''' <summary>
        ''' Runs the check or EFT report for one check. The format column is chosen from the payee
        ''' type and check type, and the checking account's value in that column is used as the
        ''' report key. The account, check number and check type parameters are filled in and a text
        ''' width is passed to the subreport. The RunReport string is returned, or "" after
        ''' CatchError on failure.
        ''' </summary>
        Public Function PrintPRCheck(ByVal iCheckingAccountKey As Integer, ByVal iPayeeTypeLkupKey As Integer, ByVal iCheckNumber As Integer, ByVal strCheckType As String, ByVal strReportPath As String) As String
            Dim drCheckingAccount As DataRow
            Dim dsParams As DataSet
            Dim dvParameter As DataView
            Dim intTextWidth As Integer
            Dim dvReportParam As DataView
            Dim fiStyle As SU.Fields
            Dim intCheckingAccountStyle As Integer
            Dim strCheckingAccountKey As String

            Try
                ' Zero marks "no format chosen"; e.g. an employee with "Direct Deposit" selects
                ' EFTListFormat, while any unlisted payee or check type leaves zero and throws
                ' below.
                fiStyle = CType(0, SU.Fields)
                Select Case iPayeeTypeLkupKey
                    Case SU.PayeeTypes.tyEmployee
                        ' Select Case string matching follows Option Compare Text, so "check"
                        ' matches "Check".
                        Select Case strCheckType
                            Case "Direct Deposit", "Automatic Payment"
                                fiStyle = SU.Fields.EFTListFormat
                            Case "Zero Balance", "Check"
                                fiStyle = SU.Fields.CheckPrintFormat
                        End Select
                    Case SU.PayeeTypes.tyPayee, SU.PayeeTypes.tyStudent
                        Select Case strCheckType
                            Case "Direct Deposit", "Automatic Payment"
                                fiStyle = SU.Fields.EFTListPrintFormat
                            Case "Zero Balance", "Check"
                                fiStyle = SU.Fields.CheckPrintPrintFormat
                        End Select
                End Select
                If fiStyle = 0 Then
                    Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "Check Type not found.")
                End If
                drCheckingAccount = GetDataRow(SU.Procedures.Select.CheckingAccount.ToString, "@Key", iCheckingAccountKey)
                ' This column's value is the report key that GetParameters and RunReport use; zero
                ' means the account has no format of this kind.
                intCheckingAccountStyle = EVDERELNumbers.IntegerValue(drCheckingAccount, fiStyle.ToString)
                strCheckingAccountKey = EVDERELStrings.StringValue(drCheckingAccount, SU.Fields.CheckingAccountKey.ToString)
                If intCheckingAccountStyle = 0 Then
                    Throw New InvalidDataError(InvalidDataError.DataException.DataNotFound, "Cannot retrieve this check.")
                End If

                dsParams = GetParameters(intCheckingAccountStyle, True)
                dvParameter = New DataView(dsParams.Tables(SU.Tables.ReportParamvalues.ToString))
                dvParameter.RowFilter = SU.Fields.ParameterCode.ToString & "='CHCKNGACCT'"
                If dvParameter.Count > 0 Then
                    ' From and To get the same value, pinning the parameter to this single
                    ' checking account.
                    dvParameter.Item(0).Item("SelectFrom") = strCheckingAccountKey
                    dvParameter.Item(0).Item("SelectTo") = strCheckingAccountKey
                End If
                dvParameter.RowFilter = SU.Fields.ParameterCode.ToString & "='CHCKNMBR'"
                If dvParameter.Count > 0 Then
                    dvParameter.Item(0).Item("SelectFrom") = iCheckNumber
                    dvParameter.Item(0).Item("SelectTo") = iCheckNumber
                End If
                dvParameter.RowFilter = SU.Fields.ParameterCode.ToString & "='CHCKTYP'"
                If dvParameter.Count > 0 Then
                    dvParameter.Item(0).Item("SelectFrom") = strCheckType
                    dvParameter.Item(0).Item("SelectTo") = strCheckType
                End If
                ' The variable is reused to hold the check format row for the text width.
                drCheckingAccount = GetDataRow(SU.Procedures.Select.CheckFormat.ToString, "@Key", intCheckingAccountStyle)

                intTextWidth = EVDERELNumbers.IntegerValue(drCheckingAccount, SU.Fields.TextWidth.ToString)
                ' A missing or zero width falls back to 100.
                If intTextWidth = 0 Then intTextWidth = 100

                dvReportParam = New DataView(dsParams.Tables(SU.Tables.SubreportParameters.ToString))
                dvReportParam.RowFilter = SU.Fields.ParameterCode.ToString & "='TXTWDTH'"
                If dvReportParam.Count > 0 Then
                    dvReportParam(0).Item("ParameterValue") = intTextWidth
                End If
                Dim srt As String
                ' The edited parameter set is passed in, so the report runs with the values filled
                ' in above.
                srt = RunReport(strReportPath, intCheckingAccountStyle, 0, _
                    "", False, True, True, dsParams, True, Nothing, Nothing)
                Return srt
            Catch ex As Exception
                CatchError(ex)
                ' Exit Try falls through to the Return "" below, so callers see an empty string on
                ' failure.
                Exit Try
            End Try
            Return ""
        End Function

    End Class


End Class
