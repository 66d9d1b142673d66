' Validates one edited cell of a grid on the accounts-payable screens and decides whether the edit
' stands, returning True or False to the calling grid. It chooses the rules first by form (the
' select form), then by grid table name: the bound table when no DataView exists, otherwise the
' DataView's table, which may carry a stored-procedure name. Many branches write into sibling
' cells of the row, or into other rows, and set each cell's validation state through
' ValidationChange or CellIsValidated. Branches that end without returning fall past the Try block
' to the TryBase label, so the base class validation decides them. An exception is logged and
' gives False.
Option Compare Text
Option Explicit On
Imports JalnoRen.Controls.Sasgrid
Imports JalnoRen.SasControls
Imports EVDEREL
Imports JalnoRen.SuData
Imports NortaNix
Imports System.Data.SqlClient
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors

Partial Public Class AccountsPayable
    Inherits SasBusiness

#Region " Public Functions You Must Have "

#Region " Control Validation and Row Save "

    ''' <summary>
    ''' Friend override called for a single cell. Option Compare Text at the top makes the string
    ''' comparisons in every Select Case below, including the column-key ranges, ignore case.
    ''' </summary>
    Friend Overrides Function ValidateControl(ByVal suGrid1 As SasControls.SuGrid, ByVal suGridCell As UltraGridCell) As Boolean
        Try
            ' On the select form only the Primary column has a rule, and every edit there is
            ' accepted without base validation.
            If suGrid1.SasForm.Name = "frmSelect" Then
                Select Case suGridCell.Column.Key
                    Case "Primary"
                        ' Checking Primary also sets SegmentedTax on that row and unchecks Primary
                        ' on every other row, so at most one row stays primary after each edit.
                        If EVDERELMisc.ToBoolean(suGridCell.Value) = True Then
                            suGridCell.Row.Cells(NortaNix.SU.Fields.SegmentedTax.ToString).SetValue(True, True)
                            For Each R As UltraGridRow In suGrid1.Rows
                                If Not R Is suGridCell.Row AndAlso EVDERELMisc.ToBoolean(R.Cells.Item("Primary").Value) Then
                                    R.Cells.Item("Primary").Value = False
                                    R.Update()
                                End If
                            Next
                        End If
                End Select
                Return True
            End If

            ' Without a DataView the grid is matched by DataTableName; with one, by the DataView's
            ' table name in the Else branch.
            If suGrid1.DataView Is Nothing Then
                Select Case suGrid1.DataTableName
                    Case NortaNix.SU.Tables.GeneralExpense
                        Select Case suGridCell.Column.Key
                            ' A negative Amount is marked Wrong and rejected; zero or positive
                            ' amounts, and every other GeneralExpense column, go to base
                            ' validation.
                            Case NortaNix.SU.Fields.Amount.ToString
                                If EVDERELNumbers.DecimalValue(suGridCell.Value) < 0 Then
                                    suGrid1.ValidationChange(suGridCell, "Invalid Data", SasControls.ValidationCodes.Wrong)
                            Return False
                                Else
                                    Return MyBase.ValidateControl(suGrid1, suGridCell)
                                End If
                        End Select
                        Return MyBase.ValidateControl(suGrid1, suGridCell)

                    Case NortaNix.SU.Tables.ApMaster
                        Dim TempRow As DataRow
                        Dim daAddressDefaults As DataSet
                        Dim DR As DataRow

                        ' A cell already flagged Required skips the address lookup entirely and is
                        ' left to the base class.
                        If suGrid1.ValidationCode(suGridCell) = SasControls.ValidationCodes.Required Then GoTo TryBase

                        Select Case suGridCell.Column.Key
                            Case NortaNix.SU.Fields.ApAddrKey.ToString
                                ' Looks up the typed address; TempRow is Nothing when nothing
                                ' matches.
                                TempRow = ValidateControlLookupOnly(suGrid1, suGridCell, Nothing)

                                daAddressDefaults = Nothing
                                ' The hidden "Previous" cell holds the last address key applied to
                                ' the row. Only a change of key refreshes the defaults, so
                                ' revalidating the same address does not wipe and reload the
                                ' receipt lines.
                                If EVDERELNumbers.IntegerValue(TempRow, NortaNix.SU.Fields.AddrKey.ToString) <> EVDERELNumbers.IntegerValue(suGridCell.Row.Cells("Previous" & NortaNix.SU.Fields.ApAddrKey.ToString).Value) Then
                                    suGridCell.Row.Cells("Previous" & NortaNix.SU.Fields.ApAddrKey.ToString).Value = EVDERELNumbers.IntegerValue(TempRow, NortaNix.SU.Fields.AddrKey.ToString)
                                    ' Default receipt lines are fetched only for a matched
                                    ' address; a cleared or unmatched address just empties the
                                    ' child rows.
                                    If Not TempRow Is Nothing Then daAddressDefaults = GetDataSet(NortaNix.SU.Procedures.Select.ApAddressDefaults.ToString, "@EntityKey", TempRow(NortaNix.SU.Fields.AddrKey.ToString))
                                    ' Always deletes child row 0, because each delete shrinks the
                                    ' collection. AcceptChanges right after Delete drops the row
                                    ' from its table instead of leaving it as a pending delete.
                                    Do While suGridCell.Row.ChildBands(0).Rows.Count > 0
                                        DR = (CType(suGridCell.Row.ChildBands(0).Rows(0).ListObject, DataRowView)).Row
                                        DR.Delete()
                                        DR.AcceptChanges()
                                    Loop
                                End If
                                ' No match: an empty cell is allowed and its error cleared, while
                                ' typed text that matched nothing is marked Wrong and rejected.
                                If TempRow Is Nothing Then
                                    If suGridCell.Value Is DBNull.Value Then
                                        suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.Empty)
                                        Return True
                                    Else
                                        suGrid1.ValidationChange(suGridCell, "Invalid Data", SasControls.ValidationCodes.Wrong)
                                        Return False
                                    End If
                                Else
                                    Dim KeyFieldName As NortaNix.SU.Fields
                                    Dim MessageFieldName As NortaNix.SU.Fields
                                    Dim ValueFieldName As NortaNix.SU.Fields
                                    Dim MessageFieldNames As NortaNix.SU.Fields() = Nothing
                                    ' GridValidationFields supplies the key, message and value
                                    ' field names this grid uses, and those names pick the
                                    ' lookup-row columns copied below.
                                    GridValidationFields(suGrid1, suGridCell, KeyFieldName, MessageFieldName, ValueFieldName, MessageFieldNames)
                                    ' The edited cell takes the lookup row's value field, and the
                                    ' row's key column takes the lookup row's message field.
                                    suGridCell.Value = TempRow.Item(ValueFieldName.ToString)
                                    suGridCell.Row.Cells(KeyFieldName.ToString).Value = TempRow.Item(MessageFieldName.ToString)
                                    ' An inactive match is flagged Wrong with an "Inactive
                                    ' Employee" message, yet the method still updates the row and
                                    ' returns True, and no default lines are added.
                                    If EVDERELMisc.BooleanValue(TempRow, NortaNix.SU.Fields.Active.ToString) Then
                                        suGrid1.ValidationChange(suGridCell, TempRow, MessageFieldNames, SasControls.ValidationCodes.Empty)
                                        If Not daAddressDefaults Is Nothing Then
                                            'always use the date in the receipt header as the date used for the transaction
                                            For Each drDefault As DataRow In daAddressDefaults.Tables(0).Rows
                                                drDefault.Item(NortaNix.SU.Fields.ReceiptDate.ToString) = suGridCell.Row.Cells(NortaNix.SU.Fields.ReceiptDate.ToString).Value
                                                ' Each default row becomes a new ApReceiptLine row
                                                ' by copying values column by column by name. Every
                                                ' column of that table must exist in the defaults
                                                ' result, or the indexer throws and the catch
                                                ' returns False.
                                                Dim drc As DataRow = CType(suGrid1.DataSource, DataSet).Tables(NortaNix.SU.Tables.ApReceiptLine.ToString).NewRow
                                                For Each dc As DataColumn In drc.Table.Columns
                                                    drc(dc.ColumnName) = drDefault(dc.ColumnName)
                                                Next
                                                CType(suGrid1.DataSource, DataSet).Tables(NortaNix.SU.Tables.ApReceiptLine.ToString).Rows.Add(drc)
                                                ' AcceptChanges leaves the inserted default lines
                                                ' Unchanged rather than Added.
                                                drc.AcceptChanges()

                                            Next
                                        End If
                                    Else
                                        suGrid1.ValidationChange(suGridCell, "Inactive Employee", SasControls.ValidationCodes.Wrong)
                                    End If
                                End If
                                ' Commits the cell and sibling edits made above to the row's data
                                ' source before returning.
                                suGridCell.Row.Update()
                            Case Else
                                GoTo TryBase
                        End Select
                        Return True

                    Case Else
                        Return MyBase.ValidateControl(suGrid1, suGridCell)
                End Select
            Else
                Select Case suGrid1.DataView.Table.TableName
                    Case NortaNix.SU.Tables.CheckRegister.ToString
                        ' On the check file maintenance form, check-register cells pass without
                        ' any checks.
                        If suGrid1.ParentForm.Name = NortaNix.SU.Forms.CheckFileMaintenance.ToString Then Return True
                        Select Case suGridCell.Column.Key
                            Case NortaNix.SU.Fields.CustomerNumber.ToString
                                'this will now behave like a normal grid
                                Return MyBase.ValidateControl(suGrid1, suGridCell)

                            Case NortaNix.SU.Fields.Reconciled.ToString
                                ' When the Reconciled column is hidden, the box is forced to
                                ' checked. When it is visible, checking it on a row with
                                ' CheckStatus above zero and no status yet fills the status lookup
                                ' with Open.
                                If suGridCell.Column.Hidden Then
                                    If Not EVDERELMisc.ToBoolean(suGridCell.Value) Then
                                        suGridCell.Row.Cells(NortaNix.SU.Fields.Reconciled.ToString).SetValue(True, False)
                                    End If
                                Else
                                    If EVDERELMisc.ToBoolean(suGridCell.Value) _
                                            AndAlso EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(NortaNix.SU.Fields.CheckStatus.ToString).Value) > 0 _
                                            AndAlso EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(NortaNix.SU.Fields.ReconciledLookupKey.ToString).Value) = 0 Then
                                        suGridCell.Row.Cells(NortaNix.SU.Fields.ReconciledLookupKey.ToString).SetValue(NortaNix.SU.LookUpValues.ReceivedInFullStatuss.Open, True)
                                    End If
                                End If
                                Return True

                            Case NortaNix.SU.Fields.ReconciledLookupKey.ToString
                                ' Choosing the Reconciled status sets DateReconciled to 0. A
                                ' cleared status (0) is rejected while CheckStatus is above zero.
                                ' Every other status clears the cell's error.
                                Select Case EVDERELNumbers.IntegerValue(suGridCell.Value)
                                    Case NortaNix.SU.LookUpValues.ReceivedInFullStatuss.Reconciled
                                        suGridCell.Row.Cells(NortaNix.SU.Fields.DateReconciled.ToString).SetValue(0, True)
                                    Case 0
                                        If EVDERELNumbers.IntegerValue(suGridCell.Row.Cells(NortaNix.SU.Fields.CheckStatus.ToString).Value) > 0 Then
                                            suGrid1.ValidationChange(suGridCell, "Invalid data", SasControls.ValidationCodes.Wrong)
                                            Return False
                                        End If
                                End Select
                                suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.Empty)
                                Return True


                            Case NortaNix.SU.Fields.DocumentStatus.ToString, NortaNix.SU.Fields.DateReconciled.ToString
                                ' DateReconciled is used as an amount here and kept at two
                                ' decimals with halves rounded away from zero: 12.345 is stored
                                ' back as 12.35, while 12.34 is left untouched.
                                Dim TempValue As Decimal = EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(NortaNix.SU.Fields.DateReconciled.ToString).Value)
                                If TempValue <> Math.Round(TempValue, 2, System.MidpointRounding.AwayFromZero) Then
                                    TempValue = Math.Round(TempValue, 2, System.MidpointRounding.AwayFromZero)
                                    suGridCell.Row.Cells(NortaNix.SU.Fields.DateReconciled.ToString).Value = TempValue
                                End If
                                ' Threshold read from the AP system settings. A value of zero or
                                ' less turns the warning off.
                                Dim InventoryAmount As Decimal = EVDERELNumbers.DecimalValue(SystemDataRead(NortaNix.SU.SystemFields.AP.InventoryAmount.ToString, NortaNix.SU.LookUpValues.Modules.AccountsPayable))
                                ' The warning is placed on the DocumentStatus cell while that box
                                ' is unchecked and the amount meets the threshold. With a
                                ' threshold of 500, an amount of 500.00 warns and 499.99 clears
                                ' the warning.
                                If Not EVDERELMisc.ToBoolean(suGridCell.Row.Cells(NortaNix.SU.Fields.DocumentStatus.ToString).Value) AndAlso InventoryAmount > 0 AndAlso TempValue >= InventoryAmount Then
                                    suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.DocumentStatus.ToString), "This line exceeds the Minimum Inventory Amount.", SasControls.ValidationCodes.Warning)
                                Else
                                    suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.DocumentStatus.ToString), "", SasControls.ValidationCodes.Empty)
                                End If
                                ' DocumentStatus already got its state above; only a
                                ' DateReconciled edit also needs its own cell cleared.
                                If suGridCell.Column.Key = NortaNix.SU.Fields.DateReconciled.ToString Then suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.Empty)
                                Return True

                            ' Any non-blank PaidAmount checks DocumentStatus. With no Return here,
                            ' the edit then reaches base validation at TryBase.
                            Case NortaNix.SU.Fields.PaidAmount.ToString
                                If suGridCell.Text.Trim <> "" Then
                                    suGridCell.Row.Cells(NortaNix.SU.Fields.DocumentStatus.ToString).Value = True
                                End If
                        End Select
                    Case NortaNix.SU.Procedures.Select.InvoiceImport.ToString
                        ' Grids filled from the invoice import procedure are validated by
                        ' ValidateInvoiceImport.
                        Return ValidateInvoiceImport(suGrid1, suGridCell)

                    Case NortaNix.SU.Tables.ApInvoiceLine.ToString, NortaNix.SU.Tables.VoucherLine.ToString
                        Select Case suGridCell.Column.Key
                            Case NortaNix.SU.Fields.Billable.ToString, NortaNix.SU.Fields.Taxable.ToString
                                'makes sure at least one of the checkboxes are chosen
                                If Not EVDERELMisc.ToBoolean(suGridCell.Row.Cells(NortaNix.SU.Fields.Billable.ToString).Value) AndAlso Not EVDERELMisc.ToBoolean(suGridCell.Row.Cells(NortaNix.SU.Fields.Taxable.ToString).Value) Then
                                    suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.Billable.ToString), "Invalid Data", SasControls.ValidationCodes.Wrong)
                                    Return False
                                Else
                                    If EVDERELMisc.ToBoolean(suGridCell.Row.Cells(NortaNix.SU.Fields.Billable.ToString).Value) OrElse EVDERELMisc.ToBoolean(suGridCell.Row.Cells(NortaNix.SU.Fields.Taxable.ToString).Value) Then
                                        suGrid1.CellIsValidated(suGridCell.Row.Cells(NortaNix.SU.Fields.Billable.ToString))
                                        ' A Billable edit ends here, while a valid Taxable edit
                                        ' goes on to the customer-number check in the next Select.
                                        If suGridCell.Column.Key = NortaNix.SU.Fields.Billable.ToString Then
                                            Return True
                                        End If
                                    End If
                                End If
                        End Select
                        Select Case suGridCell.Column.Key
                            Case NortaNix.SU.Fields.Taxable.ToString, NortaNix.SU.Fields.TxCodeQualifier.ToString
                                Dim DNT As UltraGridCell = suGridCell.Row.Cells(NortaNix.SU.Fields.CustomerNumber.ToString)
                                ' When the line is not taxable, or its qualifier is "%", an empty
                                ' CustomerNumber is acceptable and the row passes.
                                If Not EVDERELMisc.ToBoolean(suGridCell.Row.Cells(NortaNix.SU.Fields.Taxable.ToString).Value) OrElse EVDERELStrings.ToString(suGridCell.Row.Cells(NortaNix.SU.Fields.TxCodeQualifier.ToString).Value) = "%" Then
                                    If DNT.Value Is DBNull.Value Then
                                        suGrid1.CellIsValidated(DNT)
                                        Return True
                                    End If
                                End If
                                ' Only a suGridDropDown can supply the selected row for
                                ' ValidateAdditional; any other value list leaves the Select and
                                ' goes to base validation.
                                If Not TypeOf DNT.ValueListResolved Is suGridDropDown Then Exit Select
                                Return ValidateAdditional(suGrid1, DNT, CType(DNT.ValueListResolved, suGridDropDown).SelectedDataRow(DNT.Value))
                            Case NortaNix.SU.Fields.CustomerNumber.ToString
                                Dim Validated As Boolean = True
                                'If invalid data was entered then clear the field and through error.
                                If Not suGridCell.Value Is DBNull.Value AndAlso EVDERELStrings.ToString(suGridCell.Value) = suGridCell.Text Then
                                    suGridCell.SetValue(DBNull.Value, True)
                                    suGrid1.ValidationChange(suGridCell, "Invalid Data", SasControls.ValidationCodes.Wrong)
                                    Return False
                                End If
                                ' Only voucher entry does the project checks below; on other
                                ' forms, and whenever Validated ends False, the edit goes on to
                                ' base validation.
                                If suGrid1.ParentForm.Name = NortaNix.SU.Forms.VoucherEntry.ToString Then
                                    If suGridCell.Value Is DBNull.Value Then
                                        Validated = ValidateAdditional(suGrid1, suGridCell, Nothing)
                                    Else
                                        ' Amount is the row's IssuedAmount before this edit, and
                                        ' vcOld the customer number it held before. Both are
                                        ' needed later to adjust the group the line leaves.
                                        Dim Amount As Decimal = EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(NortaNix.SU.Fields.IssuedAmount.ToString).Value)
                                        Dim vcOld As Object = suGridCell.OriginalValue
                                        ' Project detail for the chosen number, scoped by the data
                                        ' control's primary key as the project key, with budget
                                        ' balances included.
                                        Dim drProjectDetail As DataRow = GetDataRow( _
                                            NortaNix.SU.Procedures.Select.ProjectDetail.ToString _
                                            , New SqlParameter("@" & NortaNix.SU.Fields.CustomerNumber.ToString, suGridCell.Value) _
                                            , New SqlParameter("@" & NortaNix.SU.Fields.ProjectKey.ToString, suGrid1.SuDataControl.PrimaryKey) _
                                            , New SqlParameter("@ShowBudgetBalances", 1))
                                        Validated = ValidateAdditional(suGrid1, suGridCell, drProjectDetail)
                                        If Validated Then
                                            suGrid1.ColumnValue(suGridCell.Row, NortaNix.SU.Fields.CostCodeLookupKey.ToString) = drProjectDetail.Item(NortaNix.SU.Fields.CostCodeLookupKey.ToString)
                                            suGrid1.ColumnValue(suGridCell.Row, NortaNix.SU.Fields.AvailableRemaining.ToString) = drProjectDetail.Item(NortaNix.SU.Fields.AvailableRemaining.ToString)

                                            'Set the amount previously on this line
                                            Dim TotalAmount As Decimal = 0.0
                                            ' Sums ContractAmount over all rows with the new
                                            ' customer number. Rows lacking these cells throw and
                                            ' are skipped by the empty catch.
                                            For Each Row As UltraGridRow In suGrid1.Rows
                                                Try
                                                    If EVDERELNumbers.IntegerValue(Row.Cells(NortaNix.SU.Fields.CustomerNumber.ToString).Value) = EVDERELNumbers.IntegerValue(suGridCell.Value) Then
                                                        TotalAmount += EVDERELNumbers.DecimalValue(Row.Cells(NortaNix.SU.Fields.ContractAmount.ToString).Value)
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                            Next

                                            Dim Row2 As UltraGridRow
                                            ' Every row in that group gets the group total as
                                            ' IssuedAmount: two lines for number 7 with contract
                                            ' amounts 100 and 250 both show 350.
                                            For Each Row2 In suGrid1.Rows
                                                Try
                                                    If EVDERELNumbers.IntegerValue(Row2.Cells(NortaNix.SU.Fields.CustomerNumber.ToString).Value) = EVDERELNumbers.IntegerValue(suGridCell.Value) Then
                                                        suGrid1.ColumnValue(Row2, NortaNix.SU.Fields.IssuedAmount.ToString) = TotalAmount
                                                    End If
                                                Catch ex As Exception

                                                End Try
                                            Next

                                            ' When the line had a number before, the old group's
                                            ' total drops by this line's contract amount. Only
                                            ' rows still showing the old total are changed: an old
                                            ' total of 350 minus this line's 100 gives 250.
                                            If Not vcOld Is Nothing AndAlso Not vcOld Is DBNull.Value Then
                                                TotalAmount = Amount - EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(NortaNix.SU.Fields.ContractAmount.ToString).Value)
                                                Dim Row3 As UltraGridRow
                                                For Each Row3 In suGrid1.Rows
                                                    Try
                                                        If EVDERELNumbers.IntegerValue(Row3.Cells(NortaNix.SU.Fields.CustomerNumber.ToString).Value) = EVDERELNumbers.IntegerValue(vcOld) Then
                                                            If EVDERELNumbers.DecimalValue(Row3.Cells(NortaNix.SU.Fields.IssuedAmount.ToString).Value) = Amount Then
                                                                suGrid1.ColumnValue(Row3, NortaNix.SU.Fields.IssuedAmount.ToString) = TotalAmount
                                                            End If
                                                        End If
                                                    Catch ex As Exception

                                                    End Try
                                                Next
                                            End If

                                        Else
                                            ' A rejected number clears the project-derived columns
                                            ' on this row.
                                            suGrid1.ColumnValue(suGridCell.Row, NortaNix.SU.Fields.CostCodeLookupKey.ToString) = DBNull.Value
                                            suGrid1.ColumnValue(suGridCell.Row, NortaNix.SU.Fields.IssuedAmount.ToString) = DBNull.Value
                                            suGrid1.ColumnValue(suGridCell.Row, NortaNix.SU.Fields.AvailableRemaining.ToString) = DBNull.Value
                                        End If
                                    End If


                                    If Validated Then
                                        suGrid1.CellIsValidated(suGridCell)
                                        Return True
                                    End If
                                End If
                        End Select

                    Case NortaNix.SU.Procedures.Select.PurchaseOrderDetailImport.ToString
                        Select Case suGridCell.Column.Key
                            Case NortaNix.SU.Fields.Billable.ToString, NortaNix.SU.Fields.Taxable.ToString
                                'makes sure at least one of the checkboxes are chosen
                                If Not EVDERELMisc.ToBoolean(suGridCell.Row.Cells(NortaNix.SU.Fields.Billable.ToString).Value) AndAlso Not EVDERELMisc.ToBoolean(suGridCell.Row.Cells(NortaNix.SU.Fields.Taxable.ToString).Value) Then
                                    suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.Billable.ToString), "Invalid Data", SasControls.ValidationCodes.Wrong)
                                    Return False
                                Else
                                    If EVDERELMisc.ToBoolean(suGridCell.Row.Cells(NortaNix.SU.Fields.Billable.ToString).Value) OrElse EVDERELMisc.ToBoolean(suGridCell.Row.Cells(NortaNix.SU.Fields.Taxable.ToString).Value) Then
                                        suGrid1.CellIsValidated(suGridCell.Row.Cells(NortaNix.SU.Fields.Billable.ToString))
                                        Return True
                                    End If
                                End If

                            Case NortaNix.SU.Fields.TaxCodeLookupKey.ToString
                                ' A zero tax value is recomputed as qualifier times
                                ' DocumentAmount, rounded to cents away from zero: 0.075 × 99
                                ' gives 7.425, stored as 7.43. Any nonzero entry is kept as typed.
                                If EVDERELNumbers.DecimalValue(suGridCell.Value) = 0 Then
                                    Dim TaxPercentage As Decimal = EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(NortaNix.SU.Fields.TaxCodeQualifier.ToString).Value)
                                    Dim TaxAmount As Decimal = TaxPercentage * EVDERELNumbers.DecimalValue(suGridCell.Row.Cells(NortaNix.SU.Fields.DocumentAmount.ToString).Value)
                                    suGridCell.Value = Math.Round(TaxAmount, 2, System.MidpointRounding.AwayFromZero)
                                End If
                                Return True

                            Case NortaNix.SU.Fields.CustomerNumber.ToString, NortaNix.SU.Fields.Taxable.ToString
                                With suGridCell.Row
                                    ' CustomerNumber and Taxable must agree. An empty number on a
                                    ' taxable line flags the number cell, and a number on a
                                    ' non-taxable line flags the Taxable cell.
                                    If .Cells(NortaNix.SU.Fields.CustomerNumber.ToString).Value Is DBNull.Value And EVDERELMisc.ToBoolean(.Cells(NortaNix.SU.Fields.Taxable.ToString).Value) Then
                                        suGrid1.ValidationChange(.Cells(NortaNix.SU.Fields.CustomerNumber.ToString), "Invalid Data", SasControls.ValidationCodes.Wrong)
                                        Return False
                                    ElseIf Not suGridCell.Row.Cells(NortaNix.SU.Fields.CustomerNumber.ToString).Value Is DBNull.Value And Not EVDERELMisc.ToBoolean(.Cells(NortaNix.SU.Fields.Taxable.ToString).Value) Then
                                        suGrid1.ValidationChange(.Cells(NortaNix.SU.Fields.Taxable.ToString), "Invalid Data", SasControls.ValidationCodes.Wrong)
                                        Return False
                                    Else
                                        Dim Description As String = ""
                                        ' On success, the drop-down row's Description becomes the
                                        ' number cell's message; it stays blank when no row is
                                        ' found.
                                        Dim drDetail As DataRow = suGrid1.DropDownRow(.Cells(NortaNix.SU.Fields.CustomerNumber.ToString))
                                        If Not drDetail Is Nothing Then
                                            Description = drDetail(NortaNix.SU.Fields.Description.ToString).ToString
                                        End If
                                        suGrid1.ValidationChange(.Cells(NortaNix.SU.Fields.CustomerNumber.ToString), Description, SasControls.ValidationCodes.Empty)
                                        suGrid1.ValidationChange(.Cells(NortaNix.SU.Fields.Taxable.ToString), "", SasControls.ValidationCodes.Empty)
                                        Return True
                                    End If
                                End With

                            ' Under Option Compare Text this is a string range, matching column
                            ' keys that sort between "1" and "9999", such as "25" or "1200". Those
                            ' cells are simply cleared and accepted.
                            Case "1" To "9999"
                                suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.Empty)
                                Return True

                        End Select

                    Case NortaNix.SU.Procedures.Select.CheckExceptionReport.ToString, NortaNix.SU.Procedures.Select.CheckDuplicatesReport.ToString
                        Select Case suGridCell.Column.Key
                            ' In the check exception and duplicates reports, BankAccountLookupKey
                            ' and CheckNumber act as mutually exclusive boxes: checking one
                            ' unchecks the other. Both reports accept every edit.
                            Case NortaNix.SU.Fields.BankAccountLookupKey.ToString
                                If EVDERELMisc.ToBoolean(suGridCell.Value) Then suGridCell.Row.Cells(NortaNix.SU.Fields.CheckNumber.ToString).Value = False

                            Case NortaNix.SU.Fields.CheckNumber.ToString
                                If EVDERELMisc.ToBoolean(suGridCell.Value) Then suGridCell.Row.Cells(NortaNix.SU.Fields.BankAccountLookupKey.ToString).Value = False
                        End Select
                        Return True
                End Select
            End If

        Catch ex As Exception
            ' Any error in the rules above is logged under this method's name and the edit is
            ' rejected, without calling base validation.
            LogSystemException(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return False
        End Try

' Reached by GoTo, and by every branch that leaves its Select without returning, including tables
' with no case above in the DataView branch.
TryBase:
        Return MyBase.ValidateControl(suGrid1, suGridCell)
    End Function
#End Region

#End Region

End Class
