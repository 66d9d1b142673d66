' Saves pay group edits held in a DataSet and keeps their links to state reports in step, all
' inside one database transaction. First, stored procedures insert, update and delete the pay
' group rows of the first table through SqlHelper.UpdateDataset. Then the StateReportsPayGroup
' table is read through a DataView to add or remove link rows. Any exception rolls back both steps
' together and is turned into the returned UpdateResults.
Imports NortaNix
Imports FarPoint.Win.Spread
Imports System.Data.SqlClient
Imports System.Data
Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports NortaNix.SU
Imports FarPoint.Win.Spread.CellType
Imports JalnoRen.Controls
Imports SasBaseClasses
Imports System.Runtime.InteropServices

Partial Public Class Payroll
    Inherits SasBusiness

#Region "State Wage Reporting"
#Region "State Report Paygroup"
    ''' <summary>
    ''' Returns UpdateResults(0, "") when every step succeeds, or the result of
    ''' SystemExceptionMessage when any step throws.
    ''' </summary>
    Private Function PrPayGroupsSave(ByVal ds As DataSet) As UpdateResults
        Dim cn As New SqlConnection(ConnectionString)
        ' Starts as Nothing so the Commit and Rollback checks can tell whether BeginTransaction
        ' was ever reached.
        Dim trans As SqlTransaction = Nothing
        ' All three commands share the one connection and transaction, so row changes and link
        ' changes commit or roll back as a unit.
        Dim cmdInsert, cmdUpdate, cmdDelete As New SqlCommand
        Dim result As New UpdateResults(0, "")

        Try
            cn.Open()

            trans = cn.BeginTransaction()

            With cmdInsert
                .Connection = cn
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure

                .CommandText = Procedures.Insert.prPayGroupsInsert.ToString
                ' Every RETURN_VALUE parameter has an empty source column, so it is never filled
                ' from a row.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.CompanyKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.CompanyKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.PayGroupID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.PayGroupID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.Description.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, Fields.Description.ToString, DataRowVersion.Current, Nothing))
                ' CurrentUserKey has an empty source column and a fixed value, so every row is
                ' sent with the same user key rather than one read from the row.
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With cmdUpdate
                .Connection = cn
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure

                .CommandText = Procedures.Update.prPayGroupsUpdate.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.PayGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.PayGroupKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.CompanyKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.CompanyKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.PayGroupID.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, 0, 0, Fields.PayGroupID.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.Description.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, 0, 0, Fields.Description.ToString, DataRowVersion.Current, Nothing))
                ' The Original_ parameters read DataRowVersion.Original, so the procedure receives
                ' LastUpdateUserKey and RowVersion as first loaded, not as edited.
                .Parameters.Add(New SqlParameter("@Original_" & Fields.LastUpdateUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.LastUpdateUserKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.RowVersion.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, Fields.RowVersion.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))

            End With

            With cmdDelete
                .Connection = cn
                .Transaction = trans
                .CommandType = CommandType.StoredProcedure

                .CommandText = Procedures.Delete.prPayGroupsDelete.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, 0, 0, "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & Fields.PayGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.PayGroupKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.LastUpdateUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, Fields.LastUpdateUserKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & Fields.RowVersion.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, 0, 0, Fields.RowVersion.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, 0, 0, "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' UpdateDataset picks the insert, update or delete command for each row of the first
            ' table by that row's state.
            SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)

            'With the tax entities selected for filing (or causing the paygroup to be picked), insert records in STATEREPORTSPAYGROUP
            If ds.Tables(0).Rows.Count > 0 Then
                ' Runs only when the first table has rows, because the pay group key for new links
                ' comes from Rows(0) of that table.
                Dim dv As New DataView(ds.Tables(Tables.StateReportsPayGroup.ToString))
                ' A row that is marked for filing but has no StateReportsPayGroupKey has no link
                ' yet, so a link row is inserted for it.
                dv.RowFilter = Fields.FilingRequirement.ToString & "=True And " & Fields.StateReportsPayGroupKey.ToString & " Is Null"
                Dim drv As DataRowView
                For Each drv In dv
                    ' The insert takes the PayGroupKey that the first pay group row holds once
                    ' UpdateDataset has run.
                    SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, _
                                              Procedures.Insert.prStateReportsPayGroupInsert.ToString, _
                                              New SqlParameter("@StateReportKey", drv(Fields.StateReportKey.ToString)), _
                                              New SqlParameter("@PayGroupKey", ds.Tables(0).Rows(0).Item(Fields.PayGroupKey.ToString)))
                Next

                '' Now for all the tax entities that have a payGroupKey on the database but are
                '' no longer selected, remove the records from stateReportsPayGroups
                dv.RowFilter = Fields.FilingRequirement.ToString & "= False And " & Fields.StateReportsPayGroupKey.ToString & " Is Not Null"

                ' The same view is reused with the reverse filter: a row that is not marked for
                ' filing but still has a StateReportsPayGroupKey is linked on the database, so its
                ' link is deleted. Rows that are marked and already linked, or unmarked and
                ' unlinked, match neither filter and are left alone.
                Dim removedDrv As DataRowView
                For Each removedDrv In dv
                    SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, _
                                              Procedures.Delete.prStateReportsPayGroupDelete.ToString, _
                                              New SqlParameter("@StateReportsPayGroupKey", removedDrv(Fields.StateReportsPayGroupKey.ToString)))
                Next
            End If

            ' Commit is reached only if every statement above ran without throwing.
            If Not trans Is Nothing Then
                trans.Commit()
            End If

        Catch ex As Exception
            ' The error result replaces the success default, and rollback discards both the pay
            ' group changes and any link inserts or deletes already made.
            result = SystemExceptionMessage(ex)
            If Not trans Is Nothing Then
                trans.Rollback()
            End If
        Finally
            ' Closes the connection whether the save succeeded or failed, then disposes it.
            If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            cn.Dispose()
        End Try
        Return result
    End Function

#End Region
#End Region
End Class
