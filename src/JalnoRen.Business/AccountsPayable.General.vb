' Writes edited vendor follow-up rows and vendor note rows from one DataSet back to the database
' through two update stored procedures, run one after the other on a single connection.
' ApVendorInquirySave first sends the ApHistory table's changes through SqlHelper.UpdateDataset.
' It then builds a fresh update command and sends the ApVendorNote table's changes the same way.
' The select and delete commands are given no text, so only the update commands are set up. Any
' exception is turned into the returned UpdateResults instead of being thrown, and the connection
' is closed and disposed on every path.
Option Compare Text

Imports System.Data.SqlClient
Imports NortaNix
Imports JalnoRen.Data

Partial Public Class AccountsPayable
    Inherits SasBusiness

#Region " Methods Used By The Module "


#End Region

#Region " Ap Vendor Inquiry "

    Private Function ApVendorInquirySave(ByVal ds As DataSet) As UpdateResults
        Dim cn As New SqlConnection(ConnectionString)
        Dim selectCommand As New SqlCommand
        Dim upd As New SqlCommand
        Dim del As New SqlCommand

        ' The result stays UpdateResults(0, "") unless an exception is caught, so the caller gets
        ' the initial value whenever both table updates finish.
        Dim result As New UpdateResults(0, "")

        Try
            With upd
                .Connection = cn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.ApVendorFollowUp.ToString
                ' Each parameter names its source column, so the adapter fills it from the DataRow
                ' being saved; Current-version parameters carry the edited values.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AppUserKey.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte),
                    SU.Fields.AppUserKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DueDate.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte),
                    SU.Fields.DueDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FollowUpDate.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte),
                    SU.Fields.FollowUpDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Note.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte),
                    SU.Fields.Note.ToString, DataRowVersion.Current, Nothing))
                ' The Original_ parameters read the row's Original version, so the voucher number
                ' and timestamp are sent as they were first loaded even if the row was edited
                ' since.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.VoucherNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte),
                    SU.Fields.VoucherNumber.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.TimeStamp.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte),
                    SU.Fields.TimeStamp.ToString, DataRowVersion.Original, Nothing))
                ' This parameter has no source column, so it takes the fixed
                ' SystemSettings.CurrentUserKey value for every row in the batch.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte),
                "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            ' The connection is opened once here and shared by both UpdateDataset calls.
            cn.Open()
            SqlHelper.UpdateDataset(selectCommand, del, upd, ds, SU.Tables.ApHistory.ToString)

            ' A new command object is built instead of clearing the old one, so none of the
            ' ApHistory parameters carry over into the note update.
            upd = New SqlCommand
            With upd
                .Connection = cn
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.ApVendorNote.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.VendorNoteKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte),
                    SU.Fields.VendorNoteKey.ToString, DataRowVersion.Current, Nothing))
                ' The note dates are sent as SQL Date, while DueDate and FollowUpDate in the first
                ' command are sent as Int.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EntryDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte),
                    SU.Fields.EntryDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.ReminderDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte),
                    SU.Fields.ReminderDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.VendorNote.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte),
                    SU.Fields.VendorNote.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.VoucherNumber.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte),
                    SU.Fields.VoucherNumber.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.TimeStamp.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte),
                    SU.Fields.TimeStamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte),
                "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            SqlHelper.UpdateDataset(selectCommand, del, upd, ds, SU.Tables.ApVendorNote.ToString)
        Catch ex As Exception
            ' This catches a failure from either table's update; if the note update fails, the
            ' ApHistory call has already run.
            result = SystemExceptionMessage(ex)
        Finally
            ' The connection is closed only if it is still open, and Dispose then runs in every
            ' case.
            If Not cn Is Nothing AndAlso Not cn.State = ConnectionState.Closed Then cn.Close()
            cn.Dispose()
        End Try

        Return result
    End Function

#End Region

End Class
