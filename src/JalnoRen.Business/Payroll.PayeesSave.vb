' Saves a payee from a DataSet in which table 0 holds the entity row and the PrPayees table holds
' the payee row, together with address, email or direct-deposit rows depending on the data group.
' If the first entity row is marked deleted, the payee delete procedure runs first and then the
' entity table is updated. Otherwise the entity row, then the payee row keyed by the entity key,
' then the group's child tables are saved in one serializable transaction, which is then
' committed. Failures come back as an UpdateResults value rather than as an exception. Option
' Compare Text makes the DataGroup match in Select Case ignore case.
Option Compare Text

Imports NortaNix.SystemSettings
Imports NortaNix.SU
Imports NortaNix.SU.Fields
Imports NortaNix.SU.Format
Imports NortaNix.SU.Constants
Imports NortaNix.SU.LookUpValues
Imports NortaNix.SU.Tables
Imports Fields = NortaNix.SU.Fields
Imports NortaNix.SU.Procedures
Imports System.Data.SqlClient
Imports JalnoRen.Data
Imports EVDEREL.EVDERELMisc
Imports Infragistics.Win.UltraWinGrid
Imports NortaNix
Imports NortaNix.SU.LookUpValues.ItemTypes
Imports NortaNix.SU.LookUpValues.VoiceMail
Imports NortaNix.SystemSettings.SasWebServices

