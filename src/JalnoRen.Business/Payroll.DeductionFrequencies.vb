' Keeps an employee's deduction frequency records in the database in step with a source table, and
' sets which payroll tax grid cells can be edited. UpdateDeductionFrequency goes through the
' source rows. For each one it finds the matching working row and then inserts, deletes or updates
' a frequency record through stored procedures, all inside the caller's transaction.
' UpdateExistingDeductionFields copies a listed set of columns from one DataRow to another, in
' memory only. EnableTaxes runs a start-up values query for each grid row and uses the result to
' unlock cells or attach a tax type drop-down. Option Compare Text makes the string comparisons in
' this file, including Select Case, ignore case.
Option Compare Text
Option Explicit On

Imports JalnoRen.Data.SqlHelper
Imports EVDEREL.EVDERELDates

Partial Public Class Payroll
    Inherits SasBusiness

#Region "      Withholding      "

#End Region

#Region "      Deduction and Adjustment Maintenance      "

    ''' <summary>
    ''' Outcome per source row. No existing record and both frequencies zero: nothing happens. No
    ''' existing record and either frequency nonzero: insert. Existing record and both zero: delete.
    ''' Existing record with a changed value: update. Existing record with both values equal:
    ''' nothing happens. Every PayrollDeductionKey in TableToCopy must match at least one
    ''' TableToUpdate row, or dvTableToUpdate(0) throws. No transaction is committed or rolled back
    ''' here.
    ''' </summary>
    Private Sub UpdateDeductionFrequency( _
    ByVal EmployeeDeductionsShareKey As Integer, _
    ByVal TableToUpdate As DataTable, _
    ByVal TableToCopy As DataTable, _
    ByVal trans As SqlClient.SqlTransaction)

        ' The catch only rethrows with Throw, which keeps the stack trace, so any failed procedure
        ' call reaches the caller that owns trans.
        Try
            ' The Table to update has the order by fields.  So we use a dataview for the table to update to
            ' increase the efficiency of the search for the matching criteria.
            Dim dvTableToUpdate As New DataView(TableToUpdate)
            For Each drToCopy As DataRow In TableToCopy.Rows
                ' Both frequencies are converted to integers up front. Zero in both means the
                ' deduction should have no frequency record.
                Dim NewUnitsFrequency As Integer = EVDEREL.EVDERELNumbers.IntegerValue(drToCopy, NortaNix.SU.Fields.DeductionsUnitsFrequencyKey.ToString)
                Dim NewDollarsFrequency As Integer = EVDEREL.EVDERELNumbers.IntegerValue(drToCopy, NortaNix.SU.Fields.DeductionsDollarsFrequencyKey.ToString)
                ' EmployeeDeductionFrequencies has a unique fields for finding records.
                dvTableToUpdate.RowFilter = NortaNix.SU.Fields.PayrollDeductionKey.ToString & "=" & drToCopy(NortaNix.SU.Fields.PayrollDeductionKey.ToString).ToString

                ' The filter is built by joining text, so for a key of 12 it compares
                ' PayrollDeductionKey to 12. Only the first row of the filtered view is used.
                If dvTableToUpdate(0).Item(NortaNix.SU.Fields.EmployeeDeductionFrequencyKey.ToString) Is DBNull.Value Then
                    ' DBNull Is DBNull.Value then means this row does not exist in the XXX table.
                    ' If we have a Frequency then we want to add go ahead and add the record.
                    If Not (NewUnitsFrequency = 0 And NewDollarsFrequency = 0) Then
                        ' The employee deductions key comes from the EmployeeDeductionsShareKey
                        ' argument, not from either table. The frequencies are sent as the raw
                        ' source column values, not the converted integers.
                        Dim myParam(4) As SqlClient.SqlParameter

                        myParam(0) = New SqlClient.SqlParameter( _
                                        "@" & NortaNix.SU.Fields.EmployeeDeductionsKey.ToString, _
                                        EmployeeDeductionsShareKey)
                        myParam(1) = New SqlClient.SqlParameter( _
                                        "@" & NortaNix.SU.Fields.PayrollDeductionKey.ToString, _
                                        drToCopy(NortaNix.SU.Fields.PayrollDeductionKey.ToString))
                        myParam(2) = New SqlClient.SqlParameter( _
                                        "@" & NortaNix.SU.Fields.DeductionsUnitsFrequencyKey.ToString, _
                                        drToCopy(NortaNix.SU.Fields.DeductionsUnitsFrequencyKey.ToString))
                        myParam(3) = New SqlClient.SqlParameter( _
                                        "@" & NortaNix.SU.Fields.DeductionsDollarsFrequencyKey.ToString, _
                                        drToCopy(NortaNix.SU.Fields.DeductionsDollarsFrequencyKey.ToString))
                        myParam(4) = New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)

                        ' Running on trans makes this insert part of the caller's unit of work
                        ' together with the deletes and updates below.
                        ExecuteNonQuery(trans, CommandType.StoredProcedure, _
                                                NortaNix.SU.Procedures.Insert.EmployeeDeductionFrequencies.ToString, myParam)
                    End If
                Else
                    ' VB's And evaluates both sides. With units 0 and dollars 3 the test is False,
                    ' so the row goes to the update branch rather than being deleted.
                    If NewUnitsFrequency = 0 And NewDollarsFrequency = 0 Then
                        ' We have existing record and no new frequency values so we are going to have to 
                        ' delete these records.

                        ' If the Units and Dollars key is zero then delete this record.
                        Dim myParam(3) As SqlClient.SqlParameter
                        ' The delete identifies the record by its key and passes RowId and
                        ' ModifiedDate as they were first read, giving the procedure the row's
                        ' original state.
                        myParam(0) = New SqlClient.SqlParameter( _
                                        "@" & NortaNix.SU.Fields.EmployeeDeductionFrequencyKey.ToString, _
                                        dvTableToUpdate(0).Row.Item(NortaNix.SU.Fields.EmployeeDeductionFrequencyKey.ToString))
                        ' Reading DataRowVersion.Original needs a row that has an original
                        ' version. An Added row has none, and this read throws.
                        myParam(1) = New SqlClient.SqlParameter( _
                                        "@Original_" & NortaNix.SU.Fields.RowId.ToString, _
                                        dvTableToUpdate(0).Row.Item(NortaNix.SU.Fields.RowId.ToString, DataRowVersion.Original))
                        myParam(2) = New SqlClient.SqlParameter( _
                                        "@Original_" & NortaNix.SU.Fields.ModifiedDate.ToString, _
                                        dvTableToUpdate(0).Row.Item(NortaNix.SU.Fields.ModifiedDate.ToString, DataRowVersion.Original))
                        myParam(3) = New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)

                        ExecuteNonQuery(trans, CommandType.StoredProcedure, _
                                                NortaNix.SU.Procedures.Delete.EmployeeDeductionFrequencies.ToString, myParam)
                    Else
                        ' We have existing record and we may or may not have new frequency values so we are 
                        ' going to have to update this record.
                        If Not NewUnitsFrequency = EVDEREL.EVDERELNumbers.IntegerValue( _
                                                        dvTableToUpdate(0).Row, _
                                                        NortaNix.SU.Fields.DeductionsUnitsFrequencyKey.ToString) _
                        Or Not NewDollarsFrequency = EVDEREL.EVDERELNumbers.IntegerValue( _
                                                        dvTableToUpdate(0).Row, _
                                                        NortaNix.SU.Fields.DeductionsDollarsFrequencyKey.ToString) Then
                            ' Check to see if a change has been made to the units and dollars frequency 
                            ' fields. If the new frequency keys are different from the existing frequency keys
                            ' then update the values.

                            Dim myParam(7) As SqlClient.SqlParameter
                            ' This runs only when a frequency differs from the stored one. For
                            ' example, stored units 2 and dollars 5 against new units 2 and
                            ' dollars 6 triggers the update. The three keys come from the existing
                            ' row, the frequencies from the source row, and RowId and ModifiedDate
                            ' from the original version.
                            myParam(0) = New SqlClient.SqlParameter( _
                                            "@" & NortaNix.SU.Fields.EmployeeDeductionFrequencyKey.ToString, _
                                            dvTableToUpdate(0).Row.Item(NortaNix.SU.Fields.EmployeeDeductionFrequencyKey.ToString))
                            myParam(1) = New SqlClient.SqlParameter( _
                                            "@" & NortaNix.SU.Fields.EmployeeDeductionsKey.ToString, _
                                            dvTableToUpdate(0).Row.Item(NortaNix.SU.Fields.EmployeeDeductionsKey.ToString))
                            myParam(2) = New SqlClient.SqlParameter( _
                                            "@" & NortaNix.SU.Fields.PayrollDeductionKey.ToString, _
                                            dvTableToUpdate(0).Row.Item(NortaNix.SU.Fields.PayrollDeductionKey.ToString))
                            myParam(3) = New SqlClient.SqlParameter( _
                                            "@" & NortaNix.SU.Fields.DeductionsUnitsFrequencyKey.ToString, _
                                            drToCopy(NortaNix.SU.Fields.DeductionsUnitsFrequencyKey.ToString))
                            myParam(4) = New SqlClient.SqlParameter( _
                                            "@" & NortaNix.SU.Fields.DeductionsDollarsFrequencyKey.ToString, _
                                            drToCopy(NortaNix.SU.Fields.DeductionsDollarsFrequencyKey.ToString))
                            myParam(5) = New SqlClient.SqlParameter( _
                                            "@Original_" & NortaNix.SU.Fields.RowId.ToString, _
                                            dvTableToUpdate(0).Row.Item(NortaNix.SU.Fields.RowId.ToString, DataRowVersion.Original))
                            myParam(6) = New SqlClient.SqlParameter( _
                                            "@Original_" & NortaNix.SU.Fields.ModifiedDate.ToString, _
                                            dvTableToUpdate(0).Row.Item(NortaNix.SU.Fields.ModifiedDate.ToString, DataRowVersion.Original))
                            myParam(7) = New SqlClient.SqlParameter("@CurrentUserKey", NortaNix.SystemSettings.CurrentUserKey)
                            ExecuteNonQuery(trans, CommandType.StoredProcedure, _
                                                    NortaNix.SU.Procedures.Update.EmployeeDeductionFrequencies.ToString, myParam)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' The exception is rethrown unchanged, so the caller that holds the transaction sees
            ' the failure.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies every column named in the DataFieldName column of FieldDataView from RowToCopy into
    ''' RowToUpdate, including DBNull values. Both rows must contain each named column. An empty
    ''' view changes nothing. Nothing is written to the database here.
    ''' </summary>
    Private Sub UpdateExistingDeductionFields( _
    ByRef RowToUpdate As DataRow, _
    ByVal RowToCopy As DataRow, _
    ByVal FieldDataView As DataView)
        ' If the deduction is in the table to update, but a change was made in
        ' the master table , then update the rows EmployeeDeductions table 
        ' with the master table.
        Try
            For Each drvField As DataRowView In FieldDataView
                RowToUpdate.Item(drvField("DataFieldName").ToString) = RowToCopy(drvField("DataFieldName").ToString)
            Next
        Catch ex As Exception
            ' The exception is rethrown unchanged, so a missing column reaches the caller.
            Throw
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Needs grid rows that carry a PayrollTaxKey cell. Each row with a positive key costs one
    ''' database query. Cells this method does not touch keep whatever activation they already had.
    ''' </summary>
    Public Sub EnableTaxes(ByVal TaxGrid As SasControls.SuGrid)

        Dim taxKey As Integer
        ' The two parameters are replaced on every row before the query runs, so one array is
        ' reused throughout.
        Dim myParam(1) As SqlClient.SqlParameter
        Dim dvTaxTypes As DataView
        Dim ddDropDown As SasControls.suGridDropDown
        Dim DropDownName As String
        Dim dvOriginalTypeTable As DataView

        Try
            For Each tgrow As Infragistics.Win.UltraWinGrid.UltraGridRow In TaxGrid.Rows
                ' Rows with a key of zero or less are skipped and their cells are left as they
                ' are.
                taxKey = EVDEREL.EVDERELNumbers.IntegerValue(tgrow.Cells(NortaNix.SU.Fields.PayrollTaxKey.ToString).Value)

                If taxKey > 0 Then

                    myParam(0) = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.PayrollTaxKey.ToString, taxKey)
                    ' TableKey receives the PayrollTaxes table name as text, alongside the tax
                    ' key.
                    myParam(1) = New SqlClient.SqlParameter("@" & NortaNix.SU.Fields.TableKey.ToString, NortaNix.SU.Tables.PayrollTaxes.ToString)
                    dvTaxTypes = GetDataView(NortaNix.SU.Procedures.Search.PayrollTaxStartUpValues.ToString, myParam)

                    ' If the tax is flagged as not having any tax types set up then activate all 
                    ' of the cells for that row.
                    If dvTaxTypes.Count = 0 Then
                        For Each cell As Infragistics.Win.UltraWinGrid.UltraGridCell In tgrow.Cells
                            ' Key, IsActive, ModifiedDate and Withheld cells keep their
                            ' activation. Every other cell in the row becomes editable. Column
                            ' keys are compared without regard to case.
                            Select Case cell.Column.Key
                                Case NortaNix.SU.Fields.PayrollTaxKey.ToString,
                                     NortaNix.SU.Fields.IsActive.ToString,
                                     NortaNix.SU.Fields.ModifiedDate.ToString, "Withheld"
                                    ' do nothing
                                Case Else
                                    cell.Activation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
                            End Select
                        Next
                    Else
                        For Each drvt As DataRowView In dvTaxTypes
                            If drvt(NortaNix.SU.Fields.StartUpValueKey.ToString) Is DBNull.Value Then
                                ' A start-up value row with a null StartUpValueKey hands its tax
                                ' type key text to CellActivation as the column to make editable.
                                TaxGrid.CellActivation(tgrow, drvt(NortaNix.SU.Fields.TaxTypeKey.ToString).ToString, Infragistics.Win.UltraWinGrid.Activation.AllowEdit)
                            Else
                                ' This compares the row's tax type key text with the
                                ' StartUpAmountEarned member name, ignoring case.
                                If drvt(NortaNix.SU.Fields.TaxTypeKey.ToString).ToString = NortaNix.SU.Fields.StartUpAmountEarned.ToString Then
                                    ' Alter the dropdown table with youtd pay numbers to the correct one for this situation.
                                    DropDownName = "T" & taxKey.ToString
                                    ddDropDown = TaxGrid.DropDownCollection(DropDownName)
                                    If ddDropDown Is Nothing Then
                                        dvOriginalTypeTable = Me.GetDataView(NortaNix.SU.Procedures.Search.PayrollTaxTypes.ToString, "@TaxKey", taxKey)
                                        ' The view is sorted by description before it is handed to
                                        ' the drop-down, which fixes the order of its entries.
                                        dvOriginalTypeTable.Sort = NortaNix.SU.Fields.TaxTypeDescription.ToString
                                        ddDropDown = TaxGrid.DropDownControl(Nothing, 0, NortaNix.SU.Fields.TaxTypeKey.ToString, _
                                                                                         NortaNix.SU.Fields.TaxTypeDescription.ToString, _
                                                                                         10, dvOriginalTypeTable, DropDownName, True, _
                                                                                         New String() {NortaNix.SU.Fields.CalculationFormulaKey.ToString})
                                        TaxGrid.DropDownCollection(DropDownName) = ddDropDown
                                    End If
                                    ' Only this row's TaxTypeKey cell receives the drop-down.
                                    ' Other cells and rows keep their value lists.
                                    tgrow.Cells.Item(NortaNix.SU.Fields.TaxTypeKey.ToString).ValueList = ddDropDown
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        Catch ex As Exception
            ' Errors are logged with the method name and not rethrown. Rows handled before the
            ' failure keep their changes, and later rows are left untouched.
            LogSystemException(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
