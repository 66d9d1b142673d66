' Saves one employee's direct-deposit settings, held in the DirectDeposit table of a DataSet, to
' the database inside a transaction the caller supplies. Comparing the row with its saved key
' picks one of three paths: insert when deposit is newly on, archive or delete when it is turned
' off, or update when it stays on and the row changed. Each path calls a stored procedure through
' SqlHelper. The method then writes the resulting key, or DBNull, back into the row, so the next
' save sees the new state.
Option Compare Text

Imports JalnoRen.Data
Imports EVDEREL
Imports NortaNix
Imports JalnoRen
Imports System.Data
Imports System.Data.SqlClient

Partial Public Class Payroll
    Inherits SasBusiness

#Region "Direct Deposit Entities"
    ''' <summary>
    ''' Works only when the DirectDeposit table holds exactly one row. EmployeeKey comes from the
    ''' caller rather than the row. Every database call runs on trans, so commit and rollback belong
    ''' to the caller.
    ''' </summary>
    Private Sub EmployeeDirectDepositEntities(ByVal ds As DataSet, ByVal EmployeeKey As Integer, ByVal trans As SqlTransaction)
        Try
            Dim params() As SqlParameter, dsReturn As DataSet, dr As DataRow, DirectDeposit As Boolean
            ' Zero rows or several rows end the method quietly, without saving and without raising
            ' an error.
            If ds.Tables(SU.Tables.DirectDeposit.ToString()).Rows.Count <> 1 Then
                Exit Sub
            End If
            dr = ds.Tables(SU.Tables.DirectDeposit.ToString()).Rows(0)
            ' Direct deposit counts as on if any one of three values is set. For example, an
            ' account number of "123" with both keys at 0 still gives True. The row must be
            ' cleared of all three for the turn-off path to run.
            DirectDeposit = EVDERELNumbers.IntegerValue(dr, SU.Fields.SystemCodeDetailKey.ToString()) > 0 OrElse EVDERELNumbers.IntegerValue(dr, SU.Fields.EmployerKey.ToString()) > 0 OrElse EVDERELStrings.StringValue(dr, SU.Fields.AccountNumber.ToString()).Length > 0
            ' A key of 0 marks a row with no saved record yet. A positive key means a record
            ' already exists in the database.
            Dim EmployeeDirectDepositKey As Integer = EVDERELNumbers.IntegerValue(dr, SU.Fields.EmployeeDirectDepositKey.ToString())

            ' This is the insert path. The new record is saved as active, not archived and
            ' current.
            If EmployeeDirectDepositKey = 0 And DirectDeposit Then
                'direct deposit was just turned on
                params = New SqlParameter() _
                    {
                        New SqlParameter("@" + SU.Fields.SystemCodeDetailKey.ToString(), dr(SU.Fields.SystemCodeDetailKey.ToString())),
                        New SqlParameter("@" + SU.Fields.EmployeeKey.ToString(), EmployeeKey),
                        New SqlParameter("@" + SU.Fields.EmployerKey.ToString(), dr(SU.Fields.EmployerKey.ToString())),
                        New SqlParameter("@" + SU.Fields.EmployerControlNumber.ToString(), dr(SU.Fields.EmployerControlNumber.ToString())),
                        New SqlParameter("@" + SU.Fields.AccountNumber.ToString(), dr(SU.Fields.AccountNumber.ToString())),
                        New SqlParameter("@" + SU.Fields.Amount.ToString(), dr(SU.Fields.Amount.ToString())),
                        New SqlParameter("@" + SU.Fields.Active.ToString(), True),
                        New SqlParameter("@" + SU.Fields.Archive.ToString(), False),
                        New SqlParameter("@" + SU.Fields.KeepCurrent.ToString(), True),
                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                    }
                ' The insert procedure is expected to return at least one row, holding the new
                ' EmployeeDirectDepositKey in its first table.
                dsReturn = SqlHelper.ExecuteDataset(trans, CommandType.StoredProcedure, SU.Procedures.Insert.EmployeeDirectDeposit.ToString(), params)

                ' Writing the new key into the row sends later saves of this row down the update
                ' path instead of inserting again.
                dr(SU.Fields.EmployeeDirectDepositKey.ToString()) = dsReturn.Tables(0).Rows(0)(SU.Fields.EmployeeDirectDepositKey.ToString())
            ElseIf EmployeeDirectDepositKey > 0 And Not DirectDeposit Then
                ' This reads the EmployerCheckingAccountKey value from the DirectDeposit table. A
                ' positive value chooses archiving over deletion.
                Dim count As Integer = EVDERELNumbers.IntegerValue(ds, SU.Tables.DirectDeposit.ToString(), SU.Fields.EmployerCheckingAccountKey.ToString())
                If count > 0 Then 'CheckingAccountKey is used, archive the DirectDeposit record.
                    ' This path sends the row's Original values, so the stored record keeps the
                    ' data it had before the user cleared it. KeepCurrent is False here, unlike on
                    ' the insert and update paths.
                    params = New SqlParameter() _
                        {
                            New SqlParameter("@" + SU.Fields.EmployeeDirectDepositKey.ToString(), EmployeeDirectDepositKey),
                            New SqlParameter("@" + SU.Fields.SystemCodeDetailKey.ToString(), dr(SU.Fields.SystemCodeDetailKey.ToString(), DataRowVersion.Original)),
                            New SqlParameter("@" + SU.Fields.EmployeeKey.ToString(), EmployeeKey),
                            New SqlParameter("@" + SU.Fields.EmployerKey.ToString(), dr(SU.Fields.EmployerKey.ToString(), DataRowVersion.Original)),
                            New SqlParameter("@" + SU.Fields.EmployerControlNumber.ToString(), dr(SU.Fields.EmployerControlNumber.ToString(), DataRowVersion.Original)),
                            New SqlParameter("@" + SU.Fields.AccountNumber.ToString(), dr(SU.Fields.AccountNumber.ToString(), DataRowVersion.Original)),
                            New SqlParameter("@" + SU.Fields.Amount.ToString(), dr(SU.Fields.Amount.ToString(), DataRowVersion.Original)),
                            New SqlParameter("@" + SU.Fields.Active.ToString(), True),
                            New SqlParameter("@" + SU.Fields.Archive.ToString(), False),
                            New SqlParameter("@" + SU.Fields.KeepCurrent.ToString(), False),
                            New SqlParameter("@Original_" + SU.Fields.ModifiedBy.ToString(), dr(SU.Fields.ModifiedBy.ToString())),
                            New SqlParameter("@Original_" + SU.Fields.ModificationDate.ToString(), dr(SU.Fields.ModificationDate.ToString())),
                            New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                        }
                    ' The Original_ ModifiedBy and ModificationDate values go to the procedure
                    ' together with the record's data.
                    SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Update.EmployeeDirectDeposit.ToString(), params)
                Else
                    ' With no positive EmployerCheckingAccountKey, the record is deleted outright.
                    ' Only the key, the Original_ ModifiedBy and ModificationDate values and the
                    ' current user go to the procedure.
                    params = New SqlParameter() _
                        {
                            New SqlParameter("@" + SU.Fields.EmployeeDirectDepositKey.ToString(), dr(SU.Fields.EmployeeDirectDepositKey.ToString())),
                            New SqlParameter("@Original_" + SU.Fields.ModifiedBy.ToString(), dr(SU.Fields.ModifiedBy.ToString())),
                            New SqlParameter("@Original_" + SU.Fields.ModificationDate.ToString(), dr(SU.Fields.ModificationDate.ToString())),
                            New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                        }
                    SqlHelper.ExecuteNonQuery(trans, CommandType.StoredProcedure, SU.Procedures.Delete.EmployeeDirectDeposit.ToString(), params)
                End If

                ' Both turn-off paths clear the key, so the row reads as having no saved record
                ' afterwards. Turning deposit on again will then insert a fresh record.
                dr(SU.Fields.EmployeeDirectDepositKey.ToString()) = DBNull.Value


            ElseIf EmployeeDirectDepositKey > 0 AndAlso EVDERELData.DataRowChanged(dr) Then
                'direct deposit is on and changed.
                params = New SqlParameter() _
                    {
                        New SqlParameter("@" + SU.Fields.EmployeeDirectDepositKey.ToString(), EmployeeDirectDepositKey),
                        New SqlParameter("@" + SU.Fields.SystemCodeDetailKey.ToString(), dr(SU.Fields.SystemCodeDetailKey.ToString())),
                        New SqlParameter("@" + SU.Fields.EmployeeKey.ToString(), EmployeeKey),
                        New SqlParameter("@" + SU.Fields.EmployerKey.ToString(), dr(SU.Fields.EmployerKey.ToString())),
                        New SqlParameter("@" + SU.Fields.EmployerControlNumber.ToString(), dr(SU.Fields.EmployerControlNumber.ToString())),
                        New SqlParameter("@" + SU.Fields.AccountNumber.ToString(), dr(SU.Fields.AccountNumber.ToString())),
                        New SqlParameter("@" + SU.Fields.Amount.ToString(), dr(SU.Fields.Amount.ToString())),
                        New SqlParameter("@" + SU.Fields.Active.ToString(), True),
                        New SqlParameter("@" + SU.Fields.Archive.ToString(), False),
                        New SqlParameter("@" + SU.Fields.KeepCurrent.ToString(), True),
                        New SqlParameter("@Original_" + SU.Fields.ModifiedBy.ToString(), dr(SU.Fields.ModifiedBy.ToString())),
                        New SqlParameter("@Original_" + SU.Fields.ModificationDate.ToString(), dr(SU.Fields.ModificationDate.ToString())),
                        New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                    }
                ' This update runs only when the key is positive, deposit is still on and
                ' DataRowChanged reports a change. An unchanged row makes no database call.
                dsReturn = SqlHelper.ExecuteDataset(trans, CommandType.StoredProcedure, SU.Procedures.Update.EmployeeDirectDeposit.ToString(), params)
                ' The key returned by the update procedure replaces the one in the row.
                dr(SU.Fields.EmployeeDirectDepositKey.ToString()) = dsReturn.Tables(0).Rows(0)(SU.Fields.EmployeeDirectDepositKey.ToString())
            End If
        Catch ex As Exception
            ' The bare Throw keeps the original stack trace and passes the error to the caller,
            ' who owns the transaction.
            Throw
        End Try
    End Sub
#End Region

End Class
