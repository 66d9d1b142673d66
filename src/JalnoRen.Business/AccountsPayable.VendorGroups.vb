' Saves vendor groups and their member vendors in one serializable transaction, chooses search
' procedures for the vendor group and vendor forms, and gives result tables from AP select
' procedures their expected names. APVendorGroupsSave builds stored-procedure commands for the
' header table and hands them to SqlHelper.UpdateDataset. It then walks the VendorGroupDetail
' rows, sending single delete or insert calls on the same transaction. Any exception rolls the
' whole save back and comes back as the returned UpdateResults. MainSearchProcedure and
' NameDataTables handle the cases listed here and pass every other case to the base class.
Option Compare Text
Option Strict On
Option Explicit On

Imports JalnoRen.Interfaces
Imports System.Data.SqlClient
Imports System.Reflection
Imports NortaNix
Imports JalnoRen.Data

Partial Public Class AccountsPayable
    Inherits SasBusiness


#Region " Vendor Groups "

    ''' <summary>
    ''' Writes header changes from ds.Tables(0), then member changes from the table named
    ''' VendorGroupDetail, and returns the UpdateResults. The APVendorGroups case in NameDataTables
    ''' gives that detail name to the second result set and leaves the first under its original
    ''' name, which is the name UpdateDataset is given below. If table 0 has rows but ds has no
    ''' VendorGroupDetail table, the lookup yields Nothing and the loop throws, so the Catch rolls
    ''' back and reports the error.
    ''' </summary>
    Private Function APVendorGroupsSave(ByVal ds As DataSet) As UpdateResults

        Dim cn As New SqlConnection(ConnectionString)
        Dim Transaction As SqlTransaction = Nothing
        Dim insert As New SqlCommand
        Dim update As New SqlCommand
        Dim delete As New SqlCommand
        Dim VendorGroupKey As Integer
        ' Only the Catch replaces this value, so a successful save returns exactly this initial
        ' result.
        Dim ur As New UpdateResults(0, "")

        Try
            cn.Open()
            ' Serializable isolation holds its locks until Commit or Rollback. The header commands
            ' and every detail call below share this transaction, so they succeed or fail as one
            ' unit.
            Transaction = cn.BeginTransaction(IsolationLevel.Serializable)

            With insert
                .Connection = cn
                .Transaction = Transaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Insert.APVendorGroups.ToString()
                ' The return-value parameter has an empty source column, so it is not bound to any
                ' row column. The CurrentUserKey parameter also has an empty source column and a
                ' fixed value read from SystemSettings when the command is built.
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.GroupCode.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GroupCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Description.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Description.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With update
                .Connection = cn
                .Transaction = Transaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Update.APVendorGroups.ToString()
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' The update identifies the row by its current VendorGroupKey. It also passes
                ' RecordKey and ts from DataRowVersion.Original, which are the values as loaded
                ' before any edit in this DataSet.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.VendorGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.VendorGroupKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.GroupCode.ToString, SqlDbType.VarChar, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.GroupCode.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@" & SU.Fields.Description.ToString, SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.Description.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ts.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ts.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            With delete
                .Connection = cn
                .Transaction = Transaction
                .CommandType = CommandType.StoredProcedure
                .CommandText = SU.Procedures.Delete.APVendorGroups.ToString()
                .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
                ' Delete sends no GroupCode or Description, only the key, the original RecordKey
                ' and ts, and the user.
                .Parameters.Add(New SqlParameter("@" & SU.Fields.VendorGroupKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.VendorGroupKey.ToString, DataRowVersion.Current, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.RecordKey.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ts.ToString, SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ts.ToString, DataRowVersion.Original, Nothing))
                .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
            End With

            ' The commands are passed in the helper's insert, delete, update order. Only the table
            ' named by ds.Tables(0).TableName is sent through them. Detail rows are handled
            ' separately below.
            SqlHelper.UpdateDataset(insert, delete, update, ds, ds.Tables(0).TableName)

            ' When table 0 is empty, all detail processing is skipped and only header changes are
            ' committed.
            If ds.Tables(0).Rows.Count > 0 Then
                ' Only the first header row's VendorGroupKey is read, after UpdateDataset has run.
                ' Every detail insert below is attached to that one key.
                VendorGroupKey = CInt(ds.Tables(0).Rows(0)(SU.Fields.VendorGroupKey.ToString))
                'Vendor Group Detail
                Dim dr As DataRow
                For Each dr In ds.Tables(SU.Tables.VendorGroupDetail.ToString).Rows
                    ' The Remove flag and the presence of a detail key choose the action. Flag
                    ' False with an existing key sends a delete. Flag True with no key yet sends
                    ' an insert. Flag False with no key, and flag True with a key, send nothing.
                    ' Example: a row with Remove=False and VendorGroupDetailKey=7 goes to the
                    ' delete procedure with key 7.
                    If EVDEREL.EVDERELMisc.BooleanValue(dr, SU.Fields.Remove.ToString) = False Then
                        If dr(SU.Fields.VendorGroupDetailKey.ToString) IsNot DBNull.Value Then
                            ' RecordKey and ts are read from the row's Original version, which is
                            ' the loaded values, so the delete receives what was read from the
                            ' database rather than any later edit.
                            Dim params() As SqlParameter = { _
                                New SqlParameter("@" & SU.Fields.VendorGroupDetailKey.ToString, dr(SU.Fields.VendorGroupDetailKey.ToString)), _
                                New SqlParameter("@Original_" & SU.Fields.RecordKey.ToString, dr(SU.Fields.RecordKey.ToString, DataRowVersion.Original)), _
                                New SqlParameter("@Original_" & SU.Fields.ts.ToString, dr(SU.Fields.ts.ToString, DataRowVersion.Original)), _
                                New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                            ' The call runs on the shared transaction, so a failure here also
                            ' undoes the header changes already sent by UpdateDataset.
                            SqlHelper.ExecuteNonQuery( _
                                Transaction, CommandType.StoredProcedure, _
                                SU.Procedures.Delete.VendorGroupDetail.ToString, params)
                        End If
                    Else
                        If dr(SU.Fields.VendorGroupDetailKey.ToString) Is DBNull.Value Then
                            ' The insert links the row's VendorKey to the group key taken from the
                            ' first header row.
                            Dim params() As SqlParameter = { _
                                New SqlParameter("@" & SU.Fields.VendorKey.ToString, dr(SU.Fields.VendorKey.ToString)), _
                                New SqlParameter("@" & SU.Fields.VendorGroupKey.ToString, VendorGroupKey), _
                                New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}

                            SqlHelper.ExecuteNonQuery(Transaction, CommandType.StoredProcedure, SU.Procedures.Insert.VendorGroupDetail.ToString, params)
                        End If
                    End If
                Next
            End If
            ' Commit is reached only after the header update and every detail call have finished
            ' without an exception.
            Transaction.Commit()
        Catch ex As Exception
            ' The exception is turned into an UpdateResults and not rethrown, so callers learn of
            ' failure only through the return value. Rollback runs after the message is built. If
            ' Rollback itself throws, that exception leaves the Catch, although Finally still
            ' runs.
            ur = SystemExceptionMessage(ex)
            If Transaction IsNot Nothing Then Transaction.Rollback()
        Finally
            ' The connection is closed and disposed on every path, whether the transaction
            ' committed or rolled back.
            If cn IsNot Nothing AndAlso cn.State <> ConnectionState.Closed Then
                cn.Close()
            End If
            cn.Dispose()
        End Try
        Return ur
    End Function

    ''' <summary>
    ''' Returns the name of the search stored procedure for the form. Parameters is ByRef and is
    ''' replaced only for full searches. A quick search leaves whatever array the caller passed.
    ''' </summary>
    Protected Overrides Function MainSearchProcedure(ByVal SasBaseForm As ISasForms, ByRef Parameters() As SqlParameter, ByVal FullSearch As Boolean) As String
        Dim ProcedureName As String
        ' Option Compare Text makes these string cases compare without regard to case.
        Select Case SasBaseForm.Name
            Case SU.Forms.APVendorGroups.ToString
                If FullSearch Then
                    ' A full search replaces the caller's array with a single parameter whose
                    ' value is 0.
                    Parameters = New SqlClient.SqlParameter() { _
                       New SqlClient.SqlParameter("@ShipToAddressesOnly", 0)}
                    ProcedureName = SU.Procedures.Search.APVendorGroupsFull.ToString
                Else
                    ProcedureName = SU.Procedures.Search.APVendorGroups.ToString
                End If
            Case SU.Forms.APVendors.ToString
                If FullSearch Then
                    Parameters = New SqlClient.SqlParameter() { _
                       New SqlClient.SqlParameter("@VendorsOnly", 0)}
                    ProcedureName = SU.Procedures.Search.VendorsFull.ToString
                Else
                    ProcedureName = SU.Procedures.Search.Vendors.ToString
                End If
            Case Else
                ' Forms not listed here use the base class's choice, which may also change
                ' Parameters.
                ProcedureName = MyBase.MainSearchProcedure(SasBaseForm, Parameters, FullSearch)
        End Select
        Return ProcedureName
    End Function

    ''' <summary>
    ''' Renames the tables of ds by position, according to the procedure that filled it. Each index
    ''' must match the order in which that procedure returns its result sets. Several cases start at
    ''' index 1, so table 0 keeps its default name. The same DataSet is returned, or the base
    ''' class's result for other procedures.
    ''' </summary>
    Friend Overrides Function NameDataTables(ByVal ProcedureName As String, ByVal ds As DataSet) As DataSet
        Try
            ' String cases here also compare without regard to case because of Option Compare
            ' Text.
            Select Case ProcedureName

                Case SU.Procedures.Select.APVendorInvoiceSummary.ToString
                    ds.Tables(1).TableName = SU.Tables.APInvoices.ToString
                    ds.Tables(2).TableName = SU.Tables.APVendorSummary.ToString

                Case SU.Procedures.Select.APCheckRegisterList.ToString
                    ds.Tables(0).TableName = SU.Tables.APCheckRegister.ToString
                    ds.Tables(1).TableName = SU.Tables.APCheckRegisterDetail.ToString

                Case SU.Procedures.Select.APCheckRegister.ToString
                    ds.Tables(1).TableName = SU.Tables.CheckDetail.ToString
                    ds.Tables(2).TableName = SU.Tables.CheckBankAccounts.ToString
                    ds.Tables(3).TableName = SU.Tables.CheckVendors.ToString
                    ds.Tables(4).TableName = SU.Tables.ARReceiptDetail.ToString
                    ds.Tables(5).TableName = SU.Tables.APInvoiceDetail.ToString

                Case SU.Procedures.Select.APCheckWriter.ToString
                    ds.Tables(1).TableName = SU.Tables.CheckDetail.ToString
                    ds.Tables(2).TableName = SU.Tables.CheckBankAccounts.ToString
                    ds.Tables(3).TableName = SU.Tables.CheckVendors.ToString
                    ds.Tables(4).TableName = SU.Tables.APCheckWriterDetail.ToString
                    ds.Tables(5).TableName = SU.Tables.SomeSettings.ToString
                    ' This name is a literal string, not one of the SU.Tables names.
                    ds.Tables(6).TableName = "SubReports"
                    ' Seven renamed tables occupy indexes 0 to 6. When the procedure returns only
                    ' those seven sets, Count is 7, which is less than 8, so an empty typed links
                    ' table is appended as the eighth. If 8 or more sets came back, nothing is
                    ' added. The appended table keeps the name its typed class gives it.
                    If ds.Tables.Count < 8 Then
                        ds.Tables.Add(New dsSubreportLinks.LinksDataTable)
                    End If

                Case SU.Procedures.Select.BankAccounts.ToString
                    ds.Tables(0).TableName = SU.Tables.BankAccounts.ToString
                    ds.Tables(1).TableName = SU.Tables.APInvoiceBatches.ToString
                    ds.Tables(2).TableName = SU.Tables.APInvoices.ToString
                    ds.Tables(3).TableName = SU.Tables.APCheckWriterDetail.ToString
                    ds.Tables(4).TableName = SU.Tables.APCheckWriterDistributions.ToString

                Case SU.Procedures.Select.APCheckWriterDetail.ToString
                    ds.Tables(1).TableName = SU.Tables.APCheckWriterDetail.ToString
                    ds.Tables(2).TableName = SU.Tables.SomeSettings.ToString

                Case SU.Procedures.Select.Vendors.ToString
                    ds.Tables(0).TableName = SU.Tables.Vendors.ToString
                    ds.Tables(1).TableName = SU.Tables.GLAccounts.ToString
                    ' Table names in a DataSet must be unique, and a duplicate name throws. The
                    ' second GLAccounts result therefore gets an "SU" suffix to tell it apart from
                    ' the first.
                    ds.Tables(2).TableName = SU.Tables.GLAccounts.ToString & "SU"

                Case SU.Procedures.Select.VendorsAddEdit.ToString
                    ds.Tables(0).TableName = SU.Tables.VendorsAddEdit.ToString
                    ds.Tables(1).TableName = SU.Tables.Vendors.ToString

                Case SU.Procedures.Select.Vendor.ToString
                    ds.Tables(0).TableName = SU.Tables.Vendors.ToString
                    ds.Tables(1).TableName = SU.Tables.GLAccounts.ToString

                Case SU.Procedures.Select.APVendorsToApproveUningestedInvoices.ToString
                    ds.Tables(1).TableName = SU.Tables.APVendors.ToString

                Case SU.Procedures.Select.APInvoicePayments.ToString
                    ds.Tables(0).TableName = SU.Tables.APInvoices.ToString
                    ds.Tables(1).TableName = SU.Tables.APInvoiceBatches.ToString
                    ds.Tables(2).TableName = SU.Tables.APVendors.ToString
                    ds.Tables(3).TableName = SU.Tables.BankAccounts.ToString

                Case SU.Procedures.Select.APInvoicesByVendor.ToString
                    ds.Tables(1).TableName = SU.Tables.APInvoices.ToString
                    ds.Tables(2).TableName = SU.Tables.Vendors.ToString
                    ' This table is named by the Status value alone, with no table prefix.
                    ds.Tables(3).TableName = SU.AdditionalSelectInfo.Status.ToString
                    ds.Tables(4).TableName = SU.Tables.BankAccounts.ToString

                Case SU.Procedures.Select.APPurchaseOrder.ToString
                    ds.Tables(0).TableName = SU.Tables.APPurchaseOrderTypes.ToString
                    ds.Tables(1).TableName = SU.Tables.APPurchaseOrders.ToString
                    ds.Tables(2).TableName = SU.Tables.Vendors.ToString

                Case SU.Procedures.Select.APPurchaseOrderDetail.ToString
                    ds.Tables(0).TableName = SU.Tables.APPurchaseOrders.ToString
                    ds.Tables(1).TableName = SU.Tables.APPurchaseOrderTypes.ToString
                    ds.Tables(2).TableName = SU.Tables.APVendors.ToString

                Case SU.Procedures.Select.APPurchaseOrderList.ToString
                    ' Each status list is named by its table name with the Status suffix, so the
                    ' three lists stay distinct and do not clash with the plain table names.
                    ds.Tables(1).TableName = SU.Tables.APInvoiceBatches.ToString & SU.AdditionalSelectInfo.Status.ToString
                    ds.Tables(2).TableName = SU.Tables.APPurchaseOrderTypes.ToString & SU.AdditionalSelectInfo.Status.ToString
                    ds.Tables(3).TableName = SU.Tables.APRecurringInvoiceTypes.ToString & SU.AdditionalSelectInfo.Status.ToString
                    ' The main list comes last, at index 4, under the plain table name.
                    ds.Tables(4).TableName = SU.Tables.APPurchaseOrders.ToString

                Case SU.Procedures.Select.APPurchaseOrderVendors.ToString
                    ds.Tables(1).TableName = SU.Tables.APPurchaseOrders.ToString

                Case SU.Procedures.Select.APPurchaseOrderSearch.ToString
                    ds.Tables(1).TableName = SU.Tables.APPurchaseOrders.ToString
                    ds.Tables(2).TableName = SU.Tables.Vendors.ToString
                    ds.Tables(3).TableName = SU.AdditionalSelectInfo.Status.ToString

                Case SU.Procedures.Select.APRecurringInvoiceList.ToString
                    ds.Tables(1).TableName = SU.Tables.APInvoiceBatches.ToString & SU.AdditionalSelectInfo.Status.ToString
                    ds.Tables(2).TableName = SU.Tables.APPurchaseOrderTypes.ToString & SU.AdditionalSelectInfo.Status.ToString
                    ds.Tables(3).TableName = SU.Tables.APRecurringInvoiceTypes.ToString & SU.AdditionalSelectInfo.Status.ToString
                    ds.Tables(4).TableName = SU.Tables.APRecurringInvoices.ToString

                Case SU.Procedures.Select.APRecurringInvoice.ToString
                    ds.Tables(0).TableName = SU.Tables.APRecurringInvoices.ToString
                    ds.Tables(1).TableName = SU.Tables.APRecurringInvoiceDetail.ToString
                    ds.Tables(2).TableName = SU.Tables.APRecurringSchedules.ToString
                    ds.Tables(3).TableName = SU.Tables.APRecurringInvoiceDistributions.ToString

                Case SU.Procedures.Select.APRecurringSchedules.ToString
                    ds.Tables(0).TableName = SU.Tables.APRecurringSchedules.ToString
                    ds.Tables(1).TableName = SU.Tables.APRecurringInvoiceDetail.ToString

                Case SU.Procedures.Select.APRecurringInvoiceSearch.ToString
                    ds.Tables(1).TableName = SU.Tables.APRecurringInvoices.ToString
                    ds.Tables(2).TableName = SU.Tables.APRecurringInvoiceDistributions.ToString
                    ds.Tables(3).TableName = SU.Tables.APRecurringInvoiceDetail.ToString
                    ds.Tables(4).TableName = SU.Tables.Vendors.ToString

                Case SU.Procedures.Select.APRecurringInvoiceDetail.ToString
                    ds.Tables(0).TableName = SU.Tables.APRecurringInvoices.ToString
                    ds.Tables(1).TableName = SU.Tables.APRecurringInvoiceTypes.ToString
                    ds.Tables(2).TableName = SU.Tables.APRecurringSchedules.ToString
                    ds.Tables(3).TableName = SU.Tables.APRecurringInvoiceDetail.ToString
                    ds.Tables(4).TableName = SU.Tables.APRecurringInvoiceDistributions.ToString

                Case SU.Procedures.Select.GLDistributions.ToString
                    ds.Tables(1).TableName = SU.Tables.Departments.ToString
                    ds.Tables(2).TableName = SU.Tables.GLPeriods.ToString
                    ds.Tables(3).TableName = SU.Tables.GLAccountTypes.ToString
                    ds.Tables(4).TableName = SU.Tables.GLAccounts.ToString

                Case SU.Procedures.Select.VendorHistory.ToString
                    ds.Tables(1).TableName = SU.Tables.VendorNotes.ToString
                    ds.Tables(2).TableName = SU.Tables.VendorTransactions.ToString
                    ds.Tables(3).TableName = SU.Tables.Departments.ToString

                Case SU.Procedures.Select.APInvoiceList.ToString
                    ds.Tables(1).TableName = SU.Tables.APInvoiceBatches.ToString & SU.AdditionalSelectInfo.Status.ToString
                    ds.Tables(2).TableName = SU.Tables.APPurchaseOrderTypes.ToString & SU.AdditionalSelectInfo.Status.ToString
                    ds.Tables(3).TableName = SU.Tables.APRecurringInvoiceTypes.ToString & SU.AdditionalSelectInfo.Status.ToString
                    ds.Tables(4).TableName = SU.Tables.APInvoices.ToString

                Case SU.Procedures.Select.VendorInquiry.ToString
                    ds.Tables(1).TableName = SU.Tables.Vendors.ToString
                    ds.Tables(2).TableName = SU.Tables.VendorTransactions.ToString
                    ' Three transaction result sets share one base name and are kept apart by the
                    ' Open and Paid suffixes.
                    ds.Tables(3).TableName = SU.Tables.VendorTransactions.ToString & SU.AdditionalSelectInfo.Open.ToString
                    ds.Tables(4).TableName = SU.Tables.VendorTransactions.ToString & SU.AdditionalSelectInfo.Paid.ToString
                    ds.Tables(5).TableName = SU.Tables.VendorContacts.ToString
                    ds.Tables(6).TableName = SU.Tables.VendorAddresses.ToString
                    ds.Tables(7).TableName = SU.Tables.Departments.ToString
                    ' This uses the same VendorGroupDetail name that APVendorGroupsSave looks up.
                    ds.Tables(8).TableName = SU.Tables.VendorGroupDetail.ToString
                    ds.Tables(9).TableName = SU.Tables.VendorAttachments.ToString
                    ' The eleventh result set, at index 10, is named by the Settings value alone.
                    ds.Tables(10).TableName = SU.AdditionalSelectInfo.Settings.ToString

                Case SU.Procedures.Select.APVendorGroups.ToString
                    ' Only the detail result set is renamed. The header set keeps its name, and
                    ' the save passes that name to UpdateDataset.
                    ds.Tables(1).TableName = SU.Tables.VendorGroupDetail.ToString

                Case Else
                    ' Procedures not listed here are named by the base class, and its returned
                    ' DataSet replaces ds.
                    ds = MyBase.NameDataTables(ProcedureName, ds)

            End Select
        Catch ex As Exception
            ' Errors are logged under this method's name and not rethrown. For example, an index
            ' beyond the result sets the procedure returned ends renaming early. The tables
            ' renamed before the error keep their new names, and ds is still returned.
            LogSystemException(ex, MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return ds
    End Function

#End Region

End Class
