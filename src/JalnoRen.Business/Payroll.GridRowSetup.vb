' Supplies payroll-specific grid behaviour: default values and cell locking as each grid row is
' set up, parent–child relations for hierarchical grids, and extra cell- and grid-level
' validation. Each override chooses its work by the grid's table name, and sometimes by the
' hosting form's name, and hands cases it does not list to the base class. SetGridRow calls
' DeductionRateDropDown to attach rate dropdowns, which are cached in the grid's
' DropDownCollection under the rate type text. Option Compare Text makes every string comparison
' here case-insensitive, including the Select Case tests on names. Exceptions are caught and
' logged, so a failure can leave a row or grid partly configured instead of propagating.
Option Compare Text

Imports JalnoRen.Controls
Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports JalnoRen.SasForms
Imports EVDEREL
Imports NortaNix
Partial Public Class Payroll
    Inherits SasBusiness

    ''' <summary>
    ''' Runs for a single grid row and fills DBNull cells with defaults so bound check boxes and
    ''' numbers show a value. It also sets cell or row Activation to lock fields. Only the
    ''' TimecardHourStatistics and Case Else branches call the base version; the other listed tables
    ''' skip it entirely.
    ''' </summary>
    Friend Overrides Sub SetGridRow(ByRef suGrid1 As SuGrid, ByRef GridRow As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Try
            With GridRow
                Select Case suGrid1.DataTableName
                    Case SU.Tables.PayrollSchedule
                        If .Cells(SU.Fields.UseDds.ToString).Value Is DBNull.Value Then
                            .Cells(SU.Fields.UseDds.ToString).Value = False
                        End If
                    Case SU.Tables.PayrollScheduleBatch
                        ' Worked is reset only when Active is DBNull, so a row with a non-null
                        ' Active keeps whatever Worked holds, including DBNull.
                        If .Cells(SU.Fields.Active.ToString).Value Is DBNull.Value Then
                            .Cells(SU.Fields.Active.ToString).Value = False
                            .Cells(SU.Fields.Worked.ToString).Value = False
                        End If
                    Case SU.Tables.PayrollScheduleBatchEdit
                        If .Cells(SU.Fields.Active.ToString).Value Is DBNull.Value Then
                            .Cells(SU.Fields.Active.ToString).Value = False
                            .Cells(SU.Fields.Worked.ToString).Value = False
                        End If
                    Case SU.Tables.PayrollScheduleEmployee
                        ' A new employee row takes its FieldId from the grid's Tag, and only while
                        ' FieldId is still empty. If Tag is Nothing, FieldId stays DBNull.
                        If suGrid1.Tag IsNot Nothing AndAlso .Cells("FieldId").Value Is DBNull.Value Then
                            .Cells("FieldId").Value = suGrid1.Tag
                        End If
                        If .Cells(SU.Fields.ActiveFlag.ToString).Value Is DBNull.Value Then
                            .Cells(SU.Fields.ActiveFlag.ToString).Value = True
                        End If
                    Case SU.Tables.PayrollBatch
                        Select Case suGrid1.SasForm.Name
                            ' Both table forms share the activation rules below, but the Delete
                            ' button handling further down applies only to PayrollCurrentTables.
                            Case SU.Forms.PayrollOtherTables.ToString, SU.Forms.PayrollCurrentTables.ToString
                                If suGrid1.Editable = GridEditOptions.FieldEdit Or suGrid1.Editable = GridEditOptions.RowEdit Then
                                    ' BatchActive becomes editable only when the owner cell, read
                                    ' as an integer, equals 1063. Any other owner leaves it
                                    ' focusable but read-only.
                                    If EVDERELNumbers.IntegerValue(.Cells(SU.Fields.PayrollBatchOwner.ToString).Value) = 1063 Then
                                        .Cells(SU.Fields.BatchActive.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
                                    Else
                                        .Cells(SU.Fields.BatchActive.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                                    End If
                                    ' A DBNull ActiveCount forces both counts to 0 and locks
                                    ' BatchActive. Because this runs after the owner test, it
                                    ' overrides an AllowEdit set just above.
                                    If .Cells(SU.Fields.ActiveCount.ToString).Value Is DBNull.Value Then
                                        .Cells(SU.Fields.ActiveCount.ToString).Value = 0
                                        .Cells(SU.Fields.BatchActive.ToString).Value = 0
                                        .Cells(SU.Fields.BatchActive.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                                    End If
                                    If suGrid1.SasForm.Name = SU.Forms.PayrollCurrentTables.ToString Then
                                        ' The Delete button is offered only when the batch is not
                                        ' active and ActiveEditCount is 0 or less. Otherwise the
                                        ' button is removed and any pending deletion is undone by
                                        ' clearing DateDeleted and blanking DeleteBatch.
                                        If Not (EVDERELMisc.ToBoolean(.Cells(SU.Fields.BatchActive.ToString).Value) Or EVDERELNumbers.IntegerValue(.Cells(SU.Fields.ActiveEditCount.ToString).Value) > 0) Then
                                            .Cells(SU.Fields.DeleteBatch.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
                                            .Cells(SU.Fields.DeleteBatch.ToString).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.EditButton
                                        Else
                                            .Cells(SU.Fields.DeleteBatch.ToString).Style = Infragistics.Win.UltraWinGrid.ColumnStyle.Default
                                            .Cells(SU.Fields.DeleteBatch.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                                            If .Cells(SU.Fields.DateDeleted.ToString).Value IsNot DBNull.Value Then
                                                .Cells(SU.Fields.DateDeleted.ToString).Value = DBNull.Value
                                                .Cells(SU.Fields.DeleteBatch.ToString).Value = ""
                                            End If
                                        End If
                                    End If
                                End If
                            Case SU.Forms.TimecardRequest.ToString, SU.Forms.TimecardRequestEdit.ToString
                                ' On timecard request forms, a row without a payroll batch key
                                ' becomes read-only as a whole.
                                If .Cells(SU.Fields.PayrollBatchKey.ToString).Value Is DBNull.Value Then
                                    .Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                                End If
                        End Select
                    Case SU.Tables.EmployeeDeductions
                        ' This branch tests ParentForm rather than SasForm, so the rate dropdown
                        ' appears only when the grid sits on the deductions form.
                        If suGrid1.ParentForm.Name = SU.Forms.PayrollDeductions.ToString Then
                            DeductionRateDropDown(suGrid1, GridRow)
                        End If
                    Case SU.Tables.PayrollChecksEdit, SU.Tables.DirectDepositEditDetail
                        ' Fills a missing ProcessOrder from position. The first row gets 0, and
                        ' any later row copies the CheckId of the row just above it; for example,
                        ' the row at index 3 takes the CheckId of the row at index 2.
                        If .Cells(SU.Fields.ProcessOrder.ToString).Value Is DBNull.Value Then
                            If .Index = 0 Then
                                .Cells(SU.Fields.ProcessOrder.ToString).Value = 0
                            Else
                                .Cells(SU.Fields.ProcessOrder.ToString).Value = suGrid1.Rows(.Index - 1).Cells(SU.Fields.CheckId.ToString).Value
                            End If
                        End If
                    Case SU.Tables.Timecards
                        ' The weekday dropdown is set for every timecard row, before and
                        ' regardless of the edit checks below.
                        SetTimecardWeekdayDropdown(suGrid1, GridRow)
                        If .Cells(SU.Fields.BatchKey.ToString).Value IsNot DBNull.Value Then
                            ' A timecard whose BatchKey differs from the data control's current
                            ' BatchKey is made NoEdit. Rows with a DBNull BatchKey stay editable.
                            If EVDERELNumbers.IntegerValue(.Cells(SU.Fields.BatchKey.ToString).Value) <> suGrid1.SuDataControl.BatchKey Then
                                .Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                            End If
                        End If
                        If suGrid1.Editable = GridEditOptions.FieldEdit Or suGrid1.Editable = GridEditOptions.RowEdit Then
                            ' A DBNull PayrollCreated marks a new row, which gets False with zero
                            ' hours and earnings. An existing row whose Amount and Rate are both 0
                            ' gets a warning on the pay code description instead. A rate of 0 with
                            ' an amount of 5 does not warn.
                            If .Cells(SU.Fields.PayrollCreated.ToString).Value Is DBNull.Value Then
                                .Cells(SU.Fields.PayrollCreated.ToString).Value = False
                                .Cells(SU.Fields.Hours.ToString).Value = 0
                                .Cells(SU.Fields.Earnings.ToString).Value = 0
                            Else
                                If EVDERELNumbers.DecimalValue(.Cells(SU.Fields.Amount.ToString).Value) = 0 AndAlso _
                                    EVDERELNumbers.DecimalValue(.Cells(SU.Fields.Rate.ToString).Value) = 0 Then
                                    suGrid1.ValidationChange(.Cells(SU.Fields.PayCodeDescription.ToString), "There is no pay rate for this pay code.", ValidationCodes.Warning)
                                End If
                            End If
                        End If
                    Case SU.Tables.TimecardHourStatistics
                        ' The base setup runs first, and the Description set afterwards overwrites
                        ' whatever the base put there.
                        MyBase.SetGridRow(suGrid1, GridRow)
                        Select Case suGrid1.SasForm.Name
                            Case SU.Forms.TimecardCurrent.ToString, SU.Forms.TimecardHistory.ToString
                                ' Only top-band rows get a Description derived from the pay code
                                ' text. Update commits that change so the row is not left holding
                                ' a pending edit.
                                If GridRow.Band.Index = 0 Then
                                    suGrid1.CellSetValue(.Cells(SU.Fields.Description.ToString), EVDERELStrings.FriendlyName(.Cells(SU.Fields.PayCode.ToString).Text))
                                    GridRow.Update()
                                End If
                        End Select
                    Case Else
                        MyBase.SetGridRow(suGrid1, GridRow)
                End Select
            End With
        Catch ex As Exception
            ' Errors are logged only while a form exists and is not closing. Errors during form
            ' shutdown, or with no form, are discarded silently.
            If suGrid1.SasForm IsNot Nothing Then
                If Not suGrid1.SasForm.FormIsClosing Then
                    LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
                End If
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Builds hierarchical grids by adding DataRelations to the data control's EditDataSet and
    ''' binding the grid to the whole dataset, so the relations appear as child bands. Relations are
    ''' added only when the dataset has none yet, which keeps repeated calls from adding duplicates.
    ''' </summary>
    Friend Overrides Sub SetMultiBandGrid(ByVal suGrid1 As SasControls.SuGrid, ByVal suDataControl1 As SasControls.SuDataControl)
        Try
            With suGrid1
                Select Case .DataTableName
                    Case SU.Tables.Cycles
                        Try
                            ' The grid is detached before the relations change. Any exception from
                            ' clearing the binding is ignored on purpose.
                            .DataSource = Nothing
                        Catch ex As Exception
                            'OK
                        End Try
                        ' With no EditDataSet the grid is left unbound, because the detach above
                        ' has already happened.
                        If suDataControl1.EditDataSet Is Nothing Then Exit Sub
                        With suDataControl1.EditDataSet
                            If .Relations.Count = 0 Then
                                ' Chains three levels: Cycles to CycleBatches by CycleKey, then
                                ' CycleBatches to CycleBatchEmployees by CycleBatchKey. Each child
                                ' key needs a matching parent value, or Relations.Add raises an
                                ' error and the catch below logs it.
                                .Relations.Add(.Tables(SU.Tables.Cycles.ToString).Columns(SU.Fields.CycleKey.ToString), .Tables(SU.Tables.CycleBatches.ToString).Columns(SU.Fields.CycleKey.ToString))
                                .Relations.Add(.Tables(SU.Tables.CycleBatches.ToString).Columns(SU.Fields.CycleBatchKey.ToString), .Tables(SU.Tables.CycleBatchEmployees.ToString).Columns(SU.Fields.CycleBatchKey.ToString))
                            End If
                        End With
                        .DisplayLayout.Override.ExpansionIndicator = Infragistics.Win.UltraWinGrid.ShowExpansionIndicator.CheckOnExpand

                        ' Initialized is cleared before binding so SetControlProperties runs again
                        ' for the new binding unless binding itself marks the grid initialized.
                        .Initialized = False
                        .DataSource = suDataControl1.EditDataSet
                        If Not .Initialized Then SetControlProperties(suGrid1)
                    Case SU.Tables.PayrollBatchList
                        Try
                            .DataSource = Nothing

                        Catch ex As Exception
                            'OK
                        End Try
                        If suDataControl1.EditDataSet Is Nothing Then
                            ' Unlike Cycles, this list loads its own dataset when none is present,
                            ' so the grid is still bound.
                            suDataControl1.EditDataSet = GetDataSet(SU.Procedures.[Select].PayrollBatchListFiltered.ToString)
                        End If

                        With suDataControl1.EditDataSet
                            If .Relations.Count = 0 Then
                                ' Employees are parents of PayrollBatch rows by EmployeeKey, and
                                ' each batch is the parent of its PayrollBatchList rows by
                                ' PayrollBatchKey.
                                .Relations.Add(.Tables(SU.Tables.Employees.ToString).Columns(SU.Fields.EmployeeKey.ToString), .Tables(SU.Tables.PayrollBatch.ToString).Columns(SU.Fields.EmployeeKey.ToString))
                                .Relations.Add(.Tables(SU.Tables.PayrollBatch.ToString).Columns(SU.Fields.PayrollBatchKey.ToString), .Tables(SU.Tables.PayrollBatchList.ToString).Columns(SU.Fields.PayrollBatchKey.ToString))
                            End If
                        End With
                        .DisplayLayout.Override.ExpansionIndicator = Infragistics.Win.UltraWinGrid.ShowExpansionIndicator.CheckOnExpand
                        .Initialized = False
                        .DataSource = suDataControl1.EditDataSet
                        If Not .Initialized Then SetControlProperties(suGrid1)
                    Case SU.Tables.EmployeeDirectDeposits
                        ' This branch neither detaches the grid nor checks EditDataSet for
                        ' Nothing. The single named relation links the direct-deposit summary
                        ' result to the deposit rows by EmployeeKey.
                        With suDataControl1.EditDataSet
                            If .Relations.Count = 0 Then
                                .Relations.Add(New System.Data.DataRelation("EmployeeKeyRelation", New System.Data.DataColumn() {.Tables(SU.Procedures.[Select].EmployeeDirectDepositSummary.ToString).Columns(SU.Fields.EmployeeKey.ToString)}, New System.Data.DataColumn() {.Tables(SU.Tables.EmployeeDirectDeposits.ToString).Columns(SU.Fields.EmployeeKey.ToString)}))
                            End If
                        End With

                        .SetDataSource(suDataControl1.EditDataSet)
                        If Not .Initialized Then SetControlProperties(suGrid1)

                        .DisplayLayout.Override.ExpansionIndicator = Infragistics.Win.UltraWinGrid.ShowExpansionIndicator.CheckOnExpand
                        ' Sorting is applied after binding because Bands(1) exists only once the
                        ' relation has produced the child band. Band 0 sorts by employee, and band
                        ' 1 by deposit key, then routing number, then account.
                        .DisplayLayout.Bands(0).SortedColumns.Clear()
                        .SortedColumnsAdd(SU.Fields.EmployeeKey.ToString, 0, False, False)
                        .DisplayLayout.Bands(1).SortedColumns.Clear()
                        .SortedColumnsAdd(SU.Fields.DirectDepositKey.ToString, 1, False, False)
                        .SortedColumnsAdd(SU.Fields.RoutingNumber.ToString, 1, False, False)
                        .SortedColumnsAdd(SU.Fields.CheckingAccount.ToString, 1, False, False)
                    Case Else
                        MyBase.SetMultiBandGrid(suGrid1, suDataControl1)
                End Select
            End With
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Gives a row's DeductionRate cell a dropdown of rates for its rate type, or removes the
    ''' dropdown. The rates are queried on each call, but a dropdown built for a rate type is stored
    ''' in the grid's DropDownCollection and reused. The function returns the queried view, or
    ''' Nothing when the rate type is blank or an error occurs; SetGridRow discards the result.
    ''' </summary>
    Private Function DeductionRateDropDown(ByRef suGrid1 As SasControls.SuGrid, ByRef GridRow As Infragistics.Win.UltraWinGrid.UltraGridRow) As DataView
        Try
            With GridRow
                Dim RateType As String = .Cells(SU.Fields.DeductionRateTypeKey.ToString).Text
                ' Any non-empty rate type text sorts after the empty string, so this test means
                ' the rate type is filled in.
                If RateType > "" Then
                    Dim dvDeductionRateType As DataView = GetDataView(SU.Procedures.Search.PayrollRates.ToString, "@Key", .Cells(SU.Fields.DeductionRateTypeKey.ToString).Value)
                    ' A rate type with no rate rows gets no dropdown rather than an empty one.
                    If dvDeductionRateType.Count = 0 Then
                        .Cells(SU.Fields.DeductionRate.ToString).ValueList = Nothing
                    Else
                        Dim vlRates As SuGridDropDown = suGrid1.DropDownCollection(RateType)
                        If vlRates Is Nothing Then
                            vlRates = suGrid1.DropDownControl(Nothing, 0, SU.Fields.DeductionRate.ToString, SU.Fields.RateDescription.ToString, 30, dvDeductionRateType, RateType, False)
                            suGrid1.DropDownCollection(RateType) = vlRates
                        End If
                        .Cells(SU.Fields.DeductionRate.ToString).ValueList = vlRates
                    End If
                    Return dvDeductionRateType
                Else
                    .Cells(SU.Fields.DeductionRate.ToString).ValueList = Nothing
                End If
            End With
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Adds cell-level rules for employee and deduction rate columns. ValidateAdditionalRow runs
    ''' first and supplies the row, and because dr is ByRef the caller sees that row too. Paths that
    ''' return early skip the base validation; all other paths, including errors, end in the base
    ''' call.
    ''' </summary>
    Friend Overrides Function ValidateAdditional(ByVal suGrid1 As SasControls.SuGrid, ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByRef dr As System.Data.DataRow) As Boolean
        Try
            dr = ValidateAdditionalRow(suGrid1, suGridCell, dr) 'Setup the dr.
            Select Case suGridCell.Column.Key
                Case SU.Fields.EmployeeKey.ToString
                    ' Exit Try skips the inactive-employee check on this form and goes straight to
                    ' the base validation.
                    If suGrid1.SasForm.Name = SU.Forms.PayrollPayrateSetupAdd.ToString Then Exit Try
                    If Not EVDERELMisc.BooleanValue(dr, "Active") Then
                        ' On the timecard schedule form, the three schedule views accept an
                        ' inactive employee with a warning. Every other case rejects it as
                        ' invalid.
                        If suGrid1.SasForm IsNot Nothing AndAlso suGrid1.SasForm.Name = SU.Forms.TimecardSchedule.ToString Then
                            If suGrid1.DataView IsNot Nothing Then
                                Select Case suGrid1.DataView.Table.TableName
                                    Case SU.Procedures.[Select].TimecardBatchScheduleTimecards.ToString, SU.Procedures.[Select].TimecardBatchScheduleList.ToString, SU.Procedures.[Select].TimecardBatchScheduleSummary.ToString
                                        suGrid1.ValidationChange(suGridCell, "Inactive Employee.", ValidationCodes.Warning)
                                        Return True
                                End Select
                            End If
                        End If
                        suGrid1.ValidationChange(suGridCell, "Inactive Employee.", ValidationCodes.Invalid)
                        Return False
                    End If
                ' The selected rate row feeds DeductionType: the detail table, named by appending
                ' Detail to PayrollDeductions, copies DeductionTypeKey, and the plain table copies
                ' Amount. With no row found, DeductionType is cleared.
                Case SU.Fields.DeductionRate.ToString
                    If dr IsNot Nothing Then
                        Select Case suGrid1.DataView.Table.TableName
                            Case SU.Tables.PayrollDeductions.ToString & SU.AdditionalSelectInfo.Detail.ToString
                                suGridCell.Row.Cells(SU.Fields.DeductionType.ToString).SetValue(dr.Item(SU.Fields.DeductionTypeKey.ToString), True)
                            Case SU.Tables.PayrollDeductions.ToString
                                suGridCell.Row.Cells(SU.Fields.DeductionType.ToString).SetValue(dr.Item(SU.Fields.Amount.ToString), True)
                        End Select
                    Else
                        suGridCell.Row.Cells(SU.Fields.DeductionType.ToString).SetValue(DBNull.Value, True)
                    End If
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
        Return MyBase.ValidateAdditional(suGrid1, suGridCell, dr)
    End Function

    ''' <summary>
    ''' Validates a whole grid before saving. The two tables handled here return their own result
    ''' without consulting the base class; a null DataView and all other tables go to the base. Any
    ''' exception makes validation fail.
    ''' </summary>
    Protected Overrides Function ValidateControl(ByVal suGrid1 As SasControls.SuGrid) As Boolean
        Try
            If suGrid1.DataView Is Nothing Then
                'OK
            Else
                Select Case suGrid1.DataView.Table.TableName
                    Case SU.Tables.HoursEarningsEditDetail.ToString
                        Dim sce As SuComboEntry = suGrid1.ValidationInformation
                        ' A separate DataView over the same table filters rows without disturbing
                        ' the grid's own view.
                        Dim dv As New DataView(suGrid1.DataView.Table)
                        dv.RowFilter = SU.Fields.EmployeeKey.ToString & " Is Not Null"
                        ' With no row yet carrying an employee, the combo entry is reset and
                        ' validation passes. Once any employee row exists, the combo entry's key
                        ' becomes required.
                        If dv.Count = 0 Then
                            sce.NewData()
                        ElseIf sce.PrimaryKeyValue Is DBNull.Value Then
                            sce.ValidationChange("This is a required field.", "", ValidationCodes.Invalid, True)
                            suGrid1.SuDataControl.DataValid(sce) = False
                            Return False
                        End If
                        dv.Dispose()
                        Return True
                    Case SU.Tables.TimecardBatchListDeductions.ToString
                        Dim dv As New DataView(suGrid1.DataView.Table)
                        dv.RowFilter = SU.Fields.DateToPayroll.ToString & " Is Not Null"
                        ' At least one row must carry a payroll date, and the header message is
                        ' cleared once one does.
                        If dv.Count = 0 Then
                            suGrid1.HeaderMessage("Must have at least one date.", True)
                            Return False
                        Else
                            suGrid1.HeaderMessage("", False)
                        End If
                        dv.RowFilter = SU.Fields.DateToPayroll.ToString & " Is Not Null And " & SU.Fields.VariableOrder.ToString & " Is Null "
                        ' Renumbering runs only when every dated row already has a VariableOrder.
                        ' If any dated row lacks one, orders are left as they are.
                        If dv.Count = 0 Then
                            dv.RowFilter = SU.Fields.DateToPayroll.ToString & " Is Not Null"
                            ' Ordering by VariableOrder and then by date makes the numbering 1, 2,
                            ' 3 and so on with ties broken by date. For example, orders 2, 5, 5 on
                            ' dates in March, January and February become 1, 3 and 2, and only
                            ' changed values are written.
                            dv.Sort = SU.Fields.VariableOrder.ToString & "," & SU.Fields.DateToPayroll.ToString
                            Dim intOrder As Integer = 1
                            For Each dvr As DataRowView In dv
                                If EVDERELNumbers.IntegerValue(dvr.Row, SU.Fields.VariableOrder.ToString) <> intOrder Then
                                    dvr.Item(SU.Fields.VariableOrder.ToString) = intOrder
                                End If
                                intOrder += 1

                            Next
                        End If
                        dv.Dispose()
                        Return True
                End Select
            End If
            Return MyBase.ValidateControl(suGrid1)
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            Return False
        End Try
    End Function

End Class
