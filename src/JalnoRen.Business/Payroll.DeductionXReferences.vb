' Builds and maintains a payroll cross-reference grid and the expense-account splits behind it.
' DeductionXreferences merges candidate deductions, taxes and pay codes from a supporting DataSet
' into the grid's own table, and DeductionXReferencesChange either strips cross-reference rows or
' restores them and calls DeductionXreferences again, depending on the Retirement flag. The
' validation routines check that split percents or amounts balance, and call
' RefigureExpenseAccountSplits to derive the other column and push any rounding remainder into one
' row. GetExpenseAccounts loads splits from the first of three sources that returns rows. Option
' Compare Text makes the string comparisons here case-insensitive, including Select Case and Tag
' matches.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Math
Imports System.Reflection
Imports CookComputing.XmlRpc
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.Misc
Imports ActiveReports
Imports ActiveReports.Export.Pdf
Imports FarPoint.CalcEngine
Imports FarPoint.Excel
Imports System.Drawing

Imports JalnoRen.Data
Imports NortaNix
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports SasGridDataSet = JalnoRen.Data.SasGridDataSet
Imports SasDataTable = JalnoRen.Data.SasGridDataSet.SasGridDataTable
Imports SasDataRow = JalnoRen.Data.SasGridDataSet.SasGridDataRow

Partial Public Class Payroll

    Inherits SasBusiness