''' <summary>
''' Contains all of the business functions that are related to accounting.
''' </summary>
Partial Public Class Payroll
    Inherits SasBusiness

    ''' <summary>
    ''' Returns UpdateResults(0, "") after a successful save path. On the delete path it returns the
    ''' stored-procedure result, or that result early if its ErrorNumber is nonzero. When anything
    ''' throws, it returns the result built from the exception.
    ''' </summary>
    Private Function PrPayeesSave(ByVal ds As DataSet, ByVal DataGroup As String) As UpdateResults
        ' One connection serves the entity, payee and child-table commands, and the Finally block
        ' closes and disposes it on every exit.
        Dim cn As New SqlConnection(ConnectionString())
        Dim cmdDelete, cmdInsert, cmdUpdate As SqlCommand
        Dim EntityKey As Integer
        Dim Results As UpdateResults
        ' This stays Nothing on the delete path, so the Catch only rolls back when the save path
        ' opened a transaction.
        Dim tr As SqlTransaction = Nothing

        cmdInsert = New SqlCommand
        cmdUpdate = New SqlCommand
        cmdDelete = New SqlCommand
        Results = New UpdateResults(0, "")
        EntityKey = 0

        Try
            ' Only the first row of table 0 decides the path. An empty table 0 throws here, and
            ' the Catch turns that into the returned error result.
            If ds.Tables(0).Rows(0).RowState = DataRowState.Deleted Then
                ' A payee row in the Added state has never reached the database, so the delete
                ' procedure is skipped and only the entity table is updated.
                If ds.Tables(Tables.PrPayees.ToString()).Rows(0).RowState <> DataRowState.Added Then
                    ' The original ChangedBy and ChangedDate go to the procedure along with the
                    ' key, matching the concurrency check the update and delete commands below
                    ' make.
                    Dim Params() As SqlParameter = { _
                        New SqlParameter("@" & Fields.PayeeKey.ToString(), ds.Tables(Tables.PrPayees.ToString()).Rows(0)(Fields.PayeeKey.ToString())), _
                        New SqlParameter("@Original_" & Fields.ChangedBy.ToString(), ds.Tables(Tables.PrPayees.ToString()).Rows(0)(Fields.ChangedBy.ToString())), _
                        New SqlParameter("@Original_" & Fields.ChangedDate.ToString(), ds.Tables(Tables.PrPayees.ToString()).Rows(0)(Fields.ChangedDate.ToString())), _
                        New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
                    ' The payee delete runs in its own call before the entity update. A nonzero
                    ' ErrorNumber returns at once, so the entity row is left untouched.
                    Results = ExecuteStoredProcedure(Procedures.Delete.PrPayees.ToString(), Params)
                    If Results.ErrorNumber <> 0 Then
                        Return Results
                    End If
                End If
                cn.Open()
                ' EntityCommands gets Nothing for the transaction here, so the entity update on
                ' this path does not share a transaction.
                EntityCommands(cn, Nothing, cmdInsert, cmdUpdate, cmdDelete, SU.EntityRoles.Payee)
                SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)
            Else
                cn.Open()
                ' Every command created after this point gets tr, so the entity, payee, address,
                ' email and direct-deposit changes commit or roll back together.
                tr = cn.BeginTransaction(IsolationLevel.Serializable)
                EntityCommands(cn, tr, cmdInsert, cmdUpdate, cmdDelete, SU.EntityRoles.Payee)
                DataZeroNulls(ds.Tables(0))
                SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)

                ' If table 0 has no rows after its update, the payee and child saves are skipped,
                ' but the transaction is still committed.
                If ds.Tables(0).Rows.Count > 0 Then
                    DataZeroNulls(ds.Tables(Tables.PrPayees.ToString()))
                    ' The entity key read here keys the payee insert and is passed to the address,
                    ' email and direct-deposit saves. CInt throws on DBNull, and the Catch then
                    ' rolls everything back.
                    EntityKey = CInt(ds.Tables(0).Rows(0)(Fields.EntityKey.ToString()))

                    ' If the Payee flag is not already true, it is set to true, and AcceptChanges
                    ' marks table 0 unchanged. The new value is therefore kept in memory but not
                    ' sent by any later update of table 0.
                    If Not EVDERELMisc.BooleanValue(ds, Fields.Payee.ToString()) Then
                        ds.Tables(0).Rows(0)(Fields.Payee.ToString()) = True
                        ds.Tables(0).AcceptChanges()
                    End If

                    ' New command objects are needed because the previous ones were set up by
                    ' EntityCommands for table 0. Reusing them would send payee rows through the
                    ' entity procedures.
                    cmdInsert = New SqlCommand
                    cmdUpdate = New SqlCommand
                    cmdDelete = New SqlCommand

                    With cmdInsert
                        .Connection = cn
                        .Transaction = tr
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = Procedures.Insert.PrPayees.ToString()
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' The insert's PayeeKey is the fixed EntityKey value, not a source column,
                        ' so each inserted payee row gets the entity's key whatever its own
                        ' PayeeKey column holds.
                        .Parameters.Add(New SqlParameter("@" & Fields.PayeeKey.ToString(), CObj(EntityKey)))
                        .Parameters.Add(New SqlParameter("@" & Fields.Corporation.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Corporation.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Active.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Active.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Report1099.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Report1099.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Report1099Misc.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Report1099Misc.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.ReportW2.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ReportW2.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.SeparateCheck.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SeparateCheck.ToString(), DataRowVersion.Current, Nothing))
                        ' WithholdingPercent is sent as an Int, while the other payee flags are
                        ' Bit columns.
                        .Parameters.Add(New SqlParameter("@" & Fields.WithholdingPercent.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WithholdingPercent.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.W9OnFile.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.W9OnFile.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.W9Received.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.W9Received.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.W9Requested.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.W9Requested.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.WithholdingRequired.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WithholdingRequired.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                    End With

                    With cmdUpdate
                        .Connection = cn
                        .Transaction = tr
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = Procedures.Update.PrPayees.ToString()
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' Unlike the insert, the update takes PayeeKey from the row's current
                        ' value. Each changed row must therefore already carry its key.
                        .Parameters.Add(New SqlParameter("@" & Fields.PayeeKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PayeeKey.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Corporation.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Corporation.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Active.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Active.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Report1099.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Report1099.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.Report1099Misc.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.Report1099Misc.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.ReportW2.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ReportW2.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.SeparateCheck.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.SeparateCheck.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.WithholdingPercent.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WithholdingPercent.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.W9OnFile.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.W9OnFile.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.W9Received.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.W9Received.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.W9Requested.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.W9Requested.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@" & Fields.WithholdingRequired.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.WithholdingRequired.ToString(), DataRowVersion.Current, Nothing))
                        ' The Original versions of ChangedBy and ChangedDate let the procedure
                        ' compare them with the stored row. This is how edits made by someone else
                        ' since the load are detected.
                        .Parameters.Add(New SqlParameter("@Original_" & Fields.ChangedBy.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ChangedBy.ToString(), DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & Fields.ChangedDate.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ChangedDate.ToString(), DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                    End With

                    With cmdDelete
                        .Connection = cn
                        .Transaction = tr
                        .CommandType = CommandType.StoredProcedure
                        .CommandText = Procedures.Delete.PrPayees.ToString()
                        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                        ' Deleted payee rows are matched by PayeeKey plus the original ChangedBy
                        ' and ChangedDate, in the same way as the explicit delete call on the
                        ' delete path.
                        .Parameters.Add(New SqlParameter("@" & Fields.PayeeKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.PayeeKey.ToString(), DataRowVersion.Current, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & Fields.ChangedBy.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ChangedBy.ToString(), DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@Original_" & Fields.ChangedDate.ToString(), SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), Fields.ChangedDate.ToString(), DataRowVersion.Original, Nothing))
                        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
                    End With

                    ' Applies the PrPayees table's inserts, updates and deletes through the three
                    ' commands built above, inside tr.
                    SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, Tables.PrPayees.ToString())

                    ' With Option Compare Text, "general" or "MISCELLANEOUS" also match. Any other
                    ' value saves only the entity and payee rows.
                    Select Case DataGroup
                        Case "General"
                            ' The same three command variables are handed to AddressCommands, so
                            ' the Addresses update runs with whatever commands that call sets up.
                            AddressCommands(cn, tr, cmdInsert, cmdUpdate, cmdDelete, EntityKey, AddressTypes.Payee)
                            SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, Tables.Addresses.ToString())
                            ' Email addresses are saved through the same transaction and entity
                            ' key, after the Addresses table.
                            EmailAddressSave(tr, ds, EntityKey, True)
                        Case "Miscellaneous"
                            ' Direct-deposit rows are saved only for the Miscellaneous group. The
                            ' two Boolean arguments are passed as shown.
                            DirectDepositEntitiesCommands(cn, tr, cmdInsert, cmdUpdate, cmdDelete, EntityKey, False, True)
                            SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, Tables.DirectDepositEntities.ToString())
                    End Select
                End If

                ' Commit is reached only if every save above completed without throwing. A throw
                ' skips it and leads to the rollback in the Catch.
                tr.Commit()
            End If
        Catch ex As Exception
            ' The exception is converted into the returned result, so callers check ErrorNumber
            ' rather than catching.
            Results = SystemExceptionMessage(ex)
            If tr IsNot Nothing Then
                tr.Rollback()
            End If
        Finally
            ' The close is guarded because an early failure can leave the connection never opened.
            ' Dispose then runs in either case.
            If cn IsNot Nothing AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try

        Return Results
    End Function

End Class
