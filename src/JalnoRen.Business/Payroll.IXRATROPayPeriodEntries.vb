' Writes two kinds of setup rows from a DataSet to SQL Server inside one transaction per call, and
' returns an UpdateResults that stays at its default unless an exception replaces it. The
' pay-period entry save has a helper build its insert, update and delete stored-procedure
' commands. It then opens the connection, begins a transaction, attaches it to all three commands
' and hands them to UpdateDataset for the named table. The bed save follows the same open, begin,
' commit or roll back pattern, but passes the row work to an overload that takes the transaction
' and connection. Both close and dispose the connection on every path.
Option Compare Text

Imports JalnoRen.Interfaces
Imports JalnoRen.Data.SqlHelper
Imports NortaNix
Imports System.Data.SqlClient
Imports CookComputing.XmlRpc
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinGrid
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType


Partial Public Class Payroll
    Inherits SasBusiness

#Region "Payroll fields"

#Region "Tpr"

#Region "ILPeriodEntries - Labor setup IL periods associated with pay periods"

    ''' <summary>
    ''' All changed rows are written or none are: on any exception the result comes from
    ''' SystemExceptionMessage, and the transaction, if begun, is rolled back.
    ''' </summary>
    Private Function tprIXRATROPayPeriodEntriesSave(ByVal ds As DataSet) As UpdateResults
        Dim pSystemException As UpdateResults
        Dim conMain As New SqlConnection(ConnectionString())
        Dim traMain As SqlClient.SqlTransaction = Nothing
        ' These three instances are replaced, because the helper takes the commands ByRef and
        ' assigns new ones to them.
        Dim comInsert As New SqlCommand()
        Dim comUpdate As New SqlCommand()
        Dim comDelete As New SqlCommand()

        pSystemException = New UpdateResults(0, "")

        Try

            ' Called before BeginTransaction, so traMain is still Nothing and the commands are
            ' built with no transaction; the real one is attached after it starts. Passing 0 makes
            ' the insert read PayPeriodEntryKey from each row rather than using a fixed value.
            tprIXRATROPayPeriodEntriesProcs(comInsert, comUpdate, comDelete, conMain, traMain, 0)
            ' Applied to the table's PayPeriodKey column before any command runs.
            DataClearNulls(ds, SU.Tables.tpr_IXRATROPayPeriodEntries.ToString, SU.Fields.PayPeriodKey.ToString)
            conMain.Open()
            traMain = conMain.BeginTransaction()
            comInsert.Transaction = traMain
            comUpdate.Transaction = traMain
            comDelete.Transaction = traMain
            ' UpdateDataset takes the commands in the order insert, delete, update, which differs
            ' from the helper's order; swapping them would send changes to the wrong procedures.
            UpdateDataset(comInsert, comDelete, comUpdate, ds, SU.Tables.tpr_IXRATROPayPeriodEntries.ToString)

            If traMain IsNot Nothing Then
                traMain.Commit()
            End If

        Catch ex As Exception
            pSystemException = SystemExceptionMessage(ex)
            ' traMain is still Nothing if Open or BeginTransaction threw, so there is then nothing
            ' to roll back.
            If traMain IsNot Nothing Then
                traMain.Rollback()
            End If
        Finally
            ' Close runs only when the connection is not already closed; Dispose runs on every
            ' path.
            If conMain IsNot Nothing AndAlso conMain.State <> ConnectionState.Closed Then conMain.Close()
            conMain.Dispose()
        End Try

        Return pSystemException

    End Function

    Private Sub tprIXRATROPayPeriodEntriesProcs(ByRef comInsert As SqlCommand, _
                                    ByRef comUpdate As SqlCommand, _
                                    ByRef comDelete As SqlCommand, _
                                    ByRef cnMain As SqlConnection, _
                                    ByRef trans As SqlClient.SqlTransaction, _
                                    ByVal PayPeriodEntryKey As Integer)

        Dim p As SqlParameter

        comInsert = New SqlCommand()
        comUpdate = New SqlCommand()
        comDelete = New SqlCommand()

        With comInsert
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Insert.tpr_sp_IXRATROPayPeriodEntryIns.ToString
            p = .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))

            ' With a positive key, for example 42, every inserted row is sent with 42. With 0 or a
            ' negative number, the parameter maps to each row's own PayPeriodEntryKey column.
            If PayPeriodEntryKey > 0 Then
                p = .Parameters.Add(New SqlParameter("@" & SU.Fields.PayPeriodEntryKey.ToString, PayPeriodEntryKey))
            Else
                p = .Parameters.Add(New SqlParameter("@" & SU.Fields.PayPeriodEntryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PayPeriodEntryKey.ToString, DataRowVersion.Current, Nothing))
            End If

            p = .Parameters.Add(New SqlParameter("@" & SU.Fields.PayPeriodKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PayPeriodKey.ToString, DataRowVersion.Current, Nothing))
            p = .Parameters.Add(New SqlParameter("@" & SU.Fields.ILKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ILKey.ToString, DataRowVersion.Current, Nothing))
            p = .Parameters.Add(New SqlParameter("@" & SU.Fields.StandardHoursPerDay.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StandardHoursPerDay.ToString, DataRowVersion.Current, Nothing))
            p = .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        ' The update identifies the row by IXRATROPayPeriodEntryKey and sends the current values
        ' of the editable columns.
        With comUpdate
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Update.tpr_sp_IXRATROPayPeriodEntryUpd.ToString

            p = .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            p = .Parameters.Add(New SqlParameter("@" & SU.Fields.IXRATROPayPeriodEntryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IXRATROPayPeriodEntryKey.ToString, DataRowVersion.Current, Nothing))
            p = .Parameters.Add(New SqlParameter("@" & SU.Fields.PayPeriodEntryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PayPeriodEntryKey.ToString, DataRowVersion.Current, Nothing))
            p = .Parameters.Add(New SqlParameter("@" & SU.Fields.PayPeriodKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PayPeriodKey.ToString, DataRowVersion.Current, Nothing))
            p = .Parameters.Add(New SqlParameter("@" & SU.Fields.ILKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ILKey.ToString, DataRowVersion.Current, Nothing))
            p = .Parameters.Add(New SqlParameter("@" & SU.Fields.StandardHoursPerDay.ToString, SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.StandardHoursPerDay.ToString, DataRowVersion.Current, Nothing))

            ' These two use DataRowVersion.Original, so the procedure receives the maintenance
            ' stamp as it was when the row was read, not any edited value.
            p = .Parameters.Add(New SqlParameter("@" & "Original_" & SU.Fields.LastMaintUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastMaintUserKey.ToString, DataRowVersion.Original, Nothing))
            p = .Parameters.Add(New SqlParameter("@" & "Original_" & SU.Fields.LastMaintDateTime.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastMaintDateTime.ToString, DataRowVersion.Original, Nothing))

            p = .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With

        ' The delete sends only the row key, the two original maintenance stamps and the current
        ' user key.
        With comDelete
            .Connection = cnMain
            .Transaction = trans
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Delete.tpr_sp_IXRATROPayPeriodEntryDel.ToString

            p = .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            p = .Parameters.Add(New SqlParameter("@" & SU.Fields.IXRATROPayPeriodEntryKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IXRATROPayPeriodEntryKey.ToString, DataRowVersion.Current, Nothing))

            p = .Parameters.Add(New SqlParameter("@" & "Original_" & SU.Fields.LastMaintUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastMaintUserKey.ToString, DataRowVersion.Original, Nothing))
            p = .Parameters.Add(New SqlParameter("@" & "Original_" & SU.Fields.LastMaintDateTime.ToString, SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LastMaintDateTime.ToString, DataRowVersion.Original, Nothing))

            p = .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
        End With
    End Sub