#Region " XReference Methods "
#Region " Deductions "

    ''' <summary>
    ''' Merges rows into the table behind GridControl without duplicating keys already present, so
    ''' it can be called again on the same grid. With ResetSelected the Selected flag is copied from
    ''' each source row, including rows that already exist; otherwise new rows start unselected and
    ''' existing rows are left as they are.
    ''' </summary>
    Public Sub DeductionXreferences(ByVal GridControl As SuGrid, ByVal Retirement As Boolean, ByVal DeductionKey As Long, _
                                    ByVal ResetSelected As Boolean, ExtraDataSet As DataSet, _
                                    ByVal PayCodeKey As SU.Fields, byval PayCodeType As String)
        Try
            GridControl.Visible = False
            Dim dataView As DataView
            Dim deleted As DataView
            Dim groups As DataView
            Dim employeePayCodes As DataView
            Dim payCodes As DataView
            ' Two views over the same table, each with its own sort, because DataView.Find only
            ' searches the Sort column; a group key can then be looked for in both the Code and
            ' SpecialDedPayCodeKey columns.
            dataView = New DataView(GridControl.DataView.Table)
            deleted = New DataView(GridControl.DataView.Table)
            groups = New DataView(ExtraDataSet.Tables(SU.Tables.suvwDeductionPauseCodes.ToString))
            ' Excludes the deduction being edited. With DeductionKey 12 the filter reads
            ' SpecialDedPayCodeKey<>12 And (Code2078Enable=1 Or TypeCode ='Percent of Net').
            groups.RowFilter = SU.Fields.SpecialDedPayCodeKey.ToString & "<>" & DeductionKey.ToString & " And (" & _
                 SU.Fields.Code2078Enable.ToString & "=1  Or " & SU.Fields.TypeCode.ToString & " ='Percent of Net')"
            dataView.Sort = SU.Fields.Code.ToString
            deleted.Sort = SU.Fields.SpecialDedPayCodeKey.ToString
            Dim newRow As DataRow
            For Each dataRowView As DataRowView In groups
                ' Find returns -1 when no row in the view has this key in the Code column.
                Dim index As Integer = dataView.Find(dataRowView(SU.Fields.SpecialDedPayCodeKey.ToString))
                If index < 0 _
                        AndAlso deleted.Find(dataRowView(SU.Fields.SpecialDedPayCodeKey.ToString)) < 0 Then
                    newRow = dataView.Table.NewRow()
                    If ResetSelected Then
                        newRow(SU.Fields.Selected.ToString) = EVDEREL.EVDERELMisc.BooleanValue(dataRowView.Row, SU.Fields.Selected.ToString)
                    Else
                        newRow(SU.Fields.Selected.ToString) = 0
                    End If
                    ' In this pass the group key goes into the Code column; the retirement pass
                    ' below stores it in SpecialDedPayCodeKey.
                    newRow(SU.Fields.Code.ToString) = dataRowView(SU.Fields.SpecialDedPayCodeKey.ToString)
                    newRow("ID") = dataRowView(SU.Fields.SpecialDedPayCode.ToString)
                    newRow("Description") = dataRowView(SU.Fields.Description.ToString)
                    newRow("Type") = dataRowView(SU.Fields.TypeCode.ToString)
                    newRow(SU.Fields.Code2078Enable.ToString) = dataRowView(SU.Fields.Code2078Enable.ToString)
                    newRow(SU.Fields.IsWageKey.ToString) = 0
                    newRow(SU.Fields.PayCodeKey.ToString) = dataRowView(SU.Fields.PayCodeKey.ToString)
                    newRow(SU.Fields.DetailGroup.ToString) = "Deductions"
                    dataView.Table.Rows.Add(newRow)
                ElseIf ResetSelected AndAlso index >= 0 Then
                    Dim row As DataRow = dataView.Item(index).Row
                    row(SU.Fields.Selected.ToString) = EVDEREL.EVDERELMisc.BooleanValue(dataRowView.Row, SU.Fields.Selected.ToString)
                    row = Nothing
                End If
            Next

            ' Tax codes are matched on CodeKey only; unlike the deduction passes there is no
            ' second lookup through the other view.
            employeePayCodes = New DataView(ExtraDataSet.Tables(SU.Tables.suvwTaxCodes.ToString))
            dataView.Sort = SU.Fields.CodeKey.ToString

            For Each dataRowView As DataRowView In employeePayCodes
                Dim index = dataView.Find(dataRowView(SU.Fields.CodeKey.ToString))
                If index < 0 Then
                    newRow = dataView.Table.NewRow()
                    If ResetSelected Then
                        newRow(SU.Fields.Selected.ToString) = EVDEREL.EVDERELMisc.BooleanValue(dataRowView.Row, SU.Fields.Selected.ToString)
                    Else
                        newRow(SU.Fields.Selected.ToString) = 0
                    End If
                    newRow(SU.Fields.CodeKey.ToString) = dataRowView(SU.Fields.CodeKey.ToString)
                    newRow("ID") = dataRowView(SU.Fields.CodeId.ToString)
                    newRow("Description") = dataRowView(SU.Fields.CodeDescription.ToString)
                    newRow("Type") = dataRowView(SU.Fields.CodeType.ToString)
                    newRow(SU.Fields.Code2078Enable.ToString) = 0
                    newRow(SU.Fields.IsWageKey.ToString) = 0
                    newRow(SU.Fields.PayCodeKey.ToString) = dataRowView(SU.Fields.PayCodeKey.ToString)
                    newRow(SU.Fields.DetailGroup.ToString) = "Taxes"
                    dataView.Table.Rows.Add(newRow)
                ElseIf ResetSelected Then
                    Dim row As DataRow = dataView.Item(index).Row
                    row(SU.Fields.Selected.ToString) = EVDEREL.EVDERELMisc.BooleanValue(dataRowView.Row, SU.Fields.Selected.ToString)
                    row = Nothing
                End If
            Next

            ' The retirement pass adds the complementary deductions (Code2078Enable = 0 and not
            ' Percent of Net), so with the first pass every deduction except DeductionKey is
            ' offered.
            If Retirement Then
                GridControl.Tag = "Retirement"
                groups.RowFilter = SU.Fields.SpecialDedPayCodeKey.ToString & "<>" & DeductionKey.ToString & " And " & _
                     SU.Fields.Code2078Enable.ToString & " = 0  And " & SU.Fields.TypeCode.ToString & "<>'Percent of Net'"
                ' The sorts are swapped relative to the first pass, so a key the first pass stored
                ' under Code is found through the second view and is not added twice.
                dataView.Sort = SU.Fields.SpecialDedPayCodeKey.ToString
                deleted.Sort = SU.Fields.Code.ToString

                For Each dataRowView As DataRowView In groups
                    Dim index As Integer = dataView.Find(dataRowView(SU.Fields.SpecialDedPayCodeKey.ToString))
                    If index < 0 _
                            AndAlso deleted.Find(dataRowView(SU.Fields.SpecialDedPayCodeKey.ToString)) < 0 Then
                        newRow = dataView.Table.NewRow()
                        If ResetSelected Then
                            newRow(SU.Fields.Selected.ToString) = EVDEREL.EVDERELMisc.BooleanValue(dataRowView.Row, SU.Fields.Selected.ToString)
                        Else
                            newRow(SU.Fields.Selected.ToString) = 0
                        End If
                        newRow(SU.Fields.SpecialDedPayCodeKey.ToString) = dataRowView(SU.Fields.SpecialDedPayCodeKey.ToString)
                        newRow("ID") = dataRowView(SU.Fields.SpecialDedPayCode.ToString)
                        newRow("Description") = dataRowView(SU.Fields.Description.ToString)
                        newRow("Type") = dataRowView(SU.Fields.TypeCode.ToString)
                        newRow(SU.Fields.Code2078Enable.ToString) = dataRowView(SU.Fields.Code2078Enable.ToString)
                        newRow(SU.Fields.IsWageKey.ToString) = 0
                        newRow(SU.Fields.PayCodeKey.ToString) = dataRowView(SU.Fields.PayCodeKey.ToString)
                        newRow(SU.Fields.DetailGroup.ToString) = "Deductions"
                        dataView.Table.Rows.Add(newRow)
                    ElseIf ResetSelected AndAlso index >= 0 Then
                        Dim row As DataRow = dataView.Item(index).Row
                        row(SU.Fields.Selected.ToString) = EVDEREL.EVDERELMisc.BooleanValue(dataRowView.Row, SU.Fields.Selected.ToString)
                        row = Nothing
                    End If
                Next
            Else
                GridControl.Tag = ""
            End If
            ' Disposed only here because the retirement pass reuses this view with a new filter.
            groups.Dispose()

            payCodes = New DataView(ExtraDataSet.Tables(SU.Tables.suvwPayCodes.ToString))
            ' PayCodeKey is a field selector, not a key value: it names the column used to match
            ' and store pay-code rows, and PayCodeType supplies their DetailGroup.
            dataView.Sort = PayCodeKey.ToString

            For Each dataRowView As DataRowView In payCodes
                Dim index As Integer = dataView.Find(dataRowView(PayCodeKey.ToString))
                If index < 0 Then
                    newRow = dataView.Table.NewRow()
                    If ResetSelected Then
                        newRow(SU.Fields.Selected.ToString) = EVDEREL.EVDERELMisc.BooleanValue(dataRowView.Row, SU.Fields.Selected.ToString)
                    Else
                        newRow(SU.Fields.Selected.ToString) = 0
                    End If
                    newRow(PayCodeKey.ToString) = dataRowView(PayCodeKey.ToString)
                    newRow("ID") = dataRowView(SU.Fields.PayCodeChar.ToString)
                    newRow("Description") = dataRowView(SU.Fields.PayCodeDesc.ToString)
                    newRow("Type") = dataRowView(SU.Fields.PayCodeTypeCode.ToString)
                    newRow(SU.Fields.Code2078Enable.ToString) = 0
                    newRow(SU.Fields.IsWageKey.ToString) = 0
                    newRow(SU.Fields.DetailGroup.ToString) = PayCodeType
                    newRow(SU.Fields.PayCodeKey.ToString) = dataRowView(SU.Fields.PayCodeKey.ToString)
                    dataView.Table.Rows.Add(newRow)
                ElseIf ResetSelected Then
                    Dim row As DataRow = dataView.Item(index).Row
                    row(SU.Fields.Selected.ToString) = EVDEREL.EVDERELMisc.BooleanValue(dataRowView.Row, SU.Fields.Selected.ToString)
                    row = Nothing
                End If
            Next
            payCodes.Dispose()

            ' Layout runs after all rows are merged so auto-resize measures the final contents;
            ' the grid was hidden at the start and is shown only here.
            With GridControl
                .ColumnHide(SU.Fields.Key.ToString, True)
                .ColumnSortIndicator("ID", SortIndicator.Ascending)
                .ColumnSortIndicator("Description", SortIndicator.Ascending)
                .ColumnAutoResize("ID", PerformAutoSizeType.VisibleRows, 0)
                .ColumnAutoResize("Description", PerformAutoSizeType.VisibleRows, 0)
                .ColumnAutoResize("Type", PerformAutoSizeType.VisibleRows, 0)
                .ActiveRowScrollRegion.Scroll(RowScrollAction.Top)
                .ColumnFilterAdd(SU.Fields.PayCodeKey.ToString, 0, FilterComparisionOperator.Equals, True, True)
                .Visible = True
            End With


        Catch ex As Exception
            ' Errors are logged and not rethrown, so the caller gets no failure signal and the
            ' grid stays hidden if an error comes before it is shown again.
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub


    ''' <summary>
    ''' Applies a change of the Retirement flag to the edit DataSet. When it is off, cross-reference
    ''' rows are deleted. When it is on, deleted rows are restored and the grid is repopulated with
    ''' ResetSelected off, so existing Selected values are kept.
    ''' </summary>
    Public Sub DeductionXReferencesChange(ByRef EditDataSet As DataSet, ByRef GridControl As SuGrid, ByVal Retirement As Boolean, _
                                          ByVal DeductionKey As Long, ByRef ExtraDataSet As DataSet, _
                                          ByVal PayCodeKey As SU.Fields, byval PayCodeType As String)
        Try
            Dim dataView As New DataView(EditDataSet.Tables(SU.Tables.SpecialDedPayCodeXref.ToString))
            If Retirement = False Then
                dataView.RowFilter = SU.Fields.CodeKey.ToString & "=" & _
                                     DeductionKey.ToString
                ' Each Delete drops the row out of the CurrentRows view, so index 0 always points
                ' at the next match and the loop ends once none are left.
                While dataView.Count > 0
                    dataView(0).Delete()
                End While
                ' Only rows added since the last AcceptChanges are targeted here; deleting an
                ' Added row removes it from the table entirely.
                dataView.RowStateFilter = DataViewRowState.Added
                dataView.RowFilter = SU.Fields.DetailGroup.ToString & "='Deductions' And " & _
                     SU.Fields.SpecialDedPayCodeKey.ToString & "<>" & _
                     DeductionKey.ToString
                While dataView.Count > 0
                    dataView(0).Delete()
                End While
                GridControl.Tag = ""
            Else
                ' RejectChanges returns a deleted row to its earlier state, which takes it out of
                ' the Deleted filter and lets the loop end. It restores every deleted row in the
                ' table, not only rows deleted by the other branch.
                dataView.RowStateFilter = DataViewRowState.Deleted
                While dataView.Count > 0
                    dataView(0).Row.RejectChanges()
                End While
                DeductionXreferences(GridControl, Retirement, DeductionKey, False, ExtraDataSet, PayCodeKey, PayCodeType)
            End If
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
#End Region
#Region " Wages "

    ''' <summary>
    ''' Rebinds the grid to the edit DataSet's wage expense-account table and appends a copy of each
    ''' row returned by the search for WageKey. Rows already in that table are kept, so a second
    ''' call appends the same rows again.
    ''' </summary>
    Public Sub CopyWageExpenseAccounts(suGrid1 As SuGrid, WageKey As Integer)
        Try

            suGrid1.DataView = suGrid1.SuDataControl.EditDataSet.Tables(SU.Tables.suvwWageExpenseAccounts.ToString).DefaultView
            Dim dv = GetDataView(SU.Procedures.Search.suWageExpenseAccounts_Search.ToString, "@Key", WageKey)
            For Each drv As DataRowView In dv
                Dim newRow = suGrid1.DataView.Table.NewRow()
                ' The WageRateSplitKey column name is passed to the copy helper along with the
                ' source and target rows.
                EVDEREL.EVDERELData.CopyDataRow(drv.Row, newRow, SU.Fields.WageRateSplitKey.ToString)
                suGrid1.DataView.Table.Rows.Add(newRow)
            Next

            With suGrid1
                .ActiveRowScrollRegion.Scroll(RowScrollAction.Top)
                .Visible = True
            End With


        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

