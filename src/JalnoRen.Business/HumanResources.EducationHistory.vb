' Saves pending HR changes from one DataSet to SQL Server through stored procedures, all inside a
' single transaction. The miscellaneous payments table is written first, then its allocations
' table (only when the payments table has rows), and last the education history table, which is
' taken from position zero of the DataSet. For each table, insert, update and delete commands are
' built on the shared connection and transaction, and handed with the table name to
' SqlHelper.UpdateDataset. DataClearNulls is called on one column of a table just before that
' table is written. Nothing is committed unless every step finishes without an exception; any
' failure rolls back and comes back to the caller as the returned UpdateResults.
Partial Public Class HumanResources
    Inherits SasBusiness

#Region "MiscellaneousPayments Update Procedures"

#Region "Public Procedures"

#End Region

#Region "Private Procedures"

#End Region

#End Region

#Region "Education History Update Procedures"

#Region "Public Procedures"
  
#End Region

#Region "Private Procedures"

  ''' <summary>
  ''' Writes three tables of ds in a fixed order on one connection and transaction. The payments
  ''' cleanup helper runs first, then the payments table, then the allocations table, then the
  ''' education history table. The order matters because the allocations save reuses the payment
  ''' commands after HrMiscelleaneousPaymentsProcs has been given them. Errors are not rethrown; the
  ''' caller learns of a failure only through the returned UpdateResults.
  ''' </summary>
  Private Function HrEducationHistorySave(ByVal ds As DataSet) As NortaNix.UpdateResults

    ' The connection is created before the Try so the Finally block can always reach it. It is
    ' never reassigned, so it is never Nothing there.
    Dim dbConn As New SqlClient.SqlConnection(ConnectionString)
    ' Stays Nothing if Open or BeginTransaction throws, which is how the Catch knows there is
    ' nothing to roll back.
    Dim trans As SqlClient.SqlTransaction = Nothing
    Dim cmdInsert As New SqlClient.SqlCommand
    Dim cmdUpdate As New SqlClient.SqlCommand
    Dim cmdDelete As New SqlClient.SqlCommand
    ' The result returned on success; only the Catch replaces it.
    Dim retVal As New NortaNix.UpdateResults(0, "")
    ' mp and mp2 hold table enum members. mpp holds the field member whose ToString text is used
    ' both as the column name and as the parameter name of the parameter being added.
    Dim mp As NortaNix.SU.Tables
    Dim mp2 As NortaNix.SU.Tables
    Dim mpp As NortaNix.SU.Fields

    Try

      dbConn.Open()
      ' Every command below is bound to this transaction, so all the database work in this method
      ' commits or rolls back together.
      trans = dbConn.BeginTransaction()

      '**************************************************************************************
      ' Miscelleneous payments table
      '**************************************************************************************
      mp = NortaNix.SU.Tables.HRMiscellaneousPayments
      ' Runs before any payment command is built. It receives the open transaction and the
      ' allocations table, so any work it does through that transaction is committed or rolled
      ' back with the rest of the save.
      HrMiscelleaneousPaymentsDelete(trans, ds.Tables(NortaNix.SU.Tables.HRMiscellaneousPaymentsAllocations.ToString))
      ' mpp set here serves twice: as the column cleared by DataClearNulls just below, and as the
      ' name of the first insert parameter. Moving the next reassignment of mpp above either use
      ' would change both.
      mpp = NortaNix.SU.Fields.HRBackgroundLogKey
      ' Called before UpdateDataset, so whatever it leaves in the HRBackgroundLogKey column is the
      ' value the insert command picks up for each row.
      DataClearNulls(ds, mp.ToString, mpp.ToString())
      With cmdInsert
        .Connection = dbConn
        .Transaction = trans
        .CommandType = CommandType.StoredProcedure
        .CommandText = NortaNix.SU.Procedures.Insert.HRMiscellaneousPayments.ToString
        ' Constructor arguments are name, type, size, direction, isNullable, precision, scale,
        ' source column, source version and value. With ReturnValue direction and no source
        ' column, this parameter receives the procedure's return code rather than feeding it.
        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        ' The parameter name is "@" plus the same text as the source column. So a column named X
        ' must exist in the table and the procedure must accept @X. Current version means a data
        ' adapter fills it from the row's present value.
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRApprovalPathKey
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRMiscellaneousPaymentsMiscellaneousPaymentsMCTKey
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRBackgroundKey
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRMiscellaneousPaymentsPayAmountDate
        ' SqlDbType.Date carries only the calendar date, so any time of day in the column is not
        ' sent to the procedure.
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString(), SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRMiscellaneousPaymentsPeriodEndDate
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString(), SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRMiscellaneousPaymentsPayAmount
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString(), SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRMiscellaneousPaymentsPayAsPercent
        ' PayAsPercent goes as a Bit, so the column holds a true/false flag rather than a number.
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRMiscellaneousPaymentsLoanTypeMCT
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRMiscellaneousPaymentsRemarks
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        ' Unlike the other inputs, this one has no source column and a fixed value read from
        ' SystemSettings when the command is built. Every row written in this batch therefore
        ' carries the same user key, even if the setting changes mid-save.
        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
      End With

      'Command Update
      With cmdUpdate
        .Connection = dbConn
        .Transaction = trans
        .CommandType = CommandType.StoredProcedure
        .CommandText = NortaNix.SU.Procedures.Update.HRMiscellaneousPayments.ToString
        ' The update command repeats the insert inputs, plus JobKey in front and the two Original_
        ' parameters at the end that identify which stored row to change.
        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRMiscellaneousPaymentsJobKey
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRBackgroundLogKey
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRApprovalPathKey
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRMiscellaneousPaymentsMiscellaneousPaymentsMCTKey
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRBackgroundKey
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRMiscellaneousPaymentsPayAmountDate
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString(), SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRMiscellaneousPaymentsPeriodEndDate
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString(), SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRMiscellaneousPaymentsPayAmount
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString(), SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRMiscellaneousPaymentsPayAsPercent
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRMiscellaneousPaymentsLoanTypeMCT
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRMiscellaneousPaymentsRemarks
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRMiscellaneousPaymentsKey
        ' Original version gives the key as it was when the row was loaded or last accepted, not
        ' any edited value. The procedure therefore receives the stored row's identity even if the
        ' key column was changed in memory.
        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & mpp.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Original, Nothing))
        mpp = NortaNix.SU.Fields.HRMiscellaneousPaymentsUpdatedDate
        ' The row's original updated date is sent as SmallDateTime, which holds values only to the
        ' minute. An update made within the same minute carries the same minute value.
        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & mpp.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Original, Nothing))
        ' Same fixed user key as on the insert command, captured when this command is built.
        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
      End With

      'Background Delete
      With cmdDelete
        .Connection = dbConn
        .Transaction = trans
        .CommandType = CommandType.StoredProcedure
        .CommandText = NortaNix.SU.Procedures.Delete.HRMiscellaneousPayments.ToString
        ' The delete command needs only the job key, the original key and updated date, and the
        ' user key. The other columns of a removed row are not passed.
        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRMiscellaneousPaymentsJobKey
        .Parameters.Add(New SqlClient.SqlParameter("@" & mpp.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Current, Nothing))
        mpp = NortaNix.SU.Fields.HRMiscellaneousPaymentsKey
        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & mpp.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Original, Nothing))
        mpp = NortaNix.SU.Fields.HRMiscellaneousPaymentsUpdatedDate
        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & mpp.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), mpp.ToString(), DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
      End With
      ' Arguments go insert, delete, update here, whereas HrMiscelleaneousPaymentsProcs below
      ' takes insert, update, delete. Swapping positions would run the wrong procedure for a row
      ' state. The table name limits this call to the payments table.
      JalnoRen.Data.SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, NortaNix.SU.Tables.HRMiscellaneousPayments.ToString())
      ' The row count is read after the payments save, so it reflects the table as UpdateDataset
      ' left it. An empty table skips both the command reconfiguration and the allocations save.
      If ds.Tables(NortaNix.SU.Tables.HRMiscellaneousPayments.ToString).Rows.Count > 0 Then 'We do not want to affect the background if there is nothing to do
        ' Gets the same three command instances plus the connection, the transaction and five
        ' zeros. Because these exact objects are then used for the allocations save, whatever this
        ' call does to them decides which procedures and parameters the allocations rows are sent
        ' through.
        HrMiscelleaneousPaymentsProcs(cmdInsert, cmdUpdate, cmdDelete, dbConn, trans, 0, 0, 0, 0, 0) 'Allways the same so no parameters needed
        mpp = NortaNix.SU.Fields.HRMiscellaneousPaymentsMCTDescription
        mp2 = NortaNix.SU.Tables.HRMiscellaneousPaymentsAllocations
        ' Runs on the allocations table and its MCT description column, before that table is
        ' written.
        DataClearNulls(ds, mp2.ToString, mpp.ToString)
        'We already deleted all allocations accounts for this payment, no need to send delete statement
        JalnoRen.Data.SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, mp2.ToString)

      End If
      ' New command objects give the education history section empty parameter collections. Adding
      ' to the old ones would leave every payment parameter in place beside the new ones.
      cmdInsert = New SqlClient.SqlCommand
      cmdUpdate = New SqlClient.SqlCommand
      cmdDelete = New SqlClient.SqlCommand


      '**************************************************************************************
      ' Education history table
      '**************************************************************************************

      'Command Insert
      With cmdInsert
        .Connection = dbConn
        .Transaction = trans
        .CommandType = CommandType.StoredProcedure
        ' Same shape as the payment commands, but parameter names come straight from field members
        ' instead of through mpp. Each name must therefore still match both a column of the first
        ' table and a parameter of the education history procedure.
        .CommandText = NortaNix.SU.Procedures.Insert.HREducationHistory.ToString
        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HRBackgroundLogKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HRBackgroundLogKey.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HRApprovalPathKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HRApprovalPathKey.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HREducationHistoryEducationHistoryMCTKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HREducationHistoryEducationHistoryMCTKey.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HREducationHistoryCountry.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HREducationHistoryCountry.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HREducationHistoryInstitute.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HREducationHistoryInstitute.ToString(), DataRowVersion.Current, Nothing))
        ' Whatever field member is named here sets both the parameter name and the column read
        ' from each education row, so the first table must contain a column with that exact text.
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HRMiscellaneousPaymentsPayAmountDate.ToString(), SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HRMiscellaneousPaymentsPayAmountDate.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HREducationHistoryEndDate.ToString(), SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HREducationHistoryEndDate.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HRMiscellaneousPaymentsPayAmount.ToString(), SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HRMiscellaneousPaymentsPayAmount.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HREducationHistoryGPA.ToString(), SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HREducationHistoryGPA.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HRMiscellaneousPaymentsRemarks.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HRMiscellaneousPaymentsRemarks.ToString(), DataRowVersion.Current, Nothing))
        ' Fixed user key again, read when this command is built, for every education row in the
        ' batch.
        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
      End With

      'Command Update
      With cmdUpdate
        .Connection = dbConn
        .Transaction = trans
        .CommandType = CommandType.StoredProcedure
        .CommandText = NortaNix.SU.Procedures.Update.HREducationHistory.ToString
        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        ' The education update starts with the background key, where the payment update started
        ' with the job key. Each procedure's parameter list has to line up with its own command.
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HRBackgroundKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HRBackgroundKey.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HRBackgroundLogKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HRBackgroundLogKey.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HRApprovalPathKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HRApprovalPathKey.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HREducationHistoryEducationHistoryMCTKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HREducationHistoryEducationHistoryMCTKey.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HREducationHistoryCountry.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HREducationHistoryCountry.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HREducationHistoryInstitute.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HREducationHistoryInstitute.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HRMiscellaneousPaymentsPayAmountDate.ToString(), SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HRMiscellaneousPaymentsPayAmountDate.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HREducationHistoryEndDate.ToString(), SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HREducationHistoryEndDate.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HRMiscellaneousPaymentsPayAmount.ToString(), SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HRMiscellaneousPaymentsPayAmount.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HREducationHistoryGPA.ToString(), SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HREducationHistoryGPA.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HRMiscellaneousPaymentsRemarks.ToString, SqlDbType.VarChar, 1000, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HRMiscellaneousPaymentsRemarks.ToString(), DataRowVersion.Current, Nothing))
        ' The adapter reads the Original versions of the key and updated-date columns named here
        ' from each education row. Those columns must exist in the first table for updates and
        ' deletes to be sent.
        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.HRMiscellaneousPaymentsKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HRMiscellaneousPaymentsKey.ToString(), DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.HRMiscellaneousPaymentsUpdatedDate.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HRMiscellaneousPaymentsUpdatedDate.ToString(), DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
      End With

      'Background Delete
      With cmdDelete
        .Connection = dbConn
        .Transaction = trans
        .CommandType = CommandType.StoredProcedure
        ' The delete mirrors the update's identity parameters: the background key, the original
        ' key, the original updated date and the user key.
        .CommandText = NortaNix.SU.Procedures.Delete.HREducationHistory.ToString
        .Parameters.Add(New SqlClient.SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.HRBackgroundKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HRBackgroundKey.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.HRMiscellaneousPaymentsKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HRMiscellaneousPaymentsKey.ToString(), DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@Original_" & NortaNix.SU.Fields.HRMiscellaneousPaymentsUpdatedDate.ToString(), SqlDbType.SmallDateTime, 16, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), NortaNix.SU.Fields.HRMiscellaneousPaymentsUpdatedDate.ToString(), DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlClient.SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, NortaNix.SystemSettings.CurrentUserKey))
      End With
      ' Education history is located by position, not by name: whichever table is first in ds
      ' receives the null clearing and the education procedures. The payments and allocations
      ' tables are found by name, so their positions do not matter, but the education table must
      ' stay at index zero.
      DataClearNulls(ds, ds.Tables(0).TableName, NortaNix.SU.Fields.HRApprovalPathKey.ToString)
      ' Uses the first table's own TableName, so these commands apply only to the rows of that
      ' table.
      JalnoRen.Data.SqlHelper.UpdateDataset(cmdInsert, cmdDelete, cmdUpdate, ds, ds.Tables(0).TableName)
      ' Reached only after all UpdateDataset calls returned without throwing. Any exception before
      ' this point goes to the Catch with nothing committed.
      If Not trans Is Nothing Then
        trans.Commit()
      End If


    Catch ex As Exception
      ' The exception is converted into the method's result and not rethrown. The caller must
      ' check the returned UpdateResults to tell success from failure.
      retVal = Me.SystemExceptionMessage(ex)
      ' trans is still Nothing when Open or BeginTransaction failed. In that case no transaction
      ' exists and the rollback is skipped.
      If Not trans Is Nothing Then
        trans.Rollback()
      End If
    Finally
      'Close the connection
      If (Not dbConn Is Nothing) AndAlso (dbConn.State <> ConnectionState.Closed) Then
        ' Closes the connection only if it is not already closed, so a connection that never
        ' opened is left as is.
        dbConn.Close()
      End If
      ' Runs on every path, success or failure, releasing the connection created at the top.
      dbConn.Dispose()

    End Try
    ' Returns the UpdateResults(0, "") built at the start unless the Catch replaced it with the
    ' exception result.
    Return retVal
  End Function

#End Region

#End Region

End Class
