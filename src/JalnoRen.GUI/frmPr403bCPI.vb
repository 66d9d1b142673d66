' Builds a grid of contribution amounts with one row per employee and vendor, then lets the user
' save that grid as a CSV file. SetContributionColumns fills colContributionColumns, which
' ContributionReportGenerate then applies to the vendor table and uses to lay out the grid.
' ContributionReportGenerate drops employees with no detail or control rows, normalises the date
' columns and fills gross compensation. It then splits each employee into extra rows when their
' detail rows carry more than one vendor ID, using CopyEmployeeRow and SetZeros.
' ContributionReportToDisk exports whatever grdContributions holds, so it depends on a generate
' run having bound the grid first.
Option Compare Text

#Region " Namespace Imports "

Option Strict On
Option Explicit On

Imports NortaNix
Imports JalnoRen.SasControls
Imports EVDEREL.EVDERELDates
Imports EVDEREL.EVDERELStrings

#End Region

<System.CLSCompliant(False)> _
Public Class frmPr403bCPI

    ' -----------------------------------------------------------------------------------------------------
    ' Purpose: Supports Form Designer
    '
    Public Sub New()
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region " Protected Overrides "

    Protected Overrides Sub SetContributionColumns()
        Try

            ' The keys added here must match the column names written in
            ' ContributionReportGenerate and in both SetZeros overloads. If one throws, the rest
            ' of the list is not added, because the single Try around the whole block just logs
            ' the error.
            colContributionColumns.Add(SU.Fields.SocialSecurityNumber.ToString, New ReportColumns("Social Security Number", GetType(String)))
            colContributionColumns.Add(SU.Fields.FirstName.ToString, New ReportColumns(GetType(String)))
            colContributionColumns.Add(SU.Fields.MiddleName.ToString, New ReportColumns(GetType(String)))
            colContributionColumns.Add(SU.Fields.LastName.ToString, New ReportColumns(GetType(String)))
            colContributionColumns.Add(SU.Fields.AddressLine1.ToString, New ReportColumns(GetType(String)))
            colContributionColumns.Add(SU.Fields.AddressLine2.ToString, New ReportColumns(GetType(String)))
            colContributionColumns.Add(SU.Fields.City.ToString, New ReportColumns(GetType(String)))
            colContributionColumns.Add(SU.Fields.StateTax.ToString, New ReportColumns("State", GetType(String)))
            colContributionColumns.Add(SU.Fields.ZipCode.ToString, New ReportColumns(GetType(String)))
            colContributionColumns.Add(SU.Fields.BirthDate.ToString, New ReportColumns(GetType(Date)))
            colContributionColumns.Add(SU.Fields.HireDate.ToString, New ReportColumns(GetType(Date)))
            colContributionColumns.Add(SU.Fields.TerminationDate.ToString, New ReportColumns(GetType(Date)))
            colContributionColumns.Add("RehireDate", New ReportColumns(GetType(Date)))
            colContributionColumns.Add("GrossCompensation", New ReportColumns(GetType(Decimal)))
            colContributionColumns.Add("PretaxSalaryDeferrals", New ReportColumns(GetType(Decimal)))
            colContributionColumns.Add("RothDeferrals", New ReportColumns(GetType(Decimal)))
            colContributionColumns.Add("AfterTax", New ReportColumns(GetType(Decimal)))
            colContributionColumns.Add("414hPickedUpContributions", New ReportColumns(GetType(Decimal)))
            colContributionColumns.Add("Employer403bMatch", New ReportColumns(GetType(Decimal)))
            colContributionColumns.Add("Employer403bDiscretionaryContributions", New ReportColumns(GetType(Decimal)))
            colContributionColumns.Add("403bLoanPayments", New ReportColumns(GetType(Decimal)))
            colContributionColumns.Add("457bDeferrals", New ReportColumns(GetType(Decimal)))
            colContributionColumns.Add("Employer457bContributions", New ReportColumns(GetType(Decimal)))
            colContributionColumns.Add("457bLoanPayments", New ReportColumns(GetType(Decimal)))
            colContributionColumns.Add("OtherEmployeeDeferrals", New ReportColumns(GetType(Decimal)))
            colContributionColumns.Add("OtherEmployerContributions", New ReportColumns(GetType(Decimal)))
            ' VendorID is the only column given extra constructor arguments. The generate step
            ' overwrites it per row so that each output row names exactly one vendor.
            colContributionColumns.Add("VendorID", New ReportColumns("Vendor ID", GetType(String), True, True, Nothing, 20))

        Catch ex As Exception

            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    ''' <summary>
    ''' Returns True once the grid is bound. On any exception the error is logged and the function
    ''' ends without a Return, so it yields False, the default Boolean.
    ''' </summary>
    Protected Overrides Function ContributionReportGenerate(ByVal ds As System.Data.DataSet) As Boolean
        Dim dvControls As DataView
        Dim dv403bContributions As DataView
        Dim dvContributionTypes As DataView
        Dim dvEmployeeContributions As DataView
        Dim drReportRow As DataRow
        Dim lReportCtr As Integer
        Dim sVendorId As String
        Dim drDetailRow As DataRow
        Dim lDetailCtr As Integer

        Try

            dv403bContributions = New DataView(ds.Tables(SU.Tables.Pr403bContribVendor.ToString))
            dvContributionTypes = New DataView(ds.Tables(SU.Tables.Pr403bContributions.ToString))
            dvControls = New DataView(ds.Tables(SU.Tables.Controls.ToString))
            ' Unlike the other three views, this one reads from dcMainDataControl.EditDataSet
            ' rather than from ds. It is only used below to decide which amount columns are
            ' visible.
            dvEmployeeContributions = New DataView(dcMainDataControl.EditDataSet.Tables(SU.Tables.EmployeePrRemittancesQueryJoin.ToString))

            With dv403bContributions.Table.Columns

                ' Not going to use callers function because it adds for file types

                SetTableColumns(dv403bContributions.Table, colContributionColumns)

            End With

            ' Each report column is paired with one deferral field, and the numbering is not
            ' sequential: Roth uses field 5 while Employer403bMatch uses field 2. The accumulation
            ' calls below use the same pairs, so a change to one mapping must be mirrored there.
            ContributionReportColumnVisible(dvEmployeeContributions, SU.Fields.PrNonQual457bDeferral1, "PretaxSalaryDeferrals")
            ContributionReportColumnVisible(dvEmployeeContributions, SU.Fields.PrNonQual457bDeferral5, "RothDeferrals")
            ContributionReportColumnVisible(dvEmployeeContributions, SU.Fields.PrNonQual457bDeferral6, "AfterTax")
            ContributionReportColumnVisible(dvEmployeeContributions, SU.Fields.PrNonQual457bDeferral7, "414hPickedUpContributions")
            ContributionReportColumnVisible(dvEmployeeContributions, SU.Fields.PrNonQual457bDeferral2, "Employer403bMatch")
            ContributionReportColumnVisible(dvEmployeeContributions, SU.Fields.PrNonQual457bDeferral3, "Employer403bDiscretionaryContributions")
            ContributionReportColumnVisible(dvEmployeeContributions, SU.Fields.PrNonQual457bDeferral4, "403bLoanPayments")
            ContributionReportColumnVisible(dvEmployeeContributions, SU.Fields.PrNonQual457bDeferral8, "457bDeferrals")
            ContributionReportColumnVisible(dvEmployeeContributions, SU.Fields.PrNonQual457bDeferral9, "Employer457bContributions")
            ContributionReportColumnVisible(dvEmployeeContributions, SU.Fields.PrNonQual457bDeferral13, "457bLoanPayments")
            ContributionReportColumnVisible(dvEmployeeContributions, SU.Fields.PrNonQual457bDeferral14, "OtherEmployeeDeferrals")
            ContributionReportColumnVisible(dvEmployeeContributions, SU.Fields.PrNonQual457bDeferral15, "OtherEmployerContributions")

            dv403bContributions.Sort = "VendorID, EmployeeKey"
            ' Walking from the last index down means deleting the current row does not shift the
            ' index of rows not yet visited.
            For lReportCtr = dv403bContributions.Count - 1 To 0 Step -1

                drReportRow = dv403bContributions(lReportCtr).Row

                sVendorId = ""

                ' Both filters narrow their views to the current employee's key. The key value is
                ' concatenated straight into the filter expression.
                dvContributionTypes.RowFilter = SU.Fields.EmployeeKey.ToString & " = " & drReportRow(SU.Fields.EmployeeKey.ToString).ToString
                dvControls.RowFilter = SU.Fields.EmployeeKey.ToString & " = " & drReportRow(SU.Fields.EmployeeKey.ToString).ToString
                ' An employee with neither detail rows nor a control row is removed from the
                ' report. With only a control row, the row is kept with zero amounts and its
                ' existing VendorID.
                If dvContributionTypes.Count = 0 And dvControls.Count = 0 Then

                    dv403bContributions(lReportCtr).Row.Delete()
                    Continue For

                End If

                ' The termination date is kept, converted through DateConvert, only when
                ' DateCompare returns 1 for termination against hire. Any other result clears it
                ' to DBNull.
                If DateCompare(drReportRow(SU.Fields.TerminationDate.ToString), drReportRow(SU.Fields.HireDate.ToString), True) = 1 Then

                    drReportRow(SU.Fields.TerminationDate.ToString) = DateConvert(drReportRow, SU.Fields.TerminationDate.ToString)

                Else

                    drReportRow(SU.Fields.TerminationDate.ToString) = DBNull.Value
                End If

                drReportRow(SU.Fields.BirthDate.ToString) = DateConvert(drReportRow, SU.Fields.BirthDate.ToString)
                ' This must run before HireDate is overwritten on the next statement. For example,
                ' for an employee whose HireDate is a later return and whose HireDateEarliest is
                ' the first start, RehireDate receives the later date and HireDate then becomes
                ' the earliest one. When the two match, RehireDate is left untouched.
                If drReportRow(SU.Fields.HireDate.ToString) IsNot DBNull.Value AndAlso DateCompare(drReportRow(SU.Fields.HireDate.ToString), drReportRow("HireDateEarliest")) <> 0 Then drReportRow("RehireDate") = DateConvert(drReportRow, SU.Fields.HireDate.ToString)


                drReportRow(SU.Fields.HireDate.ToString) = DateConvert(drReportRow, "HireDateEarliest")

                If dvControls.Count > 0 Then
                    ' Gross compensation comes from the first matching control row only. It falls
                    ' back to 0 when there is none.
                    drReportRow("GrossCompensation") = dvControls(0)(SU.Fields.TwoZeroTotal.ToString)
                Else
                    drReportRow("GrossCompensation") = 0
                End If

                If dvContributionTypes.Count > 0 Then

                    ' Sorting by VendorID groups detail rows of the same vendor together. The
                    ' first vendor is then assigned to the original report row, so the first
                    ' detail row never triggers a copy.
                    dvContributionTypes.Sort = "VendorID"
                    sVendorId = StringValue(dvContributionTypes(0).Row, "VendorID")
                    drReportRow("VendorID") = sVendorId

                End If

                ' Amounts are reset before accumulation so that values already in the row do not
                ' carry into the sums.
                SetZeros(drReportRow)
                For lDetailCtr = 0 To dvContributionTypes.Count - 1

                    drDetailRow = dvContributionTypes(lDetailCtr).Row
                    ' A new row is started only when the vendor changes. For example, detail
                    ' vendors A, A, B give the original row the combined A amounts and one added
                    ' copy holding the B amounts.
                    If sVendorId <> StringValue(drDetailRow, "VendorID") Then

                        ' The copy carries every column, including the date and compensation
                        ' values just prepared, but also the amounts accumulated for the previous
                        ' vendor. SetZeros must follow so those amounts do not repeat on the new
                        ' vendor's row.
                        drReportRow = CopyEmployeeRow(drReportRow)
                        SetZeros(drReportRow)

                        sVendorId = StringValue(drDetailRow, "VendorID")

                        drReportRow("VendorID") = sVendorId

                        ' The copy is only attached to the table after its VendorID is set. Later
                        ' detail rows for the same vendor keep writing into this attached row.
                        drReportRow.Table.Rows.Add(drReportRow)

                    End If

                    ' Each amount column is reassigned from DeductionShareAdd, which receives both
                    ' the detail row and the report row's column name. The report row's current
                    ' value is therefore available to it while detail rows of one vendor are
                    ' processed in turn.
                    drReportRow("PretaxSalaryDeferrals") = DeductionShareAdd(drDetailRow, drReportRow, "PretaxSalaryDeferrals", SU.Fields.PrNonQual457bDeferral1)
                    drReportRow("RothDeferrals") = DeductionShareAdd(drDetailRow, drReportRow, "RothDeferrals", SU.Fields.PrNonQual457bDeferral5)

                    drReportRow("AfterTax") = DeductionShareAdd(drDetailRow, drReportRow, "AfterTax", SU.Fields.PrNonQual457bDeferral6)
                    drReportRow("414hPickedUpContributions") = DeductionShareAdd(drDetailRow, drReportRow, "414hPickedUpContributions", SU.Fields.PrNonQual457bDeferral7)

                    drReportRow("Employer403bMatch") = DeductionShareAdd(drDetailRow, drReportRow, "Employer403bMatch", SU.Fields.PrNonQual457bDeferral2)
                    drReportRow("Employer403bDiscretionaryContributions") = DeductionShareAdd(drDetailRow, drReportRow, "Employer403bDiscretionaryContributions", SU.Fields.PrNonQual457bDeferral3)

                    drReportRow("403bLoanPayments") = DeductionShareAdd(drDetailRow, drReportRow, "403bLoanPayments", SU.Fields.PrNonQual457bDeferral4)
                    drReportRow("457bDeferrals") = DeductionShareAdd(drDetailRow, drReportRow, "457bDeferrals", SU.Fields.PrNonQual457bDeferral8)

                    drReportRow("Employer457bContributions") = DeductionShareAdd(drDetailRow, drReportRow, "Employer457bContributions", SU.Fields.PrNonQual457bDeferral9)
                    drReportRow("457bLoanPayments") = DeductionShareAdd(drDetailRow, drReportRow, "457bLoanPayments", SU.Fields.PrNonQual457bDeferral13)

                    drReportRow("OtherEmployeeDeferrals") = DeductionShareAdd(drDetailRow, drReportRow, "OtherEmployeeDeferrals", SU.Fields.PrNonQual457bDeferral14)
                    drReportRow("OtherEmployerContributions") = DeductionShareAdd(drDetailRow, drReportRow, "OtherEmployerContributions", SU.Fields.PrNonQual457bDeferral15)

                Next

            Next
            ' AcceptChanges physically removes the rows deleted above and marks the added vendor
            ' rows as unchanged before the view is bound.
            dv403bContributions.Table.AcceptChanges()

            grdContributions.DataView = dv403bContributions
            With grdContributions

                .ColumnFormat()
                ' Grid columns are laid out from the same colContributionColumns definitions,
                ' using the Display option of frmPr403b.ResetGridColumnsOption.
                ResetGridColumns(grdContributions, colContributionColumns, frmPr403b.ResetGridColumnsOption.Display)

                ' The indicators show ascending order by last, first and middle name, then
                ' VendorID, for the bound view.
                .ColumnSortIndicator("LastName", Infragistics.Win.UltraWinGrid.SortIndicator.Ascending)
                .ColumnSortIndicator("FirstName", Infragistics.Win.UltraWinGrid.SortIndicator.Ascending)
                .ColumnSortIndicator("MiddleName", Infragistics.Win.UltraWinGrid.SortIndicator.Ascending)

                .ColumnSortIndicator("VendorID", Infragistics.Win.UltraWinGrid.SortIndicator.Ascending)

            End With

            Return True
        Catch ex As Exception

            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Function


    ''' <summary>
    ''' Returns a detached row with the same schema and values, which the caller must add to the
    ''' table itself. If copying fails, the error is logged and the partly filled row, or Nothing if
    ''' NewRow itself failed, is returned.
    ''' </summary>
    Private Function CopyEmployeeRow(ByVal drRowToCopy As DataRow) As DataRow
        Dim drCopy As DataRow = Nothing
        Dim col As DataColumn
        Try

            drCopy = drRowToCopy.Table.NewRow

            For Each col In drRowToCopy.Table.Columns

                ' Values are copied by column name, so every column of the source table, including
                ' hidden ones, is duplicated.
                drCopy(col.ColumnName) = drRowToCopy(col.ColumnName)

            Next

        Catch ex As Exception

            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

        Return drCopy
    End Function


    ''' <summary>
    ''' Resets the twelve amount columns that the generate loop accumulates into. The list must stay
    ''' in step with the columns assigned from DeductionShareAdd.
    ''' </summary>
    Private Sub SetZeros(ByRef drReport As DataRow)
        Try

            SetZeros(drReport, "PretaxSalaryDeferrals")
            SetZeros(drReport, "RothDeferrals")
            SetZeros(drReport, "AfterTax")
            SetZeros(drReport, "414hPickedUpContributions")
            SetZeros(drReport, "Employer403bMatch")
            SetZeros(drReport, "Employer403bDiscretionaryContributions")
            SetZeros(drReport, "403bLoanPayments")
            SetZeros(drReport, "457bDeferrals")
            SetZeros(drReport, "Employer457bContributions")
            SetZeros(drReport, "457bLoanPayments")
            SetZeros(drReport, "OtherEmployeeDeferrals")
            SetZeros(drReport, "OtherEmployerContributions")

        Catch ex As Exception

            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub


    Private Sub SetZeros(ByRef drReport As DataRow, ByVal ColumnKey As String)

        Try

            ' A column missing from the row's table is skipped silently instead of raising an
            ' error.
            If drReport.Table.Columns.IndexOf(ColumnKey) >= 0 Then

                drReport(ColumnKey) = 0

            End If

        Catch ex As Exception

            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    ''' <summary>
    ''' Exports the current grid contents rather than regenerating them, so an empty or unbound grid
    ''' exports as it stands.
    ''' </summary>
    Protected Overrides Sub ContributionReportToDisk()

        With dlgReportToDisk

            .DefaultExt = "csv"
            .Filter = "csv (comma separated values)|*.csv|All Files|*.*"
            .FilterIndex = 1
            .FileName = "403bReport.csv"
            ' Nothing is written unless the user confirms the dialog with OK.
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then

                ' The call passes a comma separator, an MM/dd/yyyy date pattern, two numeric
                ' patterns and a double-quote character, along with the column definitions used to
                ' build the grid.
                ExportReport(CType(grdContributions, SuGrid), colContributionColumns, dlgReportToDisk.FileName, ",", "", "", "MM/dd/yyyy", "#######0.00", "######0", "", """")

            End If

        End With

    End Sub

#End Region 'Protected Overrides


End Class
