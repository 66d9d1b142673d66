' Saves payroll tax rows and their selected text cross references to SQL Server inside one
' transaction, so either every change is kept or none is. PrTaxesSave builds stored-procedure
' insert, update and delete commands bound to the columns of the DataSet's first table, and
' SqlHelper.UpdateDataset applies each row's change. When that table has rows, the method takes
' the first row's PrTaxesKey and walks the selected rows of the cross-reference table. For each
' row it calls one insert, update or delete procedure, then runs a second UpdateDataset over a
' copy of that table. Every command and ExecuteStoredProcedure call shares one connection and
' transaction, and any exception rolls the whole save back and is returned in the UpdateResults.
' Option Compare Text makes Visual Basic string comparisons in this file case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports EVDEREL
Imports NortaNix

Partial Public Class Payroll
    Inherits SasBusiness

#Region " Tax Functions "

    ''' <summary>
    ''' Expects a DataSet whose first table holds the tax rows with their RowState set by edits,
    ''' and, when that table has rows, a CrossReference table as well. If the CrossReference table
    ''' is missing, Tables returns Nothing and Copy throws, so the save is caught and rolled back.
    ''' Returns the default UpdateResults on success, or the one built from the exception on
    ''' failure.
    ''' </summary>
    Private Function PrTaxesSave(ByVal ds As DataSet) As UpdateResults
        ' The connection is opened inside Try so a failure to open lands in Catch, and it is
        ' disposed in Finally on every path.
        Dim cn As New SqlConnection(ConnectionString)
        ' Starts as Nothing so Catch can tell whether BeginTransaction was reached; if Open fails
        ' there is nothing to roll back.
        Dim trans As SqlTransaction = Nothing
        ' These commands go to the data adapter inside SqlHelper.UpdateDataset, which picks one
        ' per row by RowState: Added rows run the insert, Modified rows the update and Deleted
        ' rows the delete.
        Dim insertTaxCommand As New SqlCommand
        Dim updateTaxCommand As New SqlCommand
        Dim deleteTaxCommand As New SqlCommand
        ' Only Catch replaces this value, so a caller sees Nothing and an empty message when every
        ' step committed.
        Dim result As New UpdateResults(Nothing, String.Empty)

        Try
            cn.Open()
            ' Every command and procedure call below enlists in this transaction; a SqlCommand on
            ' a connection with a pending local transaction must have its Transaction set, or it
            ' throws.
            trans = cn.BeginTransaction

            ' Insert sends every editable tax column but no PrTaxesKey and no Original_ values.
            With insertTaxCommand
                .Connection = cn
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.PrTaxesAdd.ToString
                ' Receives the procedure's RETURN status; its source column is empty, so the
                ' adapter maps it to no column of the row.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
                ' Each input parameter is named "@" plus the field name and uses that same name as
                ' its source column, so the adapter copies the column's Current value from each
                ' row, and the procedure's parameter names must match the column names.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PrTaxKey.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PrTaxKey.ToString, DataRowVersion.Current, Nothing))
                ' Size caps the string sent for input parameters: a 45-character description
                ' reaches the procedure as its first 40 characters.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PrTaxDesc.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.PrTaxDesc.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.WenManGrpKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.WenManGrpKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Inactive.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Inactive.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FinEntityKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.FinEntityKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.StateCode.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, 0, 0, SU.Fields.StateCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CrossReferenceText.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, 0, 0, SU.Fields.CrossReferenceText.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PayDay1.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PayDay1.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PayDay2.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PayDay2.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AcctStructKey.ToString, SqlDbType.VarChar, 36, ParameterDirection.Input, False, 0, 0, SU.Fields.AcctStructKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CashAcctKey.ToString, SqlDbType.VarChar, 36, ParameterDirection.Input, False, 0, 0, SU.Fields.CashAcctKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.UseAddl.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.UseAddl.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AutoPayrollLiability.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.AutoPayrollLiability.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.UseExempt.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.UseExempt.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EICAvailable.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.EICAvailable.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FiledAndPaidElectronically.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.FiledAndPaidElectronically.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.W2ReportByWenDep.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.W2ReportByWenDep.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SourceTax.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.SourceTax.ToString, DataRowVersion.Current, Nothing))

                ' An empty source column plus a fixed value means every inserted row is stamped
                ' with the same SystemSettings.CurrentUserKey, read when the command was built.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Update sends PrTaxesKey to identify the row, the same editable columns as insert,
            ' and the row's original creation stamps.
            With updateTaxCommand
                .Connection = cn
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.PrTaxesUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PrTaxesKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PrTaxesKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PrTaxKey.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PrTaxKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PrTaxDesc.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, SU.Fields.PrTaxDesc.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.WenManGrpKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.WenManGrpKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Inactive.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.Inactive.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FinEntityKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.FinEntityKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.StateCode.ToString, SqlDbType.VarChar, 15, ParameterDirection.Input, False, 0, 0, SU.Fields.StateCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CrossReferenceText.ToString, SqlDbType.VarChar, 20, ParameterDirection.Input, False, 0, 0, SU.Fields.CrossReferenceText.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PayDay1.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PayDay1.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PayDay2.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PayDay2.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AcctStructKey.ToString, SqlDbType.VarChar, 36, ParameterDirection.Input, False, 0, 0, SU.Fields.AcctStructKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CashAcctKey.ToString, SqlDbType.VarChar, 36, ParameterDirection.Input, False, 0, 0, SU.Fields.CashAcctKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.UseAddl.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.UseAddl.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AutoPayrollLiability.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.AutoPayrollLiability.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.UseExempt.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.UseExempt.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EICAvailable.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.EICAvailable.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FiledAndPaidElectronically.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.FiledAndPaidElectronically.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.W2ReportByWenDep.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.W2ReportByWenDep.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SourceTax.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, 0, 0, SU.Fields.SourceTax.ToString, DataRowVersion.Current, Nothing))

                ' DataRowVersion.Original gives the values the row held when loaded, before any
                ' edit, so the procedure receives the creation stamp the row was read with rather
                ' than an edited one.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.WhenCreated.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.WhenCreated.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.WhoCreated.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.WhoCreated.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' Delete identifies the row by PrTaxesKey and the original creation stamps. This
            ' command is passed to UpdateDataset as its second argument and the update command as
            ' its third, matching SqlHelper's insert, delete, update order; swapping them would
            ' run the wrong procedure for a row state.
            With deleteTaxCommand
                .Connection = cn
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.PrTaxesDelete.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.PrTaxesKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PrTaxesKey.ToString, DataRowVersion.Current, Nothing))

                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.WhenCreated.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.WhenCreated.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.WhoCreated.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.WhoCreated.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            'here we make the updates to the database this top line is the command to do it.
            SqlHelper.UpdateDataset(insertTaxCommand, deleteTaxCommand, updateTaxCommand, ds, ds.Tables(0).TableName)

            ' Cross references are processed only when the tax table has at least one row; with
            ' zero rows only the tax changes are committed.
            If ds.Tables(0).Rows.Count > 0 Then
                ' Read after the tax rows are saved, and only from the first row. If the table
                ' holds rows with keys 7 and 9, every cross-reference call below uses 7. A DBNull
                ' here makes CType throw, which rolls back the save.
                Dim PrTaxesKey As Integer = CType(ds.Tables(0).Rows(0).Item(SU.Fields.PrTaxesKey.ToString), Integer)
                Dim cds As New DataSet("CrossReferences")
                ' Copy detaches the cross-reference rows into their own one-table DataSet, so the
                ' second UpdateDataset can address it by name, and changes made to ctbl leave the
                ' caller's table untouched.
                Dim ctbl As DataTable = ds.Tables(SU.Tables.CrossReference.ToString).Copy
                cds.Tables.Add(ctbl)

                Dim crView As New DataView(ctbl)
                ' Keeps only rows whose Selected equals 1; unselected rows get no explicit
                ' procedure call in the loop below.
                crView.RowFilter = SU.Fields.Selected.ToString & "=1 "

                ' Each selected row picks its action from two columns. If InTable is true and
                ' CrossReferenceKey is DBNull, the row is inserted; if InTable is true and a key
                ' is present, it is updated; if InTable is false, it is deleted. For example,
                ' Selected=1, InTable=1 and a DBNull key runs the add procedure.
                For Each drv As DataRowView In crView
                    If EVDERELMisc.BooleanValue(drv.Row, SU.Fields.InTable.ToString) Then
                        If drv.Item(SU.Fields.CrossReferenceKey.ToString) Is DBNull.Value Then
                            ' Passing trans puts these calls in the same transaction as the tax
                            ' rows, so a failing procedure here also undoes the tax save.
                            ' Parameter types are inferred from the values.
                            ExecuteStoredProcedure(SU.Procedures.Insert.PrTaxesTextCrossReferenceAdd.ToString, New SqlParameter() { _
                                New SqlParameter("@" & SU.Fields.PrTaxesTextTypeKey.ToString, drv.Item(SU.Fields.PrTaxesTextTypeKey.ToString)), _
                                New SqlParameter("@" & SU.Fields.Nbr.ToString, drv.Item(SU.Fields.Nbr.ToString)), _
                                New SqlParameter("@" & SU.Fields.Seq.ToString, drv.Item(SU.Fields.Seq.ToString)), _
                                New SqlParameter("@" & SU.Fields.PrTaxesKey.ToString, PrTaxesKey), _
                                New SqlParameter("@" & SU.Fields.Text.ToString, drv.Item(SU.Fields.Text.ToString)), _
                                New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}, trans)
                        Else
                            ' Sends the same five values as the insert. The row is named by text
                            ' type, Nbr, Seq and tax key, and CrossReferenceKey only decides
                            ' between update and insert.
                            ExecuteStoredProcedure(SU.Procedures.Update.PrTaxesTextCrossReferenceUpdate.ToString, New SqlParameter() { _
                                New SqlParameter("@" & SU.Fields.PrTaxesTextTypeKey.ToString, drv.Item(SU.Fields.PrTaxesTextTypeKey.ToString)), _
                                New SqlParameter("@" & SU.Fields.Nbr.ToString, drv.Item(SU.Fields.Nbr.ToString)), _
                                New SqlParameter("@" & SU.Fields.Seq.ToString, drv.Item(SU.Fields.Seq.ToString)), _
                                New SqlParameter("@" & SU.Fields.PrTaxesKey.ToString, PrTaxesKey), _
                                New SqlParameter("@" & SU.Fields.Text.ToString, drv.Item(SU.Fields.Text.ToString)), _
                                New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}, trans)
                        End If
                    Else
                        ' Delete omits Text and names the row by the same four values used for
                        ' insert and update.
                        ExecuteStoredProcedure(SU.Procedures.Delete.PrTaxesTextCrossReferenceDelete.ToString, New SqlParameter() { _
                                               New SqlParameter("@" & SU.Fields.PrTaxesTextTypeKey.ToString, drv.Item(SU.Fields.PrTaxesTextTypeKey.ToString)), _
                                               New SqlParameter("@" & SU.Fields.Nbr.ToString, drv.Item(SU.Fields.Nbr.ToString)), _
                                               New SqlParameter("@" & SU.Fields.Seq.ToString, drv.Item(SU.Fields.Seq.ToString)), _
                                               New SqlParameter("@" & SU.Fields.PrTaxesKey.ToString, PrTaxesKey), _
                                               New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}, trans)
                    End If

                Next

                ' Works on a view over ctbl, the copy, so whatever it changes reaches only the
                ' table saved by the second UpdateDataset, not ds.
                ClearUnselected(crView, SU.Fields.InTable.ToString)

                ' Only the view is released here; ctbl and cds are still used by the second
                ' UpdateDataset.
                crView.Dispose()

                ' New commands replace the tax ones so that parameter collections built for the
                ' tax table do not carry over to the cross-reference table, whose columns differ.
                insertTaxCommand = New SqlCommand
                updateTaxCommand = New SqlCommand
                deleteTaxCommand = New SqlCommand
                With insertTaxCommand
                    .Connection = cn
                    .Transaction = trans
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Insert.PrTaxesTextCrossReferenceAdd.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
                    ' Nbr and Seq are bound to source columns, so each row's own values are sent
                    ' when the adapter applies it.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Nbr.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Nbr.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Seq.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Seq.ToString, DataRowVersion.Current, Nothing))
                    ' Bound to a fixed value, not a source column: every inserted cross-reference
                    ' row gets the first tax row's key, whatever its own PrTaxesKey column holds.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PrTaxesKey.ToString, PrTaxesKey))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PrTaxesTextTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PrTaxesTextTypeKey.ToString, DataRowVersion.Current, Nothing))
                    ' VarChar with size 0 lets the size be inferred from each value, so Text is
                    ' not cut short the way the 40-character description is.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Text.ToString, SqlDbType.VarChar, 0, ParameterDirection.Input, False, 0, 0, SU.Fields.Text.ToString, DataRowVersion.Current, Nothing))

                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                With updateTaxCommand
                    .Connection = cn
                    .Transaction = trans
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Update.CvApOfficeContactUpdate.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
                    ' The adapter's update and delete name the row by CrossReferenceKey, unlike
                    ' the procedure calls in the loop, which use text type, Nbr, Seq and tax key.
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.CrossReferenceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CrossReferenceKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Nbr.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Nbr.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Seq.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.Seq.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PrTaxesKey.ToString, PrTaxesKey))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.PrTaxesTextTypeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.PrTaxesTextTypeKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.Text.ToString, SqlDbType.VarChar, 0, ParameterDirection.Input, False, 0, 0, SU.Fields.Text.ToString, DataRowVersion.Current, Nothing))

                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.WhenCreated.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.WhenCreated.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.WhoCreated.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.WhoCreated.ToString, DataRowVersion.Original, Nothing))

                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                ' Passed as the second argument to the second UpdateDataset, which runs over cds
                ' using ctbl's table name. The commit that follows is reached only after both
                ' UpdateDataset calls and the loop succeed.
                With deleteTaxCommand
                    .Connection = cn
                    .Transaction = trans
                    .CommandType = CommandType.StoredProcedure
                    .CommandText = SU.Procedures.Delete.CvApOfficeDelete.ToString
                    .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, String.Empty, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@" & SU.Fields.CrossReferenceKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.CrossReferenceKey.ToString, DataRowVersion.Current, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.WhenCreated.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.WhenCreated.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.WhoCreated.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, SU.Fields.WhoCreated.ToString, DataRowVersion.Original, Nothing))
                    .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, String.Empty, DataRowVersion.Current, SystemSettings.CurrentUserKey))
                End With

                'here we make the updates to the database this top line is the command to do it.
                SqlHelper.UpdateDataset(insertTaxCommand, deleteTaxCommand, updateTaxCommand, cds, ctbl.TableName)
            End If

            'if we made it here we can commit our database work
            trans.Commit()

        Catch ex As Exception
            ' Reached from any failure after Try begins, including a failing procedure, a DBNull
            ' key or a missing table. The exception is turned into the returned result rather than
            ' rethrown.
            result = SystemExceptionMessage(ex)
            ' trans is still Nothing when Open or BeginTransaction failed; otherwise the rollback
            ' undoes the tax rows and cross references together because commit never ran.
            If Not trans Is Nothing Then
                trans.Rollback()
            End If
        Finally
            ' Closes only a connection that is not already closed, then disposes it on every path,
            ' whether the save committed or rolled back.
            If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try

        ' The same object reports both outcomes, so callers must inspect it; no exception escapes
        ' this method.
        Return result

    End Function

#End Region


End Class
