' Merges read-only tax, pay code and deduction rows from a second data set into the editable table
' behind a grid, so that each selectable item appears once as a check-box row. For each source
' row, a routine sorts the target view on that source's key and calls Find; a missing key adds a
' row with defaults, and an existing key has only its flags refreshed when reset is requested. The
' public entry points fetch the source set through a stored procedure, pass it to a merge routine,
' and then format the grid.
Imports Microsoft.VisualBasic
Imports SasBaseClasses
Imports System.Windows.Forms
Imports JalnoRen.SasControls
Imports JalnoRen.SasInterfaces
Imports NortaNix
Imports EVDEREL
Partial Public Class Payroll

    Inherits SasBusiness


#Region "  Xreference procedures for setting check boxes "

    ''' <summary>
    ''' Merges two sources into the table behind MainDataView: the pay code table named by
    ''' PayCodeTableName, keyed on PayCodeKeyField, and then PolicyDeductions, keyed on
    ''' DeductionKey. New rows are labelled with PayCodeLabel or "Deductions" in Group_.
    ''' </summary>
    Private Sub TaxesXReferences(ByVal MainDataView As DataView, ByVal ExtraDataSet As DataSet, ByVal ResetSelected As Boolean, ByVal PayCodeLabel As String, ByVal PayCodeTableName As String, ByVal PayCodeKeyField As String)
        Dim ReadOnlyDV, ReadOnlyOTDV As DataView
        Dim ReadOnlyRowView As DataRowView
        Dim Index As Integer
        Dim NewRow As DataRow
        Try

            ' The whole DefaultView is walked, so any row filter already set on that view decides
            ' which source rows are merged.
            ReadOnlyDV = ExtraDataSet.Tables(PayCodeTableName).DefaultView
            ' Find searches only on the view's sort key, so the sort must match the key being
            ' looked up before the loop starts.
            MainDataView.Sort = PayCodeKeyField
            For Each ReadOnlyRowView In ReadOnlyDV
                Index = MainDataView.Find(ReadOnlyRowView.Item(PayCodeKeyField))
                ' A negative index means the key is not yet in the target, so a new row is built;
                ' otherwise the existing row is kept, apart from the reset below.
                If Index < 0 Then
                    NewRow = MainDataView.Table.NewRow
                    ' With reset, the Active_ flag is taken from the source; without it, a new row
                    ' starts unchecked.
                    If ResetSelected Then
                        NewRow(SU.Fields.Active_.ToString) = EVDERELMisc.BooleanValue(ReadOnlyRowView.Row, SU.Fields.Active_.ToString)
                    Else
                        NewRow(SU.Fields.Active_.ToString) = 0
                    End If
                    ' Pay code rows always start with Calculated and Included at 0, while the
                    ' deduction loop copies Calculated from its source.
                    NewRow(SU.Fields.Calculated.ToString) = 0
                    NewRow(PayCodeKeyField) = ReadOnlyRowView.Item(PayCodeKeyField)
                    NewRow("ID") = ReadOnlyRowView.Item(SU.Fields.ID.ToString)
                    NewRow("Description") = ReadOnlyRowView.Item(SU.Fields.Description.ToString)
                    NewRow("Type") = ReadOnlyRowView.Item(SU.Fields.TaxType.ToString)
                    NewRow(SU.Fields.Included.ToString) = 0
                    NewRow(SU.Fields.Group_.ToString) = PayCodeLabel
                    NewRow(SU.Fields.Status_.ToString) = ReadOnlyRowView.Item(SU.Fields.Status_.ToString)
                    MainDataView.Table.Rows.Add(NewRow)
                Else
                    ' Existing rows change only when reset is requested, and then only Active_ is
                    ' overwritten, so other edits to the row survive the merge.
                    If ResetSelected Then
                        With MainDataView.Item(Index).Row
                            .Item(SU.Fields.Active_.ToString) = EVDERELMisc.BooleanValue(ReadOnlyRowView.Row, SU.Fields.Active_.ToString)
                        End With
                    End If
                End If
            Next

            ' The second pass re-sorts on DeductionKey, and that sort is still in place when the
            ' method returns.
            ReadOnlyOTDV = ExtraDataSet.Tables(SU.Tables.PolicyDeductions.ToString).DefaultView
            MainDataView.Sort = SU.Fields.DeductionKey.ToString
            For Each ReadOnlyRowView In ReadOnlyOTDV
                Index = MainDataView.Find(ReadOnlyRowView.Item(SU.Fields.DeductionKey.ToString))
                If Index < 0 Then
                    NewRow = MainDataView.Table.NewRow
                    If ResetSelected Then
                        NewRow(SU.Fields.Active_.ToString) = EVDERELMisc.BooleanValue(ReadOnlyRowView.Row, SU.Fields.Active_.ToString)
                    Else
                        NewRow(SU.Fields.Active_.ToString) = 0
                    End If
                    NewRow(SU.Fields.Calculated.ToString) = ReadOnlyRowView.Item(SU.Fields.Calculated.ToString)
                    NewRow(SU.Fields.DeductionKey.ToString) = ReadOnlyRowView.Item(SU.Fields.DeductionKey.ToString)
                    NewRow("ID") = ReadOnlyRowView.Item(SU.Fields.DeductionID.ToString)
                    NewRow("Description") = ReadOnlyRowView.Item(SU.Fields.DeductionDescription.ToString)
                    NewRow("Type") = ReadOnlyRowView.Item(SU.Fields.DeductionType.ToString)
                    NewRow(SU.Fields.Included.ToString) = 0
                    NewRow(SU.Fields.Group_.ToString) = "Deductions"
                    NewRow(SU.Fields.Status_.ToString) = ReadOnlyRowView.Item(SU.Fields.Status_.ToString)
                    MainDataView.Table.Rows.Add(NewRow)
                Else
                    If ResetSelected Then
                        With MainDataView.Item(Index).Row
                            .Item(SU.Fields.Active_.ToString) = EVDERELMisc.BooleanValue(ReadOnlyRowView.Row, SU.Fields.Active_.ToString)
                        End With
                    End If
                End If
            Next

        Catch Ex As Exception
            ' Errors are logged and swallowed, so rows added before the failure stay in the table
            ' and the caller is not told.
            LogSystemException(Ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the employee's cross-reference data and merges it into the grid's view, then sizes,
    ''' sorts and filters the columns. When WageKey is given, the grid is rebound to the
    ''' EmployeeWages table, and that key both filters the procedure and turns on the reset of
    ''' selections.
    ''' </summary>
    Public Sub EmployeeWagesXReferences(ByRef GridControl As SuGrid, ByVal EmployeeKey As Int64, ByVal WageKey As Integer?)
        Try
            Dim SqlParameters() As System.Data.SqlClient.SqlParameter = _
            {New System.Data.SqlClient.SqlParameter("@EmployeeKey", EmployeeKey), _
             New System.Data.SqlClient.SqlParameter("@PayCodeKey", System.DBNull.Value)}
            ' Without a key, @PayCodeKey stays DBNull, the grid keeps its current DataView, and
            ' Tag becomes 0.
            If WageKey.HasValue Then
                SqlParameters(1).Value = WageKey.Value
                GridControl.Tag = WageKey.Value
                ' The grid is hidden while its DataView is replaced and rows are merged, then
                ' shown again at the end of the With block.
                GridControl.Visible = False
                GridControl.DataView = GridControl.SuDataControl.EditDataSet.Tables(SU.Tables.EmployeeWages.ToString).DefaultView
            Else
                GridControl.Tag = 0
            End If
            ' WageKey.HasValue doubles as ResetSelected, so stored Active_ and Included values are
            ' pulled in only for a specific wage.
            WagesXReferences(GridControl.DataView, GetDataSet(SU.Procedures.[Select].EmployeeTaxesXReference.ToString, SqlParameters), WageKey.HasValue)

            With GridControl
                .ColumnSortIndicator("ID", Infragistics.Win.UltraWinGrid.SortIndicator.Ascending)
                .ColumnAutoResize("ID", Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, 0)
                .ColumnAutoResize("Description", Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, 0)
                .ColumnAutoResize("Type", Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, 0)
                .ActiveRowScrollRegion.Scroll(Infragistics.Win.UltraWinGrid.RowScrollAction.Top)
                .ColumnHide("Employee", True)
                ' Adds a column filter on Status_ compared with 0 using Equals, so only rows whose
                ' status matches 0 stay visible after the merge.
                .ColumnFilterAdd(SU.Fields.Status_.ToString, 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, True, True)
                .Visible = True
            End With
        Catch Ex As Exception
            LogSystemException(Ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Merges PolicyTaxes, keyed on TaxKey, and then PolicyDeductions, keyed on DeductionKey, into
    ''' MainDataView's table. Example: the target holds TaxKey 5 and the source holds 5 and 7.
    ''' Without reset, row 5 is untouched and row 7 is added with Active_ and Included at 0. With
    ''' reset, row 5 gets both flags from the source and row 7 is added with the source's flags.
    ''' </summary>
    Public Sub WagesXReferences(ByVal MainDataView As DataView, ByVal ExtraDataSet As DataSet, ByVal ResetSelected As Boolean)
        Dim ReadOnlyTaxDV, ReadOnlyOTDV As DataView
        Dim ReadOnlyRowView As DataRowView
        Dim Index As Integer
        Dim NewRow As DataRow
        Try

            ReadOnlyTaxDV = ExtraDataSet.Tables(SU.Tables.PolicyTaxes.ToString).DefaultView
            ' Find relies on this sort; after the method the view stays sorted on DeductionKey.
            MainDataView.Sort = SU.Fields.TaxKey.ToString
            For Each ReadOnlyRowView In ReadOnlyTaxDV
                Index = MainDataView.Find(ReadOnlyRowView.Item(SU.Fields.TaxKey.ToString))
                If Index < 0 Then
                    NewRow = MainDataView.Table.NewRow
                    ' Unlike deductions, tax rows carry both Active_ and Included from the source
                    ' when resetting.
                    If ResetSelected Then
                        NewRow(SU.Fields.Active_.ToString) = EVDERELMisc.BooleanValue(ReadOnlyRowView.Row, SU.Fields.Active_.ToString)
                        NewRow(SU.Fields.Included.ToString) = EVDERELMisc.BooleanValue(ReadOnlyRowView.Row, SU.Fields.Included.ToString)
                    Else
                        NewRow(SU.Fields.Active_.ToString) = 0
                        NewRow(SU.Fields.Included.ToString) = 0
                    End If
                    ' The source's TaxPercentage column fills the target's Percentage column, so
                    ' taxes and deductions share one column.
                    NewRow(SU.Fields.Percentage.ToString) = ReadOnlyRowView.Item(SU.Fields.TaxPercentage.ToString)
                    NewRow(SU.Fields.TaxKey.ToString) = ReadOnlyRowView.Item(SU.Fields.TaxKey.ToString)
                    NewRow("ID") = ReadOnlyRowView.Item(SU.Fields.TaxID.ToString)
                    NewRow("Description") = ReadOnlyRowView.Item(SU.Fields.TaxDescription.ToString)
                    NewRow("Type") = ReadOnlyRowView.Item(SU.Fields.TaxTypeName.ToString)
                    NewRow(SU.Fields.Status_.ToString) = ReadOnlyRowView.Item(SU.Fields.Status_.ToString)
                    NewRow(SU.Fields.Group_.ToString) = "Taxes"
                    NewRow(SU.Fields.Calculated.ToString) = 0
                    MainDataView.Table.Rows.Add(NewRow)
                Else
                    ' Tax rows that already exist refresh both Active_ and Included on reset.
                    If ResetSelected Then
                        With MainDataView.Item(Index).Row
                            .Item(SU.Fields.Active_.ToString) = EVDERELMisc.BooleanValue(ReadOnlyRowView.Row, SU.Fields.Active_.ToString)
                            .Item(SU.Fields.Included.ToString) = EVDERELMisc.BooleanValue(ReadOnlyRowView.Row, SU.Fields.Included.ToString)
                        End With
                    End If
                End If
            Next

            ' A deduction row is matched only by DeductionKey, so a deduction key equal to a tax
            ' key is still treated as a separate row.
            ReadOnlyOTDV = ExtraDataSet.Tables(SU.Tables.PolicyDeductions.ToString).DefaultView
            MainDataView.Sort = SU.Fields.DeductionKey.ToString
            For Each ReadOnlyRowView In ReadOnlyOTDV
                Index = MainDataView.Find(ReadOnlyRowView.Item(SU.Fields.DeductionKey.ToString))
                If Index < 0 Then
                    NewRow = MainDataView.Table.NewRow
                    If ResetSelected Then
                        NewRow(SU.Fields.Active_.ToString) = EVDERELMisc.BooleanValue(ReadOnlyRowView.Row, SU.Fields.Active_.ToString)
                    Else
                        NewRow(SU.Fields.Active_.ToString) = 0
                    End If
                    ' New deduction rows copy Percentage and Calculated from the source, but
                    ' Included always starts at 0.
                    NewRow(SU.Fields.Percentage.ToString) = ReadOnlyRowView.Item(SU.Fields.Percentage.ToString)
                    NewRow(SU.Fields.DeductionKey.ToString) = ReadOnlyRowView.Item(SU.Fields.DeductionKey.ToString)
                    NewRow("ID") = ReadOnlyRowView.Item(SU.Fields.DeductionID.ToString)
                    NewRow("Description") = ReadOnlyRowView.Item(SU.Fields.DeductionDescription.ToString)
                    NewRow("Type") = ReadOnlyRowView.Item(SU.Fields.DeductionType.ToString)
                    NewRow(SU.Fields.Included.ToString) = 0
                    NewRow(SU.Fields.Status_.ToString) = ReadOnlyRowView.Item(SU.Fields.Status_.ToString)
                    NewRow(SU.Fields.Group_.ToString) = "Deductions"
                    NewRow(SU.Fields.Calculated.ToString) = ReadOnlyRowView.Item(SU.Fields.Calculated.ToString)
                    MainDataView.Table.Rows.Add(NewRow)
                Else
                    ' On reset, only Active_ is refreshed for an existing deduction row; Included,
                    ' Percentage and Calculated are not touched.
                    If ResetSelected Then
                        With MainDataView.Item(Index).Row
                            .Item(SU.Fields.Active_.ToString) = EVDERELMisc.BooleanValue(ReadOnlyRowView.Row, SU.Fields.Active_.ToString)
                        End With
                    End If
                End If
            Next

        Catch Ex As Exception
            ' Any error is logged and swallowed, leaving whatever rows were merged before it.
            LogSystemException(Ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the employee's deduction cross-references and hands them to DeductionXreferences,
    ''' together with the PayCodeName field and the "Pay Codes" label.
    ''' </summary>
    Public Sub EmployeeDeductionsXReferences(ByVal GridControl As SuGrid, ByVal EmployeeKey As Int64, ByVal Retirement As Boolean, ByVal DeductionKey As Int64, ByVal ResetSelected As Boolean)
        Try
            Dim SqlParameters() As System.Data.SqlClient.SqlParameter = _
            {New System.Data.SqlClient.SqlParameter("@EmployeeKey", EmployeeKey), _
             New System.Data.SqlClient.SqlParameter("@DeductionKey", System.DBNull.Value)}
            ' DeductionKey reaches the procedure only when ResetSelected is True; otherwise
            ' @DeductionKey stays DBNull.
            If ResetSelected Then SqlParameters(1).Value = DeductionKey
            ' GetDataSet runs before DeductionXreferences is called, so an error from the
            ' procedure ends up in this method's handler.
            DeductionXreferences(GridControl, Retirement, DeductionKey, ResetSelected, GetDataSet(SU.Procedures.[Select].EmployeeDeductionsXReference.ToString, SqlParameters), SU.Fields.PayCodeName, "Pay Codes")

        Catch Ex As Exception
            LogSystemException(Ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

End Class
