' Saves edited DataSets from several accounts-payable screens back to SQL Server through stored
' procedures: the check wizard, cost centers, invoices chosen for payment, and invoice payment
' sequencing. Most saves build SqlCommand objects whose parameters map DataTable columns and hand
' them to the shared UpdateDataset helper. The sequencing save instead calls one procedure per
' modified row through the SqlHelper ExecuteNonQuery function. Commands given to UpdateDataset
' that carry ChangedByUserKey and ChangedDate read them from the row's original version, next to a
' fixed current user key. Errors come back as an UpdateResults built by SystemExceptionMessage,
' except when the check wizard runs on a caller's connection.
Imports System.Data.SqlClient
Imports JalnoRen.Data.SqlHelper
Imports EVDEREL
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELArrays
Imports EVDEREL.EVDERELDataSets
Imports FarPoint.Excel
Imports System.Drawing

Partial Public Class AccountsPayable
  Inherits SasBusiness
#Region "Properties"
#End Region
#Region "Public Methods: Batches"
#End Region
#Region "APCheckWizard"
#End Region
#Region "Private Methods: APCheckWizard"
  ''' <summary>
  ''' Saves the wizard's first table and, when a check is picked, its detail rows and vendor format
  ''' choices. When cnMain is Nothing the method opens its own connection with a Serializable
  ''' transaction and owns commit, rollback and disposal. Otherwise it works inside the caller's
  ''' connection and trans and leaves both open for the caller to finish.
  ''' </summary>
  Private Function APCheckWizardSave(ByVal ds As DataSet, ByVal trans As SqlTransaction, ByVal cnMain As SqlConnection) As NortaNix.UpdateResults
    Dim blnCloseConnectionAfterCommand As Boolean
    Dim cmdInsert As New SqlCommand()
    Dim cmdUpdate As New SqlCommand()
    Dim cmdDelete As New SqlCommand()
    Dim udResult As New NortaNix.UpdateResults(0, "")
    Dim intCheckAPKey As Integer
    ' The flag records whether this method opened the connection, which decides commit, rollback,
    ' rethrow and disposal below.
    blnCloseConnectionAfterCommand = False

    Try
      ' Runs on the first table before any command is built or executed.
      DataZeroNulls(ds.Tables(0))
      If cnMain Is Nothing Then
        blnCloseConnectionAfterCommand = True
        cnMain = New SqlConnection(ConnectionString)
        cnMain.Open()
        trans = cnMain.BeginTransaction(IsolationLevel.Serializable)
      End If
      ' suWizardCommands configures the three command objects on the active connection and
      ' transaction, and they are then used to save the first table.
      suWizardCommands(cmdInsert, cmdUpdate, cmdDelete, trans, cnMain)
      UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)
      If ds.Tables(0).Rows.Count > 0 And ds.Tables.Count > 1 Then   'Bypass first screen. Nothing was updated but a check was selected.
        ' This one key drives the detail commands and both SelectedKeySet calls. It is read only
        ' after the first table has been saved.
        intCheckAPKey = IntegerValue(ds, NortaNix.SU.Fields.ChecksAPKey.ToString)
        suWizardCheckDetailsCommands(cmdInsert, cmdUpdate, cmdDelete, trans, cnMain, intCheckAPKey)
        UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, NortaNix.SU.Tables.ChecksDetail.ToString)
        ' Both SelectedKeySet calls run before the vendor update is built. This way the
        ' CheckFormatKey and DirectDepositFormatKey columns it maps already hold their new values
        ' when UpdateDataset sends them.
        SelectedKeySet(ds.Tables(NortaNix.SU.Tables.Vendors.ToString), "DefaultCheckFormat", NortaNix.SU.Fields.CheckFormatKey.ToString, intCheckAPKey)
        SelectedKeySet(ds.Tables(NortaNix.SU.Tables.Vendors.ToString), "DefaultDirectDepositFormat", NortaNix.SU.Fields.DirectDepositFormatKey.ToString, intCheckAPKey)
        ' Fresh commands replace the detail ones. Insert and delete are left unconfigured, so only
        ' the update command is set up for the Vendors table.
        cmdInsert = New SqlCommand()
        cmdUpdate = New SqlCommand()
        cmdDelete = New SqlCommand()
        With cmdUpdate
          .Connection = cnMain
          .Transaction = trans
          .CommandType = CommandType.StoredProcedure
          .CommandText = NortaNix.SU.Procedures.Update.APCheckWizardVendors.ToString
          .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CByte(0), CByte(0), "", DataRowVersion.Current, Nothing))
          .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.VendorAPKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), NortaNix.SU.Fields.VendorAPKey.ToString, DataRowVersion.Current, Nothing))
          .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.CheckFormatKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), NortaNix.SU.Fields.CheckFormatKey.ToString, DataRowVersion.Current, Nothing))
          .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.DirectDepositFormatKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), NortaNix.SU.Fields.DirectDepositFormatKey.ToString, DataRowVersion.Current, Nothing))
          ' The Original_ parameters read DataRowVersion.Original, so the procedure receives the
          ' change stamp as loaded and not any edited value.
          .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.ChangedByUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), NortaNix.SU.Fields.ChangedByUserKey.ToString, DataRowVersion.Original, Nothing))
          .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.ChangedDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CByte(0), CByte(0), NortaNix.SU.Fields.ChangedDate.ToString, DataRowVersion.Original, Nothing))
          ' This parameter has no source column. Its value is fixed when the command is built and
          ' is the same for every row.
          .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
        End With
        UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, NortaNix.SU.Tables.Vendors.ToString)
      End If
      ' A caller-supplied transaction is not committed here; the caller finishes it.
      If blnCloseConnectionAfterCommand Then trans.Commit()
    Catch ex As Exception
      ' With an owned connection the error becomes the returned result after rollback. With a
      ' caller's connection the exception is rethrown instead, so udResult is never returned and
      ' the caller's own handling applies.
      udResult = SystemExceptionMessage(ex)
      If blnCloseConnectionAfterCommand Then
        If Not trans Is Nothing Then trans.Rollback()
      Else
        Throw
      End If
    Finally
      ' Only a connection this method opened is closed and disposed here.
      If blnCloseConnectionAfterCommand Then
        If Not cnMain Is Nothing AndAlso cnMain.State <> ConnectionState.Closed Then cnMain.Close()
        cnMain.Dispose()
      End If
    End Try
    Return udResult
  End Function

