' Builds the three stored-procedure commands used to insert, update and delete NE_StaffAssignment
' rows, and hands them back through the ByRef arguments. All three share the connection and
' transaction passed in, so their writes commit or roll back with whatever else runs in that
' transaction. Parameters that name a source column and row version can be filled from each
' DataRow by a DataAdapter that uses these commands. The return-value and current-user parameters
' are not tied to any column. The connection must be open, and the transaction still active,
' before any command is executed.
Imports NortaNix

Partial Public Class Payroll
    Inherits SasBusiness

#Region "NE_StaffAssignment Stored Procedures and Parameters"

#Region "Create Stored Procedures and Parameters"

    ''' <summary>
    ''' Create stored procedures and parameters for NE_StaffAssignment.
    ''' </summary>
    ''' <param name="cnMain">The connection to the database. </param>
    ''' <param name="trans">Transaction. </param>
    ''' <param name="comInsert">The SqlCommand object for inserting records. </param>
    ''' <param name="comUpdate">The SqlCommand object for updating records. </param>
    ''' <param name="comDelete">The SqlCommand object for deleting records. </param>
    Friend Sub PrNeStaffAssignmentProcs(ByRef cnMain As SqlClient.SqlConnection, ByRef trans As SqlClient.SqlTransaction, _
				ByRef comInsert As SqlClient.SqlCommand, _
				ByRef comUpdate As SqlClient.SqlCommand, _
				ByRef comDelete As SqlClient.SqlCommand)
        ' New instances replace whatever commands the caller's variables held, so each call starts
        ' from empty parameter collections.
        comInsert = New SqlClient.SqlCommand
        comUpdate = New SqlClient.SqlCommand
        comDelete = New SqlClient.SqlCommand
        With comInsert
            .Connection = cnMain
            ' SqlClient rejects execution if this transaction does not belong to cnMain, so both
            ' arguments must come from the same session.
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            ' NameOf yields only the last identifier, so the text sent to the server is the bare
            ' name Insert, not a qualified path.
            .CommandText = NameOf(SU.Procedures.Insert)
            ' Has no source column, so it is never read from a row; after execution it holds the
            ' integer the procedure returns.
            .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' The size of 10 is ignored for fixed-length types such as Int and Date; only the
            ' VarChar sizes limit what is sent.
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DatabaseID.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DatabaseID.ToString, DataRowVersion.Current, Nothing))
            ' With an explicit size, longer strings are cut to fit: a six-character limit like
            ' StaffID's turns an eight-character value into its first six.
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.COID.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.COID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.StartDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StartDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EndDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EndDate.ToString, DataRowVersion.Current, Nothing))
            ' TinyInt holds 0 to 255, so a row value such as 300 fails when the command runs
            ' instead of being stored.
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.FTTranKey.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FTTranKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.LockedBy.ToString, SqlDbType.VarChar, 7, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LockedBy.ToString, DataRowVersion.Current, Nothing))
            ' The value is read from SystemSettings when this method runs, not at execution, so
            ' commands built earlier keep the user key current at that time.
            .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            ' SqlClient binds stored-procedure parameters by name, so this sitting after
            ' @CurrentUserKey here but before it in the update command does not matter; the names
            ' must match the procedure's.
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.StaffID.ToString, SqlDbType.VarChar, 6, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StaffID.ToString, DataRowVersion.Current, Nothing))
        End With
        'Create a SqlCommand object to update NE_StaffAssignment record
        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            ' Sends the bare name Update, for the same NameOf reason as the insert command.
            .CommandText = NameOf(SU.Procedures.Update)
            .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' Unlike the insert, which sends no key, update and delete pass the row key so the
            ' procedure can target one record.
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.StaffAssignmentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StaffAssignmentKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.DatabaseID.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DatabaseID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.COID.ToString, SqlDbType.VarChar, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.COID.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.StartDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StartDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EndDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EndDate.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.FTTranKey.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FTTranKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.LockedBy.ToString, SqlDbType.VarChar, 7, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LockedBy.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.StaffID.ToString, SqlDbType.VarChar, 6, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StaffID.ToString, DataRowVersion.Current, Nothing))
            ' DataRowVersion.Original makes the adapter supply the value as it was first loaded,
            ' not the edited one, so the procedure sees what the caller originally read.
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.NumericCode.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NumericCode.ToString, DataRowVersion.Original, Nothing))
            ' Sent as SmallDateTime, which keeps time only to the minute, so seconds in the row's
            ' value are not passed on.
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
        'Create a SqlCommand object to delete NE_StaffAssignment record
        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            ' Sends the bare name Delete, for the same NameOf reason as the insert command.
            .CommandText = NameOf(SU.Procedures.Delete)
            .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' Only the key and the original values are passed; a deleted row has no current
            ' version for a DataAdapter to read.
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.StaffAssignmentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StaffAssignmentKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.NumericCode.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.NumericCode.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.LastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdate.ToString, DataRowVersion.Original, Nothing))
            ' The same user key is attached to all three commands, taken once when they are built.
            .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
    End Sub

#End Region

#End Region

End Class
