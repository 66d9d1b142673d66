' Moves year-to-date balances out of the accounts of one structure segment value and spreads them
' over other segment values by percentage, producing balanced journal entries for the current
' batch. Choosing a structure segment loads its child values into the percent grid, where the user
' marks one source row with a negative percent and the target rows with positive percents. Display
' turns those percents into debit and credit rows in the entries grid, and Execute saves that grid
' against the batch row. Whether the lower split panel is collapsed is the shared flag: Display
' only reveals it after building the entries, and Execute and PrintGrid treat a collapsed panel as
' having no entries to act on.
Option Compare Text

Imports NortaNix
Imports JalnoRen.SasControls
Imports Infragistics.Win

<CLSCompliant(False)> Public Class frmGlReallocate
    Inherits frmGLMaint

    ''' <summary>
    ''' Entry type stamped on every generated entry row by AddTransferAmount; it is only set through
    ''' EntryTypeLkUpKey, so it stays 0 unless the caller sets it before Display runs.
    ''' </summary>
    Private mintEntryTypeLkUpKey As Integer
    Const DEBIT_DOUBLE_ENTRY_TYPE As Boolean = True

    Private Sub frmGlReallocate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DesignMode Then Exit Sub 'Don't continue if running inside Visual Studio designer
        SetBusinessLayer(panInner)
        TopControl = txtStructureSegment
        ' The entries grid needs the batch key before any rows are bound to it.
        grdEntries.BatchKey = BatchKey
    End Sub

    Friend WriteOnly Property EntryTypeLkUpKey() As Integer
        Set(ByVal Value As Integer)
            mintEntryTypeLkUpKey = Value
        End Set
    End Property

    Protected Overrides Sub Display()
        'This reallocate function only increases and decreases the current COA balances (debits or credits)
        'The sum of these transactions is zero.

        Try

            ' Stop unless the header fields validate and a structure segment has been chosen,
            ' which is what binds the percent grid.
            If Not dcMainDataControl.DataValidate Then Exit Sub
            If grdPercents.DataView Is Nothing Then Exit Sub

            ' Hide the entries first so that if processing stops or fails, Execute refuses to post
            ' stale or half-built entries.
            splReallocate.Panel2Collapsed = True

            ' Commit any percent still being edited so it is in the DataTable before it is
            ' searched.
            If grdPercents.ActiveRow IsNot Nothing Then grdPercents.ActiveRow.Update()

            Dim dtPercents As DataTable = grdPercents.DataView.Table
            Dim decrPercent As Decimal = 0
            ' The Select runs against the whole table, so it ignores the grid's level filter.
            Dim RowsNegativePercentRowsExist() As DataRow = dtPercents.Select("Percent < 0")
            Dim intStructureSegmentKey As Integer
            Dim blnRoundError As Boolean

            'Get the single negative percent row
            If RowsNegativePercentRowsExist.Length <> 1 Then
                MessageBox.Show("There must be exactly one row with a negative percent.", SystemSettings.ApplicationTitle)
                Exit Sub
            End If

            ' The negative row's key is the reference whose year-to-date balances are read and
            ' moved out.
            intStructureSegmentKey = CInt(RowsNegativePercentRowsExist(0)(SU.Fields.RevenueStructureSegmentKey.ToString))
            decrPercent = CDec(RowsNegativePercentRowsExist(0)("Percent"))
            ' -100 moves the whole balance and -50 moves half; anything lower would move more than
            ' the balance.
            If decrPercent < -100 Then
                MessageBox.Show("Negative percent cannot be below -100.", SystemSettings.ApplicationTitle)
                Exit Sub
            End If

            'Build the view that has the positive percent amounts
            Dim dvPercents As New DataView
            dvPercents.Table = dtPercents
            ' Only rows with a positive percent receive money, and sorting by code fixes their
            ' order, which decides which row is last.
            dvPercents.RowFilter = "Percent >0"
            dvPercents.Sort = SU.Fields.RevenueStructureSegmentCode.ToString
            'The dataview should have at least one row.
            If dvPercents.Count = 0 Then
                MessageBox.Show("There are no accounts to reallocate.", SystemSettings.ApplicationTitle)
                Exit Sub
            End If

            'Determine if there is a rounding issue
            'Allocate the monthly percent. 
            'Put the rounding error in the last row. 
            blnRoundError = DataTableTotal(grdPercents.DataView.Table, "Percent") = 0
            'Done pre-processing
            FormBusy(True, "Processing...")
            grdEntries.Initialized = False

            'Add entries to the entry grid.

            'Select a grid like structure from the batch entry table.
            Dim dsEntries As DataSet = mBusLayer.GetDataSet(SU.Procedures.Search.spSelectSearch.ToString, "@BatchKey", 0)

            'Select the current percents.
            Dim Param(1) As SqlClient.SqlParameter
            ' The processing month of the batch selects which year-to-date totals are returned.
            Param(0) = New SqlClient.SqlParameter("@ProcessingMonth", BatchDataRow(SU.Fields.ProcessingMonth.ToString))
            Param(1) = New SqlClient.SqlParameter("@ReferenceKey", intStructureSegmentKey)
            Dim dsPercents As DataSet = mBusLayer.GetDataSet(SU.Procedures.Select.spSelectReferenceYTD.ToString, Param)

            ' With no balances there is nothing to move, so the busy state is cleared before the
            ' message.
            If dsPercents.Tables(0).Rows.Count = 0 Then
                'There are no year-to-date totals for this reference
                FormBusy(False, "")
                MessageBox.Show("There are no year-to-date totals for this reference.", SystemSettings.ApplicationTitle)
                Exit Sub
            End If

            'Start is one-based.
            'Convert the start value to zero-based
            Dim intStructureSegmentStart As Integer = CInt(txtStructureSegment.SearchDataRow.Item(SU.Fields.SegmentStart.ToString)) - 1
            ' For example a stored start of 6 and size 3 become index 5 and length 3.
            Dim intStructureSegmentSize As Integer = CInt(txtStructureSegment.SearchDataRow.Item(SU.Fields.SegmentSize.ToString))


            ' Source accounts are processed in code order, so each source row is followed by its
            ' own target rows.
            dsPercents.Tables(0).DefaultView.Sort = SU.Fields.SegmentCode.ToString
            Dim rowNew As DataRow
            Dim dvSource As DataRowView
            Dim strSourceCOA As String
            Dim decTotalTransfer As Decimal
            Dim decAmountTransfer As Decimal
            ' Sequence numbers rise by one for every row added, so sorting the view by them later
            ' keeps the rows in the order they were built.
            Dim intSequence As Integer = -32767
            For Each dvSource In dsPercents.Tables(0).DefaultView
                strSourceCOA = dvSource(SU.Fields.SegmentCode.ToString).ToString
                rowNew = dsEntries.Tables(0).NewRow
                rowNew(SU.Fields.SegmentKey.ToString) = dvSource(SU.Fields.SegmentKey.ToString)
                rowNew(SU.Fields.SegmentDesc.ToString) = dvSource(SU.Fields.SegmentDesc.ToString)
                rowNew(SU.Fields.SegmentCode.ToString) = strSourceCOA
                'Get the total current balances and calculate the amount to transfer.
                decTotalTransfer = CDec(dvSource(SU.Fields.YTD.ToString))
                ' The amount to move is the balance times the size of the negative percent,
                ' rounded to cents away from zero; a balance of 1,000.00 at -25 gives 250.00.
                decAmountTransfer = Math.Round(decTotalTransfer * -decrPercent / 100, 2, MidpointRounding.AwayFromZero)
                'This total will be distributed to the other increasing accounts.

                'Add the source portion to the entry table
                rowNew(SU.Fields.BatchKeySequence.ToString) = intSequence
                intSequence = intSequence + 1

                ' Passing the negated amount takes the balance out of the source account: a
                ' positive balance becomes a credit and a negative balance a debit.
                AddTransferAmount(rowNew, -decAmountTransfer)
                dsEntries.Tables(0).Rows.Add(rowNew)
                ' Each source account gets one target row per positive percent row.
                For x As Integer = 0 To dvPercents.Count - 1

                    'Add a new entry to the entry table
                    rowNew = dsEntries.Tables(0).NewRow
                    'Replace the existing chart of account number with the source.

                    If strSourceCOA.Length > (intStructureSegmentStart + intStructureSegmentSize) Then
                        ' Only the structure segment is swapped; the characters before and after
                        ' it are kept. With start index 5, size 3 and target code 410, 1000-200-30
                        ' becomes 1000-410-30; the Else branch handles a code that ends with the
                        ' segment.
                        strSourceCOA = strSourceCOA.Substring(0, intStructureSegmentStart) & dvPercents(x)(SU.Fields.RevenueStructureSegmentCode.ToString).ToString & strSourceCOA.Substring(intStructureSegmentStart + intStructureSegmentSize)
                    Else
                        strSourceCOA = strSourceCOA.Substring(0, intStructureSegmentStart) & dvPercents(x)(SU.Fields.RevenueStructureSegmentCode.ToString).ToString
                    End If

                    rowNew(SU.Fields.SegmentCode.ToString) = strSourceCOA
                    ' If no account exists for the built number, the key stays empty and the row
                    ' is flagged as invalid after binding.
                    Dim rowCOA As DataRow = BusLayer.GetDataRow(SU.Procedures.LookUp.spSelectLookUpByID.ToString, "@ID", strSourceCOA)
                    If rowCOA IsNot Nothing Then
                        rowNew(SU.Fields.SegmentKey.ToString) = rowCOA(SU.Fields.SegmentKey.ToString)
                        If Not EVDEREL.EVDERELMisc.BooleanValue(rowCOA, SU.Fields.AllowReference.ToString) Then
                            rowNew(SU.Fields.SegmentDesc.ToString) = "Inactive Account"
                        Else
                            rowNew(SU.Fields.SegmentDesc.ToString) = rowCOA(SU.Fields.SegmentDesc.ToString)
                        End If
                    End If

                    Dim decPartialTransfer As Decimal
                    ' When the percents total zero, the positives equal the size of the negative,
                    ' so the last target row takes what is left and the entries balance. Moving
                    ' 100.00 at 33.3333, 33.3333 and 33.3334 gives 33.33, 33.33 and then the
                    ' remaining 33.34. When they do not total zero, every row is rounded on its
                    ' own and the debits need not match the credits.
                    If x = dvPercents.Count - 1 And blnRoundError Then
                        'If this is the last add the remaining transfer amount.
                        decPartialTransfer = decAmountTransfer
                    Else
                        'This increase amount is the total balance
                        'multiplied by the current row percent.
                        decPartialTransfer = Math.Round((decTotalTransfer * CDec(dvPercents(x)("Percent"))) / 100, 2, MidpointRounding.AwayFromZero)

                        'Deduce this amount from the total transfer amount.
                        decAmountTransfer = decAmountTransfer - decPartialTransfer

                        'Because we are manually adding to the entry grid, the framework doesn't consider
                        'the info entered to be data entry, and doesn't mark the data as dirty.
                        'Therefore, we mark it dirty here because data has been entered.
                        dcMainDataControl.DataValid = False
                    End If

                    ' Target amounts carry the percent's sign against the balance, so positive
                    ' balances become debits here.
                    AddTransferAmount(rowNew, decPartialTransfer)

                    rowNew(SU.Fields.BatchKeySequence.ToString) = intSequence
                    intSequence = intSequence + 1
                    dsEntries.Tables(0).Rows.Add(rowNew)

                Next x
            Next
            ' The search returned an empty entry structure, so the view holds only the rows built
            ' above, in sequence order.
            Dim dv As New DataView(dsEntries.Tables(0), "", SU.Fields.BatchKeySequence.ToString, DataViewRowState.CurrentRows)
            grdEntries.DataView = dv
            ' Rows with no account key or an inactive account are flagged as warnings so the user
            ' can correct them before posting.
            For Each rowGt As UltraWinGrid.UltraGridRow In grdEntries.Rows
                If rowGt.Cells(SU.Fields.SegmentKey.ToString).Value Is System.DBNull.Value Then
                    grdEntries.ValidationChange(rowGt.Cells(SU.Fields.SegmentCode.ToString), "Invalid Chart of Account Number", ValidationCodes.InvalidWarning)
                ElseIf rowGt.Cells(SU.Fields.SegmentDesc.ToString).Text = "Inactive Account" Then
                    grdEntries.ValidationChange(rowGt.Cells(SU.Fields.SegmentCode.ToString), "Inactive Account", ValidationCodes.InvalidWarning)

                Else
                    ' Rows with a valid account cannot be deleted from the grid.
                    rowGt.Cells(SuGrid.SpecialColumnKeys.Delete.ToString).Activation = UltraWinGrid.Activation.NoEdit
                End If
            Next
            ' Revealing the panel is what allows Execute and the two-grid print to proceed.
            splReallocate.Panel2Collapsed = False
            DebitTotal()
            CreditTotal()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs on every exit, including the early ones after FormBusy(True), so the form is
            ' never left busy.
            FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the amount and the batch fields of one generated row. The signed amount goes to
    ''' ActualAmount and its size to either the credit or the debit column.
    ''' </summary>
    Friend Sub AddTransferAmount(ByRef drNew As DataRow, ByVal decTransferAmount As Decimal)
        Try
            ' Zero is not negative, so a zero amount is written as a zero debit.
            If decTransferAmount < 0 Then
                drNew(SU.Fields.SystemCreditAmount.ToString) = -decTransferAmount
            Else
                drNew(SU.Fields.SystemDebitAmount.ToString) = decTransferAmount
            End If
            drNew(SU.Fields.ActualAmount.ToString) = decTransferAmount
            drNew(SU.Fields.JournalDescription.ToString) = txtTransactionDescription.TextBoxText
            drNew(SU.Fields.Posted.ToString) = True
            drNew(SU.Fields.BatchKey.ToString) = BatchKey
            drNew(SU.Fields.EntryTypeLookUpKey.ToString) = mintEntryTypeLkUpKey
            ' If the entry date text is not a date, CDate throws here and the error is only
            ' logged, leaving the row partly filled.
            drNew(SU.Fields.EntryDate.ToString) = CDate(txtEntryDate.TextBoxText)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub Execute()
        Try
            ' A collapsed panel means Display has not built entries since the last segment change,
            ' so there is nothing to post.
            If splReallocate.Panel2Collapsed Then Exit Sub
            ' Commit any cell still being edited so the save includes it.
            If grdEntries.ActiveRow IsNot Nothing Then grdEntries.ActiveRow.Update()
            If MessageBox.Show("Do you want to post these entries?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            Dim results As NortaNix.UpdateResults

            ' The grid's rows are saved together with the batch row, and the result's error number
            ' decides success.
            results = mBusLayer.SaveDataset(grdEntries, BatchDataRow)

            If results.ErrorNumber = 0 Then
                MessageBox.Show("Data transferred successfully.", SystemSettings.ApplicationTitle)
                ' Setting FormIsClosing first makes the segment validation handler skip its work
                ' while the form closes.
                FormIsClosing = True
                Me.Close()
            Else
                SaveDone(results.ErrorNumber, "Error transferring data.", results.ResultMessage)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Protected Overrides Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        'Shortcircuit the data validation routine.
        'Always return a yes and cause grid processing to take place.
        Return Windows.Forms.DialogResult.Yes
    End Function

    ''' <summary>
    ''' Reloads the percent grid whenever a valid or matching structure segment is entered.
    ''' </summary>
    Private Sub txtStructureSegment_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtStructureSegment.TextBoxValidated
        Try
            ' No work while closing or before a segment key exists.
            If FormIsClosing Or txtStructureSegment.PrimaryKeyValue Is System.DBNull.Value Then Exit Sub
            Select Case e.ValidateCode
                Case ValidationCodes.Valid, ValidationCodes.Match
                    'Our reference dataset
                    Dim ds As DataSet = mBusLayer.GetDataSet(SU.Procedures.Search.spSelectSearchPercentJournalChildren.ToString, "@Key", txtStructureSegment.PrimaryKeyValue)
                    If ds Is Nothing Then Exit Sub


                    Dim dv As New DataView
                    ' The search result has no percent column, so one is added with 0 as the
                    ' default, leaving rows neutral until the user enters a value.
                    ds.Tables(0).Columns.Add("Percent", GetType(Decimal))
                    ds.Tables(0).Columns("Percent").DefaultValue = 0
                    dv.Table = ds.Tables(0)
                    dv.Sort = SU.Fields.RevenueStructureSegmentCode.ToString
                    ' Only level 0 rows are shown for entering percents.
                    dv.RowFilter = SU.Fields.LevelNumber.ToString & "=0"
                    grdPercents.DataView = dv
                    grdPercents.Visible = True
                    ' Any entries built from the previous segment are hidden, which also stops
                    ' Execute from posting them.
                    splReallocate.Panel2Collapsed = True

                    StatusPanel(frmMaint.Panels.Misc1, "")
                    StatusPanel(frmMaint.Panels.Misc2, "")
                    StatusPanel(frmMaint.Panels.Misc3, "")
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub grdPercents_CellValidated(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdPercents.CellValidated
        ' The total is taken over the whole table behind the grid and shown to four decimals; the
        ' entries only balance when it is zero.
        Dim decSum As Decimal = DataTableTotal(grdPercents.DataView.Table, "Percent")
        StatusPanel(frmMaint.Panels.Misc1, "Percent Total: " & decSum.ToString("###0.0000"))

    End Sub

    Private Sub grdEntries_ButtonClicked(ByVal sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdEntries.ButtonClicked
        'When the coa number is changed through the coa number dropdown, get validated information
        'using the business logic
        Try
            If e.Operation = SasControls.ButtonPressed.SearchEdit Then
                ' If the cell's code matches an account, the search form opens on that account;
                ' otherwise the cell text is passed to the form.
                Dim frmNew As New frmGlChartOfAccounts
                Dim rowCoa As DataRow = BusLayer.GetDataRow(SU.Procedures.LookUp.spSelectLookUpByID.ToString, "@ID", e.Row.Cells(SU.Fields.SegmentCode.ToString).Text)
                If rowCoa Is Nothing Then
                    frmNew("9") = e.Row.Cells(SU.Fields.SegmentCode.ToString).Text
                Else
                    frmNew.SearchDataRow = rowCoa
                End If
                frmNew.ShowDialog(Me)
                ' Nothing changes when the search form closes without a selection.
                If frmNew.SelectedDataRow IsNot Nothing Then
                    e.Row.Cells(SU.Fields.SegmentCode.ToString).Value = frmNew.SelectedDataRow(SU.Fields.SegmentCode.ToString)
                    If Not EVDEREL.EVDERELMisc.BooleanValue(frmNew.SelectedDataRow, SU.Fields.AllowReference.ToString) Then
                        ' Clearing the key marks the row the same way Display marks accounts that
                        ' cannot be used.
                        e.Row.Cells(SU.Fields.SegmentKey.ToString).Value = System.DBNull.Value
                        'This is a bogus validation code that is exploited to bypass normal validation of the chart of account number.
                        grdEntries.ValidationChange(e.Row.Cells(SU.Fields.SegmentCode.ToString), "Inactive Account", ValidationCodes.InvalidWarning)
                    Else
                        e.Row.Cells(SU.Fields.SegmentKey.ToString).Value = frmNew.SelectedDataRow(SU.Fields.SegmentKey.ToString)
                        e.Row.Cells(SuGrid.SpecialColumnKeys.Delete.ToString).Activation = UltraWinGrid.Activation.NoEdit
                        'This is a bogus validation code that is exploited to change the chart of account description.
                        grdEntries.ValidationChange(e.Row.Cells(SU.Fields.SegmentCode.ToString), frmNew.SelectedDataRow(SU.Fields.SegmentDesc.ToString).ToString, ValidationCodes.Match)
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Only edits to the debit or credit columns change the totals, so other cells are ignored.
    ''' </summary>
    Private Sub grdEntries_CellValidated(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdEntries.CellValidated
        'Adjust the debit and credit totals.
        Select Case e.Cell.Column.Key
            Case SU.Fields.SystemDebitAmount.ToString
                DebitTotal()
            Case SU.Fields.SystemCreditAmount.ToString
                CreditTotal()
        End Select
    End Sub
    ''' <summary>
    ''' Sums the debit column of the whole entries table; 1234.5 is shown as 1,234.50.
    ''' </summary>
    Private Sub DebitTotal()
        Dim decSum As Decimal = DataTableTotal(grdEntries.DataView.Table, SU.Fields.SystemDebitAmount.ToString)
        StatusPanel(frmMaint.Panels.Misc2, "Debit Total: " & decSum.ToString("#,##0.00"))
    End Sub
    ''' <summary>
    ''' Sums the credit column in the same way; equal debit and credit totals mean the entries
    ''' balance.
    ''' </summary>
    Private Sub CreditTotal()
        Dim decSum As Decimal = DataTableTotal(grdEntries.DataView.Table, SU.Fields.SystemCreditAmount.ToString)
        StatusPanel(frmMaint.Panels.Misc3, "Credit Total: " & decSum.ToString("#,##0.00"))
    End Sub

    ''' <summary>
    ''' Prints the entries grid only when it is visible and holds entries built by Display.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        If splReallocate.Panel2Collapsed Then
            PrintGrid(grdPercents)
        Else
            PrintGrid(grdPercents, grdEntries)
        End If
    End Sub
End Class
