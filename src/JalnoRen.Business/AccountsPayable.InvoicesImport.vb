Option Compare Text

Imports NortaNix
Imports NortaNix.SU
Imports System.Data.SqlClient
Imports SasBaseClasses
Imports JalnoRen.Interfaces
Imports JalnoRen.Data
Imports EVDEREL

Partial Public Class AccountsPayable
    Inherits SasBusiness

    'Imports AP invoices from an import.
    Private Function ApInvoicesImportSave(ByVal ds As DataSet, ByVal BatchDataRow As DataRow) As NortaNix.UpdateResults
        ' Every insert, lookup and update below runs on this one connection and the transaction
        ' opened on it. The Finally block closes and disposes the connection whether the save
        ' works or fails.
        Dim conn As New SqlConnection(Me.ConnectionString)
        Dim ApBatchTran As SqlTransaction = Nothing
        Dim updSpret As UpdateResults
        ' Each of the three names gets its own new command. They are used only when an existing
        ' check's date has to be rewritten, through CheckCommands and then UpdateDataset.
        Dim insertCmd, updateCmd, deleteCmd As New SqlCommand
        ' Collects every row put into edit mode. On success the written keys are accepted; on
        ' failure the edits are cancelled.
        Dim savedRows As New System.Collections.Generic.List(Of DataRow)

        ' On success this (0, "") result is returned unchanged. The Catch block replaces it with
        ' the error.
        updSpret = New UpdateResults(0, "")

        Try
            Dim batchKey As Integer = IntegerValue(BatchDataRow, Fields.BatchKey.ToString)
            Dim batchCheckKey As Integer? = IntegerValue(BatchDataRow, dsImport.Fields.LookupKey1.ToString)
            ' A stored check key of 0 means there is no batch check. HasValue is then false below,
            ' so each invoice may find or create its own check.
            If batchCheckKey = 0 Then
                batchCheckKey = Nothing
            End If
            Dim checkKey As Integer?
            Dim selectParms As SqlParameter()
            Dim dsRet As DataSet
            Dim dt As DataTable
            Dim dvInvoice As DataView
            Dim vendInvoiceKey, prevEntityKey, termsKey, checkingAccountKey, checkNumber As Integer
            Dim newInvoiceKey, prevInvoiceNumber, remarks As String
            Dim termsDate, invoiceDate As Date

            checkKey = batchCheckKey
            vendInvoiceKey = 0
            newInvoiceKey = ""
            checkingAccountKey = 0
            checkNumber = 0
            ' termsKey starts at 0, but vendorDefKey is always forced into 1 to 99. The first row
            ' therefore never matches this starting state and always inserts a header.
            termsKey = 0
            prevInvoiceNumber = ""
            prevEntityKey = 0
            remarks = ""
            ' Both dates start at the same fallback that DateValue uses, so a null date on a row
            ' compares equal to the starting value.
            termsDate = #1/1/1900#
            invoiceDate = #1/1/1900#

            ' Pairs each detail line's temporary invoice key with the number returned for its
            ' header. The post-commit pass reads it to fill rows that arrived without an invoice
            ' number.
            dt = New DataTable("NewInvoiceNumbers")
            dt.Columns.Add(New DataColumn(Fields.TmpVendInvKey.ToString, GetType(Integer)))
            dt.Columns.Add(New DataColumn(Fields.VendInvKey.ToString, GetType(String)))

            conn.Open()
            ' Headers, checks and details all share this transaction, so any failing row leaves
            ' the whole batch unsaved.
            ApBatchTran = conn.BeginTransaction(IsolationLevel.Serializable)

            'Sort the dataview for proper invoice number entry.
            dvInvoice = New DataView
            dvInvoice.Table = ds.Tables(0)
            ' Rows of one invoice must sit next to each other, because the grouping only compares
            ' each row with the one before it. Unsorted input would insert the same invoice
            ' several times.
            dvInvoice.Sort = Fields.EntKey.ToString & "," & Fields.VendInvKey.ToString & "," & Fields.VendDefKey.ToString & "," & Fields.CheckingAcctKey.ToString & "," & Fields.CheckNumber.ToString & "," & Fields.InvoiceDate.ToString & "," & Fields.TermsDate.ToString & "," & Fields.Remarks.ToString

            For i As Integer = 0 To dvInvoice.Count - 1
                Dim invoiceRow As DataRow
                Dim vendorDefKey As Integer

                invoiceRow = dvInvoice.Item(i).Row
                invoiceRow.BeginEdit()
                savedRows.Add(invoiceRow)
                vendorDefKey = IntegerValue(invoiceRow, Fields.VendDefKey.ToString)
                ' Out-of-range keys fall back to 1. For example 0 or 150 becomes 1, while 42 stays
                ' 42.
                If vendorDefKey < 1 Or vendorDefKey > 99 Then
                    vendorDefKey = 1
                End If

                'Time to create a new invoice number.
                If prevInvoiceNumber = StringValue(invoiceRow, Fields.VendInvKey.ToString) And prevEntityKey = IntegerValue(invoiceRow, Fields.EntKey.ToString) And prevInvoiceNumber <> "" Then
                ElseIf prevInvoiceNumber <> StringValue(invoiceRow, Fields.VendInvKey.ToString) Or prevEntityKey <> IntegerValue(invoiceRow, Fields.EntKey.ToString) Or checkingAccountKey <> IntegerValue(invoiceRow, Fields.CheckingAcctKey.ToString) Or checkNumber <> IntegerValue(invoiceRow, Fields.CheckNumber.ToString) Or termsKey <> vendorDefKey Or _
            remarks <> StringValue(invoiceRow, Fields.Remarks.ToString) Or termsDate <> EVDERELDates.DateValue(invoiceRow.Item(Fields.TermsDate.ToString), #1/1/1900#) Or invoiceDate <> EVDERELDates.DateValue(invoiceRow.Item(Fields.InvoiceDate.ToString), #1/1/1900#) Then
                    'If the AP basics change and VendInvKey is changed from the previous invoice number, then add this to the transaction.
                    'Save all AP records as one commit for the invoice header.
                    prevInvoiceNumber = StringValue(invoiceRow, Fields.VendInvKey.ToString)
                    ' This branch runs when the row differs from the previous header in any header
                    ' field. A row whose non-blank invoice number and entity match the previous
                    ' row joins the current invoice, and its other fields are not compared. Rows
                    ' with a blank number group by the remaining fields. For example, two
                    ' blank/entity 3 rows with equal dates, account and check give one invoice,
                    ' and a following blank/entity 4 row starts another.
                    prevEntityKey = IntegerValue(invoiceRow, Fields.EntKey.ToString)
                    remarks = StringValue(invoiceRow, Fields.Remarks.ToString)
                    termsDate = EVDERELDates.DateValue(invoiceRow.Item(Fields.TermsDate.ToString), #1/1/1900#)
                    invoiceDate = EVDERELDates.DateValue(invoiceRow.Item(Fields.InvoiceDate.ToString), #1/1/1900#)
                    termsKey = vendorDefKey
                    checkingAccountKey = IntegerValue(invoiceRow, Fields.CheckingAcctKey.ToString)
                    checkNumber = IntegerValue(invoiceRow, Fields.CheckNumber.ToString)

                    ' Here checkKey still holds the batch check or the previous invoice's check.
                    ' Each check is therefore validated when the next header starts, and the last
                    ' one after the loop. A failure is rethrown to the outer Catch, which rolls
                    ' everything back.
                    If checkKey.HasValue Then
                        'Validate the Check Paid Date before assignment.
                        Dim selASMParms As SqlParameter() = {New SqlParameter("@CheckKey", checkKey.Value), New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                        Try
                            SqlHelper.ExecuteNonQuery(ApBatchTran, CommandType.StoredProcedure, Procedures.Validate.CheckPaidDate.ToString, selASMParms)
                        Catch ex As Exception
                            'Invoice Date not in period.
                            Throw
                        End Try
                    End If
                    'Insert the new invoice into the database and get the primary key for detail inserting.
                    selectParms = {New SqlParameter("@" & Fields.BtchKey.ToString, batchKey), New SqlParameter("@" & Fields.EntKey.ToString, invoiceRow.Item(Fields.EntKey.ToString)), New SqlParameter("@" & Fields.InvoiceDate.ToString, invoiceRow.Item(Fields.InvoiceDate.ToString)), New SqlParameter("@" & Fields.PendCrit.ToString, 0), New SqlParameter("@" & Fields.TermsDate.ToString, invoiceRow.Item(Fields.TermsDate.ToString)), New SqlParameter("@" & Fields.Remarks.ToString, invoiceRow.Item(Fields.Remarks.ToString)), New SqlParameter("@" & Fields.VendInvKey.ToString, invoiceRow.Item(Fields.VendInvKey.ToString)), New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                    ' The procedure returns the new temporary key and the invoice number in its
                    ' first row. The number may be one the database generated for a row that had
                    ' none.
                    dsRet = SqlHelper.ExecuteDataset(ApBatchTran, CommandType.StoredProcedure, Procedures.Insert.VendInvoice.ToString, selectParms)
                    vendInvoiceKey = CInt(dsRet.Tables(0).Rows(0).Item(Fields.TmpVendInvKey.ToString))
                    newInvoiceKey = dsRet.Tables(0).Rows(0).Item(Fields.VendInvKey.ToString).ToString

                    Dim foundVendorDeductionTypeKey As Integer

                    foundVendorDeductionTypeKey = IntegerValue(invoiceRow, Fields.VendDedTypeKey.ToString)
                    ' A check is found or created for this invoice only when there is no batch
                    ' check and the row names a deduction type.
                    If Not batchCheckKey.HasValue AndAlso foundVendorDeductionTypeKey > 0 Then
                        Dim dr As DataRow
                        Dim checkParms As SqlParameter()
                        Dim dsCheck As DataSet

                        dr = invoiceRow
                        ' A missing check date takes the invoice date. The row is in edit mode, so
                        ' CancelEdit undoes this change on failure.
                        If dr.Item(Fields.CheckDate.ToString) Is DBNull.Value Then
                            dr.Item(Fields.CheckDate.ToString) = dr.Item(Fields.InvoiceDate.ToString)
                        End If

                        checkParms = {New SqlParameter("@CheckTypeLkUpKey", foundVendorDeductionTypeKey), New SqlParameter("@CheckingAccountKey", dr.Item(Fields.CheckingAcctKey.ToString)), New SqlParameter("@CheckNumber", dr.Item(Fields.CheckNumber.ToString))}
                        ' The lookup by type, checking account and number runs inside the
                        ' transaction, so it sees checks inserted earlier in this batch.
                        dsCheck = GetDataSet(Procedures.Select.CheckByNumber.ToString, checkParms, CommandType.StoredProcedure, ApBatchTran)
                        If dsCheck Is Nothing OrElse dsCheck.Tables(0).Rows.Count = 0 Then
                            ' No matching check exists, so a prepaid, manually printed vendor
                            ' check is created from the row's account, number, entity and check
                            ' date.
                            checkParms = {New SqlParameter("@CheckTypeLkUpKey", foundVendorDeductionTypeKey), New SqlParameter("@BatchKey", batchKey), New SqlParameter("@CheckingAccountKey", dr.Item(Fields.CheckingAcctKey.ToString)), New SqlParameter("@EntityKey", dr.Item(Fields.EntKey.ToString)), New SqlParameter("@PayeeTypeLkUpKey", LookUpValues.PayeeTypes.Vendor), New SqlParameter("@CheckNumber", dr.Item(Fields.CheckNumber.ToString)), New SqlParameter("@CheckDate", dr.Item(Fields.CheckDate.ToString)), New SqlParameter("@Prepaid", 1), New SqlParameter("@" & Fields.PrintStatusLkUpKey.ToString, LookUpValues.PrintStatuss.Manual), New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                            dsCheck = SqlHelper.ExecuteDataset(ApBatchTran, CommandType.StoredProcedure, Procedures.Insert.Check.ToString, checkParms)
                        ElseIf EVDERELDates.DateValue(dsCheck.Tables(0).Rows(0).Item(Fields.CheckDate.ToString)) <> EVDERELDates.DateValue(dr.Item(Fields.CheckDate.ToString)) Then
                            ' The found check's date differs from the row's, so the row's date is
                            ' written and saved through the check commands.
                            dsCheck.Tables(0).Rows(0).Item(Fields.CheckDate.ToString) = EVDERELDates.DateValue(invoiceRow.Item(Fields.CheckDate.ToString))
                            'Update the Check Date since it was changed.
                            CheckCommands(insertCmd, updateCmd, deleteCmd, ApBatchTran, conn)
                            SqlHelper.UpdateDataset(insertCmd, deleteCmd, updateCmd, dsCheck, dsCheck.Tables(0).TableName)
                        End If
                        ' Both paths leave the check in dsCheck, either the one found or the one
                        ' inserted, and its key is read from there.
                        checkKey = IntegerValue(dsCheck, Fields.CheckKey.ToString)
                        dr = Nothing
                    Else
                        ' Resets to the batch check, which may be Nothing, so a check from an
                        ' earlier invoice does not carry over to this one.
                        checkKey = batchCheckKey
                    End If
                End If

                'Assign the newly assigned Vendor Invoice Number to the invoice dataset.
                invoiceRow.Item(Fields.TmpVendInvKey.ToString) = vendInvoiceKey
                ' One entry is added per line, so a key can repeat with the same number. The
                ' lookup after commit takes the first match.
                dt.Rows.Add(New Object() {vendInvoiceKey, newInvoiceKey})

                'Insert the payable detail for the current invoice.
                selectParms = {New SqlParameter("@" & Fields.TmpVendInvKey.ToString, vendInvoiceKey), New SqlParameter("@" & Fields.TermsPct.ToString, invoiceRow.Item(Fields.TermsPct.ToString)), New SqlParameter("@" & Fields.CheckKey.ToString, checkKey), New SqlParameter("@" & Fields.ExpKey.ToString, invoiceRow.Item(Fields.ExpKey.ToString)), New SqlParameter("@" & Fields.UnitKey.ToString, invoiceRow.Item(Fields.UnitKey.ToString)), New SqlParameter("@" & Fields.VendDefKey.ToString, termsKey), New SqlParameter("@" & Fields.ProgKey.ToString, invoiceRow.Item(Fields.ProgKey.ToString)), New SqlParameter("@" & Fields.PlanYr.ToString, invoiceRow.Item(Fields.PlanYr.ToString)), New SqlParameter("@" & Fields.InvoiceAmt.ToString, invoiceRow.Item(Fields.InvoiceAmt.ToString)), New SqlParameter("@" & Fields.PermitNum.ToString, invoiceRow.Item(Fields.PermitNum.ToString)), New SqlParameter("@" & Fields.VendRefund.ToString, BooleanValue(invoiceRow, Fields.VendRefund.ToString)), New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                ' Lines that joined an existing invoice get that header's termsKey and checkKey,
                ' not values from their own row.
                dsRet = SqlHelper.ExecuteDataset(ApBatchTran, CommandType.StoredProcedure, Procedures.Insert.VendTran.ToString, selectParms)
                invoiceRow.Item(Fields.VendTranKey.ToString) = dsRet.Tables(0).Rows(0).Item(Fields.VendTranKey.ToString)
            Next

            ' Validates the check left by the final header, which the in-loop validation never
            ' reaches.
            If checkKey.HasValue Then
                'Validate the Check Paid Date before assignment.
                Dim selASMParms As SqlParameter() = {New SqlParameter("@CheckKey", checkKey.Value), New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                Try
                    SqlHelper.ExecuteNonQuery(ApBatchTran, CommandType.StoredProcedure, Procedures.Validate.CheckPaidDate.ToString, selASMParms)
                Catch ex As Exception
                    'Invoice Date not in period.
                    Throw
                End Try
            End If

            ' The commit comes before blank invoice numbers are filled, so that later pass only
            ' changes rows in memory.
            ApBatchTran.Commit()
            For Each savedRow As DataRow In savedRows
                ' Accepting ends each edit, so the written keys are no longer pending changes.
                savedRow.AcceptChanges()
            Next

            'Finally, change the previously assigned number to the new number.
            dvInvoice.RowFilter = "ISNULL(" & Fields.VendInvKey.ToString & ",'') =''"
            dvInvoice.Sort = Fields.TmpVendInvKey.ToString
            ' Visits only rows that arrived without an invoice number. Each one gets the number
            ' returned for its header's temporary key.
            For Each drv As DataRowView In dvInvoice
                dt.DefaultView.RowFilter = Fields.TmpVendInvKey.ToString & "=" & drv.Item(Fields.TmpVendInvKey.ToString).ToString
                ' Every line added an entry for its temporary key, so the filtered view always has
                ' at least one row here.
                drv.Item(Fields.VendInvKey.ToString) = dt.DefaultView(0).Item(Fields.VendInvKey.ToString)
                drv.Row.AcceptChanges()
            Next
        Catch ex As Exception
            ' Errors are returned in the result instead of being thrown to the caller.
            updSpret = SystemExceptionMessage(ex)
            For Each savedRow As DataRow In savedRows
                ' Rows still in edit have their written keys and filled check dates discarded.
                ' Rows that were already accepted stay as they are.
                If savedRow.HasVersion(DataRowVersion.Proposed) Then savedRow.CancelEdit()
            Next
            ' The transaction is Nothing when the failure came before BeginTransaction, for
            ' example when Open failed.
            If Not ApBatchTran Is Nothing Then
                ApBatchTran.Rollback()
            End If
        Finally
            If conn IsNot Nothing Then
                If conn.State <> ConnectionState.Closed Then
                    conn.Close()
                End If
            End If
            conn.Dispose()
        End Try

        Return updSpret
    End Function

End Class
