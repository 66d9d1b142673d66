' Builds the stored-procedure commands that write two general-ledger tables from a DataSet: fund
' chart-of-accounts rows and manual journal rows. GlFundsChartOfAccountsProcs only prepares
' insert, update and delete commands on a connection and transaction that the caller supplies. It
' sets the fund key and current user key as fixed values, while the other inputs are read from
' each row's columns. GlManualJournalSave owns its whole round trip: it builds its own three
' commands, opens a connection, begins a transaction, hands the first table to
' SqlHelper.UpdateDataset, and then commits or rolls back. In both methods, the update and delete
' commands send the row's original key and timestamp alongside the current values.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Data
Imports System.Data.SqlClient

Imports NortaNix
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports JalnoRen.Data

Partial Public Class GeneralLedger
    Inherits SasBusiness

#Region " Funds "

#Region " Chart Of Accounts "

#Region " Procs "

    ''' <summary>
    ''' Returns three new commands through its ByRef arguments, replacing whatever the caller passed
    ''' in. They are bound to cnMain and trans exactly as given, so the connection must be open and
    ''' the transaction begun before the commands run; nothing here opens, commits or closes
    ''' anything. FundKey is set as a fixed parameter value rather than a source column, so every
    ''' row inserted or updated by these commands goes to that one fund, whatever fund column the
    ''' rows may hold.
    ''' </summary>
    Private Sub GlFundsChartOfAccountsProcs(ByRef comInsert As SqlCommand, ByRef comUpdate As SqlCommand, ByRef comDelete As SqlCommand, ByRef cnMain As SqlConnection, ByRef trans As SqlTransaction, ByVal FundKey As Object)

        comInsert = New SqlCommand
        comUpdate = New SqlCommand
        comDelete = New SqlCommand

        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Insert.GlFundsChartOfAccounts.ToString
            ' Receives the procedure's integer return code after each execution; nothing in this
            ' method reads it.
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' With an empty source column the value is not taken from the row, so the FundKey
            ' object passed in (accepted loosely under Option Strict Off) is sent on every call.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.GlFundKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, FundKey))
            ' GlAccountKey and OrganizationKey come from the row's columns of the same names, in
            ' their Current version, meaning the values as edited.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.GlAccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GlAccountKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.OrganizationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.OrganizationKey.ToString, DataRowVersion.Current, Nothing))
            ' The user key is captured once, when the command is built, so a later change to
            ' SystemSettings.CurrentUserKey is not seen by these commands.
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Update.GlFundsChartOfAccounts.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' The update identifies the row by GlChartOfAcccountsKey from the row and resends the
            ' fund, account and organization values.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.GlChartOfAcccountsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GlChartOfAcccountsKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.GlFundKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, FundKey))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.GlAccountKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GlAccountKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.OrganizationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.OrganizationKey.ToString, DataRowVersion.Current, Nothing))
            ' The Original row version supplies the key and timestamp as they were when the row
            ' was loaded, so the procedure receives both the edited values and the loaded ones.
            ' The timestamp is typed DateTime with size 23.
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Key.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.Timestamp.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Timestamp.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Delete.GlFundsChartOfAccounts.ToString
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' The delete needs no data columns, only the row key, the original key and timestamp,
            ' and the user key.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.GlChartOfAcccountsKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GlChartOfAcccountsKey.ToString, DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Key.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.Timestamp.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Timestamp.ToString, DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

    End Sub

#End Region

#End Region

#End Region

