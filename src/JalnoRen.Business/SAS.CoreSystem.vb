' Supplies the general-ledger overrides of the SasBusiness hooks. They set up search combo
' columns, filters and sorting according to the data source. They fill in extra row values before
' a save, choose default search filters, pick the lookup procedure for grid cells, and merge
' cheque account rows with account-type list entries. Option Compare Text makes the `=` and Select
' Case string comparisons here case-insensitive. Each hook catches its own exceptions and logs
' them through LogSystemException. Cases a hook does not handle, except in SaveAdditionalValues,
' go to the base class.
Option Compare Text

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen
Imports JalnoRen.SasControls
Imports NortaNix
Imports System.Data.SqlClient
Imports System.Reflection

Partial Public Class GeneralLedger
    Inherits SasBusiness

#Region "Data Methods"

    ''' <summary>
    ''' Lays out a search combo. It hides the key column, puts the text column first and sorts it
    ''' ascending. It then applies extra settings keyed on the search view's table name. If the
    ''' combo has no columns or the view has no table, it exits early and Initialized is left unset.
    ''' </summary>
    Friend Overrides Sub SetControlProperties(ByRef suEntry1 As SasControls.SuComboEntry, ByVal ComboBox1 As UltraCombo)

        Try
            With suEntry1
                If ComboBox1.DisplayLayout.Bands(0).Columns.Count = 0 Then Exit Sub
                If .SearchDataView.Table Is Nothing Then Exit Sub
                ' The second argument is True only when the key field and the text field are
                ' different columns.
                .ColumnHide(.KeyFieldName.ToString, _
                 .KeyFieldName <> .TextFieldName)
                .ColumnVisiblePositionSet(.TextFieldName.ToString, 0, 0)


                .ColumnSort(New NortaNix.ColumnSort() {New NortaNix.ColumnSort(.TextFieldName.ToString, SortIndicator.Ascending)})

                Select Case suEntry1.SearchDataView.Table.TableName
                    ' ApprovalTypes matches a case with nothing in it, so it keeps the default
                    ' layout and skips the base call.
                    Case SU.Tables.ApprovalTypes.ToString
                    Case SU.Tables.Newsletters.ToString, SU.Procedures.Search.NewslettersPrint.ToString
                        .ColumnHide(SU.Fields.Edit.ToString)
                        .ColumnHide(SU.Fields.IsNewsletter.ToString)
                        .ColumnHide(SU.Fields.Status.ToString)
                    Case SU.Procedures.Search.SearchBatches.ToString, SU.Procedures.Search.SearchBatchingMandate.ToString
                        .ColumnHide(SU.Fields.Edit.ToString)
                    Case SU.Procedures.Select.SelectMandOccur.ToString
                        .ColumnHide(SU.Fields.TotalAmount.ToString)
                        .ColumnHide(SU.Fields.TransType.ToString)
                        .ColumnHide(SU.Fields.SingleLoan.ToString)
                        .ColumnHide(SU.Fields.PHolderIdnNo.ToString)
                        .ColumnHide(SU.Fields.IsBankChange.ToString)
                        .ColumnHide(SU.Fields.HasFutureAmendment.ToString)

                        .ColumnHide(SU.Fields.IsComplete.ToString)
                        .ColumnHide(SU.Fields.IsNewsletter.ToString)
                    Case SU.Procedures.Search.SearchMandatesAT20.ToString
                        .ColumnHide(SU.Fields.TotalAmount.ToString)
                        .ColumnHide(SU.Fields.TransType.ToString)
                    Case SU.Procedures.Search.SearchOutstandingMandates.ToString
                        .ColumnHide(SU.Fields.AuthCode.ToString)
                        .ColumnHide(SU.Fields.TransAmount.ToString)
                        .ColumnHide(SU.Fields.DateEffective.ToString)
                        .ColumnHide(SU.Fields.OccurrenceNo.ToString)
                        ' Clears the text-field sort applied above, so AuthCode becomes the only
                        ' sort rather than a second one.
                        .SortedColumnsClear(0)
                        .ColumnSort(New NortaNix.ColumnSort() {New NortaNix.ColumnSort(SU.Fields.AuthCode.ToString, SortIndicator.Ascending)})
                    Case SU.Procedures.Search.SearchAddress.ToString
                        .ColumnHide(SU.Fields.AuthCode.ToString)
                        .ColumnHide(SU.Fields.TransAmount.ToString)
                        .ColumnHide(SU.Fields.Address1.ToString)
                        .ColumnHide(SU.Fields.AddressID.ToString)
                        .ColumnHide(SU.Fields.History.ToString)
                        .ColumnHide(SU.Fields.DocShortDesc.ToString)
                        .ColumnHide(SU.Fields.ChangeDate.ToString)
                        .ColumnHide(SU.Fields.AuthDate.ToString)
                    Case SU.Procedures.Search.SearchSASMandateLoans.ToString
                        .ColumnHide(SU.Fields.Type.ToString)
                        ' On the Loan form, TextValue is hidden and rows sort by TextValue2
                        ' descending. On any other form, TextValue2 is hidden instead and the text
                        ' field sorts descending.
                        Select Case suEntry1.SasForm.Name
                            Case SU.Forms.Loan.ToString
                                .ColumnHide(SU.Fields.TextValue.ToString, True)
                                .ColumnSort(New NortaNix.ColumnSort() {New NortaNix.ColumnSort(SU.Fields.TextValue2.ToString, SortIndicator.Descending)})
                            Case Else
                                .ColumnHide(SU.Fields.TextValue2.ToString)
                                .ColumnSort(New NortaNix.ColumnSort() {New NortaNix.ColumnSort(.TextFieldName.ToString, SortIndicator.Descending)})
                        End Select


                    Case SU.Procedures.Search.SearchPersonGuarantor.ToString
                        ' The filter is set on the shared SearchDataView, so on the Registers form
                        ' the combo lists only Revenue and Expenditure account classes.
                        If .ParentForm.Name = SU.Forms.Registers.ToString Then
                            .SearchDataView.RowFilter = SU.Fields.AccountClass.ToString & " In ('Revenue','Expenditure')"
                        End If

                    Case Else
                        ' Only table names not matched above get the base class layout.
                        MyBase.SetControlProperties(suEntry1, ComboBox1)
                End Select
                ' Reached only when neither early exit nor an exception occurred.
                .Initialized = True
            End With
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub


    ''' <summary>
    ''' Adjusts the row being edited just before it is saved, by owning form. The base class is not
    ''' called, so forms not listed get no extra values.
    ''' </summary>
    Friend Overrides Sub SaveAdditionalValues(ByRef SuDataControl1 As SasControls.SuDataControl, ByVal drExtraValues As DataRow)

        Try
            With SuDataControl1
                Select Case .OwnerName
                    Case SU.Forms.Batch.ToString
                        ' For example, BatchType 5 clears WithholdAmount, while 8 keeps it. A null
                        ' BatchType makes CShort throw, so the exception is logged and the row is
                        ' left unchanged.
                        If CShort(.EditDataRow(SU.Fields.BatchType.ToString)) < 8 Then
                            .EditDataRow(SU.Fields.WithholdAmount.ToString) = DBNull.Value
                        End If
                    Case SU.Forms.Mandate.ToString
                        If .DataGroup = "Statement" Then
                            .EditDataRow(SU.Fields.IsToPrint.ToString) = 1
                        End If
                    Case SU.Forms.Address.ToString
                        ' Only new addresses start with null activity and approval dates and are
                        ' marked inactive. Edits to existing addresses keep their values.
                        If .DataIsNew Then
                            .EditDataRow(SU.Fields.LastActivityDate.ToString) = DBNull.Value
                            .EditDataRow(SU.Fields.ApprovalDate.ToString) = DBNull.Value
                            .EditDataRow(SU.Fields.IsActive.ToString) = 0
                        End If
                    Case SU.Forms.Batching.ToString
                        ' The column written is named at run time by BatchKeyName, so it must
                        ' exist in EditDataRow.
                        .EditDataRow(.BatchKeyName.ToString) = .BatchKey
                    Case Else
                End Select
            End With
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Gives default search filters. Mandate searches show only unresolved rows and Contact
    ''' searches only current ones. IgnoreSaved is used only by the base class. Returns Nothing if
    ''' an exception is logged.
    ''' </summary>
    Friend Overrides Function SearchColumnFilters(ByVal SuDataControl1 As SuDataControl, _
                              ByVal IgnoreSaved As Boolean) As NortaNix.ColumnFilter()

        Try
            With SuDataControl1
                Select Case .OwnerName
                    Case SU.Forms.Mandate.ToString
                        Return New NortaNix.ColumnFilter() _
                              {New NortaNix.ColumnFilter(SU.Fields.Resolved.ToString, FilterComparisionOperator.Equals, "False")}
                    Case SU.Forms.Contact.ToString
                        Return New NortaNix.ColumnFilter() _
                              {New NortaNix.ColumnFilter(SU.Fields.IsCurrent.ToString, FilterComparisionOperator.Equals, "True")}
                    Case Else
                        Return MyBase.SearchColumnFilters(SuDataControl1, IgnoreSaved)
                End Select
            End With
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' The table-name Select has no cases, so every call ends in the base CancelEdit. The method
    ''' returns False only when an exception is caught here.
    ''' </summary>
    Friend Overrides Function CancelEdit(ByVal suGrid1 As SuGrid, _
                                         ByVal GridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean

        Try
            If suGrid1.DataView IsNot Nothing Then
                Select Case suGrid1.DataView.Table.TableName
                End Select
            End If
            Return MyBase.CancelEdit(suGrid1, GridCell)
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Chooses the lookup procedure and its parameters for a grid cell, keyed on the cell's column.
    ''' Columns not handled here, and exceptions, fall through to the base lookup with Parameters as
    ''' they stand.
    ''' </summary>
    Friend Overrides Function LookupProcedure(ByVal suGrid1 As SuGrid, _
     ByVal suGridCell As UltraGridCell, ByRef Parameters() As SqlParameter, _
      ByVal e As ErrorEventArgs) As String

        Dim CurrentValue As String

        Try
            CurrentValue = suGridCell.Text
            ' When called from a data error, the rejected value is looked up instead of the cell's
            ' displayed text.
            If e IsNot Nothing AndAlso e.DataErrorInfo.InvalidValue IsNot Nothing Then
                CurrentValue = e.DataErrorInfo.InvalidValue.ToString
            End If
            Select Case CellColumnKey(suGridCell)
                Case SU.Fields.OutOfPocketExpenditure.ToString, SU.Fields.CashIncome.ToString
                    Parameters = New SqlParameter() {New SqlParameter("@ID", CurrentValue)}
                    ' On a payment-methods grid these columns look up cash income. On any other
                    ' grid they look up payment methods.
                    Select Case suGrid1.DataView.Table.TableName
                        Case SU.Procedures.Search.SearchPaymentMethods.ToString,
                         SU.Procedures.Select.SelectPaymentMethods.ToString
                            Return SU.Procedures.LookUp.CashIncome.ToString
                        Case Else
                            Return SU.Procedures.LookUp.PaymentMethods.ToString
                    End Select
                Case SU.Fields.DefCodeID.ToString, SU.Fields.DefCodeID2.ToString
                    ' The second parameter is named after CommitmentID but takes the row's
                    ' CashIncome cell value, so that cell limits which analysis codes are found.
                    Parameters = New SqlParameter() {New SqlParameter("@ID", CurrentValue), _
                               New SqlParameter("@" & SU.Fields.CommitmentID.ToString, suGridCell.Row.Cells(SU.Fields.CashIncome.ToString).Value)}
                    Return SU.Procedures.LookUp.GLAnalysisCodes.ToString

            End Select
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return MyBase.LookupProcedure(suGrid1, suGridCell, Parameters, e)
    End Function

    ''' <summary>
    ''' For the Cheques grid, merges the extra cheque rows into the grid's table by AccountID. It
    ''' adds a BankID column and fills BankID and BatchType from the AccountTypes list. Other tables
    ''' use the base merge.
    ''' </summary>
    Protected Overrides Function MergedDataView(ByVal GridControl As SasControls.SuGrid) As DataView

        Try
            With GridControl
                Select Case .DataTableName
                    Case SU.Tables.Cheques
                        ' dvExtra and dvBank both view the AccountTypes table but get different
                        ' ListCode filters per row.
                        Dim dvData As New DataView(.DataView.Table), _
                            dvExtra As New DataView(.ExtraDataSet.Tables(SU.Tables.AccountTypes.ToString)), _
                            dvBank As New DataView(.ExtraDataSet.Tables(SU.Tables.AccountTypes.ToString)), _
                            drData As DataRow, drExtra As DataRow, iRowIndex As Integer
                        .ColumnAdd(SU.Fields.BankID.ToString, SU.Fields.BankID.ToString, True, ColumnStyle.Edit, GetType(String), True, -1)
                        ' Find needs the view sorted on AccountID; it returns -1 when no row has
                        ' that ID.
                        dvData.Sort = SU.Fields.AccountID.ToString
                        For Each drExtra In .ExtraDataSet.Tables(SU.Tables.Cheques.ToString).Rows
                            iRowIndex = dvData.Find(drExtra.Item(SU.Fields.AccountID.ToString))
                            If iRowIndex >= 0 Then
                                drData = dvData.Item(iRowIndex).Row
                            Else
                                ' With no match, a new row is added carrying only the account type
                                ' and ID copied from the extra row.
                                drData = dvData.Table.NewRow
                                drData.Item(SU.Fields.AccountTypeID.ToString) = drExtra.Item(SU.Fields.AccountTypeID.ToString)
                                drData.Item(SU.Fields.AccountType.ToString) = drExtra.Item(SU.Fields.AccountType.ToString)
                                drData.Item(SU.Fields.AccountID.ToString) = drExtra.Item(SU.Fields.AccountID.ToString)
                                dvData.Table.Rows.Add(drData)
                            End If

                            ' The bank code is the account type with spaces removed. The type code
                            ' also turns " Account" into "Type". For example, "Savings Account"
                            ' gives bank code "SavingsAccount" and type code "SavingsType". Quotes
                            ' are doubled for the filter syntax.
                            dvBank.RowFilter = SU.Fields.ListCode.ToString & "='" & drExtra.Item(SU.Fields.AccountType.ToString).ToString.Replace(" ", "").Replace("'", "''") & "'"
                            dvExtra.RowFilter = SU.Fields.ListCode.ToString & "='" & drExtra.Item(SU.Fields.AccountType.ToString).ToString.Replace(" Account", "Type").Replace(" ", "").Replace("'", "''") & "'"
                            If dvBank.Count = 0 Then
                                ' Account types with no bank entry use the CashAccount codes
                                ' instead.
                                dvBank.RowFilter = SU.Fields.ListCode.ToString & "='CashAccount'"
                                dvExtra.RowFilter = SU.Fields.ListCode.ToString & "='CashAccountType'"
                            End If
                            If dvBank.Count <> 0 Then
                                ' Takes the first matching entry of each filtered view.
                                drData.Item(SU.Fields.BankID.ToString) = dvBank.Item(0).Item(SU.Fields.ItemID.ToString)
                                drData.Item(SU.Fields.BatchType.ToString) = dvExtra.Item(0).Item(SU.Fields.ItemID.ToString)
                            End If
                            ' Existing rows accept their changes, so the merged values (and any
                            ' earlier pending edits) do not show as modified. New rows stay in the
                            ' Added state.
                            If iRowIndex >= 0 Then drData.AcceptChanges()
                        Next
                        ' Sorts and returns the grid's own view rather than the local one.
                        .DataView.Sort = SU.Fields.AccountID.ToString
                        Return .DataView
                    Case Else
                End Select
            End With
        Catch ex As Exception
            LogSystemException(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
        ' Reached for any table other than Cheques, or after an exception is logged.
        Return MyBase.MergedDataView(GridControl)
    End Function

#End Region

End Class
