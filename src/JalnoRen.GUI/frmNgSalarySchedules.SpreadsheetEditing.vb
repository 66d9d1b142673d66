' Fills five protected spreadsheet sheets (amounts, salary totals, benefit totals, FTE/hours and
' percents) with one cell per step/lane pair, and ties those cells to a step/lane edit tab driven
' by dcEdit. SpreadLoad lays out each sheet and tags every cell with a "step,lane" key, and only
' after that can the outer SpreadLoad find cells by key and write schedule values into them. A
' double-click reads the step and lane from the clicked cell's row and column tags into _Step and
' _Lane and switches to the edit tab. The dcEdit handlers use those two fields to load or create
' the schedule record, fill in keys and labels on save, and read the saved pair back afterwards.
' _StepOrientation decides whether steps run down the rows or across the columns, and every method
' here branches on it the same way.
Option Compare Text
Option Explicit On
Option Strict On

Imports FarPoint.Win.Spread
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports NortaNix
Imports EVDEREL


Partial Public Class frmNgSalarySchedules
    Inherits frmNgMaint

#Region " Load Spread "
    ''' <summary>
    ''' Builds all five sheets with the same dimensions and then places each schedule row into the
    ''' cell whose tag matches its step/lane key; any exception is logged and not rethrown, so a
    ''' failure can leave the sheets partly filled.
    ''' </summary>
    Private Sub SpreadLoad()

        Dim dvLanes As DataView
        Dim dvSteps As DataView
        Dim dvScheduleData As DataView
        Dim Lane As Decimal
        Dim [Step] As Decimal
        Dim txtFTE As Decimal
        Dim txtHours As Decimal
        Dim txtPercent As Decimal
        Dim txtMonthlyAmt As Decimal
        Dim TotalSalary As Decimal
        Dim TotalBenefits As Decimal
        Dim rSchedule As DataRowView
        Dim StepLaneKey As String
        Dim GrayAreaColor As Color
        Dim MaxLane As Integer
        Dim MaxStep As Integer
        Dim MaxRows As Integer
        Dim MaxCols As Integer

        Try
            dvLanes = New DataView(dcMainDataControl.EditDataSet.Tables(SU.TableAliases.tblStepLanes.ToString))
            dvSteps = New DataView(dcMainDataControl.EditDataSet.Tables(SU.TableAliases.tblStepSteps.ToString))

            ' Step and lane counts come from the package's main edit row; they set the base sheet
            ' size and cap which lanes and steps SpreadLoad will lay out.
            MaxStep = IntegerValue(dcMainDataControl.EditDataRow, SU.ProcessDataFields.NumberOfSteps.ToString)
            MaxLane = IntegerValue(dcMainDataControl.EditDataRow, SU.ProcessDataFields.NumberOfLanes.ToString)

            Dim Renderer As New EnhancedInterfaceRenderer
            GrayAreaColor = Renderer.GrayAreaColor

            ' Both views are sorted ascending because SpreadLoad stops at the first lane or step
            ' past the limit with Exit For, which only skips the right rows when the larger values
            ' come last.
            dvLanes.Sort = SU.StepLaneFields.StepLane.ToString
            dvSteps.Sort = SU.StepStepFields.Step.ToString

            ' All spreadsheets use the same structure. When the steps start at zero add one extra column if step orientation is columns,
            ' Add one extra row if step orientation is rows.
            MaxRows = MaxStep
            ' With Down orientation steps are rows and lanes are columns, and Across swaps them; a
            ' zero MinStep adds one extra step slot, e.g. 10 steps starting at 0 across gives
            ' MaxCols = 11.
            MaxCols = MaxLane
            If _StepOrientation = SU.LookUpValues.StepOrientations.Across Then
                MaxRows = MaxLane
                MaxCols = MaxStep
                If IntegerValue(dcMainDataControl.EditDataRow, SU.ProcessDataFields.MinStep.ToString) = 0 Then MaxCols += 1
            Else
                If IntegerValue(dcMainDataControl.EditDataRow, SU.ProcessDataFields.MinStep.ToString) = 0 Then MaxRows += 1
            End If

            ' Each sheet is reset and rebuilt in turn, which also wipes any values written by an
            ' earlier load before the data loop fills them again.
            SpreadLoad(sprSalarySchedules_Amounts, "Salary Schedule - Amounts", MaxRows, MaxCols, MaxLane, MaxStep, dvLanes, dvSteps, "Text")
            SpreadLoad(sprSalarySchedules_BenefitTotals, "Benefit Totals", MaxRows, MaxCols, MaxLane, MaxStep, dvLanes, dvSteps, "Text")
            SpreadLoad(sprSalarySchedules_FteHours, "FTE/Hours", MaxRows, MaxCols, MaxLane, MaxStep, dvLanes, dvSteps, "Text")
            SpreadLoad(sprSalarySchedules_Percents, "Salary Schedule - Percents", MaxRows, MaxCols, MaxLane, MaxStep, dvLanes, dvSteps, "Text")
            SpreadLoad(sprSalarySchedules_SalaryTotals, "Salary Totals", MaxRows, MaxCols, MaxLane, MaxStep, dvLanes, dvSteps, "Text")

            ' Rows are read from tblSchedule in the edit dataset, and each is expected to carry
            ' its own step and lane values.
            dvScheduleData = New DataView(Me.dcMainDataControl.EditDataSet.Tables(SU.TableAliases.tblSchedule.ToString))

            ' Since the spreads are empty let's load the data rows...
            For Each rSchedule In dvScheduleData
                [Step] = DecimalValue(rSchedule.Row, SU.StepStepFields.Step.ToString)
                Lane = DecimalValue(rSchedule.Row, SU.StepLaneFields.StepLane.ToString)
                ' The key must match the tags SpreadLoad wrote: both sides format Decimal step and
                ' lane values with ToString, so changing the format on either side breaks every
                ' lookup; a key with no matching cell in the Amounts sheet means the row lies
                ' outside the configured grid and is skipped.
                StepLaneKey = [Step].ToString & "," & Lane.ToString

                ' Make sure the data matches the Spread parameters...
                If Not sprSalarySchedules_Amounts.Cells(StepLaneKey) Is Nothing Then
                    ' A not-offered pair is grayed and blanked on all five sheets, so none of its
                    ' amounts show.
                    If BooleanValue(rSchedule.Row, SU.SchedulesFields.NotOffered.ToString) = True Then
                        ' Disable all cells if the step/lane is set to not offered...
                        DisableCell(sprSalarySchedules_Amounts.Cells(StepLaneKey), GrayAreaColor)
                        DisableCell(sprSalarySchedules_SalaryTotals.Cells(StepLaneKey), GrayAreaColor)
                        DisableCell(sprSalarySchedules_BenefitTotals.Cells(StepLaneKey), GrayAreaColor)
                        DisableCell(sprSalarySchedules_FteHours.Cells(StepLaneKey), GrayAreaColor)
                        DisableCell(sprSalarySchedules_Percents.Cells(StepLaneKey), GrayAreaColor)
                    Else
                        ' Salary Schedule - Amounts
                        sprSalarySchedules_Amounts.Cells(StepLaneKey).Value = DecimalValue(rSchedule.Row, SU.SchedulesFields.Salary.ToString).ToString("###,##0.00##")

                        ' Salary Totals
                        TotalSalary = DecimalValue(rSchedule.Row, SU.SchedulesFields.TotalSalary.ToString)
                        ' The amount cell is always written, even when zero, but both totals cells
                        ' stay empty when the total is zero; "###,##0.00##" shows two to four
                        ' decimals, e.g. 1234.5 becomes "1,234.50" and 1234.56789 becomes
                        ' "1,234.5679".
                        If TotalSalary <> 0 Then sprSalarySchedules_SalaryTotals.Cells(StepLaneKey).Value = TotalSalary.ToString("###,##0.00##")

                        ' Benefit Totals
                        TotalBenefits = DecimalValue(rSchedule.Row, SU.SchedulesFields.TotalBenefits.ToString)
                        If TotalBenefits <> 0 Then sprSalarySchedules_BenefitTotals.Cells(StepLaneKey).Value = TotalBenefits.ToString("###,##0.00##")

                        ' FTE/Hours
                        txtFTE = DecimalValue(rSchedule.Row, SU.DepartmentDepartmentFields.FTE.ToString)
                        txtHours = DecimalValue(rSchedule.Row, SU.ScheduleStepFields.NormalUnits.ToString)
                        ' The cell shows as soon as either value is non-zero, e.g. FTE 0.75 and
                        ' 2080 hours give "0.75 / 2,080.00".
                        If txtFTE <> 0 Or txtHours <> 0 Then
                            sprSalarySchedules_FteHours.Cells(StepLaneKey).Value = txtFTE.ToString("#0.####") & " / " & txtHours.ToString("###,##0.00##")
                        End If

                        ' Salary Schedule - Percents
                        txtPercent = DecimalValue(rSchedule.Row, SU.SchedulesFields.PercentofStep1.ToString)
                        txtMonthlyAmt = DecimalValue(rSchedule.Row, SU.SchedulesFields.Amount.ToString)
                        ' Picks one of three layouts: both non-zero gives "5.00% $1,234.00", a
                        ' percent alone gives "5.00%", an amount alone gives "$1,234.00", and both
                        ' zero leaves the cell empty.
                        If txtPercent <> 0 And txtMonthlyAmt <> 0 Then
                            sprSalarySchedules_Percents.Cells(StepLaneKey).Value = txtPercent.ToString("#0.00####") & "% $" & txtMonthlyAmt.ToString("###,##0.00##")
                        ElseIf txtPercent <> 0 Then
                            sprSalarySchedules_Percents.Cells(StepLaneKey).Value = txtPercent.ToString("#0.00####") & "%"
                        ElseIf txtMonthlyAmt <> 0 Then
                            sprSalarySchedules_Percents.Cells(StepLaneKey).Value = "$" & txtMonthlyAmt.ToString("###,##0.00##")
                        End If
                    End If
                End If
            Next

            ' Auto-sizing runs only after every value is written, so column widths fit the final
            ' text.
            SpreadAutoSize(sprSalarySchedules_Amounts)
            SpreadAutoSize(sprSalarySchedules_SalaryTotals)
            SpreadAutoSize(sprSalarySchedules_BenefitTotals)
            SpreadAutoSize(sprSalarySchedules_FteHours)
            SpreadAutoSize(sprSalarySchedules_Percents)

            ' Set to the first spreadsheet
            sprSalarySchedules.SetActiveViewport(0, 0)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Resets one sheet, sizes it, writes header labels from the lane and step views, stores the
    ''' lane or step number in each row and column Tag, and tags every cell "step,lane"; the sheet
    ''' can grow past intMaxRows or intMaxCols when there are more steps than expected, up to
    ''' intMaxSteps.
    ''' </summary>
    Private Sub SpreadLoad(ByVal sheet As FarPoint.Win.Spread.SheetView, ByVal SheetLabel As String, ByVal intMaxRows As Integer, ByVal intMaxCols As Integer, ByVal intMaxLanes As Integer, ByVal intMaxSteps As Integer, ByVal dvLanes As DataView, ByVal dvSteps As DataView, ByVal StyleName As String)

        Dim LaneRow As Integer
        Dim StepColumn As Integer
        Dim Width As Single
        Dim Name As String
        Dim TextSize As SizeF
        Dim rLane As DataRowView
        Dim rStep As DataRowView
        Dim intTextSize As Integer
        Dim StepValue As Decimal
        Dim LaneIterator As Integer
        Dim colWidth As Single
        Dim colName As String
        Dim colTextSize As SizeF
        Dim rThisLane As DataRowView
        Dim rThisStep As DataRowView

        Try
            With sheet
                .Reset()
                .SheetName = SheetLabel

                ' Every cell first gets the given style; rows or columns added later in the step
                ' loop get the same style one at a time.
                .RowCount = intMaxRows
                .ColumnCount = intMaxCols
                .Cells(0, 0, (.RowCount - 1), (.ColumnCount - 1)).StyleName = StyleName

                ' The sheet is protected because values are edited on the edit tab, not typed into
                ' cells.
                .Protect = True

                ' Two header rows: row 0 holds the sheet label spanning all columns, and row 1
                ' holds the lane or step labels.
                .ColumnHeader.RowCount = 2
                .ColumnHeader.Cells(0, 0).Text = SheetLabel
                .ColumnHeader.Cells(0, 0).ColumnSpan = intMaxCols

                Select Case _StepOrientation
                    Case SU.LookUpValues.StepOrientations.Down
                        ' Orientation is Rows
                        LaneRow = 0
                        For Each rLane In dvLanes
                            ' Lane numbers start at 1, so lane n goes in column n-1; a lane past
                            ' the limit or past the last column ends the loop, and all later lanes
                            ' are skipped too because the view is sorted.
                            LaneRow = IntegerValue(rLane.Row, SU.StepLaneFields.StepLane.ToString) - 1
                            If LaneRow > intMaxLanes Or LaneRow >= .ColumnCount Then Exit For

                            .ColumnHeader.Cells(1, LaneRow).Text = StringValue(rLane.Row, SU.StepLaneFields.StepLaneLabel.ToString)
                            .Columns(LaneRow).Tag = DecimalValue(rLane.Row, SU.StepLaneFields.StepLane.ToString)
                        Next

                        dvSteps.Sort = SU.StepStepFields.Step.ToString
                        StepColumn = 0
                        Width = 0
                        ' Steps fill rows in sorted order by position and not by step value, so
                        ' the first step (0 or 1) always lands in row 0, and the row Tag keeps the
                        ' real step number.
                        For Each rStep In dvSteps
                            StepValue = DecimalValue(rStep.Row, SU.StepStepFields.Step.ToString)
                            If StepValue > intMaxSteps Then Exit For
                            ' The sheet grows by one styled row when there are more steps than
                            ' rows were set aside.
                            If StepColumn >= .RowCount Then
                                .RowCount = StepColumn + 1
                                .Cells((.RowCount - 1), 0, (.RowCount - 1), (.ColumnCount - 1)).StyleName = StyleName
                            End If

                            Name = StringValue(rStep.Row, SU.StepStepFields.StepStepLabel.ToString)
                            .RowHeader.Cells(StepColumn, 0).Text = Name
                            .RowHeader.Cells(StepColumn, 0).HorizontalAlignment = CellHorizontalAlignment.Left

                            ' Sized based on a constant.
                            If Name.Length > 15 Then
                                ' Lie to the shrink function - don't fool with the constant.
                                Name = Name.Substring(6) & " " & Name.Substring(0, 5)
                                ' A label longer than 15 characters is rearranged before
                                ' measuring, e.g. "ABCDEFGHIJKLMNOPQRST" becomes "GHIJKLMNOPQRST
                                ' ABCDE" (the character at index 5 is dropped), and HeaderWidth
                                ' sizes that string.
                                intTextSize = HeaderWidth(Name, 4, sprSalarySchedules.Font)
                                If intTextSize > Width Then Width = intTextSize
                            Else
                                ' Shorter labels are measured with "oo" added as padding, and the
                                ' widest result sets the row header width.
                                TextSize = MeasureString(.RowHeader.Cells(StepColumn, 0).Text & "oo", sprSalarySchedules.Font)
                                If TextSize.Width > Width Then Width = TextSize.Width
                            End If

                            .Rows(StepColumn).Tag = StepValue

                            ' Each cell's key joins this row's step value with the lane number
                            ' held in the column Tag; this is the key the data loop looks up.
                            For LaneIterator = 0 To intMaxCols - 1
                                ' If the sheet.columncount is less than the intMaxCols then 'Hide' the out of range columns
                                If LaneIterator < .ColumnCount Then
                                    ' The Key is the step,lane
                                    .Cells(StepColumn, LaneIterator).Tag = StepValue.ToString & "," & .Columns(LaneIterator).Tag.ToString
                                End If
                            Next

                            StepColumn += 1
                        Next

                        ' Size the row header column to fit the widest label
                        .RowHeader.Columns(0).Width = Width
                    ' Across layout mirrors Down: lanes become rows with labels in the row header,
                    ' and steps become columns with labels in column header row 1.
                    Case SU.LookUpValues.StepOrientations.Across
                        'Orientation is Columns
                        LaneRow = 0
                        colWidth = 0
                        For Each rThisLane In dvLanes
                            ' As in Down, lane n goes in row n-1 and the loop stops at the first
                            ' lane beyond the limit or the row count.
                            LaneRow = IntegerValue(rThisLane.Row, SU.StepLaneFields.StepLane.ToString) - 1
                            If LaneRow > intMaxLanes Or LaneRow >= .RowCount Then Exit For

                            colName = StringValue(rThisLane.Row, SU.StepLaneFields.StepLaneLabel.ToString)
                            .RowHeader.Cells(LaneRow, 0).Text = colName
                            .RowHeader.Cells(LaneRow, 0).HorizontalAlignment = CellHorizontalAlignment.Left
                            .Rows(LaneRow).Tag = DecimalValue(rThisLane.Row, SU.StepLaneFields.StepLane.ToString)

                            ' Sized based on a constant.
                            If colName.Length > 15 Then
                                ' Lie to the shrink function - don't fool with the constant.
                                colName = colName.Substring(6) & " " & colName.Substring(0, 5)
                                intTextSize = HeaderWidth(colName, 4, sprSalarySchedules.Font)
                                If intTextSize > colWidth Then colWidth = intTextSize
                            Else
                                colTextSize = MeasureString(.RowHeader.Cells(LaneRow, 0).Text & "oo", sprSalarySchedules.Font)
                                If colTextSize.Width > colWidth Then colWidth = colTextSize.Width
                            End If
                        Next

                        dvSteps.Sort = SU.StepStepFields.Step.ToString
                        StepColumn = 0
                        For Each rThisStep In dvSteps
                            StepValue = DecimalValue(rThisStep.Row, SU.StepStepFields.Step.ToString)
                            If StepValue > intMaxSteps Then Exit For
                            ' The sheet grows by one styled column when there are more steps than
                            ' columns were set aside.
                            If StepColumn >= .ColumnCount Then
                                .ColumnCount = StepColumn + 1
                                .Cells(0, (.ColumnCount - 1), (.RowCount - 1), (.ColumnCount - 1)).StyleName = StyleName
                            End If

                            colName = StringValue(rThisStep.Row, SU.StepStepFields.StepStepLabel.ToString)
                            .ColumnHeader.Cells(1, StepColumn).Text = colName
                            .Columns(StepColumn).Tag = StepValue

                            ' Each cell in this step column is keyed with the step value and the
                            ' lane number held in that row's Tag.
                            For LaneRow = 0 To intMaxRows - 1
                                ' If the sheet.rowcount is less than the intMaxRows then 'Hide' the out of range lanes
                                If LaneRow < .RowCount Then
                                    ' The Key is the step,lane
                                    .Cells(LaneRow, StepColumn).Tag = StepValue.ToString & "," & .Rows(LaneRow).Tag.ToString
                                End If
                            Next

                            StepColumn += 1
                        Next

                        ' Size the row header column to fit the widest label
                        .RowHeader.Columns(0).Width = colWidth
                End Select
            End With
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Grays a not-offered cell and clears its value; a missing cell is ignored, so a sheet without
    ''' that key does not raise an error.
    ''' </summary>
    Private Sub DisableCell(ByVal cell As FarPoint.Win.Spread.Cell, ByVal GrayAreaColor As Color)
        ' the cell is disabled when the user sets the step/lane cell to not offered..

        If cell Is Nothing Then Exit Sub

        cell.BackColor = GrayAreaColor
        cell.Value = Nothing
    End Sub
#End Region

#Region " Editing Spreadsheet "
    ''' <summary>
    ''' Turns a double-click on a data cell into the _Step and _Lane pair to edit, then opens the
    ''' edit tab.
    ''' </summary>
    Private Sub sprSalarySchedules_CellDoubleClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprSalarySchedules.CellDoubleClick

        ' Header clicks report a negative row or column and are ignored.
        If e.Row < 0 Or e.Column < 0 Then Exit Sub

        Dim Cell As FarPoint.Win.Spread.Cell
        Cell = CType(sprSalarySchedules.ActiveSheet.Cells(e.Row, e.Column), FarPoint.Win.Spread.Cell)

        If _StepOrientation = SU.LookUpValues.StepOrientations.Down Then
            'For some spreadsheets the orientation of the rows and columns is switched.
            ' For example in the Salary Schedule Editor the lanes are the columns and the steps are the rows.
            ' However, on the Salary Schedule Speadsheet to match other spreadsheets in the system the
            ' lanes are the rows and the steps are the columns.

            ' Columns are used to collapse and expand the spreadsheet to match the number of lanes.
            ' Rows are used to collapse and expand the spreadsheet to match the number of steps.

            ' the values of _Step and _Lane are assigned based on lane orientation
            ' The lane numbers are stored in the sheet's column and the step numbers are stored in the sheet's row.
            _Lane = IntegerValue(Cell.Column.Tag)
            ' Down orientation keeps the step in the row Tag and the lane in the column Tag, the
            ' tags SpreadLoad wrote.
            _Step = DecimalValue(Cell.Row.Tag)
        Else
            ' _Step and _Lane are assigned based on the horizontal orientation of lanes
            ' For most spreadsheets, the lane numbers are stored in the sheet's row and the step numbers are stored in the sheet's column.
            _Lane = IntegerValue(Cell.Row.Tag)
            ' Across orientation keeps the lane in the row Tag and the step in the column Tag.
            _Step = DecimalValue(Cell.Column.Tag)
        End If

        ' Switching the data group to the edit tab and selecting it hands control to dcEdit, whose
        ' add and edit handlers below read _Step and _Lane.
        Me.dcMainDataControl.DataGroup = tpEdit.Tab.Key
        Me.tcMain.SelectedTab = tpEdit.Tab
    End Sub
#End Region

#Region " Steps and Lanes "
    ''' <summary>
    ''' Guard flag that stops the focus handler from running again while its own save is still
    ''' running.
    ''' </summary>
    Private InGotFocus As Boolean
    ''' <summary>
    ''' Saves pending edits when focus enters the step or lane box, so choosing another pair does
    ''' not carry unsaved changes into it.
    ''' </summary>
    Private Sub StepLane_TextBoxGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLane.TextBoxGotFocus, txtStep.TextBoxGotFocus
        ' MaintSave can move focus back into these boxes, and the flag stops that from recursing;
        ' every Exit Sub inside the Try still runs the Finally, which clears it.
        If InGotFocus Then Exit Sub
        Try
            InGotFocus = True

            If Not Me.DesignMode Then
                If dcEdit.InDataEditEvents Then Exit Sub
                If Not bolFormDataIsLoaded Then Exit Sub
                If Me.FormIsClosing Then Exit Sub
                If bolInToolClickEvents Then Exit Sub
                If FormCanceled Then Exit Sub
            End If

            ' If it is a new record and step lane are empty then don't bother saving...
            If dcEdit.DataIsNew And (txtStep.TextBoxText = "" Or txtLane.TextBoxText = "") Then Exit Sub
            ' If no changes then no need to save.
            If Not dcEdit.DataIsChanged Then Exit Sub

            ' Saves through the form's shared maintenance save with the True flag; this runs only
            ' after the state checks above pass and real changes exist.
            MaintSave(True)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            InGotFocus = False
        End Try
    End Sub

    ''' <summary>
    ''' Loads the schedule record for _Step and _Lane into dcEdit, or starts a new one when either
    ''' is negative.
    ''' </summary>
    Private Sub EditCell()
        Try
            ' if step and lane on the spreadsheet are set to -1 then user did not double click a valid cell
            If _Step < 0 Or _Lane < 0 Then
                dcEdit.DataNew()
            Else
                ' The select procedure is called with the package key, step and lane, and the
                ' returned dataset becomes dcEdit's edit data.
                dcEdit.DataEdit(BusLayer.GetDataSet(dcEdit.ProcedureSelect.ToString, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@PackageKey", dcMainDataControl.PrimaryKey), New SqlClient.SqlParameter("@Step", _Step), New SqlClient.SqlParameter("@Lane", _Lane)}))
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' When a new record starts with a pair inside the package's range, the existing record for
    ''' that pair is loaded instead, e.g. with MinStep 0, 10 steps and 5 lanes, step 0 lane 3 loads
    ''' but lane 0 stays new.
    ''' </summary>
    Private Sub dcEdit_AddNewAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcEdit.AddNewAdditional
        Try
            If _Step >= IntegerValue(dcMainDataControl.EditDataRow, SU.ProcessDataFields.MinStep.ToString) AndAlso _
                _Step <= DecimalValue(dcMainDataControl.EditDataRow, SU.ProcessDataFields.NumberOfSteps.ToString) AndAlso _
                _Lane <= IntegerValue(dcMainDataControl.EditDataRow, SU.ProcessDataFields.NumberOfLanes.ToString) AndAlso _
                _Lane >= 1 Then
                ' EditCell goes through DataEdit for an in-range pair, so it does not start
                ' another add and cannot loop back here.
                EditCell()
            End If

            'Set the focus on the fields control so the user can tab through the fields like other data maint screens
            txtStep.Focus()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the totals and fills step and lane boxes that have no bound key, then clears the
    ''' changed flag so these automatic fills do not count as user edits.
    ''' </summary>
    Private Sub dcEdit_EditAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcEdit.EditAdditional
        Try
            ' required since the dcc applies the change immediately.
            DisplayTotals(Totals.Salary, dcEdit.EditDataSet)
            DisplayTotals(Totals.Benefit, dcEdit.EditDataSet)
            DisplayTotals(Totals.FTE, dcEdit.EditDataSet)
            DisplayTotals(Totals.Hours, dcEdit.EditDataSet)

            ' A DBNull key means the step box is not bound to a step row yet; a single step row in
            ' the edit data is bound directly, otherwise the number and a generated description
            ' come from _Step.
            If txtStep.PrimaryKeyValue Is DBNull.Value Then
                ' If there is already a search row then allow the user to select the first search row from the search grid
                If dcEdit.EditDataSet.Tables(SU.TableAliases.tblStepSteps.ToString).Rows.Count = 1 Then
                    txtStep.NewData(dcEdit.EditDataSet.Tables(SU.TableAliases.tblStepSteps.ToString).Rows(0))
                ElseIf _Step >= 0 Then
                    txtStep.TextBoxText = _Step.ToString
                    txtStepDescription.TextBoxText = EVDERELMisc.SetStepLaneDescription(_Step)
                End If
                ' Without this reset, the focus handler would see the automatic fill as a change
                ' and save it.
                dcEdit.DataIsChanged = False
            End If

            ' Lane mirrors step, but it needs _Lane > 0 because lanes start at 1 while steps may
            ' start at 0.
            If txtLane.PrimaryKeyValue Is DBNull.Value Then
                If dcEdit.EditDataSet.Tables(SU.TableAliases.tblStepLanes.ToString).Rows.Count = 1 Then
                    txtLane.NewData(dcEdit.EditDataSet.Tables(SU.TableAliases.tblStepLanes.ToString).Rows(0))
                ElseIf _Lane > 0 Then
                    txtLane.TextBoxText = _Lane.ToString
                    txtLaneDescription.TextBoxText = EVDERELMisc.SetStepLaneDescription(_Lane)
                End If
                dcEdit.DataIsChanged = False
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Before a save, gives a new schedule row its package, step and lane, makes sure one lane row
    ''' and one step row exist, and brings their labels in line with the computed description.
    ''' </summary>
    Private Sub dcEdit_SaveAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcEdit.SaveAdditional
        Dim rThisSchedule As DataRow
        Dim rThisLane As DataRow
        Dim rThisStep As DataRow
        Dim StepLaneDescr As String
        Dim StepStepDescr As String
        Try
            ' Only the first row of each table is used, so the edit dataset is expected to hold
            ' one schedule, one lane and one step row.
            rThisSchedule = e.EditDataSet.Tables(SU.TableAliases.tblSchedule.ToString).Rows(0)
            If rThisSchedule(SU.SchedulesFields.ScheduleKey.ToString) Is DBNull.Value Then
                rThisSchedule(SU.PackageFields.PackageKey.ToString) = _PackageKey
                rThisSchedule(SU.StepStepFields.Step.ToString) = _Step
                rThisSchedule(SU.StepLaneFields.StepLane.ToString) = _Lane
            End If
            rThisSchedule = Nothing

            ' A blank lane row is added when none exists, so the lane label can always be set.
            If e.EditDataSet.Tables(SU.TableAliases.tblStepLanes.ToString).Rows.Count = 0 Then
                e.EditDataSet.Tables(SU.TableAliases.tblStepLanes.ToString).Rows.Add(e.EditDataSet.Tables(SU.TableAliases.tblStepLanes.ToString).NewRow)
            End If
            rThisLane = e.EditDataSet.Tables(SU.TableAliases.tblStepLanes.ToString).Rows(0)
            If rThisLane(SU.StepLaneFields.StepLaneDescriptionKey.ToString) Is DBNull.Value Then
                rThisLane(SU.PackageFields.PackageKey.ToString) = _PackageKey
                rThisLane(SU.StepLaneFields.StepLane.ToString) = _Lane
            End If
            ' The label is assigned only when it differs from the computed description, so a label
            ' that is already correct leaves the row untouched.
            StepLaneDescr = SetStepLaneDescription(CType(e.EditDataSet.Tables(SU.TableAliases.tblStepLanes.ToString).Rows(0), DataRow), SU.StepLaneFields.StepLane, SU.StepLaneFields.StepLaneLabel)
            If EVDERELStrings.ToString(rThisLane(SU.StepLaneFields.StepLaneLabel.ToString)) <> StepLaneDescr Then
                rThisLane(SU.StepLaneFields.StepLaneLabel.ToString) = StepLaneDescr
            End If
            rThisLane = Nothing

            ' Same steps for the step table: add a blank row if none exists, give a new row its
            ' package and step, then sync its label.
            If e.EditDataSet.Tables(SU.TableAliases.tblStepSteps.ToString).Rows.Count = 0 Then
                e.EditDataSet.Tables(SU.TableAliases.tblStepSteps.ToString).Rows.Add(e.EditDataSet.Tables(SU.TableAliases.tblStepSteps.ToString).NewRow)
            End If
            rThisStep = e.EditDataSet.Tables(SU.TableAliases.tblStepSteps.ToString).Rows(0)
            If rThisStep(SU.StepStepFields.StepStepKey.ToString) Is DBNull.Value Then
                rThisStep(SU.PackageFields.PackageKey.ToString) = _PackageKey
                rThisStep(SU.StepStepFields.Step.ToString) = _Step
            End If
            StepStepDescr = SetStepLaneDescription(CType(e.EditDataSet.Tables(SU.TableAliases.tblStepSteps.ToString).Rows(0), DataRow), SU.StepStepFields.Step, SU.StepStepFields.StepStepLabel)
            If StepStepDescr <> EVDERELStrings.ToString(rThisStep(SU.StepStepFields.StepStepLabel.ToString)) Then
                rThisStep(SU.StepStepFields.StepStepLabel.ToString) = StepStepDescr
            End If
            rThisStep = Nothing
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' After a save, refreshes both lookup boxes and reads the saved step and lane back into _Step
    ''' and _Lane before passing the result to the form's SaveDone.
    ''' </summary>
    Private Sub dcEdit_SaveDone(ByVal Sender As Object, ByVal e As UpdateEventArgs) Handles dcEdit.SaveDone
        Try
            txtStep.SearchDataRowReturned()
            txtLane.SearchDataRowReturned()

            ' the spreasheet must be able to retrieve the current values of _Step and _Lane after the save.
            _Step = DecimalValue(dcEdit.EditDataSet.Tables(SU.TableAliases.tblSchedule.ToString).Rows(0), SU.ScheduleStepFields.Step.ToString)
            _Lane = IntegerValue(dcEdit.EditDataSet.Tables(SU.TableAliases.tblSchedule.ToString).Rows(0), SU.ScheduleStepFields.StepLane.ToString)

            SaveDone(e.ErrorNumber, e.Message, e.ErrorDetail)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    ' necessary because the calling method passes a datarow not a sugrid row.
    Private Overloads Function SetStepLaneDescription(ByVal dr As System.Data.DataRow, ByVal NumericFieldName As [Enum], ByVal DescriptionFieldName As [Enum]) As String
        ' Reads the numeric value and current label from a plain DataRow by field name and hands
        ' both to the shared description helper.
        Return EVDERELMisc.SetStepLaneDescription(DecimalValue(dr, NumericFieldName.ToString), StringValue(dr, DescriptionFieldName.ToString))
    End Function

    ''' <summary>
    ''' Record navigation here runs on dcEdit's search view and not on a grid or combo, which is why
    ''' both are passed as Nothing.
    ''' </summary>
    Protected Overrides Sub Navigation(ByVal ToolKey As String, ByVal DoBeforeMenuClickFunctions As Boolean)
        ' this module uses a SearchDataSet Refresh instead of a ProcedureRefresh.

        If DoBeforeMenuClickFunctions Then BeforeMenuClickFunctions()

        ' The search view is built on first use; sorting by step and then lane makes navigation
        ' walk each step's lanes in order.
        If dcEdit.SearchDataView Is Nothing Then
            dcEdit.SearchDataViewRefresh()
        End If
        dcEdit.SearchDataView.Sort = "Step,Lane"

        Navigation(ToolKey, CType(Nothing, SuGrid), CType(Nothing, Infragistics.Win.UltraWinGrid.UltraCombo), Me.dcEdit)
    End Sub

    Private Sub txtStep_TextBoxTextChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles txtStep.TextBoxTextChanged
        ' _Step follows whatever the step box holds, so a later EditCell or save uses the typed
        ' value.
        _Step = txtStep.TextBoxValue
    End Sub

    Private Sub txtStep_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtStep.TextBoxValidated
        ' Picking a step from the list loads that pair's record at once; otherwise a valid entry
        ' only updates the description from the matched search row.
        If e.ValidateCode = ValidationCodes.ListSelected Then
            EditCell()
        ElseIf txtStep.IsValid Then
            txtStepDescription.TextBoxText = StringValue(txtStep.SearchDataRow, SU.StepStepFields.StepStepLabel.ToString)
        End If
    End Sub

    Private Sub txtLane_TextBoxTextChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles txtLane.TextBoxTextChanged
        ' _Lane follows the lane box's value, converted to an integer.
        _Lane = IntegerValue(txtLane.TextBoxValue)
    End Sub

    Private Sub txtLane_TextBoxValidated(ByVal sender As Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtLane.TextBoxValidated
        ' Lane mirrors step: a list pick loads the record, and a valid typed entry fills the lane
        ' description.
        If e.ValidateCode = ValidationCodes.ListSelected Then
            EditCell()
        ElseIf txtLane.IsValid Then
            txtLaneDescription.TextBoxText = StringValue(txtLane.SearchDataRow, SU.StepLaneFields.StepLaneLabel.ToString)
        End If
    End Sub
#End Region

End Class
