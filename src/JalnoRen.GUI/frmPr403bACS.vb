' Fills in the overridable steps of a 403b report form: it defines the employee and contribution
' column sets, builds each report into its grid from a DataSet, and exports either grid to a
' tab-delimited text file. SetReferenceTables creates the E/M type lookup in dtType, which
' ContributionReportGenerate binds to the Type column. SetContributionColumns supplies the columns
' that SetTableColumns creates in the contribution table, so both must run before that generation.
' Both generate functions catch their own exceptions, log them with the method name and leave
' their Boolean result False.
Imports NortaNix

<CLSCompliant(False)> _
Public Class frmPr403bACS
    ''' <summary>
    ''' Lookup of contribution type codes (E, M) with their descriptions; it is Nothing until
    ''' SetReferenceTables runs.
    ''' </summary>
    Private dtType As DataTable

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub


    ''' <summary>
    ''' Asks for a target file, defaulting to 403bEmployeeReport.txt, and exports the employee grid
    ''' with tab separators and the fixed format strings shown only on OK; cancelling writes
    ''' nothing.
    ''' </summary>
    Protected Overrides Sub EmployeeReportToDisk()
        With dlgReportToDisk
            .DefaultExt = "txt"
            .Filter = "Text (Tab delimited)|*.txt|" & _
                      "All Files|*.*"
            .FilterIndex = 1
            .FileName = "403bEmployeeReport.txt"
            If .ShowDialog() = DialogResult.OK Then
                Me.ExportReport(grdEmployees, colEmployeeColumns, dlgReportToDisk.FileName, vbTab, _
                                "", "", "MMddyyyy", "0000000.00", "0000000", "+", "")
            End If
        End With
    End Sub

    ''' <summary>
    ''' Keys each column by the field name text; only the Social Security Number column gets an
    ''' explicit header, and the rest take the empty header from the short constructor.
    ''' </summary>
    Protected Overrides Sub SetEmployeeColumns()
        colEmployeeColumns.Add(SU.Fields.Employee_SocialSecurityNumber.ToString, _
                               New ReportColumns("Social Security Number", GetType(String)))
        colEmployeeColumns.Add(SU.Fields.Employee_EmployeeCode.ToString, _
                               New ReportColumns(GetType(String)))
        colEmployeeColumns.Add(SU.Fields.Employee_DistributionCode.ToString, _
                               New ReportColumns(GetType(String)))
        colEmployeeColumns.Add(SU.Fields.Employee_FirstName.ToString, _
                               New ReportColumns(GetType(String)))
        colEmployeeColumns.Add(SU.Fields.Employee_LastName.ToString, _
                               New ReportColumns(GetType(String)))
        colEmployeeColumns.Add(SU.Fields.Employee_BirthDate.ToString, _
                               New ReportColumns(GetType(DateTime)))
        colEmployeeColumns.Add(SU.Fields.Employee_HireDate.ToString, _
                               New ReportColumns(GetType(DateTime)))
    End Sub

    ''' <summary>
    ''' Shows only the selected employees from the first table of the DataSet, then lets the grid
    ''' and the column set format and arrange the columns. It returns True only after every step
    ''' succeeds; on an exception it logs and returns the default False.
    ''' </summary>
    Protected Overrides Function EmployeeReportGenerate(ByVal dsEmployees As DataSet) As Boolean
        Dim dvEmployees As DataView

        Try
            dvEmployees = New DataView
            dvEmployees.Table = dsEmployees.Tables(0)
            dvEmployees.RowFilter = SU.Fields.Employee_Selected.ToString & " = True"
            Me.grdEmployees.DataView = dvEmployees
            Me.grdEmployees.ColumnFormat()
            Me.ResetGridColumns(grdEmployees, colEmployeeColumns, ResetGridColumnsOption.Display)
            EmployeeReportGenerate = True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Same dialog flow as the employee export, with 403bContributionReport.txt as the default name
    ''' and the contribution grid and columns.
    ''' </summary>
    Protected Overrides Sub ContributionReportToDisk()
        With dlgReportToDisk
            .DefaultExt = "txt"
            .Filter = "Text (Tab delimited)|*.txt|" & _
                      "All Files|*.*"
            .FilterIndex = 1
            .FileName = "403bContributionReport.txt"
            If .ShowDialog() = DialogResult.OK Then
                Me.ExportReport(grdContributions, colContributionColumns, dlgReportToDisk.FileName, vbTab, _
                                "", "", "MMddyyyy", "0000000.00", "0000000", "+", "")
            End If
        End With
    End Sub

    ''' <summary>
    ''' These literal names must match the column names ContributionReportGenerate writes to;
    ''' VendorCode is the only column given a maximum length, 50.
    ''' </summary>
    Protected Overrides Sub SetContributionColumns()
        Try
            colContributionColumns.Add(SU.Fields.Employee_SocialSecurityNumber.ToString, _
                                       New ReportColumns("Social Security Number", _
                                                         GetType(String)))
            colContributionColumns.Add("EmployeeCode", _
                                       New ReportColumns(GetType(String)))
            colContributionColumns.Add("Type", _
                                       New ReportColumns(GetType(String)))
            colContributionColumns.Add("ContributionAmount", _
                                       New ReportColumns(GetType(Decimal)))
            colContributionColumns.Add("VendorCode", _
                                       New ReportColumns("Vendor Code", GetType(String), True, True, _
                                                         Nothing, 50))
            colContributionColumns.Add("PayrollDate", _
                                       New ReportColumns(GetType(DateTime)))
            colContributionColumns.Add(SU.Fields.PayrollHistory_CheckNumber.ToString, _
                                       New ReportColumns(GetType(String)))
            colContributionColumns.Add(SU.Fields.PayrollHistory_RecordHash.ToString, _
                                       New ReportColumns(GetType(String)))
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new ContributionReport table with one row per employee, payroll batch and
    ''' contribution kind, then shows it sorted in the contribution grid.
    ''' </summary>
    Protected Overrides Function ContributionReportGenerate(ByVal ds As DataSet) As Boolean
        Dim dtContribution As DataTable
        Dim dvEmployees, dvBatches, dvFiltered As DataView
        Dim intEmployee, intType As Integer
        Dim drvBatch As DataRowView
        Dim drNew As DataRow

        Try
            dvEmployees = New DataView
            dvEmployees.Table = ds.Tables(SU.Tables.Employee.ToString)
            dvBatches = New DataView(ds.Tables(SU.Tables.PayrollHistory.ToString))
            dtContribution = New DataTable("ContributionReport")
            ' Creates the table's columns from colContributionColumns, so SetContributionColumns
            ' must have filled it first.
            SetTableColumns(dtContribution, colContributionColumns)
            ' Walks employees from the last index down; the sort set later decides the displayed
            ' order.
            For intEmployee = dvEmployees.Count - 1 To 0 Step -1
                ' Limits the batch view to the current employee's payroll history rows that carry
                ' a vendor code; the code value is written into the filter unquoted.
                dvBatches.RowFilter = SU.Fields.PayrollHistory_EmployeeCode.ToString & " = " & _
                                  dvEmployees(intEmployee).Row( _
                                  SU.Fields.PayrollHistory_EmployeeCode.ToString).ToString & _
                                  " And Not " & SU.Fields.PayrollHistory_VendorCode.ToString & _
                                  " Is Null"
                For Each drvBatch In dvBatches
                    ' Pass 1 considers the employee deduction (E) and pass 2 the employer match
                    ' (M) of the same batch.
                    For intType = 1 To 2
                        ' Not applies to each comparison and And binds before Or. A row is added
                        ' when pass 1 has a nonzero 403bEE amount and the vendor code is not
                        ' 15302, or when pass 2 has a nonzero 403bER amount and the vendor code is
                        ' not 15301. A batch with EE -40.00, ER 20.00 and vendor 15301 thus yields
                        ' an E row only.
                        If Not EVDEREL.EVDERELNumbers.DecimalValue(drvBatch.Row, SU.Fields.PayrollDeductions_Amount403bEE.ToString) = 0 And intType = 1 And Not _
                            EVDEREL.EVDERELNumbers.IntegerValue(drvBatch.Row, SU.Fields.PayrollHistory_VendorCode.ToString) = 15302 Or _
                            Not EVDEREL.EVDERELNumbers.DecimalValue(drvBatch.Row, SU.Fields.PayrollDeductions_Amount403bER.ToString) = 0 And intType = 2 And Not _
                            EVDEREL.EVDERELNumbers.IntegerValue(drvBatch.Row, SU.Fields.PayrollHistory_VendorCode.ToString) = 15301 Then
                            drNew = dtContribution.NewRow
                            drNew(SU.Fields.Employee_SocialSecurityNumber.ToString) = _
                                    dvEmployees(intEmployee).Row(SU.Fields.Employee_SocialSecurityNumber.ToString)
                            drNew("EmployeeCode") = dvEmployees(intEmployee).Row( _
                                                    SU.Fields.Employee_EmployeeCode.ToString)
                            ' VendorCode is filled from the batch's Description text, not from its
                            ' vendor code number.
                            drNew("VendorCode") = drvBatch(SU.Fields.PayrollHistory_Description.ToString)
                            drNew("PayrollDate") = drvBatch(SU.Fields.PayrollHistory_PayrollDate.ToString)
                            drNew(SU.Fields.PayrollHistory_CheckNumber.ToString) = drvBatch( _
                                  SU.Fields.PayrollHistory_CheckNumber.ToString)
                            drNew(SU.Fields.PayrollHistory_RecordHash.ToString) = drvBatch( _
                                          SU.Fields.PayrollHistory_RecordHash.ToString)
                            If intType = 1 Then
                                drNew("Type") = "E"
                                ' The employee amount is negated, so -40.00 in the batch appears
                                ' as 40.00, while the match amount is copied unchanged.
                                drNew("ContributionAmount") = -EVDEREL.EVDERELNumbers.DecimalValue(drvBatch.Row, _
                                                SU.Fields.PayrollDeductions_Amount403bEE.ToString)
                            Else
                                drNew("Type") = "M"
                                drNew("ContributionAmount") = drvBatch(SU.Fields.PayrollDeductions_Amount403bER.ToString)
                            End If
                            dtContribution.Rows.Add(drNew)
                        End If
                    Next intType
                Next drvBatch
            Next intEmployee
            ' Marks the built rows as Unchanged before the table is handed to the grid.
            dtContribution.AcceptChanges()
            dvFiltered = New DataView
            dvFiltered.Table = dtContribution
            ' Groups each employee's rows by vendor, with E sorting before M for the same employee
            ' and vendor.
            dvFiltered.Sort = "EmployeeCode,VendorCode,Type"
            grdContributions.DataView = dvFiltered
            grdContributions.ColumnFormat()
            grdContributions.SetColumnFormat(SU.Fields.PayrollHistory_CheckNumber.ToString, "#######", 0)
            ' Binds the Type column to dtType's codes; if SetReferenceTables has not run, dtType
            ' is Nothing, so the call throws and the function logs and returns False.
            grdContributions.DropDownList(0, _
                                          "Type", "Code", "", "", "", "Type", _
                                          SasControls.EditTypes.Any, 1, True, dtType.DefaultView, False, "")
            Me.ResetGridColumns(grdContributions, colContributionColumns, ResetGridColumnsOption.Display)
            ContributionReportGenerate = True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Builds the two-row code table used by the Type drop-down; AcceptChanges leaves both rows
    ''' Unchanged.
    ''' </summary>
    Protected Overrides Sub SetReferenceTables()
        Try
            dtType = New DataTable("Type")
            dtType.Columns.Add(New DataColumn("Code", GetType(String)))
            dtType.Columns.Add(New DataColumn("Description", GetType(String)))
            With dtType.Rows
                .Add("E", "Employee Deduction")
                .Add("M", "Employer Match")
            End With
            dtType.AcceptChanges()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