#End Region
#Region " Validation "
    ''' <summary>
    ''' An empty grid passes. Otherwise the PercentUsed column must total exactly 100: 60 + 40
    ''' passes, and 33.33 three times (99.99) fails. After a logged exception the function falls
    ''' through and returns False.
    ''' </summary>
    Public Function ValidatePercentsGrid(suGrid1 As SuGrid) As Boolean
        Try
            Dim dv As New DataView(suGrid1.DataView.Table)
            If dv.Count = 0 Then
                Return True
            End If
            Dim total As Decimal = EVDEREL.EVDERELNumbers.DecimalValue(dv.Table.Compute("Sum(" & SU.Fields.PercentUsed.ToString & ")", ""))
            If total = 100 Then
                Return True
            End If
            suGrid1.HeaderMessage("Percents must add up to 100.", True)
            Return False
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' An empty grid is valid only when TotalRate is 0 or accounts are not required; otherwise it
    ''' fails with a header message when ShowErrorMessage is set.
    ''' </summary>
    Public Function ValidateExpenseAccountGrid(suGrid1 As SuGrid, TotalRate As Decimal, ShowErrorMessage As Boolean, _
                                               RequireAccounts As Boolean) As Boolean
        Try
            Dim dv As New DataView(suGrid1.DataView.Table)
            If dv.Count = 0 Then
                If TotalRate = 0 OrElse Not RequireAccounts Then
                    Return True
                End If
            End If
            If dv.Count = 0 Then
                If ShowErrorMessage Then suGrid1.HeaderMessage("Expense accounts are required for this entry.", True)
                Return False
            End If
            Dim amount As Decimal = EVDEREL.EVDERELNumbers.DecimalValue(dv.Table.Compute("Sum(" & SU.Fields.AmountCharged.ToString & ")", ""))
            Dim percent As Decimal = EVDEREL.EVDERELNumbers.DecimalValue(dv.Table.Compute("Sum(" & SU.Fields.PercentUsed.ToString & ")", ""))
            ' Fast path: the amounts already equal TotalRate and the percents total 0 or 100, so
            ' nothing needs recomputing.
            If (percent = 0 Or percent = 100) And _
               amount = TotalRate Then
                Return True
            End If

            ' The grid's Tag names the column the user enters, PercentUsed or AmountCharged; the
            ' other column is derived from it. A Tag matching neither falls through and returns
            ' False.
            If suGrid1.Tag.ToString = SU.Fields.PercentUsed.ToString Then
                If percent <> 0 And percent <> 100 Then
                    If ShowErrorMessage Then suGrid1.HeaderMessage("Percents must add up to 100.", True)
                    Return False
                End If
                ' Amounts are recomputed from the percents, and any rounding shortfall goes to the
                ' row with the largest percent. With TotalRate 10 and percents 33.3333, 33.3333
                ' and 33.3334, each amount rounds to 3.33 (total 9.99), so the 33.3334 row becomes
                ' 3.34.
                RefigureExpenseAccountSplits(dv.Table, TotalRate, suGrid1.Tag.ToString)
                amount = EVDEREL.EVDERELNumbers.DecimalValue(dv.Table.Compute("Sum(" & SU.Fields.AmountCharged.ToString & ")", ""))
                If amount <> TotalRate Then
                    dv.Sort = SU.Fields.PercentUsed.ToString & " desc"
                    dv.Item(0).Item(SU.Fields.AmountCharged.ToString) = EVDEREL.EVDERELNumbers.DecimalValue(dv.Item(0).Row, SU.Fields.AmountCharged.ToString) + TotalRate - amount
                End If
                Return True
            End If
            ' In amount mode the amounts must already total TotalRate exactly before the percents
            ' are derived.
            If suGrid1.Tag.ToString = SU.Fields.AmountCharged.ToString Then
                If amount <> TotalRate Then
                    If ShowErrorMessage Then suGrid1.HeaderMessage("Amounts must add up to Default Rate.", True)
                    Return False
                End If
                RefigureExpenseAccountSplits(dv.Table, TotalRate, suGrid1.Tag.ToString)
                percent = EVDEREL.EVDERELNumbers.DecimalValue(dv.Table.Compute("Sum(" & SU.Fields.PercentUsed.ToString & ")", ""))
                ' A percent remainder goes to the row with the largest amount, or to the smallest
                ' when the total is not positive. With TotalRate 3 and amounts 1, 1, 1, each
                ' percent is 33.3333 (total 99.9999), so the first sorted row becomes 33.3334.
                If percent <> 100 Then
                    dv.Sort = SU.Fields.AmountCharged.ToString
                    If amount > 0 Then dv.Sort = dv.Sort & " desc"
                    dv.Item(0).Item(SU.Fields.PercentUsed.ToString) = EVDEREL.EVDERELNumbers.DecimalValue(dv.Item(0).Row, SU.Fields.PercentUsed.ToString) + 100 - percent
                End If
                Return True
            End If
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' For each row, derives the column not named by ColumnKeyField from the one that is. Amounts
    ''' are rounded to 2 decimals and percents to 4, with midpoints away from zero. Then, if the key
    ''' column balances but the derived total is off, the difference is put on the first row of the
    ''' sorted view. A Nothing or empty table is left unchanged.
    ''' </summary>
    Public Sub RefigureExpenseAccountSplits(dtGrid As DataTable, TotalRate As Decimal, ColumnKeyField As String)
        Try
            If dtGrid Is Nothing Then
                Exit Sub
            End If
            Dim dv As New DataView(dtGrid)
            If dv.Count = 0 Then
                Exit Sub
            End If
            For Each rowView As DataRowView In dv
                Select Case ColumnKeyField
                    Case SU.Fields.PercentUsed.ToString
                        ' Amount = TotalRate × percent / 100; for example TotalRate 250 and 40
                        ' percent give 100.00.
                        rowView(SU.Fields.AmountCharged.ToString) = Math.Round(TotalRate * EVDEREL.EVDERELNumbers.DecimalValue(rowView.Row, ColumnKeyField) * 0.01, _
                                                                               2, MidpointRounding.AwayFromZero)
                    Case SU.Fields.AmountCharged.ToString
                        ' With a zero TotalRate every percent becomes 0, which avoids dividing by
                        ' zero.
                        If TotalRate <> 0 Then
                            rowView(SU.Fields.PercentUsed.ToString) = Math.Round(EVDEREL.EVDERELNumbers.DecimalValue(rowView.Row, ColumnKeyField) / TotalRate * 100, _
                                                                                 4, MidpointRounding.AwayFromZero)
                        Else
                            rowView(SU.Fields.PercentUsed.ToString) = 0
                        End If
                End Select
            Next
            Dim amount As Decimal = EVDEREL.EVDERELData.DataTableTotal(dtGrid, "", SU.Fields.AmountCharged.ToString)
            Dim percent As Decimal = EVDEREL.EVDERELData.DataTableTotal(dtGrid, "", SU.Fields.PercentUsed.ToString)
            Select Case ColumnKeyField
                Case SU.Fields.PercentUsed.ToString
                    ' Adjusts only when the percents total exactly 100 and the amounts are neither
                    ' all zero nor already equal to TotalRate, so a balanced grid is not touched.
                    If percent = 100 AndAlso Not (amount = 0 Or amount = TotalRate) Then
                        dv.Sort = SU.Fields.PercentUsed.ToString & " desc"
                        dv.Item(0).Item(SU.Fields.AmountCharged.ToString) = EVDEREL.EVDERELNumbers.DecimalValue(dv, SU.Fields.AmountCharged.ToString) + TotalRate - amount
                    End If
                Case SU.Fields.AmountCharged.ToString
                    ' The mirror case: the amounts total TotalRate and the percents are off by
                    ' rounding. As in the validator, the sort goes descending only when the amount
                    ' total is positive.
                    If amount = TotalRate AndAlso Not (percent = 0 Or percent = 100) Then
                        dv.Sort = SU.Fields.AmountCharged.ToString
                        If amount > 0 Then dv.Sort = dv.Sort & " desc"
                        dv.Item(0).Item(SU.Fields.PercentUsed.ToString) = EVDEREL.EVDERELNumbers.DecimalValue(dv, SU.Fields.PercentUsed.ToString) + 100 - percent
                    End If
            End Select

        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub


#End Region
#Region " Get "

    ''' <summary>
    ''' Tries three sources in a fixed order (employee wage, then pay-code wage search, then
    ''' pay-period entry) and returns the first table that has rows. A key of 0 or less skips its
    ''' source; Nothing is returned when every source is skipped or empty, or after a logged error.
    ''' </summary>
    Public Function GetExpenseAccounts(EmployeeWageKey As Integer, PayCodeKey As Integer, PayPeriodEntryKey As Integer) As DataTable
        Try
            If EmployeeWageKey > 0 Then
                Dim ds = GetDataSet(SU.Procedures.Select.suEmployeeWageExpenseAccounts_Select.ToString, "@EmployeeWageKey", EmployeeWageKey)
                If EVDEREL.EVDERELData.RowCount(ds) > 0 Then
                    Return ds.Tables(0)
                End If
            End If
            If PayCodeKey > 0 Then
                ' The pay-code fallback uses the same search procedure that
                ' CopyWageExpenseAccounts uses, passing the key as @Key.
                Dim ds = GetDataSet(SU.Procedures.Search.suWageExpenseAccounts_Search.ToString, "@Key", PayCodeKey)
                If EVDEREL.EVDERELData.RowCount(ds) > 0 Then
                    Return ds.Tables(0)
                End If
            End If
            If PayPeriodEntryKey > 0 Then
                Dim ds = GetDataSet(SU.Procedures.Select.suPayPeriodEntryExpenseAccounts_Select.ToString, "@PayPeriodEntryKey", PayPeriodEntryKey)
                If EVDEREL.EVDERELData.RowCount(ds) > 0 Then
                    Return ds.Tables(0)
                End If
            End If
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function

#End Region
#End Region


End Class
