' Sets up each row of the general ledger grids as it is built: it picks a branch from the name of
' the table or procedure behind the grid, then locks or hides cells and rows and attaches
' drop-down value lists. Drop-downs are cached in the grid's DropDownCollection under a string
' key, so the first row with a given key builds one and later rows reuse it. Names with no branch
' of their own go to the base class. Option Compare Text makes every string comparison below
' case-insensitive, including the Select Case matching and the `<` test on AccountType.
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.SasControls
Imports FarPoint.Excel
Imports EVDEREL
Imports NortaNix

Partial Public Class GeneralLedger
    Inherits SasBusiness

    Friend Overrides Sub SetGridRow(ByRef suGrid1 As SasControls.SuGrid, ByRef GridRow As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Try
            With GridRow
                Dim fundKey As String
                Dim TableName As String
                Dim levelKey As String

                ' The enum name is only a default. When the grid has a DataView, that view's table
                ' name replaces it, and that is the name the branches below match against.
                TableName = CType(suGrid1.DataTableName, SU.Tables).ToString
                If Not suGrid1.DataView Is Nothing Then
                    TableName = suGrid1.DataView.Table.TableName
                End If

                ' Select Case runs only the first matching branch, so the base class is called
                ' only for names that no Case lists, including the empty cases further down.
                Select Case TableName
                    Case SU.Procedures.[Select].suExpenseDistributions_s.ToString, SU.Procedures.[Select].suHumanResourcesPayrollEarningsAssignment_s.ToString
                        ' A grid that has ReversalTransactionDescription only locks the two
                        ' description cells. The FiscalPeriodActivated checks run only when that
                        ' column is missing.
                        If suGrid1.ColumnExists("ReversalTransactionDescription") Then
                            .Cells("ReversalTransactionDescription").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                            .Cells("CorrectionTransactionDescription").Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        ElseIf suGrid1.ColumnExists(SU.Fields.FiscalPeriodActivated.ToString) Then
                            ' A row with an empty original account is hidden, and the Hidden test
                            ' below then skips attaching the fund drop-down to it.
                            If .Cells("OriginalExpenseChartOfAccountNumber").Text = "" Then
                                GridRow.Hidden = True
                            ElseIf GridRow.Cells(SU.Fields.FiscalPeriodActivated.ToString).Text <> "tprPayrollEarningsChartOfAccounts" Then
                                GridRow.Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                            End If
                        End If

                        If Not GridRow.Hidden Then
                            ' The cache key is "Fund" followed by the row's fund type text. For
                            ' example, a FundType of "3" gives "Fund3", so every row with that
                            ' fund type shares one drop-down.
                            fundKey = "Fund" & .Cells(SU.Fields.FundType.ToString).Text
                            Dim suGrid As SuGridDropDown = suGrid1.DropDownCollection(fundKey)
                            ' This branch runs only for the first row with a given key; it builds
                            ' the drop-down sorted by fund title and stores it in the cache.
                            If suGrid Is Nothing Then
                                Dim rowsDataView As DataView = SearchDataView(suGrid1, GridRow.Cells(SU.Fields.FundWID.ToString), SU.Fields.FundWID.ToString, fundKey, False)
                                rowsDataView.Sort = SU.Fields.FundTitle.ToString
                                suGrid = suGrid1.DropDownControl(0, SU.Fields.FundWID.ToString, SU.Fields.FundTitle.ToString, 10, rowsDataView, fundKey, False)
                                suGrid1.DropDownCollection(fundKey) = suGrid
                            End If
                            .Cells(SU.Fields.FundWID.ToString).ValueList = suGrid
                            suGrid.Required = False
                            suGrid.ColumnSort(1)
                        End If
                        ' Leaving here skips the base class's row setup for these grids.
                        Exit Sub
                    Case SU.Procedures.[Select].suBudgetInitialRows_s.ToString
                        ' Only the "Adjusted Budget" row keeps its amount editable; every other
                        ' row's amount is locked.
                        If .Cells(SU.Fields.BudgetTransactionWID.ToString).Text = "Adjusted Budget" Then Exit Sub
                        .Cells(SU.Fields.BudgetTransactionAmount.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        Exit Sub
                    Case SU.Procedures.[Select].suBudgetSumsByCategory_s.ToString
                        ' This is a text comparison, not a numeric one. "7" exits and "8" or "9"
                        ' lock the cell, but "10" also exits because "1" sorts before "8".
                        If .Cells(SU.Fields.AccountType.ToString).Text < "8" Then Exit Sub
                        .Cells(SU.Fields.FundFullFaithAndCreditAmount.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                        Exit Sub
                    Case SU.Tables.tglChartOfAccounts.ToString
                        ' Only the grid's add row is prefilled with the batch key, and only when
                        ' the grid names a batch key field.
                        If Not .IsAddRow Then Exit Sub
                        If suGrid1.BatchKeyFieldName <> SU.Fields.NONE Then
                            .Cells(suGrid1.BatchKeyFieldName.ToString).Value = suGrid1.SuDataControl.BatchKey
                        End If
                    Case SU.Procedures.[Select].suBudgetGetAllCustomization_s.ToString
                        ' used to set rows to NOT EDIT Unless if RowFieldIsEditable = true, must be set for BuildRow trigger to run.
                        If CBool(.Cells(SU.Fields.RowFieldIsEditable.ToString).Value) Then suGrid1.ValidationChange(.Cells(SU.Fields.BudgetCustomizationStatusWID.ToString), "", ValidationCodes.Activatecells)
                    Case SU.Tables.suSystemLevels.ToString, SU.AdditionalSelectInfo.fltAllowModifyBudget.ToString, SU.AdditionalSelectInfo.chkCustomTransactions.ToString, SU.AdditionalSelectInfo.chkParentForm.ToString
                        ' The same level data is handled by parent form. The system levels form
                        ' only locks titles of levels in use; any other form gets a value
                        ' drop-down per level.
                        Select Case suGrid1.ParentForm.Name
                            Case SU.Forms.frmSystemLevels.ToString
                                If EVDERELMisc.ToBoolean(.Cells(SU.Fields.SystemLevelIsInUse.ToString).Value) Then
                                    .Cells(SU.Fields.SystemLevelTitle.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                                End If
                            Case Else
                                ' The key is the level name without spaces, so "Sub Program" gives
                                ' "SubProgram". The drop-down then displays the column
                                ' "SubProgramNumber".
                                levelKey = .Cells(SU.Fields.SystemLevelName.ToString).Text.Replace(" ", "")
                                Dim levelGrid As SuGridDropDown = suGrid1.DropDownCollection(levelKey)
                                If levelGrid Is Nothing Then
                                    Dim levelDataView As DataView = SearchDataView(suGrid1, GridRow.Cells(SU.Fields.SystemLevelValueWID.ToString), SU.Fields.SystemLevelValueWID.ToString, levelKey, False)
                                    levelDataView.Sort = SU.Fields.SystemLevelValueTitle.ToString
                                    levelGrid = suGrid1.DropDownControl(0, SU.Fields.SystemLevelValueWID.ToString, levelKey & "Number", 10, levelDataView, levelKey, False)
                                    suGrid1.DropDownCollection(levelKey) = levelGrid
                                    ' Auto-complete is set for the value column only when the
                                    ' drop-down is first built.
                                    suGrid1.ColumnAutoCompleteMode(GridRow.Band.Index, SU.Fields.SystemLevelValueWID.ToString)
                                End If
                                ' The drop-down is shared by every row with the same key, so
                                ' Required, the hidden columns and the inactive filter are
                                ' reapplied for each row. Required ends up matching the latest
                                ' such row.
                                levelGrid.Required = Not EVDERELMisc.ToBoolean(.Cells(SU.Fields.SystemLevelIsOptional.ToString).Value)
                                levelGrid.ColumnHide(SU.Fields.SystemLevelValueTitle.ToString, True)
                                levelGrid.ColumnHide(SU.Fields.SystemLevelValueDescription.ToString, True)
                                ' Only values whose inactive flag equals False stay in the list.
                                levelGrid.ColumnFilterAdd(SU.Fields.SystemLevelValueIsInactive.ToString, 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, False, True)
                                levelGrid.ColumnSort(1)
                                .Cells(SU.Fields.SystemLevelValueWID.ToString).ValueList = levelGrid
                                ' A Fund level is editable only while the loaded data is new.
                                ' Every other level stays editable.
                                If suGrid1.SuDataControl.DataIsNew Or Not (levelKey = "Fund") Then
                                    .Cells(SU.Fields.SystemLevelValueWID.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
                                Else
                                    .Cells(SU.Fields.SystemLevelValueWID.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.Disabled
                                End If
                        End Select
                    Case SU.Tables.tglJournalEntryDetails.ToString, SU.Tables.tglRecurringJournalEntryDetails.ToString
                        If suGrid1.ParentForm.Name = SU.Forms.frmJournalEntry.ToString Then
                            ' A detail row with no journal entry key is left as it is. Rows whose
                            ' key differs from the loaded entry's primary key are greyed and their
                            ' amount locked.
                            If .Cells(SU.Fields.JournalEntryWID.ToString).Value Is DBNull.Value Then
                            ElseIf CLng(.Cells(SU.Fields.JournalEntryWID.ToString).Value) <> suGrid1.SuDataControl.PrimaryKey Then
                                .Appearance.BackColor = System.Drawing.Color.LightGray
                                .Cells(SU.Fields.JournalEntryDetailAmount.ToString).Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                            End If
                        End If
                    ' These two names match on purpose with no action, which keeps them out of the
                    ' base class setup.
                    Case SU.Procedures.Search.suJournalEntriesSearch_s.ToString
                    Case SU.Procedures.[Select].suCorrectionsByBatch_s.ToString
                    Case SU.Procedures.Search.suBudgetCustomizationSearch_s.ToString
                        ' The status cell is activated only when the row has a customization
                        ' value, and that value's text is passed along.
                        If Not .Cells(SU.Fields.CustomizationValue.ToString).Value Is DBNull.Value Then
                            suGrid1.ValidationChange(.Cells(SU.Fields.BudgetCustomizationStatusWID.ToString), .Cells(SU.Fields.CustomizationValue.ToString).Text, ValidationCodes.Activatecells)
                        End If
                    Case SU.Procedures.Search.suAccountValidationSearch_s.ToString
                        ' Each Validate flag is checked independently, so a row can activate any
                        ' mix of the project, department, location, program and subprogram cells.
                        If EVDERELMisc.ToBoolean(.Cells(SU.Fields.ValidateProject.ToString).Value) Then
                            suGrid1.ValidationChange(.Cells(SU.Fields.ProjectWID.ToString), ValidationCodes.Activatecells)
                        End If
                        If EVDERELMisc.ToBoolean(.Cells(SU.Fields.ValidateDepartment.ToString).Value) Then
                            suGrid1.ValidationChange(.Cells(SU.Fields.DepartmentWID.ToString), ValidationCodes.Activatecells)
                        End If
                        If EVDERELMisc.ToBoolean(.Cells(SU.Fields.ValidateLocation.ToString).Value) Then
                            suGrid1.ValidationChange(.Cells(SU.Fields.LocationWID.ToString), ValidationCodes.Activatecells)
                        End If
                        If EVDERELMisc.ToBoolean(.Cells(SU.Fields.ValidateProgram.ToString).Value) Then
                            suGrid1.ValidationChange(.Cells(SU.Fields.ProgramWID.ToString), ValidationCodes.Activatecells)
                        End If
                        If EVDERELMisc.ToBoolean(.Cells(SU.Fields.ValidateSubProgram.ToString).Value) Then
                            suGrid1.ValidationChange(.Cells(SU.Fields.SubProgramWID.ToString), ValidationCodes.Activatecells)
                        End If
                    Case Else
                        MyBase.SetGridRow(suGrid1, GridRow)
                End Select
            End With
        Catch ex As Exception
            ' Errors are swallowed. They are logged only when the grid has a form and that form is
            ' not closing, so failures while a form closes stay silent.
            If Not suGrid1.SasForm Is Nothing Then
                If Not suGrid1.SasForm.FormIsClosing Then
                    LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
                End If
            End If
        End Try
    End Sub

End Class
