' Writes the rows of a DataSet's first table back to the database through three stored procedures
' named by SU.Procedures: one for insert, one for update and one for delete. PrNEStaffTemplateSave
' builds the three commands, with their parameters bound to the table's columns. It then opens one
' connection, starts one transaction, attaches that transaction to all three commands and hands
' them with the DataSet to SqlHelper.UpdateDataset. On success it commits and returns the default
' UpdateResults; any exception inside the Try rolls back and returns the result built from that
' exception instead. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports JalnoRen.Data
Imports NortaNix
Imports CookComputing.XmlRpc
Imports SasBaseClasses

Partial Public Class Payroll
    Inherits SasBusiness

#Region "ProcessDataset Functions"



#End Region

#Region "Record Functions"


#End Region

#Region "Support Functions"

#Region "PrNEStaffTemplate Update"
    Private Function PrNEStaffTemplateSave(ByVal ds As DataSet) As UpdateResults
        ' The connection is created outside the Try, so a malformed ConnectionString throws from
        ' this constructor straight to the caller instead of coming back as an UpdateResults.
        Dim cn As SqlConnection = New SqlConnection(ConnectionString)
        Dim icmd As SqlCommand = New SqlCommand()
        Dim ucmd As SqlCommand = New SqlCommand()
        Dim dcmd As SqlCommand = New SqlCommand()
        ' Stays as this default when nothing throws; only the Catch replaces it.
        Dim result As UpdateResults = New UpdateResults(0, "")
        ' Starts as Nothing because no transaction can begin until the connection is open; the
        ' checks in the Try and the Catch rely on this to tell whether one was started.
        Dim tran As SqlTransaction = Nothing

        Try
            With icmd
                .Connection = cn
                ' tran is still Nothing at this point; the real transaction is attached only after
                ' BeginTransaction further down.
                .Transaction = tran
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.PrNEStaffTemplate.ToString
                ' The return-value parameter has no source column, so it is never filled from a
                ' row; it only receives the procedure's return code.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Insert parameters use the Current row version, meaning the values as edited.
                ' Unlike update and delete, the insert sends no history key and no original key or
                ' update date.
                .Parameters.Add(New SqlParameter("@" + SU.Fields.PrEmpCoGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PrEmpCoGroupKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Associate1099TypeCode.ToString, SqlDbType.VarChar, 2, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Associate1099TypeCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.BeginEmploymentDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BeginEmploymentDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.CurrentAnnual1099Amount.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CurrentAnnual1099Amount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.EmploymentEndReason.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmploymentEndReason.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Eeo.ToString, SqlDbType.VarChar, 2, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Eeo.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.EmployeeStatus.ToString, SqlDbType.VarChar, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeStatus.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.EndEmploymentDate.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EndEmploymentDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.EntityKey.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EntityKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Gldepartment.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Gldepartment.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Location.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Location.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Mec.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Mec.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.PayFrequency.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PayFrequency.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.PosExc.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PosExc.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.SocialSecurityCode.ToString, SqlDbType.VarChar, 2, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SocialSecurityCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.SubagentClassCode.ToString, SqlDbType.VarChar, 2, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SubagentClassCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.SubagentCode.ToString, SqlDbType.VarChar, 2, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SubagentCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.UnionCode.ToString, SqlDbType.VarChar, 2, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UnionCode.ToString, DataRowVersion.Current, Nothing))
                ' @CurrentUserKey has no source column, and its value is read from SystemSettings
                ' once, here. Every row saved by this call therefore sends the same user key, even
                ' if the setting changes during the save.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            With ucmd
                .Connection = cn
                .Transaction = tran
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.PrNEStaffTemplate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' The update command puts the history key ahead of the field list; after that, its
                ' field parameters match the insert command's one for one and in the same order.
                .Parameters.Add(New SqlParameter("@" + SU.Fields.PrEmpCoGroupHistoryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PrEmpCoGroupHistoryKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.PrEmpCoGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PrEmpCoGroupKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Associate1099TypeCode.ToString, SqlDbType.VarChar, 2, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Associate1099TypeCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.BeginEmploymentDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.BeginEmploymentDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.CurrentAnnual1099Amount.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CurrentAnnual1099Amount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.EmploymentEndReason.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmploymentEndReason.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Eeo.ToString, SqlDbType.VarChar, 2, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Eeo.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.EmployeeStatus.ToString, SqlDbType.VarChar, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EmployeeStatus.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.EndEmploymentDate.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EndEmploymentDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.EntityKey.ToString, SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EntityKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Gldepartment.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Gldepartment.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Location.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Location.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.Mec.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Mec.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.PayFrequency.ToString, SqlDbType.TinyInt, 3, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PayFrequency.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.PosExc.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PosExc.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.SocialSecurityCode.ToString, SqlDbType.VarChar, 2, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SocialSecurityCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.SubagentClassCode.ToString, SqlDbType.VarChar, 2, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SubagentClassCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.SubagentCode.ToString, SqlDbType.VarChar, 2, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SubagentCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.UnionCode.ToString, SqlDbType.VarChar, 2, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UnionCode.ToString, DataRowVersion.Current, Nothing))
                ' These two parameters use DataRowVersion.Original, so they send the key and last
                ' update date the row held when it was loaded or last accepted, not any edited
                ' values. Switching them to Current would send the edits in their place.
                .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.LastUpdateDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdateDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            With dcmd
                .Connection = cn
                .Transaction = tran
                .CommandType = CommandType.StoredProcedure
                ' The delete command sends only four inputs: the history key, the original key,
                ' the original update date and the user key.
                .CommandText = SU.Procedures.Delete.PrNEStaffTemplate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" + SU.Fields.PrEmpCoGroupHistoryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PrEmpCoGroupHistoryKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" + SU.Fields.LastUpdateDate.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastUpdateDate.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With
            ' BeginTransaction needs an open connection, which is why the connection is opened
            ' first.
            cn.Open()
            tran = cn.BeginTransaction()
            ' SqlClient refuses to run a command on a connection with a pending transaction unless
            ' the command's Transaction is that transaction. All three commands are reassigned
            ' here because the value set while building them was Nothing.
            icmd.Transaction = tran
            ucmd.Transaction = tran
            dcmd.Transaction = tran
            ' Only Tables(0) is saved, and its name is passed as the table to update. A DataSet
            ' with no tables, or ds being Nothing, throws here and ends in the Catch. The commands
            ' are passed in the order insert, delete, update, not in the order they were built.
            SqlHelper.UpdateDataset(icmd, dcmd, ucmd, ds, ds.Tables(0).TableName)
            ' By this point BeginTransaction has returned, so tran is set; the same check in the
            ' Catch matters more, because there tran may still be Nothing.
            If Not tran Is Nothing Then
                tran.Commit()
            End If
        Catch ex As Exception
            ' Any exception replaces the default result, including one raised partway through
            ' the rows. The rows already sent are then rolled back.
            result = SystemExceptionMessage(ex)
            ' tran is still Nothing if cn.Open or BeginTransaction threw, and in that case there
            ' is nothing to roll back.
            If Not tran Is Nothing Then
                tran.Rollback()
            End If
        Finally
            ' The state check lets Close run only when Open succeeded; Dispose follows in every
            ' case, including a failed Open.
            If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try
        ' Returns the untouched default on success, or the result built in the Catch after a
        ' rollback.
        Return result
    End Function
#End Region

#End Region

End Class
