' Writes edited email-address rows from a DataSet back to the database through stored procedures,
' and runs a per-row combine procedure over a table of activity key pairs. EmailAddressSave works
' inside a transaction its caller owns and rethrows any error, so the caller decides whether to
' commit or roll back. CombineIDs opens its own connection and serializable transaction and
' reports failure through its return value instead of throwing. Option Compare Text makes the
' string comparisons here case-insensitive, including the blank-address test and the table-name
' Select Case.
Option Compare Text

#Region " Imports "

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports JalnoRen.Data
Imports JalnoRen.Interfaces
Imports NortaNix
Imports EVDEREL

#End Region

Partial Public Class SasBusiness
    Implements IBusiness
    Implements IDisposable


#Region " CONSTANTS "
    '*** Constants that are helpful when calling stored procedures.

#End Region

#Region " Save Email "

    ''' <summary>
    ''' Never commits or rolls back trans; it only runs commands on it. Keys and versions returned
    ''' by the procedures are written back into the rows, so the caller's DataSet stays in step with
    ''' the database.
    ''' </summary>
    Protected Sub EmailAddressSave( _
            ByRef trans As SqlClient.SqlTransaction _
       , ByVal ds As DataSet _
       , ByVal EntityKey As Integer _
       , ByVal AcceptChanges As Boolean)

        Dim SavedRecords As DataSet
        Dim dv As DataView
        Dim cmd() As SqlParameter
        Dim drv As DataRowView

        Try

            ' only process modified rows.  skip deleted rows
            dv = New DataView(ds.Tables(SU.Tables.tblEmailAddress.ToString))
            ' Only rows in the Modified state are visited, so Added, Deleted and Unchanged rows
            ' are skipped. The insert branch is therefore reached only by a Modified row whose key
            ' is still null.
            dv.RowStateFilter = System.Data.DataViewRowState.ModifiedCurrent

            ' Each row takes one path. A blank address with a key is deleted. A blank address
            ' without a key sends nothing. A filled address without a key is inserted, and any
            ' other row is updated.
            For Each drv In dv
                ' if email address was cleared and exists in database
                If EVDERELStrings.StringValue(drv.Row, SU.Fields.EmailAddress.ToString) = "" Then
                    If drv.Item(SU.Fields.EmailAddressKey.ToString) IsNot DBNull.Value Then
                        ' RowVersion and TimeZoneOffset go in as Original_ values taken from the
                        ' row as last loaded or saved.
                        cmd = New SqlParameter() _
                        {New SqlParameter("@" & SU.Fields.EmailAddressKey.ToString, drv.Item(SU.Fields.EmailAddressKey.ToString)) _
                         , New SqlParameter("@Original_" & SU.Fields.RowVersion.ToString, drv.Item(SU.Fields.RowVersion.ToString)) _
                         , New SqlParameter("@Original_" & SU.Fields.TimeZoneOffset.ToString, drv.Item(SU.Fields.TimeZoneOffset.ToString)) _
                         , New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey) _
                         }
                        ' perform delete
                        SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Delete.EmailAddress_Delete.ToString, cmd)
                        ' Clearing the key means a later save of this row with a new address takes
                        ' the insert path instead of updating a deleted record.
                        drv.Item(SU.Fields.EmailAddressKey.ToString) = DBNull.Value
                    End If

                ElseIf drv.Item(SU.Fields.EmailAddressKey.ToString) Is DBNull.Value Then
                    ' new row
                    cmd = New SqlParameter() _
                    {New SqlParameter("@" & SU.Fields.EntityKey.ToString, EntityKey) _
                     , New SqlParameter("@" & SU.Fields.Notes.ToString, drv.Item(SU.Fields.Notes.ToString)) _
                     , New SqlParameter("@" & SU.Fields.EmailAddress.ToString, drv.Item(SU.Fields.EmailAddress.ToString)) _
                     , New SqlParameter("@" & SU.Fields.OwnerKey.ToString, drv.Item(SU.Fields.OwnerKey.ToString)) _
                     , New SqlParameter("@" & SU.Fields.EmailAddress_PrimaryFlag.ToString, drv.Item(SU.Fields.EmailAddress_PrimaryFlag.ToString)) _
                     , New SqlParameter("@" & SU.Fields.RowStateKey.ToString, drv.Item(SU.Fields.RowStateKey.ToString)) _
                     , New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey) _
                     }

                    ' perform insert
                    SavedRecords = SqlHelper.ExecuteDataset(trans, CommandType.StoredProcedure, SU.Procedures.Insert.EmailAddress_Insert.ToString, cmd)
                    ' The new key is read from the first row of the first result table; if the
                    ' procedure returns no rows, this indexing throws and the error propagates.
                    drv.Item(SU.Fields.EmailAddressKey.ToString) = SavedRecords.Tables(0).Rows(0).Item(SU.Fields.EmailAddressKey.ToString)

                Else
                    ' changed row       
                    cmd = New SqlParameter() _
                    {New SqlParameter("@" & SU.Fields.EmailAddressKey.ToString, drv.Item(SU.Fields.EmailAddressKey.ToString)) _
                     , New SqlParameter("@" & SU.Fields.EntityKey.ToString, EntityKey) _
                     , New SqlParameter("@" & SU.Fields.Notes.ToString, drv.Item(SU.Fields.Notes.ToString)) _
                     , New SqlParameter("@" & SU.Fields.EmailAddress.ToString, drv.Item(SU.Fields.EmailAddress.ToString)) _
                     , New SqlParameter("@" & SU.Fields.OwnerKey.ToString, drv.Item(SU.Fields.OwnerKey.ToString)) _
                     , New SqlParameter("@" & SU.Fields.EmailAddress_PrimaryFlag.ToString, drv.Item(SU.Fields.EmailAddress_PrimaryFlag.ToString)) _
                     , New SqlParameter("@" & SU.Fields.RowStateKey.ToString, drv.Item(SU.Fields.RowStateKey.ToString)) _
                     , New SqlParameter("@Original_" & SU.Fields.RowVersion.ToString, drv.Item(SU.Fields.RowVersion.ToString)) _
                     , New SqlParameter("@Original_" & SU.Fields.TimeZoneOffset.ToString, drv.Item(SU.Fields.TimeZoneOffset.ToString)) _
                     , New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey) _
                     }

                    ' perform update
                    SavedRecords = SqlHelper.ExecuteDataset(trans, CommandType.StoredProcedure, SU.Procedures.Update.EmailAddress_Update.ToString, cmd)
                    ' The refreshed RowVersion and TimeZoneOffset replace the old ones, so the
                    ' next update of this row sends the values the database now holds.
                    drv.Item(SU.Fields.RowVersion.ToString) = SavedRecords.Tables(0).Rows(0).Item(SU.Fields.RowVersion.ToString)
                    drv.Item(SU.Fields.TimeZoneOffset.ToString) = SavedRecords.Tables(0).Rows(0).Item(SU.Fields.TimeZoneOffset.ToString)

                End If

            Next

            ' With False, the rows keep their Modified state along with the keys and versions
            ' written above, leaving acceptance to the caller.
            If AcceptChanges Then
                '*** Make sure the data is set to unchanged
                ds.Tables(SU.Tables.tblEmailAddress.ToString).AcceptChanges()
            End If

        Catch ex As Exception
            ' A bare Throw keeps the original stack trace.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns UpdateResults(0, "") on success, or the result of SystemExceptionMessage after a
    ''' rollback. Rows always come from ds.Tables(0); TableName only selects the procedure and, when
    ''' it is not the activity table, is passed to it.
    ''' </summary>
    Private Function CombineIDs(ByVal ds As DataSet, ByVal TableName As String) As UpdateResults

        Dim cn As New SqlConnection(ConnectionString)
        Dim rtn As UpdateResults
        Dim trans As SqlTransaction = Nothing
        Dim drv As DataRow
        Dim cmd() As SqlClient.SqlParameter
        Dim ProcName As String

        rtn = New UpdateResults(0, "")

        Try
            ProcName = ""
            Select Case TableName

                Case SU.Tables.tblActivity.ToString
                    ' The key parameters must stay at positions 0 and 1, because the loop sets
                    ' them by index and reuses the same array for every row.
                    cmd = New SqlParameter() _
                    {New SqlParameter("@" & SU.Fields.ActivityKey.ToString, DBNull.Value) _
                     , New SqlParameter("@" & SU.Fields.FromActivityKey.ToString, DBNull.Value) _
                     , New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey) _
                     }

                    ProcName = SU.Procedures.Process.Activity_Process.ToString

                Case Else
                    cmd = New SqlParameter() _
                    {New SqlParameter("@" & SU.Fields.ActivityKey.ToString, DBNull.Value) _
                     , New SqlParameter("@" & SU.Fields.FromActivityKey.ToString, DBNull.Value) _
                     , New SqlParameter("@" & SU.Fields.TableName.ToString, TableName) _
                     , New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey) _
                     }

                    ProcName = SU.Procedures.Process.CombineIDs_Process.ToString
            End Select

            ' The transaction is Serializable, and every row runs inside it.
            cn.Open()
            trans = cn.BeginTransaction(IsolationLevel.Serializable)

            For Each drv In ds.Tables(0).Rows

                ' Only Added and Modified rows are sent. For example, a table holding one Added
                ' row, one Unchanged row and one Deleted row makes a single procedure call.
                Select Case drv.RowState

                    Case DataRowState.Added, DataRowState.Modified

                        cmd(0).Value = drv.Item(SU.Fields.ActivityKey.ToString)
                        cmd(1).Value = drv.Item(SU.Fields.FromActivityKey.ToString)
                        SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, ProcName, cmd)
                End Select

            Next

            ' The commit comes once, after all rows, so a failure on any row undoes every earlier
            ' call.
            trans.Commit()

        Catch ex As Exception
            rtn = SystemExceptionMessage(ex)
            ' trans is still Nothing if opening the connection or starting the transaction failed,
            ' so there is nothing to roll back.
            If trans IsNot Nothing Then
                trans.Rollback()
            End If

        Finally
            ' The connection is closed and disposed on both the success and failure paths.
            If cn IsNot Nothing Then
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            End If
            cn.Dispose()
        End Try
        Return rtn
    End Function

#End Region


End Class