#Region " Manual Journal "

    ''' <summary>
    ''' Saves every pending change in ds.Tables(0) as one unit: either all inserts, updates and
    ''' deletes commit, or on an exception the transaction is rolled back. Exceptions raised inside
    ''' the Try come back as the UpdateResults built by SystemExceptionMessage rather than being
    ''' thrown. Only the first table is written, so any other tables in ds are left alone.
    ''' </summary>
    Private Function GlManualJournalSave(ByVal ds As DataSet) As UpdateResults

        ' As with the chart-of-accounts commands, these commands share one SqlTransaction.
        Dim cnMain As New SqlConnection(ConnectionString)
        Dim trans As SqlTransaction = Nothing
        Dim comInsert As New SqlCommand
        Dim comUpdate As New SqlCommand
        Dim comDelete As New SqlCommand
        ' Stays UpdateResults(0, "") unless the Catch block replaces it, so this starting value is
        ' what a successful save returns.
        Dim result As New UpdateResults(0, "")

        Try

            ' Called before any command exists and before the connection opens, so whatever it
            ' changes in the OrganizationKey column of the first table is already in place when
            ' row values are read into parameters.
            DataClearNulls(ds, ds.Tables(0).TableName, SU.Fields.OrganizationKey.ToString)

            ' Unlike the chart-of-accounts commands, these are built without a transaction. A
            ' transaction can only be begun on an open connection, so it is attached after the
            ' Open call below.
            With comInsert
                .Connection = cnMain
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.GlManualJournal.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.OrganizationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.OrganizationKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.OfficeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.OfficeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.GlJournalTypesKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GlJournalTypesKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SourceModuleKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SourceModuleKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SourceModuleHash.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SourceModuleHash.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SourceModuleKeyType.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SourceModuleKeyType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CreditCardCompaniesKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CreditCardCompaniesKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FundKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FundKey.ToString, DataRowVersion.Current, Nothing))
                ' Sent as the SQL Date type, so any time-of-day part in the column is not kept by
                ' that type.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.GlJournalDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GlJournalDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DebitAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DebitAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CreditAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CreditAmount.ToString, DataRowVersion.Current, Nothing))
                ' AmountText is declared at 12 characters, and Memo and CheckNumber at 1000.
                ' String values longer than the declared size are cut to that size when sent.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AmountText.ToString, SqlDbType.VarChar, 12, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AmountText.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Memo.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Memo.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckNumber.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckNumber.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With comUpdate
                .Connection = cnMain
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.GlManualJournal.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' The update is keyed by GlJournalKey from the current row. The office value is
                ' read from the GlJournalOfficeKey column rather than the OfficeKey column used on
                ' insert, so the table must supply whichever column each command reads.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.GlJournalKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GlJournalKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.OrganizationKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.OrganizationKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.GlJournalOfficeKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GlJournalOfficeKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SourceModuleKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SourceModuleKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SourceModuleHash.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SourceModuleHash.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.SourceModuleKeyType.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SourceModuleKeyType.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CreditCardCompaniesKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CreditCardCompaniesKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.FundKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FundKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.GlJournalDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GlJournalDate.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.DebitAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DebitAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CreditAmount.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CreditAmount.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.AmountText.ToString, SqlDbType.VarChar, 12, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.AmountText.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Memo.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Memo.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckNumber.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.CheckNumber.ToString, DataRowVersion.Current, Nothing))
                ' As in the chart-of-accounts update, the original key and timestamp travel with
                ' the edited values.
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Key.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.Timestamp.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Timestamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With comDelete
                .Connection = cnMain
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.GlManualJournal.ToString
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' The delete sends only the journal key, the original key and timestamp, and the
                ' user key.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.GlJournalKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GlJournalKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.Key.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Key.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.Timestamp.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Timestamp.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The connection stays closed while parameters are built. If Open fails, trans is
            ' still Nothing, so the Catch records the error but skips the rollback.
            cnMain.Open()
            trans = cnMain.BeginTransaction()
            ' Each command must carry the connection's open transaction; a command run on a
            ' connection with a pending transaction but without its Transaction property set fails
            ' when executed.
            comInsert.Transaction = trans
            comUpdate.Transaction = trans
            comDelete.Transaction = trans

            ' The commands are passed in insert, delete, update order, which differs from the
            ' order they are built in; keep that order when editing this call. The table name ties
            ' the update to ds.Tables(0).
            Call SqlHelper.UpdateDataset(comInsert, comDelete, comUpdate, ds, ds.Tables(0).TableName)
            ' Reached only if every row change succeeded; an exception from any procedure skips
            ' the commit and goes to the Catch.
            trans.Commit()

        Catch ex As Exception
            ' The error result is set before the rollback, so it describes the original failure.
            ' If Rollback itself throws, that new exception leaves the method instead, after the
            ' Finally block runs.
            result = SystemExceptionMessage(ex)
            If trans IsNot Nothing Then trans.Rollback()
        Finally
            ' Runs on success and failure alike, so the connection is closed and then disposed
            ' whatever happened above.
            If cnMain IsNot Nothing Then
                If cnMain.State <> ConnectionState.Closed Then
                    ' --- Close SQL Connection ---
                    cnMain.Close()
                End If
            End If
            cnMain.Dispose()
        End Try

        ' Returns either the unchanged starting result or the one built from the caught exception.
        Return result

    End Function

#End Region

End Class
