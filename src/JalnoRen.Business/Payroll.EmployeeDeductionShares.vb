' Builds the three stored-procedure commands (insert, update and delete) used to save employee
' deduction share rows within a connection and transaction that the caller supplies. The method
' creates new commands and returns them through its ByRef arguments. Most parameters name a source
' column, so their values come from each DataRow when the command runs. On insert, the deduction
' key and the share are instead fixed values captured when the commands are built. Update and
' delete also send the row's Original RowKey and RowUpdateTime alongside the key.
Option Compare Text

Imports System.Data.SqlClient
Imports NortaNix.SU
Imports JalnoRen.Interfaces
Imports NortaNix
Imports SasBaseClasses

Partial Public Class Payroll
    Inherits SasBusiness

#Region " EmployeeDeductionsShare Methods "

    ''' <summary>
    ''' cnMain and trans are only read here and attached to each command. comInsert, comUpdate and
    ''' comDelete are outputs, and whatever the caller's variables held before is replaced by new
    ''' commands.
    ''' </summary>
    Private Sub tprEmployeeDeductionsShareParameters(ByVal EmployeeDeductionKey As Integer, _
                                                ByVal DeductionShare As LookUpValues.DeductionShares, ByRef cnMain As SqlClient.SqlConnection, ByRef trans As SqlClient.SqlTransaction, _
                                                ByRef comInsert As SqlClient.SqlCommand, ByRef comUpdate As SqlClient.SqlCommand, ByRef comDelete As SqlClient.SqlCommand)

        ' Create Instance of Command Object
        comInsert = New System.Data.SqlClient.SqlCommand
        comUpdate = New System.Data.SqlClient.SqlCommand
        comDelete = New System.Data.SqlClient.SqlCommand

        ' Each command gets the same connection and transaction, so every insert, update and
        ' delete runs inside the caller's unit of work. SqlClient rejects a command with no
        ' Transaction set when its connection has a pending local transaction.
        With comInsert
            .Connection = cnMain
            .Transaction = trans

            ' Mark the Command as a SPROC
            .CommandType = CommandType.StoredProcedure

            '  Specify the Sproc to execute
            .CommandText = NameOf(Procedures.Insert)

            '  Add Parameters to SPROC
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, _
               0, 0, "", DataRowVersion.Current, Nothing))

            ' This uses the name/value constructor, so there is no source column. Every row
            ' inserted through this command gets this one EmployeeDeductionKey, whatever the row
            ' itself holds.
            .Parameters.Add(New SqlParameter("@" & Fields.EmployeeDeductionKey.ToString, EmployeeDeductionKey))

            ' This is also fixed at build time. Its SQL type is inferred from the enum's
            ' underlying type, so each inserted row gets this DeductionShare. The update command
            ' below reads DeductionShare from the row instead.
            .Parameters.Add(New SqlParameter("@" & Fields.DeductionShare.ToString, DeductionShare))

            ' From here on, the parameter name and the source column are both the field name, so
            ' the DataTable column must be spelled exactly like the enum member for the value to
            ' be picked up.
            .Parameters.Add(New SqlParameter("@" & Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, _
               0, 0, Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & Fields.EffectiveFromDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, _
               0, 0, Fields.EffectiveFromDate.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & Fields.EffectiveToDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, _
               0, 0, Fields.EffectiveToDate.ToString, DataRowVersion.Current, Nothing))

            ' Size 18 is given, while the precision and scale arguments are left at 0. Quantity
            ' below is declared the same way.
            .Parameters.Add(New SqlParameter("@" & Fields.Amount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
               0, 0, Fields.Amount.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & Fields.Quantity.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
               0, 0, Fields.Quantity.ToString, DataRowVersion.Current, Nothing))

            ' The Enable_ flags are sent as bit values taken from the row's current version.
            .Parameters.Add(New SqlParameter("@" & Fields.Enable_Edit.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, _
               0, 0, Fields.Enable_Edit.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & Fields.Enable_Description.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, _
               0, 0, Fields.Enable_Description.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & Fields.Enable_EffectiveFromDate.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, _
              0, 0, Fields.Enable_EffectiveFromDate.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & Fields.Enable_EffectiveToDate.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, _
              0, 0, Fields.Enable_EffectiveToDate.ToString, DataRowVersion.Current, Nothing))

            ' Add Special Parameters


            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, _
               0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

        End With

        ' Update
        With comUpdate
            ' Update uses the same connection and transaction as the insert command, so mixed
            ' inserts and updates in one save commit or roll back together.
            .Connection = cnMain
            .Transaction = trans

            ' Mark the Command as a SPROC
            .CommandType = CommandType.StoredProcedure

            '  Specify the Sproc to execute
            .CommandText = NameOf(Procedures.Update)

            '  Add Parameters to SPROC
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, _
               0, 0, "", DataRowVersion.Current, Nothing))

            ' The share row's own key picks the row to update. Insert does not send it.
            .Parameters.Add(New SqlParameter("@" & Fields.EmployeeDeductionsShareKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, _
               0, 0, Fields.EmployeeDeductionsShareKey.ToString, DataRowVersion.Current, Nothing))

            ' Unlike insert, the deduction key here comes from the row's EmployeeDeductionKey
            ' column, so an edited row can carry a different key.
            .Parameters.Add(New SqlParameter("@" & Fields.EmployeeDeductionKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, _
               0, 0, Fields.EmployeeDeductionKey.ToString, DataRowVersion.Current, Nothing))

            ' This reads DeductionShare from the row as an Int. On insert, the value is the enum
            ' argument instead.
            .Parameters.Add(New SqlParameter("@" & Fields.DeductionShare.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, _
               0, 0, Fields.DeductionShare.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & Fields.EmployeeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, _
               0, 0, Fields.EmployeeKey.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & Fields.EffectiveFromDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, _
               0, 0, Fields.EffectiveFromDate.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & Fields.EffectiveToDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, _
               0, 0, Fields.EffectiveToDate.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & Fields.Amount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
               0, 0, Fields.Amount.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & Fields.Quantity.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, _
               0, 0, Fields.Quantity.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & Fields.Enable_Edit.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, _
               0, 0, Fields.Enable_Edit.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & Fields.Enable_Description.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, _
               0, 0, Fields.Enable_Description.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & Fields.Enable_EffectiveFromDate.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, _
              0, 0, Fields.Enable_EffectiveFromDate.ToString, DataRowVersion.Current, Nothing))

            .Parameters.Add(New SqlParameter("@" & Fields.Enable_EffectiveToDate.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, _
              0, 0, Fields.Enable_EffectiveToDate.ToString, DataRowVersion.Current, Nothing))


            ' DataRowVersion.Original sends RowKey as it was when the row was loaded or last
            ' accepted, not any edited value. This lets the procedure compare against the stored
            ' row.
            .Parameters.Add(New SqlParameter("@Original_" & Fields.RowKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, _
               0, 0, Fields.RowKey.ToString, DataRowVersion.Original, Nothing))

            ' RowUpdateTime is also taken from the Original version, paired with RowKey. It is
            ' typed SmallDateTime, so it is sent at minute precision.
            .Parameters.Add(New SqlParameter("@Original_" & Fields.RowUpdateTime.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, _
               0, 0, Fields.RowUpdateTime.ToString, DataRowVersion.Original, Nothing))

            ' The current user key is read once, when the commands are built. If the setting
            ' changes before the commands run, the earlier key is still sent.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, _
              0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

        End With

        ' Delete
        With comDelete
            ' Delete also runs on the caller's connection and transaction.
            .Connection = cnMain
            .Transaction = trans

            ' Mark the Command as a SPROC
            .CommandType = CommandType.StoredProcedure

            '  Specify the Sproc to execute
            .CommandText = NameOf(Procedures.Delete)

            '  Add Parameters to SPROC
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, _
               0, 0, "", DataRowVersion.Current, Nothing))

            ' Delete sends only the key, the two Original values and the user key. None of the
            ' row's data columns are needed to remove it.
            .Parameters.Add(New SqlParameter("@" & Fields.EmployeeDeductionsShareKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, _
               0, 0, Fields.EmployeeDeductionsShareKey.ToString, DataRowVersion.Current, Nothing))

            ' The Original RowKey and RowUpdateTime are taken the same way as for update, so a
            ' deleted row is matched on the values it had before deletion.
            .Parameters.Add(New SqlParameter("@Original_" & Fields.RowKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, _
               0, 0, Fields.RowKey.ToString, DataRowVersion.Original, Nothing))

            .Parameters.Add(New SqlParameter("@Original_" & Fields.RowUpdateTime.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, _
               0, 0, Fields.RowUpdateTime.ToString, DataRowVersion.Original, Nothing))

            ' As with insert and update, this value is fixed at build time and has no source
            ' column.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, _
              0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

        End With

    End Sub

#End Region

End Class
