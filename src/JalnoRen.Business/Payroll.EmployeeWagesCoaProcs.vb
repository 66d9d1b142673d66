' Builds the insert, update and delete stored-procedure commands for an employee wage's account
' rows and hands them back to the caller through ByRef arguments. All three share the caller's
' connection and transaction, so whatever the caller commits or rolls back covers every change
' made with them. Apart from the fixed wage key and the current user key, parameter values are not
' set here. They come from the row being saved through each parameter's source column.
Option Compare Text

Imports System.Data.SqlClient
Imports NortaNix


Partial Public Class Payroll
    Inherits SasBusiness

#Region "PRIVATE/PROTECTED PROCS"

#Region "WAGES"

    ''' <summary>
    ''' Any commands already held in the three ByRef arguments are replaced, not reused.
    ''' EmployeeWageKey is used only by the insert command.
    ''' </summary>
    Private Sub PrEmployeeWagesCoaProcs(ByRef comInsert As SqlClient.SqlCommand, _
        ByRef comUpdate As SqlClient.SqlCommand, ByRef comDelete As SqlClient.SqlCommand, _
        ByRef cnMain As SqlClient.SqlConnection, ByRef trans As SqlClient.SqlTransaction, _
        ByVal EmployeeWageKey As Integer)

        comInsert = New SqlClient.SqlCommand
        comUpdate = New SqlClient.SqlCommand
        comDelete = New SqlClient.SqlCommand

        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            ' The procedure name and the parameter names below are built from the text of field
            ' and procedure members. Those texts must match the stored procedure's names exactly.
            .CommandText = SU.Procedures.Insert.EmployeeWageCoa.ToString
            ' Return value
            .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' This parameter gets a fixed value instead of a source column. Every row inserted
            ' with this command is tied to EmployeeWageKey, whatever the row's own WageKey column
            ' holds.
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.WageKey.ToString, EmployeeWageKey))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccountKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.LoadAmount.ToString, SqlDbType.Decimal, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LoadAmount.ToString, DataRowVersion.Current, Nothing))
            ' LoadRate is declared with size 18 and LoadAmount with size 10. Both give 0 as
            ' precision and scale.
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.LoadRate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LoadRate.ToString, DataRowVersion.Current, Nothing))
            ' The user key is read once, when the commands are built. If the current user changes
            ' later, these commands still send the earlier value.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

        End With

        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Update.EmployeeWageCoa.ToString
            ' Return value
            .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployeeWageCoaKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWageCoaKey.ToString, DataRowVersion.Current, Nothing))
            ' Unlike the insert, the update takes WageKey from the row's column. A row can
            ' therefore be moved to another wage by editing that column.
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.WageKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.WageKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.AccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AccountKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.LoadAmount.ToString, SqlDbType.Decimal, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LoadAmount.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.LoadRate.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LoadRate.ToString, DataRowVersion.Current, Nothing))
            ' DataRowVersion.Original sends the key as it was when the row was loaded, not as
            ' edited. The procedure can then find the stored row even if RecordKey changed in
            ' memory.
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
            ' The original last-update stamp is passed together with the original key. This lets
            ' the procedure compare it with the stored stamp, so the row only matches if it is
            ' unchanged since it was read.
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.tsLastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.tsLastUpdate.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Delete.EmployeeWageCoa.ToString
            ' Return value
            .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' Delete identifies the row by its current EmployeeWageCoaKey together with the
            ' original RecordKey and timestamp. It uses the same matching scheme as the update
            ' command.
            .Parameters.Add(New SqlClient.SqlParameter("@" & SU.Fields.EmployeeWageCoaKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeWageCoaKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlClient.SqlParameter("@Original_" & SU.Fields.tsLastUpdate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.tsLastUpdate.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

    End Sub

#End Region

#End Region

End Class