#End Region
#Region "APCostCenters"
  ''' <summary>
  ''' Saves inserted, edited and deleted cost center rows from the first table on a new connection,
  ''' with no transaction opened by this method. Inserts send the ID and description. Updates and
  ''' deletes key on CostCenterKey and also carry the original change stamp.
  ''' </summary>
  Private Function APCostCentersSave(ByVal ds As DataSet) As NortaNix.UpdateResults
    Dim cn As New SqlConnection(ConnectionString)
    Dim cmdInsert As New SqlCommand()
    Dim cmdUpdate As New SqlCommand()
    Dim cmdDelete As New SqlCommand()
    Dim udResult As New NortaNix.UpdateResults(0, "")
    Try
      With cmdInsert
        .Connection = cn
        .CommandType = CommandType.StoredProcedure
        .CommandText = NortaNix.SU.Procedures.Insert.APCostCenters.ToString()
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CByte(0), CByte(0), "", DataRowVersion.Current, Nothing))
        ' The VarChar sizes of 10 and 40 bound the ID and description values sent to the
        ' procedure.
        .Parameters.Add(New SqlParameter("@CostCenterID", SqlDbType.VarChar, 10, ParameterDirection.Input, False, CByte(0), CByte(0), "CostCenterID", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@CostCenterDescription", SqlDbType.VarChar, 40, ParameterDirection.Input, False, CByte(0), CByte(0), "CostCenterDescription", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
      End With
      With cmdUpdate
        .Connection = cn
        .CommandType = CommandType.StoredProcedure
        .CommandText = NortaNix.SU.Procedures.Update.APCostCenters.ToString()
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CByte(0), CByte(0), "", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@CostCenterKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), "CostCenterKey", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@CostCenterID", SqlDbType.VarChar, 10, ParameterDirection.Input, False, CByte(0), CByte(0), "CostCenterID", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@CostCenterDescription", SqlDbType.VarChar, 40, ParameterDirection.Input, False, CByte(0), CByte(0), "CostCenterDescription", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.ChangedByUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), "ChangedByUserKey", DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.ChangedDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CByte(0), CByte(0), "ChangedDate", DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
      End With
      With cmdDelete
        .Connection = cn
        .CommandType = CommandType.StoredProcedure
        .CommandText = NortaNix.SU.Procedures.Delete.APCostCenters.ToString()
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CByte(0), CByte(0), "", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@CostCenterKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), "CostCenterKey", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.ChangedByUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), "ChangedByUserKey", DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.ChangedDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CByte(0), CByte(0), "ChangedDate", DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
      End With

      ' The connection opens only after all three commands are built. If UpdateDataset throws,
      ' Finally closes it.
      cn.Open()
      UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)
      cn.Close()
      udResult.ErrorNumber = 0
      udResult.ResultMessage = ""
    Catch ex As Exception
      ' On failure the error text replaces the default success result.
      udResult = SystemExceptionMessage(ex)
    Finally
      If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
      cn.Dispose()
    End Try
    Return udResult
  End Function

#End Region
#Region "Negative Check Processing"
  ''' <summary>
  ''' Writes the batch key into the first table, saves the invoice payments, then deletes the
  ''' batch's negative checks. All of it runs in one Serializable transaction, so both steps commit
  ''' or roll back together. On success ErrorNumber stays 0 and the message reports the delete, for
  ''' example a first cell of 3 gives "3 negative checks deleted."
  ''' </summary>
  Private Function ApInvoicesSelectedToPaySave(ByVal ds As DataSet, ByVal BatchKey As Integer) As NortaNix.UpdateResults
    Dim cn As New SqlConnection(ConnectionString)
    Dim trans As SqlTransaction = Nothing
    Dim cmdInsert As SqlCommand
    Dim cmdUpdate As SqlCommand
    Dim cmdDelete As SqlCommand
    Dim reDelete As NortaNix.UpdateResults = New NortaNix.UpdateResults(0, "")
    Dim dsDelete As DataSet

    Try
      cmdInsert = New SqlCommand()
      cmdUpdate = New SqlCommand()
      cmdDelete = New SqlCommand()
      ' Runs before the connection opens, so the BatchKey column is set in memory and then sent by
      ' the update command.
      SelectedKeySet(ds.Tables(0), NortaNix.SU.Fields.InvoicePayment.ToString, NortaNix.SU.Fields.BatchKey.ToString, BatchKey)
      cn.Open()
      trans = cn.BeginTransaction(IsolationLevel.Serializable)
      With cmdUpdate
        .Connection = cn
        .Transaction = trans
        .CommandType = CommandType.StoredProcedure
        .CommandText = NortaNix.SU.Procedures.Update.APInvoicePayments.ToString()
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CByte(0), CByte(0), "", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.InvoicePaymentKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), NortaNix.SU.Fields.InvoicePaymentKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & NortaNix.SU.Fields.BatchKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), NortaNix.SU.Fields.BatchKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.ChangedByUserKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CByte(0), CByte(0), NortaNix.SU.Fields.ChangedByUserKey.ToString, DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & NortaNix.SU.Fields.ChangedDate.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CByte(0), CByte(0), NortaNix.SU.Fields.ChangedDate.ToString, DataRowVersion.Original, Nothing))
        ' This constructor takes the parameter type from the value rather than a declared
        ' SqlDbType.
        .Parameters.Add(New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
      End With
      ' Only the update command is configured, so this call sends updates only.
      UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)
      ' Uses the same transaction as the payment update, so the delete procedure sees those
      ' uncommitted changes.
      dsDelete = ExecuteDataset(trans, System.Data.CommandType.StoredProcedure, NortaNix.SU.Procedures.Delete.APNegativeChecks.ToString, New SqlParameter("@BatchKey", BatchKey), New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey))
      ' A value of 0 from IntegerValue leaves ResultMessage empty, so no count text is shown.
      If EVDERELNumbers.IntegerValue(dsDelete) > 0 Then
        reDelete.ResultMessage = dsDelete.Tables(0).Rows(0).Item(0).ToString & " negative checks deleted."
      End If
      trans.Commit()
    Catch ex As Exception
      reDelete = SystemExceptionMessage(ex)
      ' The rollback undoes both the payment update and the negative check delete.
      If Not trans Is Nothing Then trans.Rollback()
    Finally
      If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
      cn.Dispose()
    End Try
    Return reDelete
  End Function

#End Region
#Region "APInvoiceSequence"
#End Region
#Region "Private Methods: APInvoiceSequence"
  ''' <summary>
  ''' Writes each modified invoice payment row back through the update procedure, one call per row.
  ''' All calls share one transaction at the default isolation level. Added and deleted rows are
  ''' skipped because the view filters on ModifiedCurrent.
  ''' </summary>
  Private Function ApInvoiceSequenceSave(ByVal ds As DataSet, ByVal BatchDataRow As System.Data.DataRow) As NortaNix.UpdateResults
    Dim cn As New SqlConnection(ConnectionString)
    Dim cmdInsert As New SqlCommand()
    Dim cmdUpdate As New SqlCommand()
    Dim cmdDelete As New SqlCommand()
    Dim trans As SqlTransaction = Nothing
    Dim udResults As New NortaNix.UpdateResults(0, "")
    Try
      ' The view holds only rows whose state is Modified, exposing their current values.
      Dim dvCheck As New DataView(ds.Tables(0), "", "", DataViewRowState.ModifiedCurrent)
      ' With no modified rows it returns -999 before any connection opens. Finally still disposes
      ' the unopened connection.
      If dvCheck.Count = 0 Then
        Return New NortaNix.UpdateResults(-999, "Nothing to update.")
      End If
      cn.Open()
      trans = cn.BeginTransaction()
      For Each dr As DataRowView In dvCheck
        ' The same procedure as the batch save is called here with NegativeCheckInvoicePaymentKey
        ' instead of BatchKey. The change-stamp values come from the view's current version.
        Dim params() As SqlParameter = New SqlParameter() {New SqlParameter("@" & NortaNix.SU.Fields.InvoicePaymentKey.ToString, dr(NortaNix.SU.Fields.InvoicePaymentKey.ToString)), _
                                                          New SqlParameter("@" & NortaNix.SU.Fields.NegativeCheckInvoicePaymentKey.ToString, dr(NortaNix.SU.Fields.NegativeCheckInvoicePaymentKey.ToString)), _
                                                          New SqlParameter("@Original_" & NortaNix.SU.Fields.ChangedByUserKey.ToString, dr(NortaNix.SU.Fields.ChangedByUserKey.ToString)), _
                                                          New SqlParameter("@Original_" & NortaNix.SU.Fields.ChangedDate.ToString, dr(NortaNix.SU.Fields.ChangedDate.ToString)), _
                                                          New SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)}
        ExecuteNonQuery(trans, CommandType.StoredProcedure, NortaNix.SU.Procedures.Update.APInvoicePayments.ToString, params)
      Next
      ' Reached only after every row's call succeeds. A failure on any row rolls back the earlier
      ' rows too.
      If Not trans Is Nothing Then trans.Commit()
    Catch ex As Exception
      udResults = SystemExceptionMessage(ex)
      If Not trans Is Nothing Then trans.Rollback()
    Finally
      If Not cn Is Nothing AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
      cn.Dispose()
    End Try
    Return udResults
  End Function

#End Region
End Class
