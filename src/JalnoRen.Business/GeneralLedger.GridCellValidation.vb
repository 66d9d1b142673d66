' Overrides the grid validation hooks of SasBusiness for general-ledger grids, so cells and rows
' are checked before the grid accepts them. Each method picks a branch from the grid's DataView
' table name or the name of the owning form. Each branch marks cells through ValidationChange with
' a message and a ValidationCodes value, and returns whether the input passed. Anything unmatched
' goes to the base class. Option Compare Text makes the string comparisons here, including the
' Select Case matches and the "<" test on the location type, use text rather than binary ordering.
Option Compare Text
Imports System.Data.SqlClient
Imports JalnoRen.SasControls
Imports JalnoRen.Data
Imports Infragistics.Win.UltraWinGrid
Imports System.Windows.Forms
Imports EVDEREL
Partial Public Class GeneralLedger
    Inherits SasBusiness

    ''' <summary>
    ''' Row-level check that only acts on the CombineChartOfAccounts grid owned by the
    ''' CombineAccounts form. It runs cheap local checks first and then a validation stored
    ''' procedure. It returns True for a missing DataView or any other table, and defers to the base
    ''' class for other owners of that table. If an exception is logged, the function ends with the
    ''' Boolean default, False.
    ''' </summary>
    Friend Overrides Function ValidateAdditional(ByVal suGrid1 As SasControls.SuGrid, ByVal suGridRow As Infragistics.Win.UltraWinGrid.UltraGridRow) As Boolean
        Dim sqlParams As SqlParameter()
        Dim lookUpRow As DataRow
        Try
            If suGrid1.DataView Is Nothing Then Return True
            Select Case suGrid1.DataView.Table.TableName
                Case NortaNix.SU.Procedures.[Select].CombineChartOfAccounts.ToString
                    If suGrid1.OwnerName = NortaNix.SU.Forms.CombineAccounts.ToString Then
                        ' CInt on a DBNull key throws, so a row missing either key ends in the
                        ' catch block rather than in this comparison.
                        If CInt(suGridRow.Cells(NortaNix.SU.Fields.ParentChartOfAccountKey.ToString).Value) = CInt(suGridRow.Cells(NortaNix.SU.Fields.ChartOfAccountKey.ToString).Value) Then
                            suGrid1.ValidationChange(suGridRow.Cells(NortaNix.SU.Fields.ChartOfAccountKey.ToString), "Cannot combine account with itself", SasControls.ValidationCodes.Invalid)
                            suGrid1.ValidationChange(suGridRow.Cells(NortaNix.SU.Fields.ParentChartOfAccountKey.ToString), "Cannot combine account with itself", SasControls.ValidationCodes.Invalid)
                            Return False
                        End If
                        ' The column key is the Automatic field name plus a suffix. The "Combine"
                        ' flag is reported on the child account cell, and the "With" flag on the
                        ' parent cell.
                        If EVDEREL.EVDERELMisc.ToBoolean(suGridRow.Cells(NortaNix.SU.Fields.Automatic.ToString & "Combine").Value) Then
                            suGrid1.ValidationChange(suGridRow.Cells(NortaNix.SU.Fields.ChartOfAccountKey.ToString), "This is an automatic account.", SasControls.ValidationCodes.Invalid)
                            Return False
                        End If
                        If EVDEREL.EVDERELMisc.ToBoolean(suGridRow.Cells(NortaNix.SU.Fields.Automatic.ToString & "With").Value) Then
                            suGrid1.ValidationChange(suGridRow.Cells(NortaNix.SU.Fields.ParentChartOfAccountKey.ToString), "This is an automatic account.", SasControls.ValidationCodes.Invalid)
                            Return False
                        End If
                        ' Element 2 must remain the VarChar(50) output parameter, because its
                        ' Value is read back by index after the call. The procedure leaves it
                        ' DBNull when the combination is acceptable.
                        sqlParams = {New SqlParameter("@ParentChartOfAccountKey", suGridRow.Cells(NortaNix.SU.Fields.ParentChartOfAccountKey.ToString).Value), _
                                     New SqlParameter("@ChildChartOfAccountKey", suGridRow.Cells(NortaNix.SU.Fields.ChartOfAccountKey.ToString).Value), _
                                     New SqlParameter("@CombineError", SqlDbType.VarChar, 50, ParameterDirection.Output, False, CByte(0), CByte(0), "", DataRowVersion.Current, Nothing)}
                        ' The command returns no rows, so the only result used is the
                        ' @CombineError output filled in by this call.
                        SqlHelper.ExecuteNonQuery(ConnectionString(), CommandType.StoredProcedure, NortaNix.SU.Procedures.Validate.CombineChartOfAccounts.ToString, sqlParams)
                        ' A null error code clears any earlier invalid marks on both key cells, so
                        ' a corrected row stops showing the old message.
                        If sqlParams(2).Value Is DBNull.Value Then
                            suGrid1.ValidationChange(suGridRow.Cells(NortaNix.SU.Fields.ChartOfAccountKey.ToString), "", SasControls.ValidationCodes.Valid)
                            suGrid1.ValidationChange(suGridRow.Cells(NortaNix.SU.Fields.ParentChartOfAccountKey.ToString), "", SasControls.ValidationCodes.Valid)
                            Return True
                        End If
                        ' The error code is translated through the CombineAccountErrors lookup
                        ' list. If no matching row is found, no message is set, but the row is
                        ' still rejected below.
                        lookUpRow = LookUpValuesLookUp(sqlParams(2).Value.ToString, NortaNix.SU.LookUpValues.LookUpListDescriptions.CombineAccountErrors.ToString)
                        If lookUpRow IsNot Nothing Then
                            suGrid1.ValidationChange(suGridRow.Cells(NortaNix.SU.Fields.ChartOfAccountKey.ToString), lookUpRow(NortaNix.SU.Fields.LookUpDescription.ToString).ToString, SasControls.ValidationCodes.Invalid)
                            suGrid1.ValidationChange(suGridRow.Cells(NortaNix.SU.Fields.ParentChartOfAccountKey.ToString), lookUpRow(NortaNix.SU.Fields.LookUpDescription.ToString).ToString, SasControls.ValidationCodes.Invalid)
                        End If
                        Return False
                    End If
                    Return MyBase.ValidateAdditional(suGrid1, suGridRow)
                Case Else
                    Return True
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Whole-grid check run for the cash receipt distribution table and three AdditionalSelectInfo
    ''' names. The empty Case arms only let those names fall through to the loop below, while every
    ''' other table goes to the base class. Every row is visited, so all bad rows get marked, and
    ''' the result is True only if none failed.
    ''' </summary>
    Protected Overrides Function ValidateControl(ByVal suGrid1 As SasControls.SuGrid) As Boolean

        Try
            With suGrid1
                If .DataView Is Nothing OrElse .DataView.Table Is Nothing Then Return True
                Select Case .DataView.Table.TableName
                    Case NortaNix.SU.Tables.CashReceiptDistribution.ToString, NortaNix.SU.AdditionalSelectInfo.DefaultValidate.ToString, NortaNix.SU.AdditionalSelectInfo.CheckN1Z.ToString
                    Case NortaNix.SU.AdditionalSelectInfo.CheckImport.ToString
                    Case Else
                        Return MyBase.ValidateControl(suGrid1)
                End Select

                Dim dv As DataView = .DataView
                ' Sorting the grid's own view by ReportType also changes the order in which the
                ' grid shows its rows.
                dv.Sort = NortaNix.SU.Fields.ReportType.ToString

                Dim valid As Boolean = True
                For Each gridRow As Infragistics.Win.UltraWinGrid.UltraGridRow In .Rows
                    ' Commits pending edits in the active row so its cell values are current
                    ' before they are tested. A failed commit is ignored so the remaining rows are
                    ' still checked.
                    If gridRow.IsActiveRow Then
                        Try
                            gridRow.Update()
                        Catch ex As Exception

                        End Try
                    End If
                    ' A row with a blank group, an account text made only of "X" characters (for
                    ' example "XXXX" becomes ""), and an active status counts as a placeholder and
                    ' passes. "And" evaluates all three operands, so a DBNull ActiveStatus throws
                    ' and ends in the catch block.
                    If gridRow.Cells(NortaNix.SU.Fields.Group.ToString).Text = "" And gridRow.Cells(NortaNix.SU.Fields.ChartOfAccountAccount.ToString).Text.Replace("X", "") = "" And CBool(gridRow.Cells(NortaNix.SU.Fields.ActiveStatus.ToString).Value) Then
                        .ValidationChange(gridRow.Cells(NortaNix.SU.Fields.Group.ToString), "", SasControls.ValidationCodes.Valid)
                        Continue For
                    End If
                    ' A missing report-type number fails the row before the Boolean test below,
                    ' which would throw on DBNull.
                    If gridRow.Cells(NortaNix.SU.Fields.ReportTypeNumber.ToString).Value Is DBNull.Value Then
                        .ValidationChange(gridRow.Cells(NortaNix.SU.Fields.Group.ToString), "Invalid Data", SasControls.ValidationCodes.Invalid)
                        valid = False
                        Continue For
                    End If
                    ' Any nonzero report-type number converts to True and rejects the row as
                    ' usable only for report summaries. Zero passes.
                    If CBool(gridRow.Cells(NortaNix.SU.Fields.ReportTypeNumber.ToString).Value) Then
                        .ValidationChange(gridRow.Cells(NortaNix.SU.Fields.Group.ToString), "Report Summary Usage Only", SasControls.ValidationCodes.Invalid)
                        valid = False
                    Else
                        .ValidationChange(gridRow.Cells(NortaNix.SU.Fields.Group.ToString), "", SasControls.ValidationCodes.Valid)
                    End If
                Next
                ' Resizes the description column to fit the visible rows after the validation
                ' messages have been set.
                .ColumnAutoResize(NortaNix.SU.Fields.GroupDescription.ToString, PerformAutoSizeType.VisibleRows, 0)
                Return valid
            End With

        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Handles grid data-error events. Only the AccountsReceivableEntry form has its own branch,
    ''' and there only the five amount columns are examined. Grids without a form and all other
    ''' forms go to the base class.
    ''' </summary>
    Protected Overrides Function ValidateControl(ByVal suGrid1 As SasControls.SuGrid, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) As Boolean

        If suGrid1.SasForm Is Nothing Then
            Return MyBase.ValidateControl(suGrid1, e)
        End If
        Try
            Dim fieldName As String
            Select Case suGrid1.SasForm.Name
                Case NortaNix.SU.Forms.AccountsReceivableEntry.ToString
                    ' Without error info or a cell there is nothing to mark, so the event is
                    ' rejected.
                    If e.DataErrorInfo Is Nothing OrElse e.DataErrorInfo.Cell Is Nothing Then Return False
                    Dim InvalidText As String
                    Dim cell As UltraGridCell

                    InvalidText = e.DataErrorInfo.InvalidValue.ToString
                    cell = e.DataErrorInfo.Cell
                    fieldName = cell.Column.Key
                    Select Case fieldName
                        Case NortaNix.SU.Fields.TransactionAmount.ToString, NortaNix.SU.Fields.DiscountAmount.ToString, NortaNix.SU.Fields.AmountClearedOrig.ToString, NortaNix.SU.Fields.ApprovedAmount.ToString, NortaNix.SU.Fields.TaxAmount.ToString
                            ' Non-empty text that the column could not convert counts as bad
                            ' input. The cell is marked invalid and the row's companion flag
                            ' column is set. For example, TransactionAmount sets the Boolean cell
                            ' "InvalidTransactionAmount".
                            If InvalidText <> "" Then
                                suGrid1.ValidationChange(e.DataErrorInfo.Cell, SasControls.ValidationCodes.Invalid)
                                fieldName = "Invalid" & fieldName.Replace("Number", "")
                                cell.Row.Cells(fieldName).Value = True
                                Return False
                            Else
                                ' Empty text does not decide the result here; WY_ARValidate gives
                                ' the answer for the cell.
                                suGrid1.ValidationChange(cell, "", SasControls.ValidationCodes.Invalid)
                                Return WY_ARValidate(suGrid1, cell)
                            End If

                    End Select
                Case Else
                    Return MyBase.ValidateControl(suGrid1, e)
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Cell-level check that branches first on whether the grid has a DataView, then on table name,
    ''' owner form and column key. The cash-receipt fund, check-import and user-code branches carry
    ''' their own rules, and AR transactions go to WY_ARValidate.
    ''' </summary>
    Friend Overrides Function ValidateControl(ByVal suGrid1 As SuGrid, ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean
        Try
            ' Grids without a DataView only get the CashReceipts percent rule here. It always
            ' returns True and warns with an informational message, rather than an error, when an
            ' editable percent is left blank.
            If suGrid1.DataView Is Nothing Then
                If suGrid1.SasForm IsNot Nothing Then
                    Select Case suGrid1.SasForm.Name
                        Case NortaNix.SU.Forms.CashReceipts.ToString
                            Select Case suGridCell.Column.Key
                                Case NortaNix.SU.Fields.PercentOfOrigin.ToString
                                    If suGridCell.Text.Trim = "" AndAlso suGridCell.Column.CellActivation = Activation.AllowEdit Then
                                        suGrid1.ValidationChange(suGridCell, "Percent field is blank; amounts will transfer in with zeros.", SasControls.ValidationCodes.InformationalMessage)
                                    Else
                                        suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.Valid)
                                    End If
                                    Return True
                            End Select
                    End Select
                End If
                Return MyBase.ValidateControl(suGrid1, suGridCell)
            End If

            ' Hidden columns skip validation and always pass. The only work done is to stamp the
            ' grid's batch key into the hidden batch key column.
            If suGridCell.Column.Hidden Then
                Select Case suGridCell.Column.Key
                    Case suGrid1.BatchKeyFieldName.ToString
                        suGridCell.Value = suGrid1.BatchKey
                End Select
                Return True
            End If
            ' Whether the column is optional is worked out once and only used by the fund lookup
            ' below.
            Dim [optional] As Boolean = OptionalField(suGrid1, suGridCell.Column.Key)
            Select Case suGrid1.DataView.Table.TableName
                Case NortaNix.SU.Procedures.[Select].AdditionalCashReceiptsFlat.ToString
                    If suGridCell.Column.Key = NortaNix.SU.Fields.pcFundCode.ToString Or suGridCell.Column.Key = NortaNix.SU.Fields.pcFundName.ToString Then
                        ' This is a string comparison, not a numeric one. A blank type "" and "10"
                        ' both sort before "8", while "9" does not. In those cases the fund is
                        ' cleared and accepted.
                        If suGridCell.Row.Cells(NortaNix.SU.Fields.LocationTypeKey.ToString).Text < "8" Then
                            suGridCell.Value = ""
                            suGrid1.ValidationChange(suGridCell, "", SasControls.ValidationCodes.Valid)
                            suGridCell.Row.Cells(NortaNix.SU.Fields.pcFundName.ToString).Value = DBNull.Value
                            Return True
                        ElseIf suGridCell.Text.Trim = "" Then
                            suGrid1.ValidationChange(suGridCell, "Invalid Data", SasControls.ValidationCodes.Invalid)
                            Return False
                        Else
                            ' When the standard lookup fails, the fund code is searched for in the
                            ' grid's own table through a separate DataView. This keeps the grid's
                            ' view sort unchanged. A match only passes if it belongs to the same
                            ' LocationKey as the edited row.
                            Dim lkupControlOK As Boolean = ValidateControlLookup(suGrid1, suGridCell, [optional])
                            If lkupControlOK = False Then
                                suGridCell.Row.Cells(NortaNix.SU.Fields.pcFundName.ToString).Value = DBNull.Value
                                Dim dv As New DataView
                                dv.Table = suGrid1.DataView.Table
                                dv.Sort = NortaNix.SU.Fields.FundCode.ToString

                                ' Find searches on the FundCode sort key and returns -1 when there
                                ' is no match. In that case lkupControlOK stays False, and no new
                                ' message is added beyond what the lookup set.
                                Dim rowIndex As Integer = dv.Find(suGridCell.Text)
                                If rowIndex >= 0 Then
                                    If CInt(dv.Item(rowIndex).Item(NortaNix.SU.Fields.LocationKey.ToString)) <> CInt(suGridCell.Row.Cells(NortaNix.SU.Fields.LocationKey.ToString).Value) Then
                                        suGrid1.ValidationChange(suGridCell, "Invalid Fund", SasControls.ValidationCodes.Invalid)
                                    Else
                                        ' On success, the fund's description is shown as the
                                        ' cell's message.
                                        suGrid1.ValidationChange(suGridCell, dv.Item(rowIndex).Item(NortaNix.SU.Fields.Description.ToString).ToString, SasControls.ValidationCodes.Valid)
                                        lkupControlOK = True
                                    End If
                                End If   ' End If for Find OK
                            End If

                            Return lkupControlOK
                        End If
                    Else
                        Return True
                    End If

                Case NortaNix.SU.Procedures.[Select].GetCheckAndCurrency.ToString
                    Dim bOK As Boolean
                    Select Case suGrid1.OwnerName
                        Case NortaNix.SU.Forms.CheckReconciliation.ToString
                            ' Check reconciliation grids use ValidateCheckImport for every column
                            ' of this table.
                            Return ValidateCheckImport(suGrid1, suGridCell)
                        Case NortaNix.SU.Forms.CheckImportForm.ToString
                            bOK = True
                            Select Case suGridCell.Column.Key
                                Case NortaNix.SU.Fields.pcCheckNumber.ToString, NortaNix.SU.Fields.CheckNumber.ToString
                                    Dim rw As DataRow = Nothing
                                    ' For imported checks, a number is valid only if no existing
                                    ' check matches its type, bank account and number. A DBNull
                                    ' number skips the query and passes.
                                    If suGridCell.Value IsNot DBNull.Value Then
                                        Dim sqlParams As SqlParameter() = {New SqlParameter("@CheckTypeLkUpKey", suGridCell.Row.Cells(NortaNix.SU.Fields.lkpCheckTypes.ToString).Value), _
                                                                           New SqlParameter("@CheckingAccountKey", suGridCell.Row.Cells(NortaNix.SU.Fields.pcBankAccount.ToString).Value), _
                                                                           New SqlParameter("@CheckNumber", suGridCell.Value)}
                                        rw = GetDataRow(NortaNix.SU.Procedures.[Select].GetCheckAndCurrency.ToString, sqlParams)
                                    End If
                                    If rw Is Nothing Then
                                        ' The result is always shown on pcCheckNumber, even when
                                        ' the CheckNumber column is being edited.
                                        suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.pcCheckNumber.ToString), "", SasControls.ValidationCodes.Valid)
                                    Else
                                        suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.pcCheckNumber.ToString), "", SasControls.ValidationCodes.Invalid)
                                        bOK = False
                                    End If
                                    Return bOK
                                Case Else
                                    Return MyBase.ValidateControl(suGrid1, suGridCell)
                            End Select
                    End Select

                Case NortaNix.SU.Procedures.Search.GetUsers.ToString
                    Select Case suGridCell.Column.Key
                        Case NortaNix.SU.Fields.EnteredByCode.ToString, NortaNix.SU.Fields.EnteredBy.ToString
                            ' The code cell is used as a row heading and EnteredBy as a column
                            ' heading in the attached spreadsheet. Both must be filled in, or both
                            ' left blank.
                            Dim strRow As String = suGridCell.Row.Cells(NortaNix.SU.Fields.EnteredByCode.ToString).Text
                            Dim strCol As String = suGridCell.Row.Cells(NortaNix.SU.Fields.EnteredBy.ToString).Text

                            ' Single-character column values are padded, so "7" is searched for as
                            ' "07".
                            If strCol.Length = 1 Then
                                strCol = "0" & strCol
                            End If

                            If strRow = "" AndAlso strCol = "" Then
                                suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.EnteredByCode.ToString), "", SasControls.ValidationCodes.Valid)
                                suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.EnteredBy.ToString), "", SasControls.ValidationCodes.Valid)
                                Return True
                            End If

                            If strRow = "" Then
                                suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.EnteredByCode.ToString), "Invalid data.", SasControls.ValidationCodes.Invalid)
                                suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.EnteredBy.ToString), "", SasControls.ValidationCodes.Valid)
                                Return False
                            End If

                            If strCol = "" Then
                                suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.EnteredByCode.ToString), "", SasControls.ValidationCodes.Valid)
                                suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.EnteredBy.ToString), "Invalid data.", SasControls.ValidationCodes.Invalid)
                                Return False
                            End If

                            ' The pair is only checked against the spreadsheet when one is
                            ' attached as ValidationInformation. Otherwise both cells are accepted
                            ' as entered.
                            If TypeOf suGrid1.ValidationInformation Is SuSpread Then
                                With CType(suGrid1.ValidationInformation, SuSpread)
                                    Dim Row, Column As Integer
                                    Row = .RowFind(.ActiveSheetIndex, strRow, 0)
                                    If Row < 0 Then
                                        suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.EnteredByCode.ToString), "Invalid data.", SasControls.ValidationCodes.Invalid)
                                    End If

                                    Column = .ColumnFind(.ActiveSheetIndex, strCol, 0)
                                    ' Column values whose integer value is below 2, such as "01",
                                    ' are treated as not found even when ColumnFind matches them.
                                    If EVDEREL.EVDERELNumbers.IntegerValue(strCol) < 2 Then
                                        Column = -1
                                    End If
                                    If Column < 0 Then
                                        suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.EnteredBy.ToString), "Invalid data.", SasControls.ValidationCodes.Invalid)
                                    End If

                                    If Row > 0 AndAlso Column > 0 Then
                                        ' The target cell must have no formula and must be
                                        ' unlocked. Only then is the pair accepted, with both
                                        ' cells cleared; any other combination marks both cells
                                        ' invalid.
                                        If (.ActiveSheet.Cells(Row, Column).Formula = "") AndAlso _
                                            .ActiveSheet.Cells(Row, Column).Locked = False Then
                                            suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.EnteredByCode.ToString), "", SasControls.ValidationCodes.Valid)
                                            suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.EnteredBy.ToString), "", SasControls.ValidationCodes.Valid)
                                            Return True
                                        Else
                                            suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.EnteredByCode.ToString), "Invalid data.", SasControls.ValidationCodes.Invalid)
                                            suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.EnteredBy.ToString), "Invalid data.", SasControls.ValidationCodes.Invalid)
                                            Return False
                                        End If
                                    Else
                                        Return False
                                    End If
                                End With
                            Else
                                suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.EnteredByCode.ToString), "", SasControls.ValidationCodes.Valid)
                                suGrid1.ValidationChange(suGridCell.Row.Cells(NortaNix.SU.Fields.EnteredBy.ToString), "", SasControls.ValidationCodes.Valid)
                                Return True
                            End If
                        Case Else
                            Return True
                    End Select

                Case NortaNix.SU.Procedures.Search.ARTransactions.ToString
                    Return WY_ARValidate(suGrid1, suGridCell)

                Case Else
                    Return MyBase.ValidateControl(suGrid1, suGridCell)
            End Select
        Catch ex As Exception
            ' Any exception is logged and the cell is rejected.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function

End Class
