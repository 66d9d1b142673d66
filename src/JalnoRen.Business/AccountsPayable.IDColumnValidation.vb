' The AccountsPayable partial class overrides hooks that the shared entry and grid framework calls
' to validate a typed record key, lay out combo search grids, build search filters and procedures,
' and decide which grid columns are optional or required. Each override switches on the owning
' form name, the table name or the column key, and handles the payables cases. Anything it does
' not handle falls through to the SasBusiness implementation. Option Compare Text makes every
' string comparison here, including Select Case on names and the > "" test, case-insensitive.
Option Compare Text

Imports Infragistics.Win.UltraWinGrid
Imports ColumnFilter = NortaNix.ColumnFilter
Imports JalnoRen.SasControls
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELMisc

Imports EVDEREL.EVDERELGrid
Imports EVDEREL.EVDERELStrings
Imports NortaNix
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports JalnoRen

Partial Public Class AccountsPayable
    Inherits SasBusiness

    ''' <summary>
    ''' dr, NewRecord and FoundNewDataRow are ByRef, so changes made here reach both the caller and
    ''' the base call at the end. Each rejection reports its text through ValidationChange and
    ''' returns False, so base validation is skipped for that entry.
    ''' </summary>
    Friend Overrides Function ValidateIDColumn(ByVal suEntry1 As SuControlParent, ByRef dr As DataRow, ByRef NewRecord As Boolean, ByRef FoundNewDataRow As Boolean) As Boolean

        ' dr is replaced by ValidateAdditionalRow's result before any form-specific test, and
        ' every case below treats Nothing as no existing record.
        dr = ValidateAdditionalRow(suEntry1, dr)

        Select Case suEntry1.ParentForm.Name

            ' On the merge form, any row that is found is rejected. The message depends on whether
            ' the row's Batch_Key equals the form's BatchKey. Only an unmatched key continues to
            ' base validation.
            Case SU.Forms.MergeAP.ToString
                If dr IsNot Nothing Then
                    If IntegerValue(dr, SU.Fields.Batch_Key.ToString) <> suEntry1.SasForm.BatchKey Then
                        suEntry1.ValidationChange("Invoice is in another batch.")
                    Else
                        suEntry1.ValidationChange("Invoice is already in this batch.")
                    End If
                    Return False
                End If

            Case SU.Forms.Check.ToString
                ' On the check form, when the invoice-number field found no row, the typed text is
                ' searched as an invoice number. This happens only when the text is non-empty and
                ' the first identity control is blank. A hit is re-read in full by
                ' Accounts_Payable_Key through the Select procedure and marked as not new.
                If dr Is Nothing AndAlso suEntry1.DataFieldName = SU.Fields.InvoiceNumber Then
                    ' Under text comparison, > "" is true for any non-empty string.
                    If suEntry1.TextBoxText > "" AndAlso suEntry1.SuDataControl.IdentityControl(0).TextBoxText = "" Then ' Search for invoice #.
                        dr = ValidateControlLookup(suEntry1, dr, NameOf(SU.Procedures.Search), _
                                                   New SqlParameter() {New SqlParameter("@InvoiceNumber", suEntry1.TextBoxText)})
                        If dr IsNot Nothing Then
                            NewRecord = False
                            dr = GetDataRow(NameOf(SU.Procedures.Select), "@Key", dr(SU.Fields.Accounts_Payable_Key.ToString))
                        End If
                    End If
                End If

                ' Enforce input of existing invoice number and don't allow new invoices to be entered.
                If dr Is Nothing Then
                    ' Reached both when the lookup above was skipped and when it found nothing, so
                    ' new invoices can never be created from this form.
                    suEntry1.ValidationChange("Invalid entry.")
                    Return False
                End If

            ' On the AP entry forms, a missing purchase order becomes a new record. An existing
            ' one is rejected if its Void flag is set. If it belongs to another batch, the user is
            ' asked whether to move it. An order already in the form's batch goes straight to base
            ' validation.
            Case SU.Forms.APEnter.ToString, SU.Forms.APEnterAutomatic.ToString
                If dr Is Nothing Then
                    NewRecord = True
                Else
                    If BooleanValue(dr, SU.Fields.Void.ToString) Then
                        suEntry1.ValidationChange("Purchase Order " & suEntry1.TextBoxText & " has already been invoiced.")
                        Return False
                    End If

                    If IntegerValue(dr, SU.Fields.APBatchKey.ToString) <> suEntry1.SasForm.BatchKey Then
                        Dim msg As String = ""
                        ' The prompt text differs for posted and unposted orders. For example,
                        ' order 500 in batch 12 gives: Purchase Order 500 is in batch "12". The
                        ' same text, without the question, becomes the rejection message if the
                        ' user answers No.
                        If BooleanValue(dr, SU.Fields.POPosted.ToString) Then
                            msg = "Purchase Order " & suEntry1.TextBoxText & " has been posted."
                        Else
                            msg = "Purchase Order " & suEntry1.TextBoxText & " is in batch """ & _
                                  StringValue(dr, SU.Fields.PurchaseOrderBatchNumber.ToString) & """."
                        End If
                        ' The dialog offers only Yes and No, so these two cases cover every
                        ' result. The message box is modal, so validation waits for the user's
                        ' answer.
                        Select Case MessageBox.Show(msg & " Do you want to move it into the current batch?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                            Case DialogResult.No
                                suEntry1.ValidationChange(msg)
                                Return False

                            Case DialogResult.Yes
                                ' Answering Yes runs the Process procedure with the order key, the
                                ' form's batch key and the current user key. This moves the order
                                ' before validation continues.
                                Dim UpdateResults As UpdateResults = ExecuteStoredProcedure(NameOf(SU.Procedures.Process), _
                                                                                            New SqlParameter() {New SqlParameter("@PurchaseOrderKey", dr(SU.Fields.POKey.ToString)), _
                                                                                                                New SqlParameter("@PurchaseOrderBatchKey", suEntry1.SasForm.BatchKey), _
                                                                                                                New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
                                ' A non-zero ErrorNumber rejects the entry with the procedure's
                                ' own message. Zero falls through to base validation.
                                If UpdateResults.ErrorNumber <> 0 Then
                                    suEntry1.ValidationChange(UpdateResults.ResultMessage)
                                    Return False
                                End If
                        End Select
                    End If
                End If

            ' An existing requisition may be reopened only by the user who entered it. The user
            ' check is tested first, so another user's requisition always gets that message,
            ' whatever its status. Missing rows become new records.
            Case SU.Forms.Requisitions.ToString
                If dr Is Nothing Then
                    NewRecord = True
                Else
                    If IntegerValue(dr, SU.Fields.EnteredByKey.ToString) <> SystemSettings.CurrentUserKey Then
                        suEntry1.ValidationChange("Requisition was entered by another user.")
                        Return False
                    ElseIf BooleanValue(dr, SU.Fields.Submitted.ToString) And Not BooleanValue(dr, SU.Fields.Approved.ToString) Then
                        suEntry1.ValidationChange("Requisition has been submitted.")
                        Return False
                    ElseIf BooleanValue(dr, SU.Fields.Cancelled.ToString) Then
                        suEntry1.ValidationChange("Requisition has been cancelled.")
                        Return False
                    End If
                End If

        End Select

        ' Every entry not rejected above reaches this call with the possibly updated dr and
        ' NewRecord values. That includes new records, matched rows and forms not listed.
        Return MyBase.ValidateIDColumn(suEntry1, dr, NewRecord, FoundNewDataRow)
    End Function

    ''' <summary>
    ''' The method lays out the drop-down columns of a combo entry based on which search procedure
    ''' filled its data. It exits early without setting Initialized when band 0 has no columns or
    ''' the search view has no table.
    ''' </summary>
    Friend Overrides Sub SetControlProperties(ByRef suEntry1 As SuComboEntry, ByVal ComboBox1 As Infragistics.Win.UltraWinGrid.UltraCombo)
        Try
            With suEntry1
                If ComboBox1.DisplayLayout.Bands(0).Columns.Count = 0 OrElse .SearchDataView.Table Is Nothing Then Exit Sub

                ' These three steps apply to every search table, including the ones later handed
                ' to the base method. They hide the key column, place the text column and sort
                ' ascending by text.
                .ColumnHide(.KeyFieldName.ToString)
                .ColumnVisiblePositionSet(.TextFieldName.ToString)
                .ColumnSort(New ColumnSort(.TextFieldName.ToString, SortIndicator.Ascending))

                ' The search table carries the name of the procedure that produced it, and that
                ' name picks the layout.
                Select Case .SearchDataView.Table.TableName
                    Case SU.Procedures.CountChecks.ToString
                        Select Case .SasForm.Name
                            Case SU.Forms.DirectDeposit.ToString, SU.Forms.ManualChecks.ToString, SU.Forms.MergeAP.ToString
                                .ColumnHeader("CheckCount", "Stub Count")
                        End Select

                    Case SU.Procedures.SearchCheckBatches.ToString
                        .ColumnHide(SU.Fields.CreatedByKey.ToString)
                        .ColumnHide(SU.Fields.ProcessingDate.ToString)
                        .ColumnHide(SU.Fields.ProgramVersion.ToString)

                    ' For purchase-order searches, the text sort set above is cleared and replaced
                    ' by ReceivedDate. On the merge and deposit forms, ReceivedDate is then
                    ' relabelled "Stub Sort".
                    Case SU.Procedures.SearchPO.ToString
                        .SortedColumnsClear()
                        .SortedColumnsAdd(SU.Fields.ReceivedDate.ToString)

                        Select Case .SasForm.Name
                            Case SU.Forms.MergeAP.ToString
                                .ColumnHeader(SU.Fields.StubNumber.ToString, "Stub Number")
                                .ColumnHeader(SU.Fields.StubSequence.ToString, "Stub Sequence")
                                .ColumnHeader(SU.Fields.CheckAmount.ToString, "Automatic Payment Amount")
                                .ColumnHeader(SU.Fields.ReceivedDate.ToString, "Stub Sort")
                                .ColumnHide(SU.Fields.OracleVendorSite.ToString)
                            Case SU.Forms.DirectDeposit.ToString, SU.Forms.ManualChecks.ToString
                                .ColumnHeader(SU.Fields.StubNumber.ToString, "Stub Number")
                                .ColumnHeader(SU.Fields.StubSequence.ToString, "Stub Sequence")
                                .ColumnHeader(SU.Fields.CheckAmount.ToString, "Direct Deposit Amount")
                                .ColumnHeader(SU.Fields.ReceivedDate.ToString, "Stub Sort")
                            Case SU.Forms.APEnter.ToString
                                .ColumnHide(SU.Fields.OracleVendorSite.ToString)
                        End Select

                    ' Only tables not matched above get the base layout. The matched tables skip
                    ' base configuration entirely.
                    Case Else
                        MyBase.SetControlProperties(suEntry1, ComboBox1)
                End Select

                ' Initialized is set after either branch. It is not set after an early exit or an
                ' exception.
                .Initialized = True
            End With
        Catch ex As Exception
            ' Exceptions are logged with the method name and not rethrown, which can leave the
            ' combo partly configured.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Saved search settings win unless IgnoreSaved is True. The generate-invoices and Oracle-check
    ''' forms get two fixed Equals "True" filters each, and other owners use the base filters.
    ''' </summary>
    Friend Overrides Function SearchColumnFilters(ByVal SuDataControl1 As SuDataControl, ByVal IgnoreSaved As Boolean) As NortaNix.ColumnFilter()
        Try
            If SuDataControl1.SearchSettingsSaved And IgnoreSaved = False Then Return SuDataControl1.SearchColumnFilters

            Select Case SuDataControl1.OwnerName
                Case SU.Forms.GenerateInvoices.ToString
                    Return New ColumnFilter() {New ColumnFilter(SU.Fields.Selected.ToString, FilterComparisionOperator.Equals, "True"), _
                                               New ColumnFilter(SU.Fields.Exported.ToString, FilterComparisionOperator.Equals, "True")}

                Case SU.Forms.OracleChecks.ToString
                    Return New ColumnFilter() {New ColumnFilter(SU.Fields.ProcessOnly.ToString, FilterComparisionOperator.Equals, "True"), _
                                               New ColumnFilter(SU.Fields.Void.ToString, FilterComparisionOperator.Equals, "True")}

            End Select

            Return MyBase.SearchColumnFilters(SuDataControl1, IgnoreSaved)
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
        ' Reached only after an exception has been logged, so callers receive Nothing instead of a
        ' filter array.
        Return Nothing
    End Function

    ''' <summary>
    ''' In manual-check detail grids, AccountNumber is optional exactly when the row's
    ''' BatchApToPrepay is false. For example, a row with BatchApToPrepay True returns False, making
    ''' the account required. If the column is absent, the IndexOf guard sends the decision to base.
    ''' </summary>
    Protected Overrides Function OptionalField(ByVal suGrid1 As SuGrid, ByVal suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell) As Boolean
        Try
            Select Case suGrid1.DataTableName
                Case SU.Tables.AccountsPayableManualCheckDetail
                    Select Case suGridCell.Column.Key
                        Case SU.Fields.AccountNumber.ToString
                            If suGridCell.Row.Cells.IndexOf(SU.Fields.BatchApToPrepay.ToString) >= 0 Then
                                Return Not ToBoolean(suGridCell.Row.Cells(SU.Fields.BatchApToPrepay.ToString).Value)
                            End If
                    End Select
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
        Return MyBase.OptionalField(suGrid1, suGridCell)
    End Function

    ''' <summary>
    ''' For the column-level check, every column is optional in BatchAPApplied and none in
    ''' Batch_Vouchers. In other tables, the listed keys are decided here, and unlisted keys and
    ''' exceptions go to base.
    ''' </summary>
    Protected Overrides Function OptionalField(ByVal suGrid1 As SuGrid, ByVal ColumnKey As String) As Boolean
        Try
            Select Case suGrid1.DataTableName
                Case SU.Tables.BatchAPApplied
                    Return True
                Case SU.Tables.Batch_Vouchers
                    Return False
                Case Else
                    Select Case ColumnKey
                        Case SU.Fields.APApplied.ToString
                            Return False
                        Case SU.Fields.BatchBalance.ToString
                            Return False
                        Case SU.Fields.CreditMemoNumber.ToString, SU.Fields.JournalNumber.ToString
                            Return True
                    End Select
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
        Return MyBase.OptionalField(suGrid1, ColumnKey)
    End Function

    ''' <summary>
    ''' The decision uses only the column key, so these answers hold for every grid and table. Keys
    ''' not listed go to base.
    ''' </summary>
    Friend Overrides Function RequiredField(ByVal suGrid1 As SasControls.SuGrid, ByVal ColumnKey As String) As Boolean
        Select Case ColumnKey
            Case SU.Fields.POKey.ToString
                Return False
            Case SU.Fields.AccountNumber.ToString, SU.Fields.BatchAccount.ToString, SU.Fields.GLAllocationKey.ToString, SU.Fields.AdjustmentType.ToString
                Return False
            Case SU.Fields.Details.ToString
                Return True
            Case SU.Fields.APApplied.ToString, SU.Fields.APDiscount.ToString
                Return True
            Case SU.Fields.BatchBalance.ToString
                Return True
        End Select

        Return MyBase.RequiredField(suGrid1, ColumnKey)
    End Function

    Friend Overrides Function SearchColumnFilters(ByRef suGrid1 As SasControls.SuGrid, ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal ColumnKey As String) As NortaNix.ColumnFilter()
        Try
            ' The key is first remapped by SearchColumnFiltersColumn. That mapped key is then used
            ' for the saved-settings lookup, the filter choice and the base call.
            ColumnKey = SearchColumnFiltersColumn(suGridCell, ColumnKey)
            If suGrid1.SearchSettingsSaved(ColumnKey) Then
                Return suGrid1.SearchColumnFilters(ColumnKey)
            End If

            Select Case ColumnKey
                Case SU.Fields.GLAccountNumber.ToString, SU.Fields.AccountNumber.ToString
                    Select Case suGrid1.DataTableName
                        ' In these four tables, account searches are limited to rows of the
                        ' account record type with an active status.
                        Case SU.Tables.Batch_Vouchers, SU.Tables.AccountsPayableManualCheckDetail, SU.Tables.CheckDetails, SU.Tables.BatchCreditMemo
                            Return New ColumnFilter() {New ColumnFilter(SU.Fields.RecordTypeKey.ToString, FilterComparisionOperator.Equals, SU.RecordType.Account), _
                                                       New ColumnFilter(SU.Fields.ActiveAccountStatus.ToString, FilterComparisionOperator.Equals, True)}
                    End Select
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
        Return MyBase.SearchColumnFilters(suGrid1, suGridCell, ColumnKey)
    End Function

    ''' <summary>
    ''' For the description column, the search key comes from the row's TextFieldName cell, falling
    ''' back to AccountNumber. The add and edit buttons are also turned off. The rewritten key and
    ''' flags then drive the account handling below and the base call.
    ''' </summary>
    Friend Overrides Function SearchProcedure(ByRef suGrid1 As SasControls.SuGrid, ByRef suGridCell As Infragistics.Win.UltraWinGrid.UltraGridCell, ByVal strColKey As String, ByVal strParentColKey As String, ByRef Parameters() As System.Data.SqlClient.SqlParameter, ByRef AddButton As Boolean, ByRef EditButton As Boolean, ByVal FullSearch As Boolean) As String
        Try
            If strColKey = SU.Fields.Description.ToString And suGridCell Is Nothing = False Then
                strColKey = suGridCell.Row.Cells(dsImport.Fields.TextFieldName.ToString).Text
                If strColKey = "" Or strColKey = SU.Fields.USERID.ToString Then ' "USERID" is an excess space key hit.
                    strColKey = suGridCell.Row.Cells(SU.Fields.AccountNumber.ToString).Text
                End If
                AddButton = False : EditButton = False
            End If
            Select Case strColKey
                Case SU.Fields.GLAccountNumber.ToString, SU.Fields.AccountNumber.ToString
                    ' On the GL detail form, account columns get no parameters here and fall
                    ' through to base. All other forms get the current user key and a processing
                    ' month that starts as DBNull.
                    Select Case suGrid1.SasForm.Name
                        Case SU.Forms.GLEnterDetail.ToString
                            ' Do not apply restrictions.
                        Case Else
                            Parameters = New SqlParameter() {New SqlParameter("@UserKey", SystemSettings.CurrentUserKey), _
                                                             New SqlParameter("@ProcessingMonth", DBNull.Value)}
                            ' The batch row's ProcessingDate is used when that column exists. If a
                            ' batch row exists without the column, the month stays DBNull, because
                            ' ValidationInformation is checked only when there is no batch row. A
                            ' Date in ValidationInformation is used as the month only in that
                            ' case.
                            If suGrid1.SasForm Is Nothing = False AndAlso suGrid1.SasForm.BatchDataRow Is Nothing = False Then
                                If suGrid1.SasForm.BatchDataRow.Table.Columns.IndexOf(SU.Fields.ProcessingDate.ToString) >= 0 Then Parameters(1).Value = suGrid1.SasForm.BatchDataRow(SU.Fields.ProcessingDate.ToString)
                            ElseIf suGrid1.ValidationInformation Is Nothing = False AndAlso TypeOf suGrid1.ValidationInformation Is Date Then
                                Parameters(1).Value = suGrid1.ValidationInformation
                            End If
                            ' A full search returns the search procedure, while typed validation
                            ' returns the validate procedure. Both get the same parameters.
                            If FullSearch = True Then
                                Return SU.Procedures.SearchAccountsAPAB.ToString
                            Else
                                Return SU.Procedures.ValidateAccountsAPAB.ToString
                            End If
                    End Select
            End Select
        Catch ex As Exception
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
        ' Reached for columns not handled above and after an exception. It receives any key,
        ' parameters and button flags changed earlier.
        Return MyBase.SearchProcedure(suGrid1, suGridCell, strColKey, strParentColKey, Parameters, AddButton, EditButton, FullSearch)
    End Function

End Class