#End Region

#End Region

#Region "IaBeds - Irrigation Accounting setup ia beds with total for section P&L reporting of fields"

    ''' <summary>
    ''' Saves the first table of the DataSet through the overload, using the same transaction and
    ''' cleanup pattern as the pay-period save. A DataSet with no tables makes ds.Tables(0) throw
    ''' inside the Try block before any connection opens, and that error becomes the returned
    ''' result.
    ''' </summary>
    Private Function IaBedsSave(ByVal ds As DataSet) As UpdateResults
        Dim pSystemException As UpdateResults
        Dim conMain As New SqlConnection(ConnectionString())
        Dim traMain As SqlClient.SqlTransaction = Nothing

        pSystemException = New UpdateResults(0, "")

        Try
            DataClearNulls(ds, ds.Tables(0).TableName, SU.[Fields].BedNumber.ToString)
            conMain.Open()
            traMain = conMain.BeginTransaction()
            ' The overload writes the rows on the open transaction; the commit below happens only
            ' after it returns without throwing.
            IaBedsSave(ds, traMain, conMain)
            If traMain IsNot Nothing Then
                traMain.Commit()
            End If

        Catch ex As Exception
            pSystemException = SystemExceptionMessage(ex)
            If traMain IsNot Nothing Then
                traMain.Rollback()
            End If
        Finally
            If conMain IsNot Nothing AndAlso conMain.State <> ConnectionState.Closed Then conMain.Close()
            conMain.Dispose()
        End Try

        Return pSystemException

    End Function

#End Region

#End Region

End Class
