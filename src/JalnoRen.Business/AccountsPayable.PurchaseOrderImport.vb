' Imports a batch of purchase order lines from the first table of a DataSet. It groups the lines
' into purchase order headers and writes headers and lines through stored procedures in one
' serializable transaction. The single method sorts the rows and inserts a header whenever the
' grouping values change. It then inserts each line under the current header key and writes the
' returned keys back into the rows. After commit it fills blank PO numbers from the header
' results; on failure it cancels the row edits and rolls back. Option Compare Text makes the
' string comparisons used for grouping case-insensitive.
Option Compare Text

#Region "Imports"

Imports JalnoRen.Data
Imports JalnoRen.Controls
Imports SasBaseClasses
Imports NortaNix
Imports EVDEREL
Imports JalnoRen.SusiUserInterface
Imports Infragistics.Win.UltraWinGrid
Imports JalnoRen.SasBusinessTypedDataSets

#End Region 'Imports

Partial Public Class AccountsPayable
    Inherits SasBusiness

#Region "Imports"
#End Region

#Region "Constants"
#End Region

#Region "Structures"
#End Region

#Region "Methods"

#Region "Updates Code"
#Region "Updates"
#Region "Inserts"
#Region "InsertApPurchaseOrderImport Method"
    ''' <summary>
    ''' Returns UpdateResults(0, "") when every header and line is saved, otherwise the result built
    ''' by SystemExceptionMessage. Each row of ds.Tables(0) needs the header and line columns plus
    ''' writable PoKey, PoLineKey and PoNumber columns, since all are read or set below.
    ''' </summary>
    Private Function ApPurchaseOrderImportSave(ByVal ds As DataSet, ByVal BatchKey As Integer) As NortaNix.UpdateResults
        Dim dbConn As New SqlClient.SqlConnection(ConnectionString)
        Dim tran As SqlClient.SqlTransaction = Nothing
        Dim ic As New SqlClient.SqlCommand
        Dim uc As New SqlClient.SqlCommand
        Dim dc As New SqlClient.SqlCommand
        Dim paramList As SqlClient.SqlParameter()
        Dim macDs As DataSet
        Dim svr As New NortaNix.UpdateResults(0, "")
        ' Holds the rows touched in this run, so they can be accepted after commit or have their
        ' edits cancelled on failure.
        Dim savedRows As New System.Collections.Generic.List(Of DataRow)

        Try
            ' Grouping state holds the values of the row that last produced a header; the first
            ' row is compared against these zero, blank and 1/1/1900 starting values.
            Dim poKey As Integer = 0
            Dim poNumber As String = ""
            Dim batchPoNumber As String = ""
            Dim vendorKey As Integer = 0
            Dim location As String = ""
            Dim arVendorKey As Integer = 0
            Dim importEntity As Integer = 0
            Dim invoiceDate As Date = #1/1/1900#
            Dim poDate As Date = #1/1/1900#
            ' Holds one (PoKey, PoNumber) pair per imported line, used after commit to find the
            ' number the header procedure assigned to each key.
            Dim newPoNumbers As DataTable

            newPoNumbers = New DataTable("NewPoNumbers")
            newPoNumbers.Columns.Add(New DataColumn(SU.Fields.PoKey.ToString, GetType(Integer)))
            newPoNumbers.Columns.Add(New DataColumn(SU.Fields.PoNumber.ToString, GetType(String)))
            dbConn.Open()
            ' Serializable isolation keeps all header and line inserts together: they commit as
            ' one unit or are rolled back as one.
            tran = dbConn.BeginTransaction(IsolationLevel.Serializable)

            Dim dv As New DataView
            dv.Table = ds.Tables(0)
            ' Sorting puts rows that share header values next to each other, which the change
            ' detection below depends on, since it only compares a row with the one before it.
            dv.Sort = SU.Fields.PoNumber.ToString & "," & SU.Fields.VendorKey.ToString & "," _
                    & SU.Fields.PoDate.ToString & "," & SU.Fields.InvoiceDate.ToString & "," & SU.Fields.Location.ToString & "," _
                    & SU.Fields.ArVendorKey.ToString & "," & SU.Fields.ImportEntity.ToString
            Dim row As DataRow
            For i As Integer = 0 To dv.Count - 1
                row = dv(i).Row
                'If po already inserted
                If batchPoNumber = EVDEREL.EVDERELStrings.StringValue(row, SU.Fields.PoNumber.ToString) And Not batchPoNumber = "" Then

                Else
                    ' A row whose non-blank PO number equals the previous one reuses the current
                    ' header whatever its other values; otherwise a header is inserted when any
                    ' grouping value differs. Example: sorted rows ("", vendor 5), ("", 5), ("",
                    ' 7), ("100", 5), ("100", 9) get headers K1, K1, K2, K3, K3, because the last
                    ' row matches on PO number alone.
                    If Not batchPoNumber = EVDEREL.EVDERELStrings.StringValue(row, SU.Fields.PoNumber.ToString) _
                                Or Not vendorKey = EVDEREL.EVDERELNumbers.IntegerValue(row, SU.Fields.VendorKey.ToString) _
                                Or Not location = EVDEREL.EVDERELStrings.StringValue(row, SU.Fields.Location.ToString) _
                                Or Not arVendorKey = EVDEREL.EVDERELNumbers.IntegerValue(row, SU.Fields.ArVendorKey.ToString) _
                                Or Not importEntity = EVDEREL.EVDERELNumbers.IntegerValue(row, SU.Fields.ImportEntity.ToString) _
                                Or Not invoiceDate = EVDEREL.EVDERELDates.DateValue(row(SU.Fields.InvoiceDate.ToString), #1/1/1900#) _
                                Or Not poDate = EVDEREL.EVDERELDates.DateValue(row(SU.Fields.PoDate.ToString), #1/1/1900#) Then
                        ' Stores this row's values as the current header; null dates compare as
                        ' 1/1/1900 through the default passed to DateValue, while the parameters
                        ' below send the raw column values.
                        batchPoNumber = EVDEREL.EVDERELStrings.StringValue(row, SU.Fields.PoNumber.ToString)
                        vendorKey = EVDEREL.EVDERELNumbers.IntegerValue(row, SU.Fields.VendorKey.ToString)
                        location = EVDEREL.EVDERELStrings.StringValue(row, SU.Fields.Location.ToString)
                        arVendorKey = EVDEREL.EVDERELNumbers.IntegerValue(row, SU.Fields.ArVendorKey.ToString)
                        importEntity = EVDEREL.EVDERELNumbers.IntegerValue(row, SU.Fields.ImportEntity.ToString)
                        invoiceDate = EVDEREL.EVDERELDates.DateValue(row(SU.Fields.InvoiceDate.ToString), #1/1/1900#)
                        poDate = EVDEREL.EVDERELDates.DateValue(row(SU.Fields.PoDate.ToString), #1/1/1900#)

                        'write po into po table
                        paramList = New SqlClient.SqlParameter() { _
                        New SqlClient.SqlParameter("@" & SU.Fields.BatchKey.ToString, BatchKey), _
                                         New SqlClient.SqlParameter("@" & SU.Fields.VendorKey.ToString, row(SU.Fields.VendorKey.ToString)), _
                                         New SqlClient.SqlParameter("@" & SU.Fields.ArVendorKey.ToString, row(SU.Fields.ArVendorKey.ToString)), _
                                        New SqlClient.SqlParameter("@" & SU.Fields.ImportEntity.ToString, row(SU.Fields.ImportEntity.ToString)), _
                                        New SqlClient.SqlParameter("@" & SU.Fields.PoNumber.ToString, row(SU.Fields.PoNumber.ToString)), _
                                        New SqlClient.SqlParameter("@" & SU.Fields.Location.ToString, row(SU.Fields.Location.ToString)), _
                                        New SqlClient.SqlParameter("@" & SU.Fields.InvoiceDate.ToString, row(SU.Fields.InvoiceDate.ToString)), _
                                        New SqlClient.SqlParameter("@" & SU.Fields.PoDate.ToString, row(SU.Fields.PoDate.ToString)), _
                                        New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                        ' The header procedure returns the new PoKey and the PoNumber it stored in
                        ' the first row of its first table; both carry over to the following lines
                        ' of the same group.
                        macDs = SqlHelper.ExecuteDataset(tran, CommandType.StoredProcedure, SU.Procedures.Insert.ApPurchaseOrderImport.ToString, paramList)
                        poKey = macDs.Tables(0).Rows(0)(SU.Fields.PoKey.ToString)
                        poNumber = macDs.Tables(0).Rows(0)(SU.Fields.PoNumber.ToString).ToString
                    End If
                End If

                ' BeginEdit puts the row in edit mode, so PoKey and PoLineKey are held as proposed
                ' values that the catch block can cancel.
                row.BeginEdit()
                savedRows.Add(row)
                row(SU.Fields.PoKey.ToString) = poKey
                ' Adds a pair for every line, so a key can appear many times, always paired with
                ' the same number.
                newPoNumbers.Rows.Add(New Object(1) {poKey, poNumber})

                'now write line into wm po line table
                paramList = New SqlClient.SqlParameter() { _
                New SqlClient.SqlParameter("@" & SU.Fields.PoKey.ToString, poKey), _
                New SqlClient.SqlParameter("@" & SU.Fields.Quantity.ToString, row(SU.Fields.Quantity.ToString)), _
                New SqlClient.SqlParameter("@" & SU.Fields.ItemKey.ToString, row(SU.Fields.ItemKey.ToString)), _
                New SqlClient.SqlParameter("@" & SU.Fields.Description.ToString, row(SU.Fields.Description.ToString)), _
                New SqlClient.SqlParameter("@" & SU.Fields.Price.ToString, row(SU.Fields.Price.ToString)), _
                New SqlClient.SqlParameter("@" & SU.Fields.FinanceCode.ToString, row(SU.Fields.FinanceCode.ToString)), _
                New SqlClient.SqlParameter("@" & SU.Fields.WageType.ToString, row(SU.Fields.WageType.ToString)), _
                New SqlClient.SqlParameter("@" & SU.Fields.WageCode.ToString, row(SU.Fields.WageCode.ToString)), _
                New SqlClient.SqlParameter("@" & SU.Fields.UnitOfMeasure.ToString, row(SU.Fields.UnitOfMeasure.ToString)), _
                New SqlClient.SqlParameter("@" & SU.Fields.UnitOfMeasureKey.ToString, System.DBNull.Value), _
                New SqlClient.SqlParameter("@" & SU.Fields.NetWeight.ToString, row(SU.Fields.NetWeight.ToString)), _
                New SqlClient.SqlParameter("@" & SU.Fields.VendorLineNumber.ToString, row(SU.Fields.VendorLineNumber.ToString)), _
                New SqlClient.SqlParameter("@" & SU.Fields.NonInventory.ToString, row(SU.Fields.NonInventory.ToString)), _
                New SqlClient.SqlParameter("@" & SU.Fields.NonCodeInventory.ToString, row(SU.Fields.NonCodeInventory.ToString)), _
                New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)}
                ' Inserts each line under the current poKey and stores the returned PoLineKey on
                ' the row.
                macDs = SqlHelper.ExecuteDataset(tran, CommandType.StoredProcedure, SU.Procedures.Insert.ApPurchaseOrderImportLine.ToString, paramList)
                row(SU.Fields.PoLineKey.ToString) = macDs.Tables(0).Rows(0)(SU.Fields.PoLineKey.ToString)
            Next
            ' Row changes are accepted only after the commit, so keys are marked as saved once the
            ' database holds them.
            tran.Commit()
            For Each savedRow As DataRow In savedRows
                savedRow.AcceptChanges()
            Next

            'update rows with po numbers
            dv.RowFilter = "ISNULL(" & SU.Fields.PoNumber.ToString & ",'') =''"
            ' Rows imported without a PO number get the number the header procedure produced,
            ' found through their PoKey.
            dv.Sort = SU.Fields.PoKey.ToString
            For Each rv As DataRowView In dv
                newPoNumbers.DefaultView.RowFilter = SU.Fields.PoKey.ToString & "=" & rv(SU.Fields.PoKey.ToString).ToString
                ' Every PoKey set on a row was also added to newPoNumbers, so the filtered view
                ' has at least one entry, and its first entry supplies the number.
                rv(SU.Fields.PoNumber.ToString) = newPoNumbers.DefaultView(0)(SU.Fields.PoNumber.ToString)
                ' Accepting here keeps the filled-in number from showing as a pending change.
                rv.Row.AcceptChanges()
            Next

        Catch ex As Exception
            ' Handles any errors that occurred.
            svr = SystemExceptionMessage(ex)
            ' Only rows still in edit mode have a Proposed version; CancelEdit restores their
            ' PoKey and PoLineKey to the values they held before this run.
            For Each savedRow As DataRow In savedRows
                If savedRow.HasVersion(DataRowVersion.Proposed) Then
                    savedRow.CancelEdit()
                End If
            Next
            ' tran is Nothing when the failure happened before BeginTransaction, such as in
            ' dbConn.Open.
            If Not tran Is Nothing Then
                tran.Rollback()
            End If
        Finally

            If Not dbConn Is Nothing Then
                If dbConn.State <> ConnectionState.Closed Then
                    dbConn.Close()
                End If
            End If
            ' Releases the connection whether or not the import succeeded.
            dbConn.Dispose()
        End Try
        Return svr
    End Function
#End Region 'InsertApPurchaseOrderImport Method
#End Region 'Inserts
#End Region 'Updates
#End Region 'Updates Code

#End Region 'Methods



#Region "Properties"
#End Region 'Properties
End Class
