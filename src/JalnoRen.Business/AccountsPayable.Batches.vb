' Saves an accounts payable batch header, held in the first table of the DataSet, through insert,
' update and delete stored procedures inside one serializable transaction, then does follow-up
' work that depends on the batch type. For IN batches the invoice batch key is resolved through
' ApInvoiceBatchCheckKey. A modified header is resolved before the header save, and an added
' header after it. When a modified header's former key is replaced, that former key is sent to a
' validation procedure. For MM batches each payment detail row is linked to or unlinked from the
' batch through a reset procedure, according to its Expense flag. The DataSet is copied before any
' database work. On failure the transaction is rolled back, the DataSet is rebuilt from the copy,
' and the error is returned in the UpdateResults.
#Region " Options "

Option Strict On
Option Explicit On 
Option Compare Text

#End Region

Imports System.Data.SqlClient
Imports NortaNix
Imports JalnoRen.Data

Partial Public Class AccountsPayable
    Inherits SasBusiness

#Region " Business Code "

    ''' <summary>
    ''' Updates, inserts and deletes (and conditionally validates) rows in the Invoice batch Dataset and it's children
    ''' Will also update rows in the child tables if necessary (for Writeoffs)
    ''' </summary>
    ''' <param name="ds">The Dataset</param>
    Friend Function ApBatchesSave(ByVal ds As DataSet, ByVal BatchType As SU.LookUpValues.BatchTypes) As NortaNix.UpdateResults

        ' The connection is created outside the Try, but it is only opened inside it, and the
        ' Finally block always closes and disposes it.
        Dim SqlConnection As New SqlConnection(ConnectionString)

        '' tSql DB Commands
        Dim InsertCommand As New SqlClient.SqlCommand
        ' All three commands are built once and reused for both the first header save and the
        ' second IN save pass, so they share the same connection and transaction.
        Dim UpdateCommand As New SqlClient.SqlCommand
        Dim DeleteCommand As New SqlClient.SqlCommand

        ' Starts as the success result (0, ""); only the Catch block replaces it, so a committed
        ' save returns this value unchanged.
        Dim tResults As New NortaNix.UpdateResults(0, "")

        ' Stays Nothing until BeginTransaction succeeds, which lets the Catch block skip the
        ' rollback when opening the connection failed.
        Dim Transaction As SqlTransaction = Nothing

        Dim tCopyTable As DataTable
        ' Stays Nothing until the copy is made, so a failure before that point leaves the caller's
        ' DataSet as it is rather than clearing it.
        Dim tCopySet As DataSet = Nothing
        Dim tRow As DataRow

        ' Holds the result of ApInvoiceBatchCheckKey, where a value of zero or less means no
        ' invoice batch key was found. tOriginalKey stays zero unless a modified IN header carried
        ' a key.
        Dim pBatchkey As Integer
        Dim tOriginalKey As Integer

        '' Check for added rows
        If ds.Tables(0).Rows.Count > 0 Then

            ' DataZeroNulls runs once on the whole header table as soon as any Added row is found,
            ' and Exit For stops the scan. Because this runs before the Try, an exception here
            ' goes straight to the caller, and the nulled values become part of the copies taken
            ' below.
            For Each R As DataRow In ds.Tables(0).Rows
                If R.RowState = DataRowState.Added Then

                    '' Changes any empty, nullable fields to Nulls, which will reduce the number of datasets UPDATED
                    DataZeroNulls(ds.Tables(0))

                    Exit For
                End If
            Next
        End If

        ' Everything from here to the commit either succeeds as a unit or is rolled back, with the
        ' DataSet restored from tCopySet.
        Try

            '' make a copy to look for changes in the keys
            tCopyTable = ds.Tables(0).Copy
            '' keep the whole dataset as it was, so a failed save leaves the caller's changes pending
            tCopySet = ds.Copy
            ' The copies are taken before the connection opens, so they hold the row states and
            ' values exactly as the caller passed them, after the null conversion.
            SqlConnection.Open()

            ' Serializable isolation keeps the rows read by the key checks locked against other
            ' writers until the commit or rollback, so the key chosen cannot be taken by another
            ' save meanwhile.
            Transaction = SqlConnection.BeginTransaction(IsolationLevel.Serializable)

            ' Both keys are reset to zero, which the later IN branch reads as "no key".
            pBatchkey = 0
            tOriginalKey = 0

            ' Row 0 of the header table is treated as the batch header. Only modified IN headers
            ' are resolved here, while added headers are resolved after the first save instead.
            If BatchType = SU.LookUpValues.BatchTypes.IN AndAlso tCopyTable.Rows(0).RowState = DataRowState.Modified Then

                ' remember the invoice batch key we started with
                tOriginalKey = EVDEREL.EVDERELNumbers.IntegerValue(tCopyTable.Rows(0), SU.Fields.Invoicebatchkey.ToString)

                ' The batch key is read from the DataSet as it stands now and passed to the key
                ' check as the batch being saved.
                Dim tModifiedBatchkey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(ds, SU.Fields.Batchkey.ToString)

                ' See if we are using an existing batchkey (Invoice counter on the proc file)
                pBatchkey = ApInvoiceBatchCheckKey(ds, tCopyTable, Transaction, SqlConnection, tModifiedBatchkey)

                ' A positive result is written into the row before the save, so the update
                ' procedure receives it. Otherwise the column is set to DBNull; for example, a
                ' check returning 0 saves the header with no invoice batch key rather than a zero.
                If pBatchkey > 0 Then
                    ds.Tables(0).Rows(0).Item(SU.Fields.Invoicebatchkey.ToString) = pBatchkey
                Else
                    ds.Tables(0).Rows(0).Item(SU.Fields.Invoicebatchkey.ToString) = DBNull.Value
                End If
            End If

            ' Each parameter that names a source column takes its value from the Current version
            ' of the row being inserted. Batchtype and CurrentUserKey carry fixed values, from the
            ' argument and the system settings.
            With InsertCommand
                .Connection = SqlConnection
                .Transaction = Transaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.Batches.ToString
                ' The return-value parameter receives the stored procedure's integer return code
                ' for each row.
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Batchtype.ToString, BatchType.ToString))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Batchdescription.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Batchdescription.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Startdate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Startdate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Batchdate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Batchdate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Postingdate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Postingdate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Opened.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Opened.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Printed.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Printed.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Reviewed.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Reviewed.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Locked.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Locked.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Userkey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Userkey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Checkbatchkey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Checkbatchkey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Invoicebatchkey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Invoicebatchkey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Paymentbatchkey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Paymentbatchkey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Invoicedate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Invoicedate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Duedate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Duedate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Enddate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Enddate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Apdate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Apdate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Glpostingdate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Glpostingdate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Batchnumber.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Batchnumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Manual.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Manual.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Paymentbatchclosed.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Paymentbatchclosed.ToString, DataRowVersion.Current, Nothing))
                ' The current user key is a fixed value, not a column, so every inserted row is
                ' stamped with the same user.
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' The update procedure receives the batch key plus the Original versions of the lock
            ' and last-changed columns, so it can compare them with what is stored. Unlike the
            ' insert, it sends no Batchtype, Batchdate or Opened.
            With UpdateCommand
                .Connection = SqlConnection
                .Transaction = Transaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.Batches.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Batchkey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Batchkey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Batchdescription.ToString, SqlDbType.VarChar, 50, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Batchdescription.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Startdate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Startdate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Postingdate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Postingdate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Printed.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Printed.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Reviewed.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Reviewed.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Locked.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Locked.ToString, DataRowVersion.Current, Nothing))
                ' These lock values come from DataRowVersion.Original, that is, the values as
                ' loaded, not any edits made since.
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.Batchlockedby.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Batchlockedby.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.Batchlockeddate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Batchlockeddate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Userkey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Userkey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Checkbatchkey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Checkbatchkey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Invoicebatchkey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Invoicebatchkey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Paymentbatchkey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Paymentbatchkey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Invoicedate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Invoicedate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Duedate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Duedate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Enddate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Enddate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Apdate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Apdate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Glpostingdate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Glpostingdate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Batchnumber.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Batchnumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Manual.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Manual.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Paymentbatchclosed.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Paymentbatchclosed.ToString, DataRowVersion.Current, Nothing))
                ' The last-changed pair is also taken from the Original version, alongside the
                ' lock pair above.
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.Lastchangedby.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Lastchangedby.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.Lastchangeddate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Lastchangeddate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' The delete procedure gets the key plus the Original lock and last-changed values,
            ' the same pairs the update sends.
            With DeleteCommand
                .Connection = SqlConnection
                .Transaction = Transaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.Batches.ToString
                .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.Batchkey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Batchkey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.Batchlockedby.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Batchlockedby.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.Batchlockeddate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Batchlockeddate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.Lastchangedby.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Lastchangedby.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.Lastchangeddate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Lastchangeddate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
            End With

            ' now update the master table
            SqlHelper.UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, ds.Tables(0).TableName)

            ' Now check for added detail rows and update the foreign key FROM the child
            Select Case BatchType

                ' This runs after the header table has been saved through the three commands
                ' above, so the batch key read next reflects that save.
                Case SU.LookUpValues.BatchTypes.IN

                    ' An empty header table skips all IN follow-up work. The earlier branch
                    ' guarded on row 0 of the copy, which this branch also uses.
                    If ds.Tables(0).Rows.Count <> 0 Then

                        ' This value is read after the first save and is the batch key handed to
                        ' the key check for a newly added header.
                        Dim tbatchkey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(ds, SU.Fields.Batchkey.ToString)

                        ' The copy still holds the row state from before the save, so this tells
                        ' added headers apart even after the save has run.
                        If tCopyTable.Rows(0).RowState = DataRowState.Added Then

                            ' See if we are using an existing batchkey (Invoice counter on the proc file)
                            pBatchkey = ApInvoiceBatchCheckKey(ds, tCopyTable, Transaction, SqlConnection, tbatchkey)

                            ' Only a positive key is written. When none is found, the added header
                            ' keeps whatever invoice batch key it was inserted with.
                            If pBatchkey > 0 Then
                                ds.Tables(0).Rows(0).Item(SU.Fields.Invoicebatchkey.ToString) = pBatchkey
                                ' A second save pass sends the newly assigned invoice batch key to
                                ' the database within the same transaction.
                                SqlHelper.UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, ds.Tables(0).TableName)
                            End If

                        ElseIf tCopyTable.Rows(0).RowState = DataRowState.Modified AndAlso (tOriginalKey > 0 And Not (tOriginalKey = pBatchkey)) Then

                            ' the invoice batch key changed, validate the one we had before
                            Dim Params() As SqlClient.SqlParameter = New SqlParameter() { _
                                New SqlParameter("@" & SU.Fields.Invoicebatchkey.ToString, tOriginalKey), _
                                New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}

                            ' Runs only for a modified header whose starting key was positive and
                            ' differs from the key now assigned. For example, with a start of 12
                            ' and a check returning 15 or 0, key 12 is validated, while a check
                            ' returning 12 skips this call.
                            SqlHelper.ExecuteNonQuery(Transaction, CommandType.StoredProcedure, SU.Procedures.Validate.Invoicebatchkey.ToString, Params)
                        End If
                    End If

                ' MM batches link payment detail rows to the batch. The header key written here
                ' comes from row 0 of the saved header table.
                Case SU.LookUpValues.BatchTypes.MM

                    ' The same array variable is rebuilt for each detail row, so no parameter
                    ' values carry over between rows.
                    Dim Params() As SqlClient.SqlParameter

                    ' Each row of the payment details table is visited. The header save above does
                    ' not send this table.
                    For Each tRow In ds.Tables(SU.Tables.APPMTDetails.ToString).Rows
                        ' Apentrykey starts as DBNull, which the non-expense branch sends to clear
                        ' the link. The Original_ parameters are filled from the row's current
                        ' values, and they identify the detail row to the procedure.
                        Params = New SqlParameter() { _
                            New SqlParameter("@" & SU.Fields.Batchkey.ToString, tRow(SU.Fields.Batchkey.ToString)), _
                            New SqlParameter("@" & SU.Fields.Apentrykey.ToString, DBNull.Value), _
                            New SqlParameter("@Original_" & SU.Fields.Apmtkey.ToString, tRow(SU.Fields.Apmtkey.ToString)), _
                            New SqlParameter("@Original_" & SU.Fields.InvoiceNumber.ToString, tRow(SU.Fields.InvoiceNumber.ToString)), _
                            New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}

                        ' A DBNull Expense value makes CBool throw, and the whole save then rolls
                        ' back through the Catch block.
                        If Not CBool(tRow(SU.Fields.Expense.ToString)) Then
                            ' A non-expense row that is still linked is reset in the database with
                            ' a null entry key. A non-expense row that is already unlinked is
                            ' skipped.
                            If tRow(SU.Fields.Apentrykey.ToString) IsNot DBNull.Value Then
                                ' reset other "children" columns
                                SqlHelper.ExecuteNonQuery(Transaction, CommandType.StoredProcedure, SU.Procedures.Update.Apentrydetailreset.ToString, Params)
                                ' The in-memory row is cleared to match what the procedure was
                                ' just sent.
                                tRow.Item(SU.Fields.Apentrykey.ToString) = DBNull.Value

                            End If

                        Else
                            ' An expense row already carrying an entry key is left alone. Only an
                            ' unlinked one is linked here.
                            If tRow.Item(SU.Fields.Apentrykey.ToString) Is DBNull.Value Then
                                ' The link value is the header's Batchkey, which the same value is
                                ' then copied into the detail row so memory and database agree.
                                Params(1).Value = ds.Tables(0).Rows(0).Item(SU.Fields.Batchkey.ToString)
                                tRow.Item(SU.Fields.Apentrykey.ToString) = Params(1).Value
                                ' This is the same reset procedure used for unlinking, now called
                                ' with the header's batch key in place of DBNull.
                                SqlHelper.ExecuteNonQuery(Transaction, CommandType.StoredProcedure, SU.Procedures.Update.Apentrydetailreset.ToString, Params)
                            End If
                        End If
                    Next

                    ' The detail edits made above were already written by the procedures, so
                    ' accepting them keeps a later save from treating them as pending.
                    ds.Tables(SU.Tables.APPMTDetails.ToString).AcceptChanges()

            End Select

            ' Committing only after all header and detail work is done means a failure at any step
            ' above undoes the whole save.
            Transaction.Commit()

        Catch ex As Exception
            ' The exception is turned into the returned UpdateResults rather than rethrown, so
            ' callers must inspect the result to detect failure.
            tResults = SystemExceptionMessage(ex)
            '' rollback the transaction
            If Transaction IsNot Nothing Then
                ' A rollback is attempted only when a transaction was actually begun.
                Transaction.Rollback()
            End If
            '' put back the rows and row states from before the save
            If tCopySet IsNot Nothing Then
                ' Clearing and then merging the copy restores the pre-save rows with their Added,
                ' Modified and Deleted states, so the caller can retry. Keys written during the
                ' failed attempt, such as Invoicebatchkey and Apentrykey, are discarded.
                ds.Clear()
                ds.Merge(tCopySet)
            End If
        Finally
            ' The connection is closed only when it is not already closed, for example when Open
            ' itself failed.
            If SqlConnection IsNot Nothing AndAlso SqlConnection.State <> ConnectionState.Closed Then
                SqlConnection.Close()
            End If
            ' Dispose runs on every path, success or failure, after the close.
            SqlConnection.Dispose()
        End Try

        ' The result is (0, "") after a commit, or the converted exception message after a
        ' rollback.
        Return tResults

    End Function

#End Region

End Class
