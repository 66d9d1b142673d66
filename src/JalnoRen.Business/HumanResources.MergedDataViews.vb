' Merges rows from a supplied DataSet into data views for garnishments, earning/deduction lookups
' and vacation accruals, and hands every other table to the base class. Each branch builds a
' DataView, adds merge rows that are not already present, and returns a view over the result. The
' garnishment branch looks up employee and garnishment type details through GetDataRow for each
' row it adds. On any exception the error is logged and the caller's MainDataView is returned.
Option Compare Text
Option Explicit On

Imports System.Data.SqlClient
Imports NortaNix
Imports SasBaseClasses
Imports JalnoRen.Controls
Imports JalnoRen.Data

Partial Public Class HumanResources
    Inherits SasBusiness

    ''' <summary>
    ''' MainDataView may be edited in place and returned, or replaced by a different view, depending
    ''' on TableName.
    ''' </summary>
    Public Overrides Function MergedDataView(ByVal TableName As NortaNix.SU.Tables, Optional ByRef MainDataView As System.Data.DataView = Nothing, Optional ByVal MergeDataSet As System.Data.DataSet = Nothing, Optional ByVal BatchKey As Long = 0, Optional ByVal Amount As Decimal = 0) As System.Data.DataView
        Try
            ' With no merge data there is nothing to add, so the caller's view passes through,
            ' even when it is Nothing.
            If MergeDataSet Is Nothing Then
                Return MainDataView
            End If

            Select Case TableName
                Case SU.Tables.tblGarnishment
                    Dim MainView As DataView, MergeView As DataView, MainRow As DataRow
                    Dim MergeRow As DataRowView, SelectRow As DataRow

                    MainView = New DataView(MergeDataSet.Tables(SU.Tables.tblGarnishment.ToString))
                    MergeView = New DataView(MergeDataSet.Tables(SU.Tables.tblGarnishmentTransaction.ToString))

                    ' The filter keeps only the batch's garnishments, and the sort on
                    ' Garnishment_Key is what lets Find search by that key below.
                    MainView.RowFilter = SU.Fields.Checkwrite_Key.ToString & " = " & BatchKey.ToString
                    MainView.Sort = SU.Fields.Garnishment_Key.ToString

                    For Each MergeRow In MergeView
                        ' Find returns -1 when the filtered view has no row with this key. For
                        ' example, a transaction for key 7 in a batch holding keys 3 and 5 adds a
                        ' row with key 7 and Checkwrite_Key BatchKey, so the new row also passes
                        ' the filter.
                        If MainView.Find(MergeRow.Item(SU.Fields.Garnishment_Key.ToString)) < 0 Then
                            MainRow = MainView.Table.NewRow
                            MainRow.Item(SU.Fields.Garnishment_Key.ToString) = MergeRow.Item(SU.Fields.Garnishment_Key.ToString)
                            MainRow.Item(SU.Fields.Checkwrite_Key.ToString) = BatchKey
                            MainRow.Item(SU.Fields.Void.ToString) = 0
                            MainRow.Item(SU.Fields.Garnishment_Number.ToString) = MergeRow.Item(SU.Fields.Garnishment_Number.ToString)
                            MainRow.Item(SU.Fields.Remittance_Number.ToString) = MergeRow.Item(SU.Fields.Remittance_Number.ToString)

                            ' Each added garnishment costs one employee lookup.
                            SelectRow = GetDataRow(SU.Procedures.Select.Employee.ToString, "@Key", MergeRow.Item(SU.Fields.Garnishment_Employee_Key.ToString))
                            MainRow.Item(SU.Fields.Employee_Key.ToString) = SelectRow.Item(SU.Fields.Employee_Key.ToString)
                            MainRow.Item(SU.Fields.Employee_Name.ToString) = SelectRow.Item(SU.Fields.Employee_Name.ToString)
                            MainRow.Item(SU.Fields.ID_Number.ToString) = SelectRow.Item(SU.Fields.ID_Number.ToString)

                            ' When the type key is null, no lookup is made and Garnishment_Type is
                            ' left unset.
                            If MergeRow.Item(SU.Fields.Garnishment_Type_Key.ToString) IsNot DBNull.Value Then
                                SelectRow = GetDataRow(SU.Procedures.Select.GarnishmentType.ToString, "@Key", MergeRow.Item(SU.Fields.Garnishment_Type_Key.ToString))
                                MainRow.Item(SU.Fields.Garnishment_Type.ToString) = SelectRow.Item(SU.Fields.Garnishment_Type.ToString)
                            End If

                            MainView.Table.Rows.Add(MainRow)
                        End If
                    Next

                    ' This is a view over the merge set's garnishment table, not MainDataView.
                    Return MainView

                Case SU.Tables.tlkpEarningDeduction
                    Dim EDTable As DataTable, EDView As DataView, EarningDeductionRow As DataRow
                    EDTable = MergeDataSet.Tables(0)
                    EDView = New DataView
                    ' EDView shares the caller's table, so clearing it and adding rows changes
                    ' MainDataView directly.
                    EDView.Table = MainDataView.Table
                    EDView.Table.Rows.Clear()
                    ' Accepting changes after the clear leaves the table empty with no pending
                    ' edits before the copy starts.
                    EDView.Table.AcceptChanges()

                    For Each EarningDeductionRow In EDTable.Rows
                        ' Only rows whose Void field reads as true are copied.
                        If EVDEREL.EVDERELMisc.BooleanValue(EarningDeductionRow, SU.Fields.Void.ToString) Then
                            Dim DESRow As DataRow
                            DESRow = EDView.Table.NewRow

                            DESRow.Item(SU.Fields.Country_Code.ToString) = EarningDeductionRow.Item(SU.Fields.Country_Code.ToString)
                            DESRow.Item(SU.Fields.DES_Category_Code.ToString) = EarningDeductionRow.Item(SU.Fields.DES_Category_Code.ToString)
                            DESRow.Item(SU.Fields.ED_Code.ToString) = EarningDeductionRow.Item(SU.Fields.ED_Code.ToString)
                            ' Every copied row takes BatchKey as its Earning_Deduction_Key instead
                            ' of the source key.
                            DESRow.Item(SU.Fields.Earning_Deduction_Key.ToString) = BatchKey

                            DESRow.Item(SU.Fields.Start_Date.ToString) = EarningDeductionRow.Item(SU.Fields.Start_Date.ToString)
                            DESRow.Item(SU.Fields.Stop_Date.ToString) = EarningDeductionRow.Item(SU.Fields.Stop_Date.ToString)

                            DESRow.Item(SU.Fields.Append_Flag.ToString) = False

                            EDView.Table.Rows.Add(DESRow)
                        End If

                    Next

                    ' The merge table is disposed once its rows are copied.
                    EDTable.Dispose()
                    Return MainDataView

                Case SU.Tables.tblVacationAccrual
                    Dim MainView As DataView, MergeView As DataView, MergeRow As DataRowView, MainRow As DataRow

                    MainView = New DataView
                    ' MainView wraps the merge set's first table, while MergeView wraps the
                    ' caller's table.
                    MainView.Table = MergeDataSet.Tables(0)

                    MergeView = New DataView
                    MergeView.Table = MainDataView.Table
                    ' Sorting on Company_Key lets Find match companies already in the caller's
                    ' table.
                    MergeView.Sort = SU.Fields.Company_Key.ToString

                    For Each MergeRow In MainView
                        ' A company key already present is skipped, so repeated merges do not
                        ' duplicate companies.
                        If MergeView.Find(MergeRow.Item(SU.Fields.Company_Key.ToString)) < 0 Then
                            MainRow = MergeView.Table.NewRow
                            MainRow.Item(SU.Fields.Company_Key.ToString) = MergeRow.Item(SU.Fields.Company_Key.ToString)
                            MainRow.Item(SU.Fields.Company_Code.ToString) = MergeRow.Item(SU.Fields.Company_Code.ToString)
                            MainRow.Item(SU.Fields.Company_Name.ToString) = MergeRow.Item(SU.Fields.Company_Name.ToString)

                            MergeView.Table.Rows.Add(MainRow)
                        End If
                    Next

                    MainView.Table.Dispose()
                    ' The caller's view is returned sorted by company name.
                    MainDataView.Sort = SU.Fields.Company_Name.ToString
                    Return MainDataView
            End Select

            ' Any table without its own case is merged by the base class.
            Return MyBase.MergedDataView(TableName, MainDataView, MergeDataSet, BatchKey, Amount)
        Catch ex As Exception
            ' After logging, control falls through to return MainDataView, which may already hold
            ' rows added before the failure.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

        Return MainDataView
    End Function
End Class
