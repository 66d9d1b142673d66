Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.Interfaces
Imports NortaNix.SU
Imports JalnoRen.Data.SqlHelper
Imports JalnoRen.SasControls
Imports System.Reflection
Imports NortaNix
Imports EVDEREL
Imports Infragistics.Win.UltraWinGrid
Imports System.Data.DataTableExtensions
Imports System.Data.DataRowExtensions

Partial Public Class SasBusiness
    Implements IBusiness



#Region " AP "


#Region "MaintBatchCheck"

    Public Function AssignCheckNumbers(ByVal BatchKey As Integer, ByVal CheckTypeLkUpKey As SU.LookUpValues.CheckTypes, ByVal CheckingAccountKey As Integer, ByVal StartingCheckNumber As Integer, ByVal EndingCheckNumber As Integer, ByVal CheckDate As Date, ByVal ChecksToPrint As DataView, ByVal CheckMessage As String) As NortaNix.UpdateResults

        Dim trans As SqlTransaction = Nothing
        Dim strCheckCycle As String
        Dim vwCheckCycle As DataView
        Dim rowChecks As DataRowView
        Dim drInsert As DataRow
        Dim CheckNumber As Integer

        Dim cnDB As New SqlConnection(ConnectionString())
        Dim Results As New NortaNix.UpdateResults(0, "")

        Try
            Dim prms() As SqlParameter
            Dim arCheckCycles As DataSet
            Dim i, stepCheckCycle, intCheckCycleIndexStart, intCheckCycleIndexEnd As Integer
            cnDB.Open()
            ' Serializable isolation keeps the rows read for the range locked until commit. That
            ' way another batch cannot claim numbers between this conflict check and the updates
            ' below.
            trans = cnDB.BeginTransaction(IsolationLevel.Serializable)
            ' Later filters append " And ..." to this saved filter, so the caller's RowFilter must
            ' be non-empty. Every pass through ChecksToPrint restores it as the base filter.
            strCheckCycle = ChecksToPrint.RowFilter
            prms = New SqlParameter() {New SqlParameter("@CheckTypeLkUpKey", CheckTypeLkUpKey), _
                                        New SqlParameter("@CheckingAccountKey", CheckingAccountKey), _
                                        New SqlParameter("@StartingCheckNumber", StartingCheckNumber), _
                                        New SqlParameter("@EndingCheckNumber", EndingCheckNumber), _
                                        New SqlParameter("@" & SU.Fields.BatchKey.ToString, BatchKey)}
            arCheckCycles = ExecuteDataset(trans, CommandType.StoredProcedure, NameOf(SU.Procedures.Select), prms)
            vwCheckCycle = New DataView
            vwCheckCycle.Table = arCheckCycles.Tables(0)
            vwCheckCycle.RowFilter = SU.Fields.BatchKey.ToString & " <> " & BatchKey.ToString
            If vwCheckCycle.Count > 0 Then
                ' This return happens inside the Try with the transaction still set, so the
                ' Finally block rolls back and closes the connection before anything is saved.
                Return New NortaNix.UpdateResults(-999, "There are already checks in this range.")
            End If
            ' Dated checks already in the range are deleted from the local table. UpdateDataSet
            ' below removes them from the database.
            vwCheckCycle.RowFilter = SU.Fields.CheckNumber.ToString & " >= " & StartingCheckNumber.ToString & " And " & SU.Fields.CheckNumber.ToString & _
                                    " <= " & EndingCheckNumber.ToString & " And " & SU.Fields.CheckDate.ToString & " Is Not Null "
            ' Deleting a row drops it from the view, so the loop always takes the first row until
            ' none are left. A For Each loop would skip rows as the view shrinks.
            Do While vwCheckCycle.Count > 0
                vwCheckCycle(0).Row.Delete()
            Loop

            vwCheckCycle.RowFilter = SU.Fields.CheckNumber.ToString & " >= " & _
                                    StartingCheckNumber.ToString & " And " & SU.Fields.CheckNumber.ToString & " <= " & _
                                    EndingCheckNumber.ToString & " And " & SU.Fields.CheckDate.ToString & " Is Null "
            vwCheckCycle.Sort = SU.Fields.CheckKey.ToString


            'Update the check numbers back the the Check Batch 
            For Each rowChecks In vwCheckCycle
                'Find out if the current check is on the Checks to Print DataView. If this check was removed it will no longer be there.
                ChecksToPrint.RowFilter = strCheckCycle & " And " & SU.Fields.CheckKey.ToString & " = " & rowChecks(SU.Fields.CheckKey.ToString).ToString
                If ChecksToPrint.Count = 0 Then
                    rowChecks(SU.Fields.CheckNumber.ToString) = System.DBNull.Value
                End If
            Next

            'Go add any new checks
            Dim drvApcheckbatchCommand = New SqlCommand
            Dim drvApcheckbatchInsertCommand = New SqlCommand
            Dim drvApcheckbatchSelectCommand = New SqlCommand
            ' The deletes and cleared numbers are saved first, which frees those numbers before
            ' any check is renumbered into them.
            CheckCommands(drvApcheckbatchCommand, drvApcheckbatchInsertCommand, drvApcheckbatchSelectCommand, trans, cnDB)
            UpdateDataSet(drvApcheckbatchCommand, drvApcheckbatchSelectCommand, drvApcheckbatchInsertCommand, arCheckCycles, arCheckCycles.Tables(0).TableName)

            If CheckMessage IsNot Nothing Then
                'Need to add the check message
                UpdateCheckMessage(CheckMessage, BatchKey, trans)
            End If

            'Need to figure out which checks are new
            ChecksToPrint = New DataView(Me.ChecksToPrint(BatchKey, CheckTypeLkUpKey, trans))
            ' Clone copies only the schema, so dsInsert holds just the new reprint rows.
            Dim dsInsert = arCheckCycles.Clone()


            ' Undated checks outside the range that are still being printed get a copy row. The
            ' copy keeps the old number, is marked Printed and is dated CheckDate, so the old
            ' number stays recorded as used.
            vwCheckCycle.RowFilter = "(" & SU.Fields.CheckNumber.ToString & " < " & StartingCheckNumber.ToString & " or " & SU.Fields.CheckNumber.ToString & " > " & EndingCheckNumber.ToString & _
                                    ") And " & SU.Fields.CheckDate.ToString & " Is Null "
            vwCheckCycle.Sort = SU.Fields.CheckKey.ToString
            'Update the check numbers back the the Check Batch 
            For Each rowChecks In vwCheckCycle
                'Find out if the current check is on the Checks to Print DataView. If this check was removed it will no longer be there.
                ChecksToPrint.RowFilter = strCheckCycle & " And " & SU.Fields.CheckKey.ToString & " = " & rowChecks(SU.Fields.CheckKey.ToString).ToString
                If ChecksToPrint.Count > 0 Then
                    'New Check Create a new insert row 
                    drInsert = dsInsert.Tables(0).NewRow()
                    drInsert(SU.Fields.CheckTypeLkUpKey.ToString) = CheckTypeLkUpKey
                    drInsert(SU.Fields.BatchKey.ToString) = BatchKey
                    drInsert(SU.Fields.CheckingAccountKey.ToString) = CheckingAccountKey
                    drInsert(SU.Fields.CheckMessage.ToString) = "Reprinted check during check cycle."
                    drInsert(SU.Fields.CheckNumber.ToString) = rowChecks(SU.Fields.CheckNumber.ToString)
                    drInsert(SU.Fields.CheckCycleDate.ToString) = CheckDate
                    drInsert(SU.Fields.CheckDate.ToString) = CheckDate
                    drInsert(SU.Fields.TaxAmount.ToString) = 0
                    drInsert(SU.Fields.Void.ToString) = System.DBNull.Value
                    drInsert(SU.Fields.PrintStatusLkUpKey.ToString) = SU.LookUpValues.PrintStatuss.Printed
                    dsInsert.Tables(0).Rows.Add(drInsert)
                End If
            Next

            'now figure out which checks need to be assigned new check numbers
            'If no check has the starting check number, the search starts at the beginning.
            'Otherwise, the search is reversed so checks are assigned as efficiently as possible.
            ChecksToPrint.RowFilter = strCheckCycle
            intCheckCycleIndexEnd = ChecksToPrint.Count - 1
            ChecksToPrint.RowFilter = strCheckCycle & " And " & SU.Fields.CheckNumber.ToString & " = " & StartingCheckNumber.ToString
            If ChecksToPrint.Count = 0 Then
                intCheckCycleIndexStart = 0
                stepCheckCycle = 1
                CheckNumber = StartingCheckNumber
            Else

                intCheckCycleIndexStart = intCheckCycleIndexEnd
                intCheckCycleIndexEnd = 0
                stepCheckCycle = -1
                CheckNumber = EndingCheckNumber

            End If
            ChecksToPrint.RowFilter = strCheckCycle
            ' The assignment order comes from this sort, because the loop below indexes the
            ' filtered, sorted view by position.
            ChecksToPrint.Sort = SU.Fields.BatchCheckKey.ToString



            For i = intCheckCycleIndexStart To intCheckCycleIndexEnd Step stepCheckCycle
                vwCheckCycle.RowFilter = SU.Fields.CheckKey.ToString & " = " & ChecksToPrint(i)(SU.Fields.CheckKey.ToString).ToString
                ' Checks that already carry the expected number skip the update round trip.
                ' CheckNumber still advances, so the numbering stays in step.
                If EVDERELNumbers.IntegerValue(vwCheckCycle, SU.Fields.CheckNumber.ToString) <> CheckNumber Then
                    ' The update resets the print status to NotPrinted. It passes the loaded
                    ' ModifiedBy and ModifiedDate as the original values.
                    prms = New SqlParameter() {New SqlParameter("@" & SU.Fields.CheckKey.ToString, vwCheckCycle(0)(SU.Fields.CheckKey.ToString)), _
                                                    New SqlParameter("@" & SU.Fields.CheckNumber.ToString, CheckNumber), _
                                                    New SqlParameter("@" & SU.Fields.PrintStatusLkUpKey.ToString, SU.LookUpValues.PrintStatuss.NotPrinted), _
                                                    New SqlParameter("@Original_" & SU.Fields.ModifiedBy.ToString, vwCheckCycle(0)(SU.Fields.ModifiedBy.ToString)), _
                                                    New SqlParameter("@Original_" & SU.Fields.ModifiedDate.ToString, vwCheckCycle(0)(SU.Fields.ModifiedDate.ToString)), _
                                                    New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}

                    'Have to Update the database to make sure that the key values are available
                    ExecuteNonQuery(trans, CommandType.StoredProcedure, NameOf(SU.Procedures.Update), prms)
                End If
                CheckNumber += stepCheckCycle
            Next
            ' The reprint rows keep the old numbers. They are inserted only after the renumbering
            ' loop has moved the original checks to numbers inside the range.
            If dsInsert.Tables(0).Rows.Count > 0 Then
                UpdateDataSet(drvApcheckbatchCommand, drvApcheckbatchSelectCommand, drvApcheckbatchInsertCommand, dsInsert, dsInsert.Tables(0).TableName)
            End If
            trans.Commit()
            trans.Dispose()
            ' Clearing trans after commit is what stops Finally from rolling back. Any exception
            ' or early return leaves it set.
            trans = Nothing

        Catch ex As Exception
            ' Errors come back as an UpdateResults value instead of being thrown.
            Results = SystemExceptionMessage(ex)
        Finally
            If trans IsNot Nothing Then
                trans.Rollback()
            End If

            If cnDB IsNot Nothing AndAlso cnDB.State <> ConnectionState.Closed Then
                cnDB.Close()
            End If
            cnDB.Dispose()
        End Try
        Return Results
    End Function

    ''' <summary>
    ''' Always returns Nothing here. AssignCheckNumbers depends on an override that returns the
    ''' batch's checks for the given type within the transaction.
    ''' </summary>
    Public Overridable Function ChecksToPrint(ByVal BatchKey As Integer, ByVal CheckType As SU.LookUpValues.CheckTypes, ByVal trans As SqlTransaction) As DataTable
        Return Nothing
    End Function


    Public Function ValidateCheckNumber(ByVal BatchKey As Long, ByVal CheckType As SU.LookUpValues.CheckTypes, ByVal CheckTypeName As String, ByVal txtCheckingAccountKey As SuControlParent, ByVal txtCheckNumber As SuControlParent) As Boolean
        Dim ApCheckBatchdr As DataRow
        Dim prms() As SqlParameter
        Dim blnResults As Boolean

        blnResults = False
        Try

            'Validate data for check #
            If txtCheckNumber.TextBoxValue = 0 Then
                txtCheckNumber.ValidationChange("Invalid Data", "", ValidationCodes.Error, True)
                Return False
            Else
                prms = New SqlParameter() {New SqlParameter("@CheckingAccountKey", txtCheckingAccountKey.PrimaryKeyValue), _
                                        New SqlParameter("@CheckNumber", Convert.ToInt32(txtCheckNumber.TextBoxValue)), _
                                        New SqlParameter("@CheckTypeLkUpKey", CheckType)}
                ApCheckBatchdr = GetDataRow(NameOf(SU.Procedures.LookUp), prms)
                ' A number found on this same batch counts as free, so revalidating the batch's
                ' own check passes.
                If ApCheckBatchdr Is Nothing OrElse BatchKey = EVDERELNumbers.IntegerValue(ApCheckBatchdr, SU.Fields.BatchKey.ToString) Then
                    'Not on the database, return True
                    blnResults = True
                    txtCheckNumber.ValidationChange("", "", ValidationCodes.Clear, True)
                Else
                    'Check Number already used, return false
                    txtCheckNumber.ValidationChange("This " & CheckTypeName & " already exists.", "", ValidationCodes.Error, True)
                End If
            End If

        Catch ex As Exception
            ' On an exception the result stays False and no validation message is set.
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try

        Return blnResults
    End Function

    ''' <summary>
    ''' Searchs the CheckNumber View to find the check number requested. Currently the check number 
    ''' will have to be entered in the right format, otherwise the user won't be able to find it.
    ''' </summary>
    ''' <param name="txtCheckingAccountKey"></param>
    ''' <param name="txtCheckNumber"></param>
    ''' <remarks>Used with the Search control in Forms where CheckDate is not part of 
    ''' primary key.</remarks>
    Public Function CheckNumberSearch(ByVal BatchKey As Long, ByVal CheckType As SU.LookUpValues.CheckTypes, ByVal txtCheckingAccountKey As SuControlParent, ByVal txtCheckNumber As SuControlParent) As Boolean
        Dim searchResult As SearchSelection
        Dim intCheckNumber As Integer
        Dim prms() As SqlParameter
        Dim filts() As NortaNix.ColumnFilter

        Dim s As New Search
        Try

            prms = New SqlParameter() { _
            New SqlParameter("@" & SU.Fields.BatchKey.ToString, CInt(BatchKey)), _
             New SqlParameter("@CheckTypeLkUpKey", CheckType)}
            filts = Nothing
            ' The account filter is applied only when an account has been entered. Otherwise the
            ' search covers every account for the batch and check type.
            If txtCheckingAccountKey.TextBoxText <> "" Then
                filts = New NortaNix.ColumnFilter() { _
                   New NortaNix.ColumnFilter(SU.Fields.CheckingAccountID.ToString, FilterComparisionOperator.Equals, txtCheckingAccountKey.TextBoxText, FilterLogicalOperator.And)}
            End If


            searchResult = s.SearchShow(NameOf(SU.Procedures.Search), txtCheckNumber.GetSearchTitle, Nothing, False, False, False, txtCheckNumber.DataFieldName, "", prms, filts, txtCheckNumber.SearchColumnSorts, Me, txtCheckNumber, txtCheckingAccountKey.SasForm.HelpNameSpace, "", "")
            Select Case searchResult
                Case NortaNix.SearchSelection.AddNew, NortaNix.SearchSelection.CellValeSelected
                    intCheckNumber = 0
                    If s.SelectedCell IsNot Nothing Then
                        ' The selected cell supplies the number only when its column is a
                        ' CheckNumber column. Otherwise LastCheckNumber is used.
                        If s.SelectedCell.Column.Key.Contains("CheckNumber") Then intCheckNumber = EVDERELNumbers.IntegerValue(s.SearchDataRow, s.SelectedCell.Column.Key)
                    End If
                    If intCheckNumber = 0 Then
                        intCheckNumber = EVDERELNumbers.IntegerValue(s.SearchDataRow, "LastCheckNumber")
                    End If
                    ' The field receives the next number. Selecting 1050, for example, sets 1051.
                    txtCheckNumber.ChangeData(intCheckNumber + 1, ValidationCodes.Clear)
                    txtCheckNumber.ValidationChange("", "", ValidationCodes.Clear, True)
                    txtCheckingAccountKey.ChangeData(EVDERELNumbers.IntegerValue(s.SearchDataRow, SU.Fields.CheckingAccountKey.ToString), "", "", "", ValidationCodes.Clear)
                    Return True
                ' In these cases the function returns without setting a value, which gives False,
                ' the same as after a logged exception.
                Case NortaNix.SearchSelection.Cancel, NortaNix.SearchSelection.Quit, NortaNix.SearchSelection.SearchContinued
                    'No work needed.
                Case Else
                    'All other options should not happen.
            End Select
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        Finally
            s.Dispose()
        End Try
    End Function


    Friend Function TableExists(ByVal ds As DataSet, ByVal TableName As String) As Boolean
        Dim dt As DataTable

        Try
            If ds Is Nothing OrElse ds.Tables Is Nothing Then Return False
            For Each dt In ds.Tables
                ' Under Option Compare Text, this table name comparison ignores case.
                If dt.TableName = TableName Then Return True
            Next

        Catch ex As Exception

        End Try

        Return False
    End Function

    Friend Sub RemoveColumn(ByRef ds As DataSet, ByVal TableName As String, ByVal ColumnName As String)

        If TableExists(ds, TableName) Then
            Dim dt As DataTable
            dt = ds.Tables(TableName)
            If dt.Columns.Contains(ColumnName) Then dt.Columns.Remove(ColumnName)
            dt = Nothing
        End If
    End Sub

    Friend Sub DataClearNulls(ByVal ds As DataSet, ByVal TableName As String, ByVal ColumnName As String)
        Dim dr As DataRow

        Try
            ' First go clear out rows that are not being used.
            For x As Integer = ds.Tables(TableName).Rows.Count - 1 To 0 Step -1
                dr = ds.Tables(TableName).Rows(x)
                ' Reading a column on a Deleted row throws, so those rows are skipped.
                If dr.RowState <> DataRowState.Deleted Then
                    ' A row is removed when the column is null or an empty string.
                    If dr(ColumnName) Is DBNull.Value Then
                        dr.Delete()
                    ElseIf dr(ColumnName).ToString = "" Then
                        dr.Delete()
                    End If

                End If
            Next
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Friend Sub DataClearNulls(ByVal ds As DataSet, ByVal TableName As String, ByVal ParamArray ColumnName() As String)
        Dim x As Integer
        Dim NoData As Boolean
        Dim col As String
        Try
            ' First go clear out rows that are not being used.
            For x = ds.Tables(TableName).Rows.Count - 1 To 0 Step -1
                Dim dr As DataRow
                dr = ds.Tables(TableName).Rows(x)
                If dr.RowState <> DataRowState.Deleted Then
                    NoData = True
                    ' A row is deleted only when every listed column is null or empty. An empty
                    ' ColumnName array deletes every row.
                    For Each col In ColumnName
                        If dr(col) IsNot DBNull.Value AndAlso dr(col).ToString <> "" Then
                            NoData = False
                            Exit For
                        End If
                    Next
                    If NoData Then
                        dr.Delete()
                    End If
                End If
                dr = Nothing
            Next
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub


    ''' <summary>
    ''' For checkbox items the orignal DataTable contains data of type Boolean. Once in the datatable.
    ''' Boolean data columns should contain 0's not Nulls.
    ''' </summary>
    ''' <param name="dt">DataTable containing data.</param>
    ''' <remarks>This is very important when using xref tables with CheckBox data where the data needs the checked 
    ''' boxes to be populated into the xrefrence. In these cases the data needs to exist.</remarks>
    Friend Sub DataZeroNulls(ByVal dt As DataTable)
        Try
            'first search the datatable for any boolean data.
            For Each dr As DataRow In dt.Rows
                ' Only newly added rows are filled. Rows loaded from the database keep their
                ' nulls.
                If dr.RowState = DataRowState.Added Then
                    For Each col As DataColumn In dt.Columns
                        If dr(col.ColumnName) Is DBNull.Value And col.DataType Is GetType(Boolean) Then
                            ' Assigning 0 to a Boolean column stores False.
                            dr(col.ColumnName) = 0
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

#Region "Check XRef methods"
    ''' <summary>
    ''' Remove all rows where the selected column is turned off.
    ''' </summary>
    ''' <param name="dvXref">DataView containing CheckXRef or TransXRef data.</param>
    ''' <param name="ColumnName"></param>
    ''' <remarks>Operates on both Insert and Update Data Types</remarks>
    Protected Sub ClearUnselected(ByVal dvXref As DataView, ByVal ColumnName As String)
        Try
            ' The filter stays set on the caller's view after this returns.
            dvXref.RowFilter = ColumnName & "=0"

            ' Each deleted row leaves the filtered view, so the loop keeps taking the first row
            ' until the view is empty.
            Do While dvXref.Count > 0
                dvXref(0).Delete()
            Loop

        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Remove all rows where the selected column is turned off.
    ''' </summary>
    ''' <param name="dt">DataTable containing CheckXRef or TransXRef data.</param>
    ''' <param name="ColumnName">The column name to check.</param>
    ''' <remarks>Operates on both Insert and Update Data Types</remarks>
    Protected Sub ClearUnselected(ByVal dt As DataTable, ByVal ColumnName As String)
        Try
            Dim dvXref As DataView
            dvXref = New DataView(dt)

            ClearUnselected(dvXref, ColumnName)

            dvXref.Dispose()
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' After found if this row was selected set the BatchECheckKey
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <param name="SelectedColumnName"></param>
    ''' <param name="KeyColumnName"></param>
    ''' <param name="KeyValue"></param>
    ''' <remarks>This method removes all rows that do not have the SelectedColumn set to true.</remarks>
    Protected Sub ClearUnselected(ByVal dt As DataTable, ByVal SelectedColumnName As String, ByVal KeyColumnName As String, ByVal KeyValue As Integer)
        Try
            ' The loop runs backward because deleting an Added row removes it from the collection.
            For x As Integer = dt.Rows.Count - 1 To 0 Step -1
                Dim dr As DataRow
                dr = dt.Rows(x)

                ' A null in the selected column counts as not selected, the same as the zero
                ' that DataZeroNulls would store.
                If dr(SelectedColumnName) Is DBNull.Value OrElse CBool(dr(SelectedColumnName)) = False Then
                    dr.Delete()
                ElseIf dr(KeyColumnName) Is DBNull.Value OrElse CInt(dr(KeyColumnName)) <> KeyValue Then
                    dr(KeyColumnName) = KeyValue
                End If
            Next
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' After found if this row was selected set the BatchECheckKey
    ''' </summary>
    ''' <param name="dt"></param>
    ''' <param name="SelectedColumnName"></param>
    ''' <param name="KeyColumnName"></param>
    ''' <param name="KeyValue"></param>
    ''' <remarks>This method replaces the ClearSelected method in biases where the deletes may not 
    ''' be allowed.</remarks>
    Friend Sub SelectedKeySet(ByVal dt As DataTable, ByVal SelectedColumnName As String, ByVal KeyColumnName As String, ByVal KeyValue As Integer)
        Try
            For Each dr As DataRow In dt.Rows
                If CBool(dr(SelectedColumnName)) = False Then
                    ' Unselected rows lose their key only when it equals KeyValue, so links to
                    ' other keys are kept.
                    If dr(KeyColumnName) IsNot DBNull.Value Then
                        If CInt(dr(KeyColumnName)) = KeyValue Then dr(KeyColumnName) = System.DBNull.Value
                    End If
                ElseIf dr(KeyColumnName) Is DBNull.Value OrElse CInt(dr(KeyColumnName)) <> KeyValue Then
                    dr(KeyColumnName) = KeyValue
                End If
            Next
        Catch ex As Exception
            ' Unlike the other helpers, this one rethrows to the caller instead of logging.
            Throw
        End Try
    End Sub

    Friend Sub SelectedKeySet(ByVal dt As DataTable, ByVal SelectedColumnName As String, ByVal KeyColumnName As String, _
                              ByVal KeyValue As Integer, ByVal AdditionalColumnName As String, ByVal AdditionalColumnValue As Object)
        Try

            For Each dr As DataRow In dt.Rows
                If CBool(dr(SelectedColumnName)) = False Then
                    If dr(KeyColumnName) IsNot DBNull.Value Then
                        If CInt(dr(KeyColumnName)) = KeyValue Then
                            ' The additional column is cleared together with the key so the two
                            ' stay paired.
                            dr(KeyColumnName) = DBNull.Value
                            dr(AdditionalColumnName) = DBNull.Value
                        End If
                    End If
                Else
                    ' Unlike the overload above, only unlinked rows are filled. Selected rows
                    ' already holding another key keep it and its additional value.
                    If dr(KeyColumnName) Is DBNull.Value Then
                        dr(KeyColumnName) = KeyValue
                        dr(AdditionalColumnName) = AdditionalColumnValue
                    End If
                End If

            Next
        Catch ex As Exception
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub


#End Region

#End Region

#End Region

End Class
