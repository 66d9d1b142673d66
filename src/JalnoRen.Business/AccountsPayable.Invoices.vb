' Saves one accounts payable invoice, held in a data set, inside a single serializable
' transaction: the header row is in table 0, its lines are in the ApInvoiceDetails table, and the
' payment check is in the Checks table. The header is written first, creating a purchase order for
' it if needed, so that the detail inserts can read the invoice key back from the header row. Next
' the method settles which check the lines belong to: it finds or creates a drawn account check
' for the batch, or takes the key of an AP check. It then rewrites the check columns of the
' existing lines, saves the lines and asks the database to validate each affected check. Option
' Compare Text makes string comparisons in this file case-insensitive, including the non-empty
' test on the purchase order number.
Option Compare Text

Imports NortaNix
Imports EVDEREL
Imports JalnoRen.Data
Imports System.Data.SqlClient

Partial Public Class AccountsPayable
  Inherits SasBusiness

#Region " ApInvoices "

  ''' <summary>
  ''' Returns the initial UpdateResults(0, "") when every step commits, or the result of
  ''' SystemExceptionMessage when anything throws, in which case the whole transaction is rolled
  ''' back. BatchKey is sent with every header insert and is used to look up the batch's check
  ''' settings.
  ''' </summary>
  Private Function ApInvoicesSave(ByVal ds As DataSet, ByVal BatchKey As Integer) As UpdateResults
    Dim SqlConnection As New SqlConnection(ConnectionString)
    Dim InsertCommand As New SqlCommand
    Dim UpdateCommand As New SqlCommand
    Dim DeleteCommand As New SqlCommand
    Dim drAp As DataRow
    Dim SqlTransaction As SqlClient.SqlTransaction = Nothing
    ' Stays unchanged on success; only the Catch block replaces it.
    Dim results As New UpdateResults(0, "")

    Try
      'Get or create the default Check Key.
      Dim CheckKey As Integer = 1
      ' A header table holding exactly one row that is marked Deleted means the invoice is being
      ' removed. In that case only the header delete runs, and the purchase order, check and
      ' detail steps are all skipped.
      Dim NewBatch As Boolean
      NewBatch = False
      If ds.Tables(0).Rows.Count = 1 AndAlso ds.Tables(0).Rows(0).RowState() = DataRowState.Deleted Then NewBatch = True

      ' Every command below, including the SqlHelper and GetDataSet calls, is given this
      ' transaction, so a failure at any step undoes the purchase order, header, check and detail
      ' writes together.
      SqlConnection.Open()
      SqlTransaction = SqlConnection.BeginTransaction(IsolationLevel.Serializable)
      If Not NewBatch Then
        ' The check number read from the data set is kept to the range 1 to 99. For example, 0 or
        ' 150 becomes 1 and 42 stays 42. It is later sent as a SmallInt and written into each
        ' unchanged detail row.
        CheckKey = EVDERELNumbers.IntegerValue(ds, SU.Fields.CheckNumber.ToString())
        If CheckKey <= 0 Or CheckKey > 99 Then CheckKey = 1
        drAp = ds.Tables(0).Rows(0)
        ' A purchase order is created only when the user typed a PO number but the row has no
        ' PurchaseOrderKey yet. With Option Compare Text, > "" is true for any non-empty string.
        If EVDERELStrings.StringValue(ds, 0, SU.Fields.PurchaseOrderNumber.ToString()) > "" And drAp(SU.Fields.PurchaseOrderKey.ToString) Is DBNull.Value Then
          Dim parameters(8) As SqlParameter
          parameters(0) = New SqlParameter("@PurchaseOrderBatchKey", DBNull.Value)
          parameters(1) = New SqlParameter("@VendorKey", drAp(SU.Fields.VendorKey.ToString))
          parameters(2) = New SqlParameter("@ShipToAddressKey", DBNull.Value)
          parameters(3) = New SqlParameter("@EmployeeKey", DBNull.Value)
          parameters(4) = New SqlParameter("@PurchaseOrderNumber", drAp(SU.Fields.PurchaseOrderNumber.ToString))
          parameters(5) = New SqlParameter("@PurchaseOrderDescription", "System Generated Purchase Order")
          parameters(6) = New SqlParameter("@PurchaseOrderDate", drAp(SU.Fields.InvoiceDate.ToString))
          parameters(7) = New SqlParameter("@ExpectedDate", drAp(SU.Fields.DueDate.ToString))
          parameters(8) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
          ' The new purchase order takes its date from the invoice date and its expected date from
          ' the due date. The batch, ship-to address and employee are left null.
          Dim InsertPurchaseOrder As DataSet = SqlHelper.ExecuteDataset(SqlTransaction, CommandType.StoredProcedure, SU.Procedures.Insert.PurchaseOrders.ToString, parameters)
          ' Writing the returned key into the header row before the header UpdateDataset call
          ' below lets that save pick it up through the PurchaseOrderKey source column.
          drAp(SU.Fields.PurchaseOrderKey.ToString) = InsertPurchaseOrder.Tables(0).Rows(0)(SU.Fields.PurchaseOrderKey.ToString)
        End If
        drAp = Nothing
      End If

      ' Setup Insert Command
      With InsertCommand
        .Connection = SqlConnection
        .Transaction = SqlTransaction
        .CommandType = CommandType.StoredProcedure
        .CommandText = SU.Procedures.Insert.ApInvoices.ToString()
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        ' The batch key is a fixed value with no source column, so every inserted header gets the
        ' BatchKey argument rather than a column value.
        .Parameters.Add(New SqlParameter("@" & SU.Fields.InvoiceBatchKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, BatchKey))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.VendorKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.VendorKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.PurchaseOrderKey.ToString, SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PurchaseOrderKey.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.DueDate.ToString, SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DueDate.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.IsVoided.ToString, SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsVoided.ToString, DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.InvoiceDate.ToString(), SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InvoiceDate.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.InvoiceNumber.ToString(), SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InvoiceNumber.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.DocumentNumber.ToString(), SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DocumentNumber.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.SkipVariance.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SkipVariance.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
      End With

      ' Setup Update Command
      With UpdateCommand
        .Connection = SqlConnection
        .Transaction = SqlTransaction
        .CommandType = CommandType.StoredProcedure
        .CommandText = SU.Procedures.Update.ApInvoices.ToString()
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        ' Parameters with a source column are filled from each row's Current version when
        ' UpdateDataset runs. Those with an empty source column, such as @CurrentUserKey, keep the
        ' fixed value given here.
        .Parameters.Add(New SqlParameter("@" & SU.Fields.ApInvoiceKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApInvoiceKey.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.VendorKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.VendorKey.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.PurchaseOrderKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PurchaseOrderKey.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.DueDate.ToString(), SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DueDate.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.IsVoided.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsVoided.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.InvoiceDate.ToString(), SqlDbType.Date, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InvoiceDate.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.InvoiceNumber.ToString(), SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InvoiceNumber.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.DocumentNumber.ToString(), SqlDbType.VarChar, 15, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DocumentNumber.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@" & SU.Fields.SkipVariance.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SkipVariance.ToString(), DataRowVersion.Current, Nothing))
        ' ChangeKey and UpdateTime are taken from the row's Original version, so the procedure
        ' receives the values as they were loaded, not any edited ones.
        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ChangeKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChangeKey.ToString(), DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.UpdateTime.ToString(), SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UpdateTime.ToString(), DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
      End With

      ' Setup Delete Command
      With DeleteCommand
        .Connection = SqlConnection
        .Transaction = SqlTransaction
        .CommandType = CommandType.StoredProcedure
        .CommandText = SU.Procedures.Delete.ApInvoices.ToString()
        .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
        ' A delete needs only the invoice key, the two Original-version values and the current
        ' user.
        .Parameters.Add(New SqlParameter("@" & SU.Fields.ApInvoiceKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApInvoiceKey.ToString(), DataRowVersion.Current, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ChangeKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChangeKey.ToString(), DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.UpdateTime.ToString(), SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UpdateTime.ToString(), DataRowVersion.Original, Nothing))
        .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
      End With

      ' This call must come before the detail commands are built, because the detail insert reads
      ' ApInvoiceKey from the header row as a fixed value.
      SqlHelper.UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, ds.Tables(0).TableName)

      ' CheckGlKey holds the drawn account check that the lines are tied to. APCheckGLKey holds an
      ' AP check that must be revalidated after the lines are saved. ApCheck marks a check already
      ' set on the batch, and NewCheck marks the case where the Checks table supplies the check.
      Dim CheckGlKey As Integer = 0, APCheckGLKey As Integer = 0
      Dim NewCheck As Boolean = False, ApCheck As Boolean = False, vendorCheck As Boolean = False
      If Not NewBatch Then
        ' A drawn account check is resolved in one of two ways: from the batch row itself, or by
        ' looking one up and creating it if none exists.
        If EVDERELMisc.BooleanValue(ds, SU.Tables.Checks.ToString(), SU.Fields.IsDrawnAccountCheck.ToString()) Then
          Dim drBatch As DataRow = GetDataRow(SU.Procedures.Select.ApBatches.ToString(), "@Key", BatchKey)
          CheckGlKey = EVDERELNumbers.IntegerValue(drBatch, SU.Fields.CheckKey.ToString())
          vendorCheck = EVDERELMisc.BooleanValue(drBatch, SU.Fields.IsApprovalRequired.ToString())
          ' When the batch already names a check, that key is used as it is, and ApCheck later
          ' stops the detail loop from rewriting check columns.
          If CheckGlKey > 0 Then
            ApCheck = True
          Else
            Dim parameters As SqlParameter()
            Dim dsDrawnAccountCheck As DataSet
            With ds.Tables(SU.Tables.Checks.ToString()).Rows(0)
              ' Batches that need approval look for a check by GL account, remit address, batch,
              ' effective date and check number. Other batches look for one by GL account, remit
              ' address and distribution check GL key only.
              If vendorCheck Then
                parameters = New SqlParameter(4) {}
                parameters(0) = New SqlParameter("@" & SU.Fields.GlAccountKey.ToString(), .Item(SU.Fields.GlAccountKey.ToString()))
                parameters(1) = New SqlParameter("@" & SU.Fields.RemitAddressKey.ToString(), .Item(SU.Fields.RemitAddressKey.ToString()))
                parameters(2) = New SqlParameter("@" & SU.Fields.ApBatchKey.ToString(), BatchKey)
                parameters(3) = New SqlParameter("@" & SU.Fields.EffectiveDate.ToString(), .Item(SU.Fields.EffectiveDate.ToString()))
                parameters(4) = New SqlParameter("@" & SU.Fields.CheckNumber.ToString(), CheckKey)
              Else
                parameters = New SqlParameter(2) {}
                parameters(0) = New SqlParameter("@" & SU.Fields.GlAccountKey.ToString(), .Item(SU.Fields.GlAccountKey.ToString()))
                parameters(1) = New SqlParameter("@" & SU.Fields.RemitAddressKey.ToString, .Item(SU.Fields.RemitAddressKey.ToString()))
                parameters(2) = New SqlParameter("@" & SU.Fields.DistributionCheckGLKey.ToString, .Item(SU.Fields.DistributionCheckGLKey.ToString()))
              End If
              dsDrawnAccountCheck = GetDataSet(SU.Procedures.Select.DrawnAccountChecks.ToString(), parameters, CommandType.StoredProcedure, SqlTransaction)
              ' A null result or an empty first table both count as not found, and a new check is
              ' inserted from the first Checks row with a NeedsPrinting status.
              If dsDrawnAccountCheck Is Nothing OrElse dsDrawnAccountCheck.Tables(0).Rows.Count = 0 Then
                Dim Param(10) As SqlParameter
                Param(0) = New SqlParameter("@" & SU.Fields.GlAccountKey.ToString, .Item(SU.Fields.GlAccountKey.ToString()))
                Param(1) = New SqlParameter("@" & SU.Fields.ApBatchKey.ToString, BatchKey)
                Param(2) = New SqlParameter("@" & SU.Fields.RemitAddressKey.ToString, .Item(SU.Fields.RemitAddressKey.ToString()))
                Param(3) = New SqlParameter("@" & SU.Fields.EffectiveDate.ToString, .Item(SU.Fields.EffectiveDate.ToString()))
                Param(4) = New SqlParameter("@" & SU.Fields.CheckAmount.ToString, .Item(SU.Fields.CheckAmount.ToString()))
                Param(5) = New SqlParameter("@" & SU.Fields.DistributionCheckGLKey.ToString, .Item(SU.Fields.DistributionCheckGLKey.ToString()))
                Param(6) = New SqlParameter("@" & SU.Fields.CheckDate.ToString, .Item(SU.Fields.CheckDate.ToString()))
                ' This flag is true only when the row's GlAccountKey equals 781. It does not copy
                ' the IsDrawnAccountCheck value tested above.
                Param(7) = New SqlParameter("@" & SU.Fields.IsDrawnAccountCheck.ToString, EVDERELNumbers.IntegerValue(.Item(SU.Fields.GlAccountKey.ToString())) = 781)
                Param(8) = New SqlParameter("@" & SU.Fields.CheckNumber.ToString, CheckKey)
                Param(9) = New SqlParameter("@" & SU.Fields.ObjectStatusKey.ToString, SU.LookUpValues.PrintStatuss.NeedsPrinting)
                Param(10) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
                dsDrawnAccountCheck = SqlHelper.ExecuteDataset(SqlTransaction, CommandType.StoredProcedure, SU.Procedures.Insert.DrawnAccountChecks.ToString, Param)
              End If
              ' The key comes either from the found check or from the row returned by the insert,
              ' so both paths end with the same CheckGlKey.
              CheckGlKey = EVDERELNumbers.IntegerValue(dsDrawnAccountCheck, SU.Fields.CheckKey.ToString())
            End With

            ' Update Drawn Account Check Date
            If EVDERELDates.DateValue(dsDrawnAccountCheck.Tables(0).Rows(0).Item(SU.Fields.CheckDate.ToString())) <> EVDERELDates.DateValue(ds.Tables(SU.Tables.Checks.ToString).Rows(0).Item(SU.Fields.CheckDate.ToString())) Then
              ' Only the first row of the returned check is compared. A different check date marks
              ' that row Modified, so the following UpdateDataset call sends just that row.
              dsDrawnAccountCheck.Tables(0).Rows(0).Item(SU.Fields.CheckDate.ToString()) = EVDERELDates.DateValue(ds.Tables(SU.Tables.Checks.ToString).Rows(0).Item(SU.Fields.CheckDate.ToString()))
              ' The same three command objects, the transaction and the connection are passed here
              ' before they are reused to save the check row.
              CheckCommands(InsertCommand, UpdateCommand, DeleteCommand, SqlTransaction, SqlConnection)
              SqlHelper.UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, dsDrawnAccountCheck, dsDrawnAccountCheck.Tables(0).TableName)
            End If
          End If
        ElseIf ds.Tables(SU.Tables.Checks.ToString()).Rows.Count > 0 Then
          ' NewCheck is set only in this branch, so CheckGlKey is always 0 whenever NewCheck is
          ' true. The detail loop and the update command both rely on this.
          NewCheck = True
          APCheckGLKey = EVDERELNumbers.IntegerValue(ds, SU.Tables.Checks.ToString(), SU.Fields.CheckKey.ToString())
        End If

        For Each dr As DataRow In ds.Tables(SU.Tables.ApInvoiceDetails.ToString()).Rows ' Looping through the data in the dataset's table
          ' New lines get any null Boolean columns set to 0 (False), so their bit parameters are
          ' not sent as null.
          If dr.RowState = DataRowState.Added Then
            For Each dc As DataColumn In ds.Tables(SU.Tables.ApInvoiceDetails.ToString()).Columns
              ' Testing for Empty values of type Bit or Boolean
              If dr.Item(dc.ColumnName) Is DBNull.Value And dc.DataType Is GetType(Boolean) Then
                dr.Item(dc.ColumnName) = 0
              End If
            Next
          Else
            If Not ApCheck Then
              ' The first non-zero CheckKey found on an existing line is kept as the AP check to
              ' revalidate after the save. For example, lines with 0, 12 and 15 give 12.
              If APCheckGLKey = 0 AndAlso EVDERELNumbers.IntegerValue(dr, SU.Fields.CheckKey.ToString()) <> 0 Then
                APCheckGLKey = EVDERELNumbers.IntegerValue(dr, SU.Fields.CheckKey.ToString())
              End If
              ' Only Unchanged rows are rewritten. Changing a value marks the row Modified, so the
              ' detail update command also runs for rows the user did not edit.
              If dr.RowState() = DataRowState.Unchanged And Not NewBatch Then
                ' A row holding check number 3 while CheckKey is 1 is set to 1.
                If Not NewBatch AndAlso CType(dr.Item(SU.Fields.CheckNumber.ToString()), Integer) <> CheckKey Then dr.Item(SU.Fields.CheckNumber.ToString()) = CheckKey
                If NewCheck Then
                  If EVDERELNumbers.IntegerValue(dr, SU.Fields.CheckKey.ToString()) <> 0 Then
                    ' Under NewCheck, lines lose their check link. This matches the DBNull that
                    ' the update command sends when CheckGlKey is 0.
                    dr.Item(SU.Fields.CheckKey.ToString) = DBNull.Value
                  End If
                ElseIf EVDERELNumbers.IntegerValue(dr, SU.Fields.CheckKey.ToString()) <> CheckGlKey Then
                  ' With CheckGlKey at 0 a row's key of 57 becomes null. With CheckGlKey at 60 the
                  ' same row becomes 60.
                  If CheckGlKey = 0 Then
                    dr.Item(SU.Fields.CheckKey.ToString) = DBNull.Value
                  Else
                    dr.Item(SU.Fields.CheckKey.ToString) = CheckGlKey
                  End If
                End If
              End If
            End If
          End If
        Next

        If ds.Tables(0).Rows.Count > 0 Then
          ' Both helpers run before the detail commands are built, so whatever they change in the
          ' details table is what UpdateDataset sends.
          DataClearNulls(ds, SU.Tables.ApInvoiceDetails.ToString(), SU.Fields.ChargeAccountKey.ToString())
          ClearUnselected(ds.Tables(SU.Tables.ApInvoiceDetails.ToString()), SU.Fields.IsSelected.ToString())
          ' New command objects are needed because the header parameters must not carry over to
          ' the detail procedures.
          InsertCommand = New SqlCommand
          UpdateCommand = New SqlCommand
          DeleteCommand = New SqlCommand

          ' Setup Insert Command
          With InsertCommand
            .Connection = SqlConnection
            .Transaction = SqlTransaction
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Insert.ApInvoiceDetails.ToString()
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            ' This value is read once, here, so every inserted line gets the header's ApInvoiceKey
            ' no matter what the line row holds.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ApInvoiceKey.ToString(), ds.Tables(0).Rows(0)(SU.Fields.ApInvoiceKey.ToString())))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ChargeAccountKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChargeAccountKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ActivityKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ActivityKey.ToString(), DataRowVersion.Current, Nothing))
            ' When there is no drawn account check, the insert does not send @CheckKey at all.
            If CheckGlKey > 0 Then
              .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckKey.ToString(), CheckGlKey))
            End If
            .Parameters.Add(New SqlParameter("@" & SU.Fields.FixedAssetKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FixedAssetKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DepartmentKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DepartmentKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EquipmentKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EquipmentKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.TaskKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaskKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PurchaseOrderDetailKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PurchaseOrderDetailKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.LocationKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LocationKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.SubAccountKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SubAccountKey.ToString(), DataRowVersion.Current, Nothing))
            ' The check number is a fixed value, so inserted lines always receive the clamped
            ' CheckKey rather than their own column.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckNumber.ToString(), CheckKey))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.InvoiceDetailDescription.ToString(), SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InvoiceDetailDescription.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ActivityCode.ToString(), SqlDbType.VarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ActivityCode.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.UnitCost.ToString(), SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UnitCost.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.InvoiceDetailAmount.ToString(), SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InvoiceDetailAmount.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsBillable.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsBillable.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
          End With

          ' Setup Update Command
          With UpdateCommand
            .Connection = SqlConnection
            .Transaction = SqlTransaction
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Update.ApInvoiceDetails.ToString()
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ApInvoiceDetailKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApInvoiceDetailKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ChargeAccountKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChargeAccountKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ActivityKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ActivityKey.ToString(), DataRowVersion.Current, Nothing))
            ' The update always sends either CheckGlKey or DBNull for the check key, whatever the
            ' row's CheckKey column holds. Only rows whose values changed reach this command,
            ' however.
            If CheckGlKey > 0 Then
              .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, CheckGlKey))
            Else
              .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, DBNull.Value))
            End If
            .Parameters.Add(New SqlParameter("@" & SU.Fields.FixedAssetKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.FixedAssetKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.DepartmentKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.DepartmentKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.EquipmentKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.EquipmentKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.TaskKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.TaskKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.PurchaseOrderDetailKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.PurchaseOrderDetailKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.LocationKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.LocationKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.SubAccountKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.SubAccountKey.ToString(), DataRowVersion.Current, Nothing))
            ' The clamp to 1 through 99 keeps this value well within the SmallInt range.
            .Parameters.Add(New SqlParameter("@" & SU.Fields.CheckNumber.ToString(), SqlDbType.SmallInt, 5, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, CheckKey))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.InvoiceDetailDescription.ToString(), SqlDbType.VarChar, 40, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InvoiceDetailDescription.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ActivityCode.ToString(), SqlDbType.VarChar, 20, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ActivityCode.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.UnitCost.ToString(), SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UnitCost.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.InvoiceDetailAmount.ToString(), SqlDbType.Decimal, 18, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.InvoiceDetailAmount.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.IsBillable.ToString(), SqlDbType.Bit, 1, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.IsBillable.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ChangeKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChangeKey.ToString(), DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.UpdateTime.ToString(), SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UpdateTime.ToString(), DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
          End With

          ' Setup Delete Command
          With DeleteCommand
            .Connection = SqlConnection
            .Transaction = SqlTransaction
            .CommandType = CommandType.StoredProcedure
            .CommandText = SU.Procedures.Delete.ApInvoiceDetails.ToString()
            .Parameters.Add(New SqlParameter("@RETURN_VALUE", SqlDbType.Int, 10, ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@" & SU.Fields.ApInvoiceDetailKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ApInvoiceDetailKey.ToString(), DataRowVersion.Current, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.ChangeKey.ToString(), SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.ChangeKey.ToString(), DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@Original_" & SU.Fields.UpdateTime.ToString(), SqlDbType.DateTime, 23, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), SU.Fields.UpdateTime.ToString(), DataRowVersion.Original, Nothing))
            .Parameters.Add(New SqlParameter("@CurrentUserKey", SqlDbType.Int, 10, ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "", DataRowVersion.Current, SystemSettings.CurrentUserKey))
          End With

          ' Lines are saved only after the header and any check exist, since their parameters take
          ' keys from both.
          SqlHelper.UpdateDataset(InsertCommand, DeleteCommand, UpdateCommand, ds, SU.Tables.ApInvoiceDetails.ToString())
          ' Any exception from the check validation is swallowed here, so a failed validation does
          ' not roll back the saved invoice.
          If CheckGlKey > 0 Then
            Dim Param(1) As SqlParameter
            Param(0) = New SqlParameter("@CheckKey", CheckGlKey)
            Param(1) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
            Try
              SqlHelper.ExecuteNonQuery(SqlTransaction, CommandType.StoredProcedure, SU.Procedures.Validate.Checks.ToString(), Param)
            Catch ex As Exception
            End Try
          End If
          ' The AP check is revalidated only when it is a different check, or when NewCheck is
          ' set. For example, 12 against a drawn account check of 0 is validated, while 12 against
          ' 12 without NewCheck is skipped because it was validated just above.
          If APCheckGLKey > 0 And (APCheckGLKey <> CheckGlKey Or NewCheck) Then
            Dim Param(1) As SqlParameter
            Param(0) = New SqlParameter("@CheckKey", APCheckGLKey)
            Param(1) = New SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)
            Try
              SqlHelper.ExecuteNonQuery(SqlTransaction, CommandType.StoredProcedure, SU.Procedures.Validate.Checks.ToString(), Param)
            Catch ex As Exception
            End Try
          End If

        End If
      End If
      ' Commit is reached only after every step above has finished without an unhandled exception.
      SqlTransaction.Commit()
    Catch ex As Exception
      ' The error result is recorded before the rollback. The transaction is null only if the
      ' failure came before BeginTransaction.
      results = SystemExceptionMessage(ex)
      If Not SqlTransaction Is Nothing Then SqlTransaction.Rollback()
    Finally
      ' Close runs only on a connection that is not already closed, and Dispose runs in every
      ' case, including after Open has failed.
      If Not SqlConnection Is Nothing AndAlso SqlConnection.State <> ConnectionState.Closed Then SqlConnection.Close()
      SqlConnection.Dispose()
    End Try
    Return results
  End Function

#End Region

End Class
