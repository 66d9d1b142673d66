' Saves a requisition header together with its detail, account and note rows from a DataSet in one
' serializable database transaction. UpdateRequisition first validates the header against the
' detail rows and applies settings-based defaults. It then either inserts a new header or updates
' the existing one. For an existing header it compares each saved child table with the incoming
' rows, deleting rows that are gone and updating rows that changed. Rows that have no key yet are
' inserted afterwards. After the commit, the caller's DataSet is replaced with a fresh copy
' reloaded from the database.
Option Compare Text

Imports NortaNix
Imports EVDEREL

Partial Public Class WebLink
    Inherits SasBusiness

    Partial Public Class AccountsPayable
        Inherits WebLink


        ''' <summary>
        ''' dsRQ is passed ByRef because a successful save replaces it with the reloaded
        ''' requisition. Table 0 must hold the header row, and the detail, accounts and notes tables
        ''' are looked up by name. Any failure rolls back every write made so far and is passed to
        ''' CatchError instead of being thrown directly.
        ''' </summary>
        Public Sub UpdateRequisition(ByRef dsRQ As DataSet)
            ' The login check runs before the connection object or helpers are created, so a
            ' logged-out call allocates nothing that needs cleanup.
            If Not LoggedIn() Then Throw New Exception("Could not save.")
            Dim cnSave As New SqlClient.SqlConnection(ConnectionString)
            Dim Results As NortaNix.UpdateResults
            ' tnSave stays Nothing until the transaction begins and is set back to Nothing after
            ' the commit; the Catch block relies on that to decide whether to roll back.
            Dim tnSave As SqlClient.SqlTransaction = Nothing
            ' Results starts as a sentinel error and is only overwritten by the child-row delete
            ' calls, whose ErrorNumber is checked right after each call.
            Results = New NortaNix.UpdateResults(-999, "Unknown Error")
            Dim cSecurity As WebLink.Security = Nothing
            Dim cGL As WebLink.GeneralLedger = Nothing
            Try
                ' An empty header table is rejected, and only the first header row is ever read;
                ' any further rows in table 0 are ignored.
                If dsRQ.Tables(0).Rows.Count = 0 Then
                    Throw New Exception("Could not save.")
                End If
                Dim drRQ As DataRow = dsRQ.Tables(0).Rows(0)
                cSecurity = New WebLink.Security(UserKey, _SourceIP, _DatabasePath, _AppUserPassword)
                ' This access flag is read now but used later to compute the posted flag sent to
                ' the insert and update procedures.
                Dim bAllowEmployeeSelection As Boolean = cSecurity.UserAccess(WebLink.Security.AccessOptions.AllowAPDataEntryEmployeeSelection)
                cGL = New WebLink.GeneralLedger(UserKey, _SourceIP, _DatabasePath, _AppUserPassword)

                ' A null expected date is rejected here, before EVDERELDates.DateValue ever sees
                ' it.
                If drRQ(SU.Fields.RQ_Expected.ToString) Is DBNull.Value Then Throw New InvalidDataError(InvalidDataError.DataException.InvalidData, "Invalid Expected Date.")
                Dim datExpected As Date = EVDERELDates.DateValue(drRQ(SU.Fields.RQ_Expected.ToString))
                ' The expected date must fall between two months before today and the general
                ' ledger's MaximumDate. For example, on 15 March anything before 15 January fails,
                ' as does anything after MaximumDate.
                If datExpected < Date.Today.AddMonths(-2) Or datExpected > cGL.MaximumDate Then Throw New InvalidDataError(InvalidDataError.DataException.InvalidData, "Invalid Expected Date.")

                Dim decTotal As Decimal = 0
                Dim bHasPercent As Boolean = False
                Dim bHasAmount As Boolean = False
                ' Totals only the detail rows that count, and records whether percent lines,
                ' amount lines or both are present; later checks and the split step depend on
                ' these results.
                For Each drDT As DataRow In dsRQ.Tables(SU.Tables.SAS_RequisitionDetail.ToString).Rows
                    ' RowState is tested first, and AndAlso short-circuits, because reading a
                    ' field from a Deleted row throws. Rows whose DT_Quantity value reads false
                    ' add nothing to the total and set neither flag.
                    If drDT.RowState <> DataRowState.Deleted AndAlso BooleanValue(drDT, SU.Fields.DT_Quantity.ToString) Then
                        decTotal += DecimalValue(drDT, SU.Fields.DT_Received.ToString)
                        ' Option Compare Text makes this a text comparison; any line whose type is
                        ' not "%" counts as an amount line.
                        If StringValue(drDT, SU.Fields.DT_AmountType.ToString) = "%" Then
                            bHasPercent = True
                        Else
                            bHasAmount = True
                        End If
                    End If
                Next
                ' The header amount must equal the sum of DT_Received over the counted rows. For
                ' example, a header of 100 passes with counted rows of 60 and 40, but fails with
                ' 60 and 30.
                If DecimalValue(drRQ, SU.Fields.RQ_Amount.ToString) <> decTotal Then Throw New InvalidDataError(InvalidDataError.DataException.InvalidData, "Detail amounts do not add up to header amount.")
                ' A detail made up only of percent lines has nothing to take the percentages of,
                ' so it is rejected.
                If bHasPercent And Not bHasAmount Then Throw New InvalidDataError(InvalidDataError.DataException.InvalidData, "Detail contains only percent lines.")
                ' SplitDataEntryDetailRQ runs only after all validation has passed and before
                ' anything is written, so the saves below see whatever it does to the detail
                ' table.
                If bHasPercent Then SplitDataEntryDetailRQ(dsRQ.Tables(SU.Tables.SAS_RequisitionDetail.ToString))

                ' When installation is set, RQ_Values defaults to today only if it is empty, so a
                ' date the caller supplied is kept. Otherwise RQ_Values is always cleared.
                If BooleanValue(drRQ, SU.Fields.RQ_Installation.ToString) Then
                    If drRQ(SU.Fields.RQ_Values.ToString) Is DBNull.Value Then drRQ(SU.Fields.RQ_Values.ToString) = Date.Today
                Else
                    drRQ(SU.Fields.RQ_Values.ToString) = DBNull.Value
                End If
                Dim bSetPosted As Boolean = False
                ' The posted flag is the inverse of the employee-selection access: users without
                ' that access always save with posting set.
                If Not bAllowEmployeeSelection Then bSetPosted = True
                ' The helpers are disposed and cleared once their values have been read, so the
                ' Finally block, which disposes only non-Nothing helpers, does not dispose them a
                ' second time.
                cGL.Dispose()
                cGL = Nothing
                cSecurity.Dispose()
                cSecurity = Nothing

                ' The relation links account rows to detail rows by RequisitionDetail_Key. By
                ' default it adds constraints whose update rule cascades, so when a new detail row
                ' gets its real key below, its account rows receive the same key before the
                ' account inserts read it. An account row whose detail key matches no detail row
                ' makes this Add fail.
                If Not dsRQ.Relations.Contains("relRequisitionDetailKey") Then dsRQ.Relations.Add("relRequisitionDetailKey", dsRQ.Tables(SU.Tables.SAS_RequisitionDetail.ToString).Columns(SU.Fields.RequisitionDetail_Key.ToString), dsRQ.Tables(SU.Tables.SAS_RequisitionAccounts.ToString).Columns(SU.Fields.RequisitionDetail_Key.ToString))

                ' A header key of 0 marks a requisition that has never been saved; any other value
                ' selects the update path.
                Dim ixRequisitionHeader As Integer = IntegerValue(drRQ, SU.Fields.Requisition_Key.ToString)

                cnSave.Open()
                ' Serializable isolation makes the header and all child writes one unit, and every
                ' call below receives tnSave so it runs inside that transaction.
                tnSave = cnSave.BeginTransaction(IsolationLevel.Serializable)

                If ixRequisitionHeader = 0 Then
                    ' The insert takes 11 parameters (indexes 0 to 10), with no key, version or
                    ' timestamp.
                    Dim params() As SqlClient.SqlParameter = New SqlClient.SqlParameter(10) {}
                    params(0) = New SqlClient.SqlParameter("@" & SU.Fields.Reference.ToString, drRQ(SU.Fields.Reference.ToString))
                    params(1) = New SqlClient.SqlParameter("@" & SU.Fields.RQ_Entity.ToString, drRQ(SU.Fields.RQ_Entity.ToString))
                    params(2) = New SqlClient.SqlParameter("@Set" & SU.Fields.RQ_Posted.ToString, bSetPosted)
                    params(3) = New SqlClient.SqlParameter("@" & SU.Fields.RQ_Employee.ToString, drRQ(SU.Fields.RQ_Employee.ToString))
                    params(4) = New SqlClient.SqlParameter("@" & SU.Fields.RQ_Vendor.ToString, drRQ(SU.Fields.RQ_Vendor.ToString))
                    params(5) = New SqlClient.SqlParameter("@" & SU.Fields.RQ_Delivery.ToString, drRQ(SU.Fields.RQ_Delivery.ToString))
                    params(6) = New SqlClient.SqlParameter("@" & SU.Fields.RQ_InvoiceAmount.ToString, drRQ(SU.Fields.RQ_InvoiceAmount.ToString))
                    params(7) = New SqlClient.SqlParameter("@" & SU.Fields.RQ_Sales.ToString, drRQ(SU.Fields.RQ_Sales.ToString))
                    params(8) = New SqlClient.SqlParameter("@" & SU.Fields.RQ_Expected.ToString, drRQ(SU.Fields.RQ_Expected.ToString))
                    params(9) = New SqlClient.SqlParameter("@" & SU.Fields.RQ_Values.ToString, drRQ(SU.Fields.RQ_Values.ToString))
                    params(10) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                    ' The scalar returned by the insert procedure becomes the header key used for
                    ' every child insert below.
                    ixRequisitionHeader = IntegerValue(ExecuteScalar(SU.Procedures.Insert.Requisition.ToString, params, tnSave))
                Else
                    ' The saved copy is read inside the transaction before the header update, so
                    ' its child tables list what the database currently holds for this
                    ' requisition.
                    Dim dsRQSaved As DataSet = GetDataSet(SU.Procedures.[Select].Requisition.ToString, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@Key", ixRequisitionHeader)}, CommandType.StoredProcedure, tnSave)
                    ' The update takes 14 parameters and adds the row's original version and
                    ' timestamp to the values the insert sends.
                    Dim params() As SqlClient.SqlParameter = New SqlClient.SqlParameter(13) {}
                    params(0) = New SqlClient.SqlParameter("@" & SU.Fields.Requisition_Key.ToString, ixRequisitionHeader)
                    params(1) = New SqlClient.SqlParameter("@" & SU.Fields.Reference.ToString, drRQ(SU.Fields.Reference.ToString))
                    params(2) = New SqlClient.SqlParameter("@" & SU.Fields.RQ_Entity.ToString, drRQ(SU.Fields.RQ_Entity.ToString))
                    params(3) = New SqlClient.SqlParameter("@Set" & SU.Fields.RQ_Posted.ToString, bSetPosted)
                    params(4) = New SqlClient.SqlParameter("@" & SU.Fields.RQ_Employee.ToString, drRQ(SU.Fields.RQ_Employee.ToString))
                    params(5) = New SqlClient.SqlParameter("@" & SU.Fields.RQ_Vendor.ToString, drRQ(SU.Fields.RQ_Vendor.ToString))
                    params(6) = New SqlClient.SqlParameter("@" & SU.Fields.RQ_Delivery.ToString, drRQ(SU.Fields.RQ_Delivery.ToString))
                    params(7) = New SqlClient.SqlParameter("@" & SU.Fields.RQ_InvoiceAmount.ToString, drRQ(SU.Fields.RQ_InvoiceAmount.ToString))
                    params(8) = New SqlClient.SqlParameter("@" & SU.Fields.RQ_Sales.ToString, drRQ(SU.Fields.RQ_Sales.ToString))
                    params(9) = New SqlClient.SqlParameter("@" & SU.Fields.RQ_Expected.ToString, drRQ(SU.Fields.RQ_Expected.ToString))
                    params(10) = New SqlClient.SqlParameter("@" & SU.Fields.RQ_Values.ToString, drRQ(SU.Fields.RQ_Values.ToString))
                    params(11) = New SqlClient.SqlParameter("@Original_" & SU.Fields.Version.ToString, drRQ(SU.Fields.Version.ToString))
                    params(12) = New SqlClient.SqlParameter("@Original_" & SU.Fields.Timestamp.ToString, drRQ(SU.Fields.Timestamp.ToString))
                    params(13) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                    ' The header key is replaced with the value the update procedure returns, and
                    ' the child inserts below use that value.
                    ixRequisitionHeader = IntegerValue(ExecuteScalar(SU.Procedures.Update.Requisition.ToString, params, tnSave))

                    ' A DataView shows only current rows by default, so an account row deleted in
                    ' the incoming DataSet matches no filter and is treated as removed. Accounts
                    ' are reconciled before details, so account rows are removed before the detail
                    ' rows they point to.
                    Dim dvAcct As New DataView(dsRQ.Tables(SU.Tables.SAS_RequisitionAccounts.ToString))

                    '   Loop through saved requisition rows, delete any in saved that are not in the current dataset
                    For Each drSaved As DataRow In dsRQSaved.Tables(SU.Tables.SAS_RequisitionAccounts.ToString).Rows
                        Dim ixRequisitionAccounts As Integer = IntegerValue(drSaved, SU.Fields.AC_RequisitionAccounts_Key.ToString)
                        ' The filter is rebuilt for each saved row and matches at most the one
                        ' incoming row with the same key.
                        dvAcct.RowFilter = SU.Fields.AC_RequisitionAccounts_Key.ToString & "=" & ixRequisitionAccounts
                        ' A saved key with no live incoming row is deleted, using the saved row's
                        ' version and timestamp.
                        If dvAcct.Count = 0 Then
                            '   delete the row
                            params = New SqlClient.SqlParameter(3) {}
                            params(0) = New SqlClient.SqlParameter("@" & SU.Fields.AC_RequisitionAccounts_Key.ToString, ixRequisitionAccounts)
                            params(1) = New SqlClient.SqlParameter("@Original_" & SU.Fields.Version.ToString, drSaved(SU.Fields.Version.ToString))
                            params(2) = New SqlClient.SqlParameter("@Original_" & SU.Fields.Timestamp.ToString, drSaved(SU.Fields.Timestamp.ToString))
                            params(3) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                            Results = ExecuteStoredProcedure(SU.Procedures.Delete.RequisitionAccounts.ToString, params, tnSave)
                            ' A non-zero ErrorNumber is turned into an exception, which sends
                            ' control to the Catch block and rolls back the whole transaction.
                            If Results.ErrorNumber <> 0 Then Throw New InvalidDataError(InvalidDataError.DataException.ErrorUpdatingData, Results.ResultMessage)
                        ElseIf dvAcct(0).Row.RowState <> DataRowState.Unchanged Then
                            Dim drAcct As DataRow = dvAcct(0).Row
                            ' The account update takes 8 parameters, and the version and timestamp
                            ' come from the incoming row.
                            params = New SqlClient.SqlParameter(7) {}
                            params(0) = New SqlClient.SqlParameter("@" & SU.Fields.AC_RequisitionAccounts_Key.ToString, ixRequisitionAccounts)
                            params(1) = New SqlClient.SqlParameter("@" & SU.Fields.RequisitionDetail_Key.ToString, drAcct(SU.Fields.RequisitionDetail_Key.ToString))
                            params(2) = New SqlClient.SqlParameter("@" & SU.Fields.Reference.ToString, drAcct(SU.Fields.Reference.ToString))
                            params(3) = New SqlClient.SqlParameter("@" & SU.Fields.AC_ServiceCode.ToString, drAcct(SU.Fields.AC_ServiceCode.ToString))
                            params(4) = New SqlClient.SqlParameter("@" & SU.Fields.AC_Quantity.ToString, drAcct(SU.Fields.AC_Quantity.ToString))
                            params(5) = New SqlClient.SqlParameter("@Original_" & SU.Fields.Version.ToString, drAcct(SU.Fields.Version.ToString))
                            params(6) = New SqlClient.SqlParameter("@Original_" & SU.Fields.Timestamp.ToString, drAcct(SU.Fields.Timestamp.ToString))
                            params(7) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                            ixRequisitionAccounts = IntegerValue(ExecuteScalar(SU.Procedures.Update.RequisitionAccounts.ToString, params, tnSave))
                            drAcct = Nothing
                        End If
                    Next

                    ' Details go through the same delete-or-update pass, which runs after the
                    ' accounts pass that may reference them.
                    Dim dvDT As New DataView(dsRQ.Tables(SU.Tables.SAS_RequisitionDetail.ToString))

                    '   Loop through saved requisition rows, delete any in saved that are not in the current dataset
                    For Each drSaved As DataRow In dsRQSaved.Tables(SU.Tables.SAS_RequisitionDetail.ToString).Rows
                        Dim ixRequisitionDetail_Key As Integer = IntegerValue(drSaved, SU.Fields.RequisitionDetail_Key.ToString)
                        ' Filtering by key against the current rows again ties each saved detail
                        ' to its incoming counterpart.
                        dvDT.RowFilter = SU.Fields.RequisitionDetail_Key.ToString & "=" & ixRequisitionDetail_Key
                        If dvDT.Count = 0 Then
                            '   delete the row
                            params = New SqlClient.SqlParameter(3) {}
                            params(0) = New SqlClient.SqlParameter("@" & SU.Fields.RequisitionDetail_Key.ToString, ixRequisitionDetail_Key)
                            params(1) = New SqlClient.SqlParameter("@Original_" & SU.Fields.Version.ToString, drSaved(SU.Fields.Version.ToString))
                            params(2) = New SqlClient.SqlParameter("@Original_" & SU.Fields.Timestamp.ToString, drSaved(SU.Fields.Timestamp.ToString))
                            params(3) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                            Results = ExecuteStoredProcedure(SU.Procedures.Delete.RequisitionDetail.ToString, params, tnSave)
                            If Results.ErrorNumber <> 0 Then Throw New InvalidDataError(InvalidDataError.DataException.ErrorUpdatingData, Results.ResultMessage)
                        ElseIf dvDT(0).Row.RowState <> DataRowState.Unchanged Then
                            Dim drDT As DataRow = dvDT(0).Row
                            ' The detail update sends 14 parameters, the same field set as the
                            ' detail insert plus the key, version and timestamp.
                            params = New SqlClient.SqlParameter(13) {}
                            params(0) = New SqlClient.SqlParameter("@" & SU.Fields.RequisitionDetail_Key.ToString, ixRequisitionDetail_Key)
                            params(1) = New SqlClient.SqlParameter("@" & SU.Fields.DT_Inventory.ToString, drDT(SU.Fields.DT_Inventory.ToString))
                            params(2) = New SqlClient.SqlParameter("@" & SU.Fields.DT_Units.ToString, drDT(SU.Fields.DT_Units.ToString))
                            params(3) = New SqlClient.SqlParameter("@" & SU.Fields.DT_Allowance.ToString, drDT(SU.Fields.DT_Allowance.ToString))
                            params(4) = New SqlClient.SqlParameter("@" & SU.Fields.DT_Function.ToString, drDT(SU.Fields.DT_Function.ToString))
                            params(5) = New SqlClient.SqlParameter("@" & SU.Fields.DT_Quantity.ToString, drDT(SU.Fields.DT_Quantity.ToString))
                            params(6) = New SqlClient.SqlParameter("@" & SU.Fields.DT_Received.ToString, drDT(SU.Fields.DT_Received.ToString))
                            params(7) = New SqlClient.SqlParameter("@" & SU.Fields.DT_Tax.ToString, drDT(SU.Fields.DT_Tax.ToString))
                            params(8) = New SqlClient.SqlParameter("@" & SU.Fields.DT_entDisbursement_Key.ToString, drDT(SU.Fields.DT_entDisbursement_Key.ToString))
                            params(9) = New SqlClient.SqlParameter("@" & SU.Fields.DT_dtBilling_key.ToString, drDT(SU.Fields.DT_dtBilling_key.ToString))
                            params(10) = New SqlClient.SqlParameter("@" & SU.Fields.DT_BillingID.ToString, drDT(SU.Fields.DT_BillingID.ToString))
                            params(11) = New SqlClient.SqlParameter("@Original_" & SU.Fields.Version.ToString, drDT(SU.Fields.Version.ToString))
                            params(12) = New SqlClient.SqlParameter("@Original_" & SU.Fields.Timestamp.ToString, drDT(SU.Fields.Timestamp.ToString))
                            params(13) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                            ixRequisitionDetail_Key = IntegerValue(ExecuteScalar(SU.Procedures.Update.RequisitionDetail.ToString, params, tnSave))
                            drDT = Nothing
                        End If
                    Next

                    ' Notes get the same pass, so an incoming note that was deleted or edited is
                    ' removed or rewritten in the database.
                    Dim dvRM As New DataView(dsRQ.Tables(SU.Tables.SAS_RequisitionNotes.ToString))

                    '   Loop through saved requisition rows, delete any in saved that are not in the current dataset
                    For Each drSaved As DataRow In dsRQSaved.Tables(SU.Tables.SAS_RequisitionNotes.ToString).Rows
                        Dim ixRequisitionNotes As Integer = IntegerValue(drSaved, SU.Fields.RM_RequisitionNotes_Key.ToString)
                        dvRM.RowFilter = SU.Fields.RM_RequisitionNotes_Key.ToString & "=" & ixRequisitionNotes
                        If dvRM.Count = 0 Then
                            '   delete the row
                            params = New SqlClient.SqlParameter(3) {}
                            params(0) = New SqlClient.SqlParameter("@" & SU.Fields.RM_RequisitionNotes_Key.ToString, ixRequisitionNotes)
                            params(1) = New SqlClient.SqlParameter("@Original_" & SU.Fields.Version.ToString, drSaved(SU.Fields.Version.ToString))
                            params(2) = New SqlClient.SqlParameter("@Original_" & SU.Fields.Timestamp.ToString, drSaved(SU.Fields.Timestamp.ToString))
                            params(3) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                            Results = ExecuteStoredProcedure(SU.Procedures.Delete.RequisitionNotes.ToString, params, tnSave)
                            If Results.ErrorNumber <> 0 Then Throw New InvalidDataError(InvalidDataError.DataException.ErrorUpdatingData, Results.ResultMessage)
                        ElseIf dvRM(0).Row.RowState <> DataRowState.Unchanged Then
                            Dim drRM As DataRow = dvRM(0).Row
                            ' Only the note text, key, version, timestamp and current user are
                            ' sent for a note update.
                            params = New SqlClient.SqlParameter(4) {}
                            params(0) = New SqlClient.SqlParameter("@" & SU.Fields.RM_RequisitionNotes_Key.ToString, ixRequisitionNotes)
                            params(1) = New SqlClient.SqlParameter("@" & SU.Fields.RM_Notes.ToString, drRM(SU.Fields.RM_Notes.ToString))
                            params(2) = New SqlClient.SqlParameter("@Original_" & SU.Fields.Version.ToString, drRM(SU.Fields.Version.ToString))
                            params(3) = New SqlClient.SqlParameter("@Original_" & SU.Fields.Timestamp.ToString, drRM(SU.Fields.Timestamp.ToString))
                            params(4) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                            ixRequisitionNotes = IntegerValue(ExecuteScalar(SU.Procedures.Update.RequisitionNotes.ToString, params, tnSave))
                            drRM = Nothing
                        End If
                    Next

                End If

                '   insert any new detail
                For Each drDT As DataRow In dsRQ.Tables(SU.Tables.SAS_RequisitionDetail.ToString).Rows
                    ' This loop runs on both paths, so for a new header every detail row is
                    ' inserted here.
                    If drDT.RowState <> DataRowState.Deleted Then

                        Dim ixRequisitionDetail_Key As Integer = IntegerValue(drDT, SU.Fields.RequisitionDetail_Key.ToString)
                        ' Keys of zero or below mark rows that are not yet in the database;
                        ' positive keys were already handled by the update pass.
                        If ixRequisitionDetail_Key <= 0 Then
                            Dim params(11) As SqlClient.SqlParameter
                            params(0) = New SqlClient.SqlParameter("@" & SU.Fields.Requisition_Key.ToString, ixRequisitionHeader)
                            params(1) = New SqlClient.SqlParameter("@" & SU.Fields.DT_Inventory.ToString, drDT(SU.Fields.DT_Inventory.ToString))
                            params(2) = New SqlClient.SqlParameter("@" & SU.Fields.DT_Units.ToString, drDT(SU.Fields.DT_Units.ToString))
                            params(3) = New SqlClient.SqlParameter("@" & SU.Fields.DT_Allowance.ToString, drDT(SU.Fields.DT_Allowance.ToString))
                            params(4) = New SqlClient.SqlParameter("@" & SU.Fields.DT_Function.ToString, drDT(SU.Fields.DT_Function.ToString))
                            params(5) = New SqlClient.SqlParameter("@" & SU.Fields.DT_Quantity.ToString, drDT(SU.Fields.DT_Quantity.ToString))
                            params(6) = New SqlClient.SqlParameter("@" & SU.Fields.DT_Received.ToString, drDT(SU.Fields.DT_Received.ToString))
                            params(7) = New SqlClient.SqlParameter("@" & SU.Fields.DT_Tax.ToString, drDT(SU.Fields.DT_Tax.ToString))
                            params(8) = New SqlClient.SqlParameter("@" & SU.Fields.DT_entDisbursement_Key.ToString, drDT(SU.Fields.DT_entDisbursement_Key.ToString))
                            params(9) = New SqlClient.SqlParameter("@" & SU.Fields.DT_dtBilling_key.ToString, drDT(SU.Fields.DT_dtBilling_key.ToString))
                            params(10) = New SqlClient.SqlParameter("@" & SU.Fields.DT_BillingID.ToString, drDT(SU.Fields.DT_BillingID.ToString))
                            params(11) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                            ' The new detail is attached to ixRequisitionHeader, which holds
                            ' either the freshly inserted key or the key returned by the update.
                            ixRequisitionDetail_Key = IntegerValue(ExecuteScalar(SU.Procedures.Insert.RequisitionDetail.ToString, params, tnSave))

                            ' Writing the real key back cascades through the relation to the
                            ' account rows. For example, a detail row with key -1 that is saved as
                            ' 57 turns its accounts' -1 into 57.
                            drDT(SU.Fields.RequisitionDetail_Key.ToString) = ixRequisitionDetail_Key
                        End If
                    End If
                Next
                '   insert any new accounts
                For Each drAC As DataRow In dsRQ.Tables(SU.Tables.SAS_RequisitionAccounts.ToString).Rows
                    ' Account inserts must follow the detail inserts, because each one reads the
                    ' detail key that the cascade has just filled in.
                    If drAC.RowState <> DataRowState.Deleted Then
                        Dim ixRequisitionAccounts As Integer
                        Dim ixRequisitionDetail_Key As Integer = IntegerValue(drAC, SU.Fields.RequisitionDetail_Key.ToString)
                        ixRequisitionAccounts = IntegerValue(drAC, SU.Fields.AC_RequisitionAccounts_Key.ToString)
                        ' Only accounts with a key of zero or below are inserted; existing
                        ' accounts were updated or deleted earlier.
                        If ixRequisitionAccounts <= 0 Then
                            Dim params(4) As SqlClient.SqlParameter
                            params(0) = New SqlClient.SqlParameter("@" & SU.Fields.RequisitionDetail_Key.ToString, ixRequisitionDetail_Key)
                            params(1) = New SqlClient.SqlParameter("@" & SU.Fields.Reference.ToString, drAC(SU.Fields.Reference.ToString))
                            params(2) = New SqlClient.SqlParameter("@" & SU.Fields.AC_ServiceCode.ToString, drAC(SU.Fields.AC_ServiceCode.ToString))
                            params(3) = New SqlClient.SqlParameter("@" & SU.Fields.AC_Quantity.ToString, drAC(SU.Fields.AC_Quantity.ToString))
                            params(4) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                            ixRequisitionAccounts = IntegerValue(ExecuteScalar(SU.Procedures.Insert.RequisitionAccounts.ToString, params, tnSave))

                        End If
                    End If

                Next
                ' New notes are taken only from the current user's rows, and only the first such
                ' row is considered.
                Dim dvRM2 As New DataView(dsRQ.Tables(SU.Tables.SAS_RequisitionNotes.ToString))
                dvRM2.RowFilter = SU.Fields.RM_User_Key.ToString & "=" & UserKey
                If dvRM2.Count > 0 Then
                    ' A null note key marks an unsaved note; an existing note for this user was
                    ' already handled in the update pass.
                    If dvRM2(0)(SU.Fields.RM_RequisitionNotes_Key.ToString) Is DBNull.Value Then
                        Dim params(2) As SqlClient.SqlParameter
                        params(0) = New SqlClient.SqlParameter("@" & SU.Fields.Requisition_Key.ToString, ixRequisitionHeader)
                        params(1) = New SqlClient.SqlParameter("@" & SU.Fields.RM_Notes.ToString, dvRM2(0)(SU.Fields.RM_Notes.ToString))
                        params(2) = New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                        Dim ixRequisitionNotes As Integer = IntegerValue(ExecuteScalar(SU.Procedures.Insert.RequisitionNotes.ToString, params, tnSave))

                    End If
                End If
                ' Every insert, update and delete becomes permanent only here, and an earlier
                ' exception leaves none of them in place.
                tnSave.Commit()
                ' Clearing the reference means that if GetRQ fails below, the Catch block does not
                ' try to roll back a finished transaction.
                tnSave = Nothing

                ' Reloading gives the caller database-assigned keys, versions and timestamps in
                ' place of the submitted rows.
                dsRQ = GetRQ(ixRequisitionHeader)
            Catch ex As Exception
                ' tnSave is Nothing when the failure happens before the transaction starts,
                ' for example in validation, or after it commits. In that case there is
                ' nothing to roll back.
                If tnSave IsNot Nothing Then tnSave.Rollback()
                ' Rollback has already run by this point, so the database is restored before
                ' CatchError handles the exception.
                CatchError(ex)
            Finally
                ' The connection is closed whether the save succeeded or failed, then disposed.
                If cnSave IsNot Nothing AndAlso cnSave.State <> ConnectionState.Closed Then cnSave.Close()
                cnSave.Dispose()
                ' The helpers are still set only when an exception occurred before they were
                ' released early, so they are disposed here in that case alone.
                If cGL IsNot Nothing Then cGL.Dispose()
                If cSecurity IsNot Nothing Then cSecurity.Dispose()
            End Try
        End Sub


    End Class


End Class
