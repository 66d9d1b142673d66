' Builds the insert, update and delete stored-procedure commands that save beginning-balance
' deduction rows for Payroll. All three commands are tied to the caller's connection and
' transaction, so the writes they make commit or roll back together. Most parameters take their
' values from a DataRow column named in SourceColumn, so the commands suit row-by-row updating
' where each changed row fills them. Insert and update send the same amount columns. Update and
' delete also send the row's original key and original DateModified, and every command sends the
' current user key.
Option Compare Text

Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports NortaNix

Partial Public Class Payroll
    Inherits SasBusiness

#Region "Commands"

    ''' <summary>
    ''' Replaces all three ByRef commands with new instances, so any commands the caller passed in
    ''' are dropped and not disposed here. The caller must have opened cnMain and begun trans first,
    ''' then assign the commands where the rows are written. EmployeeKey changes only the insert
    ''' command: 0 means take the key from each row, and any other value is fixed for every insert.
    ''' </summary>
    Private Sub BeginningBalanceDeductionsCommands(ByRef cnMain As SqlConnection, ByRef trans As SqlTransaction, ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, _
        ByRef comDelete As SqlCommand, ByVal EmployeeKey As Integer)

        ' Each call creates fresh commands, so parameters never build up across repeated calls.
        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand

        'Create Insert Command
        With comInsert
            ' Connection and Transaction must match. ADO.NET refuses to run a command on a
            ' connection with a pending transaction unless that transaction is assigned.
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = NameOf(SU.Procedures.Insert)
            ' ReturnValue direction with an empty SourceColumn receives the procedure's return
            ' code after execution and is never filled from a row.
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' Example: with EmployeeKey 0, a row whose EmployeeKey column holds 42 inserts 42.
            ' With EmployeeKey 17, that same row inserts 17, because this parameter has no
            ' SourceColumn and keeps its fixed value.
            If EmployeeKey = 0 Then
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
            Else
                .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, EmployeeKey))
            End If
            ' From here on, each input is filled from the row's Current version, which holds the
            ' values as edited before saving.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DeductionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DeductionKey.ToString, DataRowVersion.Current, Nothing))
            ' Decimal amounts are declared with size 18, and precision and scale are passed as 0.
            ' The values come straight from the matching row columns.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CurrentPayYTD.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentPayYTD.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PriorPayYTD.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.PriorPayYTD.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.BeginningBalance.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.BeginningBalance.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CurrentPayQTD.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentPayQTD.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CurrentPay1st.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentPay1st.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CurrentPay2nd.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentPay2nd.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & SU.Fields.CurrentPay3rd.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentPay3rd.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CurrentPay4th.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentPay4th.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PriorPay1st.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.PriorPay1st.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PriorPay2nd.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.PriorPay2nd.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PriorPay3rd.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.PriorPay3rd.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PriorPay4th.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.PriorPay4th.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CurrentPayFY.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentPayFY.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PriorPayFY.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.PriorPayFY.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.AmountTY4.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.AmountTY4.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.AmountTY3.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.AmountTY3.ToString, DataRowVersion.Current, Nothing))
            ' The user key is read once, when the commands are built, and has no source column.
            ' Rows saved later through these commands send the user that was current at build
            ' time.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        'Create Update Command
        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            ' The update command sends the same amount columns as insert, plus DeductionSequence
            ' and the original-version identifiers below.
            .CommandText = NameOf(SU.Procedures.Update)
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            ' DeductionSequence is sent on update and delete but not on insert.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DeductionSequence.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DeductionSequence.ToString, DataRowVersion.Current, Nothing))
            ' Unlike the insert command, EmployeeKey here always comes from the row, whatever
            ' EmployeeKey was passed to the method.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DeductionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DeductionKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CurrentPayYTD.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentPayYTD.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PriorPayYTD.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.PriorPayYTD.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.BeginningBalance.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.BeginningBalance.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CurrentPayQTD.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentPayQTD.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CurrentPay1st.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentPay1st.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CurrentPay2nd.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentPay2nd.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CurrentPay3rd.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentPay3rd.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CurrentPay4th.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentPay4th.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PriorPay1st.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.PriorPay1st.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PriorPay2nd.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.PriorPay2nd.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PriorPay3rd.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.PriorPay3rd.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PriorPay4th.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.PriorPay4th.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CurrentPayFY.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.CurrentPayFY.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PriorPayFY.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.PriorPayFY.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.AmountTY4.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.AmountTY4.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.AmountTY3.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, 0, 0, SU.Fields.AmountTY3.ToString, DataRowVersion.Current, Nothing))

            ' Original version supplies the key as it was when the row was loaded, so an edit to
            ' the key column in memory does not change which key the procedure receives.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.BeginningBalanceDeductionsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.BeginningBalanceDeductionsKey.ToString, DataRowVersion.Original, Nothing))
            ' The loaded DateModified goes out with the original key, so the procedure gets both
            ' values exactly as they were read. It is sent as SmallDateTime.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DateModified.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.DateModified.ToString, DataRowVersion.Original, Nothing))
            ' Captured at build time like the insert command's user key.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        'Create Delete Command
        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            ' The delete command sends only identifying values and no amount columns.
            .CommandText = NameOf(SU.Procedures.Delete)
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DeductionSequence.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.DeductionSequence.ToString, DataRowVersion.Current, Nothing))
            ' Delete identifies the row by its original key and original DateModified, like the
            ' update command.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.BeginningBalanceDeductionsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, SU.Fields.BeginningBalanceDeductionsKey.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.DateModified.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, 0, 0, SU.Fields.DateModified.ToString, DataRowVersion.Original, Nothing))
            ' Same build-time user key as the other two commands, so all three write under the
            ' same user.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

    End Sub

#End Region

End Class
