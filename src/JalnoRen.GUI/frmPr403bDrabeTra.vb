' Builds 403(b) report grids from payroll data and exports them as nested XML. Each Generate
' method fills a grid: employees from an employee dataset, and contributions or itemized
' allocations from deduction and payroll batch history tables. Each ToDisk method asks for a file
' name. Where needed it first consolidates a grid into the shared dsReport dataset, and then
' WriteXmlFile walks the first Batch row's child rows into XML. dsReport is replaced by each
' generate or consolidate call and read by the writer. dtModeTypes, built by SetReferenceTables,
' feeds mode-type validation and the TYPE dropdowns. Option Compare Text makes every = and <>
' string comparison in this file case-insensitive.
Option Compare Text

Imports JalnoRen.Business
Imports JalnoRen
Imports NortaNix
Imports EVDEREL
Imports JalnoRen.SasControls
Imports System.Data

''' <summary>
''' DrabeTra variant of the 403(b) report form. It builds the employee, contribution and
''' itemized allocation grids from payroll data, then turns a grid into the dsDrabeTra dataset
''' and writes it as the provider's XML upload file.
''' </summary>
<CLSCompliant(False)> _
Public Class frmPr403bDrabeTra
    Inherits frmPr403b
    ''' <summary>
    ''' Shared report dataset. EmployeeReportGenerate, ContributionReportConsolidate and
    ''' ItemizedReportConsolidate each replace it with a new instance, and WriteXmlFile writes
    ''' whichever of these ran last.
    ''' </summary>
    Dim dsReport As dsDrabeTra
    ''' <summary>
    ''' Lookup of allowed mode type codes, created in SetReferenceTables. The generate methods
    ''' validate employee mode types against it, and the grid dropdowns and txtDefaultModeType list
    ''' it.
    ''' </summary>
    Dim dtModeTypes As DataTable

    ''' <summary>
    ''' Defaults both run and effective dates to today whenever the form's data is loaded. The base
    ''' handler is called in Finally, so base loading still runs if setting a date throws.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            txtEffectiveDate.NewData(Date.Today, ValidationCodes.Valid)
            txtRunDate.NewData(Date.Today, ValidationCodes.Valid)
        Catch err As Exception
            LogError(err, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            MyBase.FormLoadedDataView(FormDataIsLoaded)
        End Try
    End Sub

    ''' <summary>
    ''' Each key names a report column, and the Employee grid is laid out from this collection. The
    ''' SSN length of 9 and PHONE length of 10 fit digits-only values.
    ''' </summary>
    Protected Overrides Sub SetEmployeeColumns()
        Try
            colEmployeeColumns.Add("EMPID", New ReportColumns("Employee ID", GetType(String), True, True, Nothing, 50))
            colEmployeeColumns.Add("SSN", New ReportColumns("Social Security Number", GetType(String), True, True, Nothing, 9))
            colEmployeeColumns.Add("LNAME", New ReportColumns("Last Name", GetType(String), True, True, Nothing, 40))
            colEmployeeColumns.Add("FNAME", New ReportColumns("First Name", GetType(String), True, True, Nothing, 20))
            colEmployeeColumns.Add("MI", New ReportColumns("Middle Initial", GetType(String), True, True, Nothing, 1))
            colEmployeeColumns.Add("DOB", New ReportColumns("Birth Date", GetType(Date), True, True, Nothing, 10))
            colEmployeeColumns.Add("HIREDT", New ReportColumns("Hire Date", GetType(Date), True, True, Nothing, 10))
            colEmployeeColumns.Add("PHONE", New ReportColumns("Phone Number", GetType(String), True, True, Nothing, 10))
            colEmployeeColumns.Add("ADDR1", New ReportColumns("Address 1", GetType(String), True, True, Nothing, 50))
            colEmployeeColumns.Add("ADDR2", New ReportColumns("Address 2", GetType(String), True, True, Nothing, 50))
            colEmployeeColumns.Add("ADDR3", New ReportColumns("Address 3", GetType(String), True, True, Nothing, 50))
            colEmployeeColumns.Add("CITY", New ReportColumns("City", GetType(String), True, True, Nothing, 25))
            colEmployeeColumns.Add("STATE", New ReportColumns("State", GetType(String), True, True, Nothing, 2))
            colEmployeeColumns.Add("ZIP", New ReportColumns("Zip Code", GetType(String), True, True, Nothing, 5))
            colEmployeeColumns.Add("COMMENTS", New ReportColumns("Comments", GetType(String), True, True, Nothing, 200))

        Catch err As Exception
            LogError(err, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds dsReport from scratch: one Batch row, one Employees header row, and one Employee
    ''' row per input row. It then binds the grid straight to dsReport.Employee, so
    ''' EmployeeReportToDisk exports exactly these rows. On an exception the error is logged and the
    ''' function returns the Boolean default, False.
    ''' </summary>
    Protected Overrides Function EmployeeReportGenerate(ByVal dsEmployees As DataSet) As Boolean
        Try
            FormBusy(True, "Generating report...")
            dsReport = New dsDrabeTra
            ' The Batch row takes the edited record's Text2 and Text4 values plus the run and
            ' effective dates. Both consolidate methods create their Batch row the same way.
            Dim drBatch As dsDrabeTra.BatchRow = dsReport.BatchRowAdd(dcMainDataControl.EditDataRow.Item("Text2").ToString, dcMainDataControl.EditDataRow.Item("Text4").ToString, _
                                               txtRunDate.DateValue, txtEffectiveDate.DateValue)
            ' The record count starts at 0 because the rows do not exist yet; it is set once the
            ' loop has finished.
            Dim drEmployees As dsDrabeTra.EmployeesRow = dsReport.EmployeesRowAdd(drBatch.BatchKey, 0)
            ' Only the first table of the dataset is read. ADDR3 and COMMENTS are always written
            ' as empty strings, and the birth and hire dates go through NullableDateValue rather
            ' than a plain ToString.
            For Each EmployeeRow As DataRow In dsEmployees.Tables(0).Rows
                'Fill the report dataset (dsReport) with the desired employee data
                dsReport.EmployeeRowAdd(drEmployees.EmployeesKey, EmployeeRow.Item(SU.Fields.Empl_EMPID.ToString).ToString, EmployeeRow.Item(SU.Fields.Empl_SSN.ToString).ToString, _
                                                     EmployeeRow.Item(SU.Fields.Empl_LName.ToString).ToString, EmployeeRow.Item(SU.Fields.Empl_FName.ToString).ToString, EmployeeRow.Item(SU.Fields.Empl_MI.ToString).ToString, _
                                                     EVDERELDates.NullableDateValue(EmployeeRow, SU.Fields.Empl_DOB.ToString, True), EVDERELDates.NullableDateValue(EmployeeRow, SU.Fields.Empl_HireDate.ToString, True), EmployeeRow.Item(SU.Fields.Empl_HomePhone.ToString).ToString, _
                                                     EmployeeRow.Item(SU.Fields.Empl_Address1.ToString).ToString, EmployeeRow.Item(SU.Fields.Empl_Address2.ToString).ToString, "", _
                                                     EmployeeRow.Item(SU.Fields.Empl_City.ToString).ToString, EmployeeRow.Item(SU.Fields.Empl_State.ToString).ToString, EmployeeRow.Item(SU.Fields.Empl_Zip.ToString).ToString, "")
            Next

            ' The header count equals the number of Employee rows just added. WriteXmlFile
            ' recomputes the same figure from the child rows before writing.
            drEmployees.Record_CNT = dsReport.Employee.Rows.Count
            Dim dv As DataView
            dv = New DataView()
            dv.Table = dsReport.Employee
            ' Sorting by EMPID only orders the grid display; the Employee table rows keep their
            ' insertion order.
            dv.Sort = "EMPID"

            grdEmployees.DataView = dv

            grdEmployees.ColumnFormat()
            ResetGridColumns(grdEmployees, colEmployeeColumns, ResetGridColumnsOption.Display)
            Return True

        Catch err As Exception
            LogError(err, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            FormBusy(False)
        End Try
    End Function

    ''' <summary>
    ''' Repeats the employee columns and adds the six decimal amount columns and TYPE. The keys here
    ''' are the column names that ContributionReportGenerate fills and that the TOTAL expression
    ''' refers to.
    ''' </summary>
    Protected Overrides Sub SetContributionColumns()
        Try
            colContributionColumns.Add("EMPID", New ReportColumns("Employee ID", GetType(String), True, True, Nothing, 50))
            colContributionColumns.Add("SSN", New ReportColumns("Social Security Number", GetType(String), True, True, Nothing, 9))
            colContributionColumns.Add("LNAME", New ReportColumns("Last Name", GetType(String), True, True, Nothing, 40))
            colContributionColumns.Add("FNAME", New ReportColumns("First Name", GetType(String), True, True, Nothing, 20))
            colContributionColumns.Add("MI", New ReportColumns("Middle Initial", GetType(String), True, True, Nothing, 1))
            colContributionColumns.Add("DOB", New ReportColumns("Birth Date", GetType(Date), True, True, Nothing, 10))
            colContributionColumns.Add("HIREDT", New ReportColumns("Hire Date", GetType(Date), True, True, Nothing, 10))
            colContributionColumns.Add("PHONE", New ReportColumns("Phone Number", GetType(String), True, True, Nothing, 10))
            colContributionColumns.Add("ADDR1", New ReportColumns("Address 1", GetType(String), True, True, Nothing, 50))
            colContributionColumns.Add("ADDR2", New ReportColumns("Address 2", GetType(String), True, True, Nothing, 50))
            colContributionColumns.Add("ADDR3", New ReportColumns("Address 3", GetType(String), True, True, Nothing, 50))
            colContributionColumns.Add("CITY", New ReportColumns("City", GetType(String), True, True, Nothing, 25))
            colContributionColumns.Add("STATE", New ReportColumns("State", GetType(String), True, True, Nothing, 2))
            colContributionColumns.Add("ZIP", New ReportColumns("Zip Code", GetType(String), True, True, Nothing, 5))
            colContributionColumns.Add("COMMENTS", New ReportColumns("Comments", GetType(String), True, True, Nothing, 200))

            colContributionColumns.Add("EE", New ReportColumns("Employee Contribution", GetType(Decimal), True, True, 0, 14))
            colContributionColumns.Add("ER", New ReportColumns("Employer Contribution", GetType(Decimal), True, True, 0, 14))
            colContributionColumns.Add("IRA", New ReportColumns("IRA Contribution", GetType(Decimal), True, True, 0, 14))
            colContributionColumns.Add("EE_MAN", New ReportColumns("Employee Mandatory Contribution", GetType(Decimal), True, True, 0, 14))
            colContributionColumns.Add("ER_MAN", New ReportColumns("Employer Mandatory Contribution", GetType(Decimal), True, True, 0, 14))
            colContributionColumns.Add("LN", New ReportColumns("Loan Payment", GetType(Decimal), True, True, 0, 14))
            colContributionColumns.Add("TYPE", New ReportColumns("Mode Type", GetType(String), True, True, Nothing, 30))

        Catch err As Exception
            LogError(err, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Produces one grid row per Deduction row that has at least one nonzero share in any of its
    ''' batch history rows. It sums the shares per deduction slot into the amount columns. Employees
    ''' with no qualifying slot get no row. Returns False after logging if anything throws.
    ''' </summary>
    Protected Overrides Function ContributionReportGenerate(ByVal ds As DataSet) As Boolean
        Try
            Dim vuDeduction As New DataView(ds.Tables(SU.Tables.Deduction.ToString))
            Dim vwPayrollBatchHistory As New DataView(ds.Tables(SU.Tables.PayrollBatchHistory.ToString))
            ' Sorting by code sets the order in which the employee's history rows are visited
            ' inside the loop.
            vwPayrollBatchHistory.Sort = SU.Fields.PyrB_CODE.ToString
            Dim dtContributions As New DataTable("ContributionReport")
            Dim vuEmployee As New DataView(ds.Tables(SU.Tables.Employee.ToString))
            Dim vuModeTypes As New DataView(dtModeTypes)
            SetTableColumns(dtContributions, colContributionColumns)
            ' TOTAL is a computed expression column, so it stays current as the amount columns
            ' change. For example, EE 100, ER 50 and a null IRA give 100 + 50 + 0 = 150.
            dtContributions.Columns.Add(New DataColumn("TOTAL", GetType(Decimal), "Isnull([EE],0) + Isnull([ER],0) + Isnull([IRA],0) + Isnull([EE_MAN],0) + Isnull([ER_MAN],0) + Isnull([LN],0)"))

            Dim EmployeePayAmt As Decimal
            Dim EmployerPayAmt As Decimal
            Dim drContribution As DataRow
            Dim drvDeduction As DataRowView
            Dim drvBatchHistory As DataRowView
            Dim DedCol As SU.Fields
            Dim i As Integer
            Dim d As String
            ' drContribution is cleared for each Deduction row, so every Deduction row gets its
            ' own result row, even when two Deduction rows belong to the same employee.
            For Each drvDeduction In vuDeduction
                ' Limits the history view to rows whose employee key equals this Deduction row's
                ' key. The value is concatenated directly into the filter text.
                vwPayrollBatchHistory.RowFilter = SU.Fields.PyrB_EMPLOYEE.ToString & " = " & drvDeduction.Row(SU.Fields.PyrB_EMPLOYEE.ToString).ToString
                drContribution = Nothing
                For Each drvBatchHistory In vwPayrollBatchHistory
                    ' Four deduction slots are read. The enum member name is built by appending
                    ' the slot number, so slot 3 parses "Pyrb_DedCostAmt3" back to its SU.Fields
                    ' value.
                    For i = 1 To 4
                        DedCol = CInt([Enum].Parse(GetType(SU.Fields), SU.Fields.Pyrb_DedCostAmt.ToString & i.ToString))
                        ' The slot counts only when DeductionShareAmount returns True. The two
                        ' share amounts it leaves in EmployeePayAmt and EmployerPayAmt are then
                        ' added below.
                        If Me.DeductionShareAmount(drvBatchHistory.Row, DedCol, EmployeePayAmt, EmployerPayAmt) Then

                            ' The row is created lazily on the first qualifying slot. Later slots
                            ' and history rows for the same Deduction row update it in place.
                            If drContribution Is Nothing Then
                                drContribution = dtContributions.NewRow
                                With drvDeduction.Row
                                    AddField(drContribution, "EMPID", .Item(SU.Fields.Empl_EMPID.ToString), colContributionColumns)
                                    ' Strips every non-digit character, so "123-45-6789" becomes
                                    ' "123456789" and fits the 9-character SSN column.
                                    AddField(drContribution, "SSN", System.Text.RegularExpressions.Regex.Replace(EVDERELStrings.StringValue(drvDeduction.Row, SU.Fields.Empl_SSN.ToString), "[^0-9]", ""), colContributionColumns)
                                    AddField(drContribution, "LNAME", .Item(SU.Fields.Empl_LName.ToString), colContributionColumns)
                                    AddField(drContribution, "FNAME", .Item(SU.Fields.Empl_FName.ToString), colContributionColumns)
                                    AddField(drContribution, "MI", .Item(SU.Fields.Empl_MI.ToString), colContributionColumns)
                                    AddField(drContribution, "DOB", .Item(SU.Fields.Empl_DOB.ToString), colContributionColumns)
                                    AddField(drContribution, "HIREDT", .Item(SU.Fields.Empl_HireDate.ToString), colContributionColumns)
                                    ' The same digit-only cleanup applies to the phone, so "(555)
                                    ' 123-4567" becomes "5551234567" within the 10-character
                                    ' limit.
                                    AddField(drContribution, "PHONE", System.Text.RegularExpressions.Regex.Replace(EVDERELStrings.StringValue(drvDeduction.Row, SU.Fields.Empl_HomePhone.ToString), "[^0-9]", ""), colContributionColumns)
                                    AddField(drContribution, "ADDR1", .Item(SU.Fields.Empl_Address1.ToString), colContributionColumns)
                                    AddField(drContribution, "ADDR2", .Item(SU.Fields.Empl_Address2.ToString), colContributionColumns)

                                    AddField(drContribution, "CITY", .Item(SU.Fields.Empl_City.ToString), colContributionColumns)
                                    AddField(drContribution, "STATE", .Item(SU.Fields.Empl_State.ToString), colContributionColumns)
                                    AddField(drContribution, "ZIP", .Item(SU.Fields.Empl_Zip.ToString), colContributionColumns)
                                    ' Mode type falls back to the edited record's Text3 value. It
                                    ' is replaced only when the matching Employee row has a
                                    ' non-null mode type, which first passes through
                                    ' ValidateReference against the mode type list.
                                    d = dcMainDataControl.EditDataRow.Item("Text3").ToString
                                    vuEmployee.RowFilter = SU.Fields.PyrB_EMPLOYEE.ToString & " = " & .Item(SU.Fields.PyrB_EMPLOYEE.ToString).ToString
                                    If vuEmployee.Count > 0 AndAlso vuEmployee(0).Item(SU.Fields.EmckypaIM_ModeType.ToString) IsNot System.DBNull.Value Then
                                        d = ValidateReference(EVDERELStrings.StringValue(vuEmployee(0).Row, SU.Fields.EmckypaIM_ModeType.ToString), vuModeTypes)
                                    End If
                                    drContribution.Item("TYPE") = d
                                End With
                                ' The row joins the table once. The amount assignments that follow
                                ' change a row that is already attached.
                                dtContributions.Rows.Add(drContribution)
                            End If
                            ' Slot 1 splits into EE and ER, slot 2 sums both shares into IRA, slot
                            ' 3 splits into EE_MAN and ER_MAN, and slot 4 sums both into LN. For
                            ' example, two history rows each with slot 1 shares 50/25 give EE 100
                            ' and ER 50.
                            Select Case i
                                Case 1
                                    drContribution.Item("EE") = EVDEREL.EVDERELNumbers.DecimalValue(drContribution, "EE") + EmployeePayAmt
                                    drContribution.Item("ER") = EVDEREL.EVDERELNumbers.DecimalValue(drContribution, "ER") + EmployerPayAmt
                                Case 2
                                    drContribution.Item("IRA") = EVDEREL.EVDERELNumbers.DecimalValue(drContribution, "IRA") + EmployeePayAmt + EmployerPayAmt
                                Case 3
                                    drContribution.Item("EE_MAN") = EVDEREL.EVDERELNumbers.DecimalValue(drContribution, "EE_MAN") + EmployeePayAmt
                                    drContribution.Item("ER_MAN") = EVDEREL.EVDERELNumbers.DecimalValue(drContribution, "ER_MAN") + EmployerPayAmt
                                Case 4
                                    drContribution.Item("LN") = EVDEREL.EVDERELNumbers.DecimalValue(drContribution, "LN") + EmployeePayAmt + EmployerPayAmt
                            End Select
                        End If
                    Next
                Next
            Next

            ' Marks all rows Unchanged, so the grid starts with no pending edits.
            dtContributions.AcceptChanges()

            Dim dv As DataView
            dv = New DataView()
            dv.Table = dtContributions
            dv.Sort = "EMPID"

            grdContributions.DataView = dv
            ResetGridColumns(grdContributions, colContributionColumns, ResetGridColumnsOption.Display)
            grdContributions.ColumnFormat()
            ' Turns the TYPE column into a dropdown over the mode type codes, so the user can
            ' change a row's mode before exporting.
            grdContributions.DropDownList(0, "TYPE", "Code", "", "", "", "Mode Type", EditTypes.DropDownList, 7, True, dtModeTypes.DefaultView, False)

            Return True

        Catch err As Exception
            LogError(err, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Function

#Region " Report To Disk "
    ''' <summary>
    ''' Copies the contribution grid's current rows into a new dsReport. The result is one Employees
    ''' and one Contributions header under one Batch, plus, per grid row, an Employee row, a
    ''' Contribution row and one ContributionMode row.
    ''' </summary>
    Private Sub ContributionReportConsolidate()
        'This takes the reporting dataview and fills in dsMainLayer object for export to xml file
        Try
            dsReport = New dsDrabeTra
            Dim dvContribution As New DataView
            ' Uses the grid's underlying table in a fresh view, so values stand as currently held
            ' in the table, TYPE dropdown choices included, sorted only by EMPID below.
            dvContribution.Table = DirectCast(grdContributions.DataView.Table, DataTable)
            ' With no grid rows it returns early, leaving dsReport as the new empty dataset.
            If dvContribution.Count = 0 Then Exit Sub
            Dim TotalAmount As Decimal

            Dim drBatch As dsDrabeTra.BatchRow = dsReport.BatchRowAdd(dcMainDataControl.EditDataRow.Item("Text2").ToString, dcMainDataControl.EditDataRow.Item("Text4").ToString, _
                                   txtRunDate.DateValue, txtEffectiveDate.DateValue)
            ' Both header rows take the grid row count as their record count.
            Dim drEmployees As dsDrabeTra.EmployeesRow = dsReport.EmployeesRowAdd(drBatch.BatchKey, dvContribution.Count)
            ' The Contributions total starts at 0 and is replaced by the summed TOTAL after the
            ' loop.
            Dim drContributions As dsDrabeTra.ContributionsRow = dsReport.ContributionsRowAdd(drBatch.BatchKey, dvContribution.Count, 0)

            dvContribution.Sort = "EMPID"
            Dim drContribution As dsDrabeTra.ContributionRow = Nothing
            For Each drv As DataRowView In dvContribution
                dsReport.EmployeeRowAdd(drEmployees.EmployeesKey, drv.Row)
                drContribution = dsReport.ContributionRowAdd(drContributions.ContributionsKey, drv.Row)

                ' Adds each row's computed TOTAL. For example, rows totalling 150 and 75.25 give
                ' TOTAL_AMT 225.25.
                TotalAmount = TotalAmount + EVDERELNumbers.DecimalValue(drv.Row, "Total")

                ' Each contribution gets exactly one mode row, taken from the grid row's TYPE
                ' value.
                dsReport.ContributionModeRowAdd(drContribution.ContributionKey, EVDERELStrings.StringValue(drv.Row, "TYPE"))
            Next

            drContributions.TOTAL_AMT = TotalAmount

            dsReport.AcceptChanges()

        Catch err As Exception
            LogError(err, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Consolidates the itemized grid into dsReport and writes it, but only when the user confirms
    ''' the save dialog.
    ''' </summary>
    Protected Overrides Sub ItemizedReportToDisk()
        With dlgReportToDisk
            .DefaultExt = "xml"
            .Filter = "xml(xml file)|*.xml|All Files|*.*"
            .FilterIndex = 1
            .FileName = "403bAllocations.xml"
            If .ShowDialog = DialogResult.OK Then
                Me.ItemizedReportConsolidate()
                Me.WriteXmlFile(dlgReportToDisk.FileName)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Consolidates the contribution grid and writes it, but only when the user confirms the save
    ''' dialog.
    ''' </summary>
    Protected Overrides Sub ContributionReportToDisk()
        With dlgReportToDisk
            .DefaultExt = "xml"
            .Filter = "xml(xml file)|*.xml|All Files|*.*"
            .FilterIndex = 1
            .FileName = "403bContribution.xml"
            If .ShowDialog = DialogResult.OK Then
                ContributionReportConsolidate()
                Me.WriteXmlFile(dlgReportToDisk.FileName)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Performs no consolidation, so it writes dsReport as last built. After EmployeeReportGenerate
    ''' that is the employee dataset, but after either consolidate method it is that method's
    ''' dataset.
    ''' </summary>
    Protected Overrides Sub EmployeeReportToDisk()
        With dlgReportToDisk
            .DefaultExt = "xml"
            .Filter = "xml(xml file)|*.xml|All Files|*.*"
            .FilterIndex = 1
            .FileName = "403bEmployees.xml"
            If .ShowDialog = DialogResult.OK Then
                Me.WriteXmlFile(dlgReportToDisk.FileName)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes dsReport as nested XML. BATCH holds the batch fields, then EMPLOYEES groups, then
    ''' ALLOCATIONS groups, then CONTRIBUTIONS groups. A batch that has no rows of one kind simply
    ''' produces no element of that kind. Security and access failures show a rights message, IO
    ''' failures show the exception text, and any other error is logged.
    ''' </summary>
    Private Sub WriteXmlFile(ByVal FileName As String)
        Dim textWriter As System.Xml.XmlTextWriter = Nothing
        Try
            FormBusy(True, "Creating report file...")
            Dim drBatch As dsDrabeTra.BatchRow
            'grab a row from the batch table and write it as XML

            dsReport.AcceptChanges()
            ' A Nothing encoding makes XmlTextWriter write UTF-8 and leave the encoding attribute
            ' out of the declaration.
            textWriter = New System.Xml.XmlTextWriter(FileName, Nothing)
            ' Passing True marks the XML declaration standalone="yes".
            textWriter.WriteStartDocument(True)
            textWriter.WriteStartElement("BATCH")
            ' Only the first Batch row is written; each build method in this form adds exactly
            ' one.
            drBatch = dsReport.Batch(0)
            Me.WriteXmlDataFields(textWriter, drBatch, dsReport.Batch, "")

            'Fill the employees in
            Dim dr As dsDrabeTra.EmployeesRow
            Dim drEmployeeRows() As dsDrabeTra.EmployeeRow
            Dim drEmployee As dsDrabeTra.EmployeeRow
            For Each dr In drBatch.GetEmployeesRows
                drEmployeeRows = dr.GetEmployeeRows
                ' Record counts are recomputed from the actual child rows before the fields are
                ' written, so the written count matches the EMPLOYEE elements. An empty array has
                ' upper bound -1, which gives 0.
                dr.Record_CNT = drEmployeeRows.GetUpperBound(0) + 1
                textWriter.WriteStartElement("EMPLOYEES")
                Me.WriteXmlDataFields(textWriter, dr, dsReport.Employees, "")
                For Each drEmployee In drEmployeeRows
                    textWriter.WriteStartElement("EMPLOYEE")
                    Me.WriteXmlDataFields(textWriter, drEmployee, dsReport.Employee, "")
                    textWriter.WriteEndElement()
                Next
                textWriter.WriteEndElement()
            Next

            'Fill the itemized allocations
            Dim drAllocations As dsDrabeTra.AllocationsRow
            Dim drAllocationRows() As dsDrabeTra.AllocationRow
            Dim drAllocation As dsDrabeTra.AllocationRow
            Dim drAllocationModes() As dsDrabeTra.AllocationModeRow
            Dim drAllocationMode As dsDrabeTra.AllocationModeRow
            Dim drMoney() As dsDrabeTra.MoneyRow
            For Each drAllocations In drBatch.GetAllocationsRows
                drAllocationRows = drAllocations.GetAllocationRows
                drAllocations.Record_CNT = drAllocationRows.GetUpperBound(0) + 1
                textWriter.WriteStartElement("ALLOCATIONS")
                ' Only RECORD_CNT is written for the allocations header, not its other columns.
                Me.WriteXmlNumericElement(textWriter, "RECORD_CNT", drAllocations.Record_CNT)
                For Each drAllocation In drAllocationRows
                    textWriter.WriteStartElement("ALLOCATION")
                    Me.WriteXmlTextElement(textWriter, "EMPID", drAllocation.EMPID)

                    'allocation modes
                    drAllocationModes = drAllocation.GetAllocationModeRows
                    For Each drAllocationMode In drAllocationModes
                        textWriter.WriteStartElement("MODE")
                        Me.WriteXmlTextElement(textWriter, "TYPE", drAllocationMode.TYPE)
                        textWriter.WriteEndElement()
                    Next

                    'allocation money types
                    drMoney = drAllocation.GetMoneyRows
                    ' Money elements are written in a fixed order: EE, ER, IRA, EE_MAN, ER_MAN. A
                    ' type with no money row is omitted entirely.
                    Me.WriteXmlMoneyNode(textWriter, "EE", drMoney)
                    Me.WriteXmlMoneyNode(textWriter, "ER", drMoney)
                    Me.WriteXmlMoneyNode(textWriter, "IRA", drMoney)
                    Me.WriteXmlMoneyNode(textWriter, "EE_MAN", drMoney)
                    Me.WriteXmlMoneyNode(textWriter, "ER_MAN", drMoney)

                    textWriter.WriteEndElement()
                Next
                textWriter.WriteEndElement()
            Next

            'Fill the Contributions sort
            Dim drContributions As dsDrabeTra.ContributionsRow
            Dim drConstributionRows() As dsDrabeTra.ContributionRow
            Dim drContribution As dsDrabeTra.ContributionRow
            Dim drContributionModes() As dsDrabeTra.ContributionModeRow
            Dim drContributionMode As dsDrabeTra.ContributionModeRow
            For Each drContributions In drBatch.GetContributionsRows
                drConstributionRows = drContributions.GetContributionRows
                ' The contributions count is refreshed the same way before WriteXmlDataFields
                ' writes it among the header's columns.
                drContributions.Record_CNT = drConstributionRows.GetUpperBound(0) + 1
                textWriter.WriteStartElement("CONTRIBUTIONS")
                Me.WriteXmlDataFields(textWriter, drContributions, dsReport.Contributions, "")
                For Each drContribution In drConstributionRows
                    textWriter.WriteStartElement("CONTRIBUTION")
                    Me.WriteXmlTextElement(textWriter, "EMPID", drContribution.EMPID)

                    'Contribution Modes
                    drContributionModes = drContribution.GetContributionModeRows
                    For Each drContributionMode In drContributionModes
                        textWriter.WriteStartElement("MODE")
                        Me.WriteXmlTextElement(textWriter, "TYPE", drContributionMode.TYPE)
                        textWriter.WriteEndElement()
                    Next

                    ' EMPID and the modes are already written, so only the Contribution columns
                    ' from TOTAL onward are emitted, in table order.
                    Me.WriteXmlDataFields(textWriter, drContribution, dsReport.Contribution, "TOTAL")
                    textWriter.WriteEndElement()
                Next
                textWriter.WriteEndElement()
            Next

            textWriter.WriteEndElement()
            textWriter.WriteEndDocument()
            ' The explicit Close flushes the file before the success message is shown.
            textWriter.Close()
            Me.StatusMessage(FileName & " created.")
        Catch SecurityEx As Security.SecurityException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
            Exit Sub
        Catch AccessEx As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
            Exit Sub
        Catch IOEx As System.IO.IOException
            MessageBox.Show(IOEx.Message, SystemSettings.ApplicationTitle)
            Exit Sub
        Catch err As Exception
            LogError(err, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Runs after every path, including the Exit Sub branches, so the file handle is
            ' released when writing stops part way.
            If textWriter IsNot Nothing Then textWriter.Close()
            FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes only the first money row whose ElementType equals MoneyType, compared
    ''' case-insensitively. It emits that row's TYPE, its TOTAL_AMT formatted as money, and one
    ''' CARRIER element per carrier child row. If no row matches, nothing is written.
    ''' </summary>
    Private Sub WriteXmlMoneyNode(ByVal textWriter As System.Xml.XmlTextWriter, ByVal MoneyType As String, ByVal drMoneyRows() As dsDrabeTra.MoneyRow)
        Dim dr As dsDrabeTra.MoneyRow
        Dim drCarriers() As dsDrabeTra.CarrierRow
        Dim drCarrier As dsDrabeTra.CarrierRow
        For Each dr In drMoneyRows
            If dr.ElementType = MoneyType Then
                textWriter.WriteStartElement(MoneyType)
                Me.WriteXmlTextElement(textWriter, "TYPE", dr.TYPE)
                Me.WriteXmlNumericElement(textWriter, "TOTAL_AMT", dr.Total_Amt)
                drCarriers = dr.GetCarrierRows
                For Each drCarrier In drCarriers
                    textWriter.WriteStartElement("CARRIER")
                    Me.WriteXmlDataFields(textWriter, drCarrier, dsReport.Carrier, "")
                    textWriter.WriteEndElement()
                Next
                textWriter.WriteEndElement()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes one element per column of dt, in column order. It skips columns whose names end in
    ''' "Key", so relation keys stay out of the XML, and skips null values. With a non-empty
    ''' StartElementName, writing begins at the column with that name and continues to the end. If
    ''' no column matches, nothing is written.
    ''' </summary>
    Private Sub WriteXmlDataFields(ByVal textWriter As System.Xml.XmlTextWriter, ByVal dr As DataRow, ByVal dt As DataTable, ByVal StartElementName As String)
        Dim DoWrites As Boolean = False
        If StartElementName = "" Then
            DoWrites = True
        End If
        For Each dc As DataColumn In dt.Columns
            If dc.ColumnName = StartElementName Then
                DoWrites = True
            End If

            If DoWrites AndAlso Not dc.ColumnName.EndsWith("Key") AndAlso _
            dr.Item(dc.ColumnName) IsNot Nothing AndAlso dr.Item(dc.ColumnName) IsNot System.DBNull.Value Then
                ' The switch uses the CLR type name, so an Int32 column is named "Int32" and
                ' reaches Case Else. There it is written via ToString, which gives the same
                ' digits.
                Select Case dc.DataType.Name
                    Case "Date", "DateTime"
                        Me.WriteXmlDateElement(textWriter, dc.ColumnName, dr.Item(dc.ColumnName))
                    Case "Decimal", "Integer"
                        Me.WriteXmlNumericElement(textWriter, dc.ColumnName, dr.Item(dc.ColumnName))
                    Case Else
                        Me.WriteXmlTextElement(textWriter, dc.ColumnName, dr.Item(dc.ColumnName))
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Omits the element altogether for Nothing or DBNull rather than writing an empty tag.
    ''' </summary>
    Private Sub WriteXmlTextElement(ByVal textWriter As System.Xml.XmlTextWriter, ByVal ElementName As String, ByVal obj As Object)
        If obj IsNot Nothing AndAlso obj IsNot System.DBNull.Value Then
            textWriter.WriteElementString(ElementName, obj.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Decimal and Double values always get two decimals, so 1234.5 is written as "1234.50" and -3
    ''' as "-3.00". Other numerics are written as they print, and non-numeric values write nothing.
    ''' </summary>
    Private Sub WriteXmlNumericElement(ByVal textWriter As System.Xml.XmlTextWriter, ByVal ElementName As String, ByVal obj As Object)
        If TypeOf obj Is Decimal Or TypeOf obj Is Double Then
            textWriter.WriteElementString(ElementName, CType(obj, Decimal).ToString("#####0.00"))
        ElseIf EVDERELNumbers.IsNumeric(obj) Then
            textWriter.WriteElementString(ElementName, obj.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Writes dates as year-month-day digits and writes nothing for a value that is not a Date.
    ''' </summary>
    Private Sub WriteXmlDateElement(ByVal textWriter As System.Xml.XmlTextWriter, ByVal ElementName As String, ByVal obj As Object)
        If TypeOf obj Is Date Then
            textWriter.WriteElementString(ElementName, CType(obj, Date).ToString("yyyy-MM-dd"))
        End If
    End Sub
#End Region 'Report To Disk

    ''' <summary>
    ''' The last-name and first-name columns are keyed by their SU field names and carry an empty
    ''' caption and zero length, unlike the other columns. ID and ACCT hold the history code and
    ''' account that separate one itemized row from the next.
    ''' </summary>
    Protected Overrides Sub SetItemizedColumns()
        Try
            colItemizedColumns.Add("EMPID", New ReportColumns("Employee ID", GetType(String), True, True, Nothing, 50))
            colItemizedColumns.Add(SU.Fields.Empl_LName.ToString, New ReportColumns("", GetType(String), True, False, Nothing, 0))
            colItemizedColumns.Add(SU.Fields.Empl_FName.ToString, New ReportColumns("", GetType(String), True, False, Nothing, 0))

            colItemizedColumns.Add("EE", New ReportColumns("Employee Contribution", GetType(Decimal), True, True, 0, 14))
            colItemizedColumns.Add("ER", New ReportColumns("Employer Contribution", GetType(Decimal), True, True, 0, 14))
            colItemizedColumns.Add("IRA", New ReportColumns("IRA Contribution", GetType(Decimal), True, True, 0, 14))
            colItemizedColumns.Add("EE_MAN", New ReportColumns("Employee Mandatory Contribution", GetType(Decimal), True, True, 0, 14))
            colItemizedColumns.Add("ER_MAN", New ReportColumns("Employer Mandatory Contribution", GetType(Decimal), True, True, 0, 14))
            colItemizedColumns.Add("LN", New ReportColumns("Loan Payment", GetType(Decimal), True, True, 0, 14))
            colItemizedColumns.Add("ID", New ReportColumns("Carrier ID", GetType(String), True, True, Nothing, 30))
            colItemizedColumns.Add("ACCT", New ReportColumns("Account Number", GetType(String), True, True, Nothing, 20))
            colItemizedColumns.Add("TYPE", New ReportColumns("Mode Type", GetType(String), True, True, Nothing, 20))

        Catch err As Exception
            LogError(err, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Fetches the itemized data from the Payroll business layer with the "Allocations" selector
    ''' and the plan administrator, then hands it to the DataSet overload. FormBusy is cleared in
    ''' Finally, even when the fetch throws.
    ''' </summary>
    Protected Overrides Function ItemizedReportGenerate() As Boolean
        Try
            FormBusy(True, "Generating report...")
            Dim objPayroll As Payroll = DirectCast(Me.BusLayer, Payroll)
            Return ItemizedReportGenerate(objPayroll.Generate403b(dcMainDataControl, Nothing, "Allocations", PlanAdministrator))
        Catch err As Exception
            LogError(err, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            FormBusy(False)
        End Try
    End Function

    ''' <summary>
    ''' Produces itemized rows per Deduction row. A new row starts whenever the history code or
    ''' account differs from the previous row's, and the slot shares are summed into it as in
    ''' ContributionReportGenerate. Returns False after logging if anything throws.
    ''' </summary>
    Protected Overrides Function ItemizedReportGenerate(ByVal dsItemized As DataSet) As Boolean

        Try
            ' The Deduction table drives the loop, while the Employee table view is used only to
            ' look up each employee's mode type.
            Dim vuAllocations As New DataView(dsItemized.Tables(SU.Tables.Deduction.ToString))
            Dim vuDeduction As New DataView(dsItemized.Tables(SU.Tables.Employee.ToString))
            Dim vwPayrollBatchHistory As New DataView(dsItemized.Tables(SU.Tables.PayrollBatchHistory.ToString))
            vwPayrollBatchHistory.Sort = SU.Fields.PyrB_CODE.ToString
            Dim vuModeTypes As New DataView(dtModeTypes)
            Dim dtItemized As New DataTable("Allocations")
            SetTableColumns(dtItemized, colItemizedColumns)
            Dim drAllocation As DataRow
            ' Rows are walked from last to first. This only changes the order rows are added,
            ' since the grid sorts by EMPID.
            For i As Integer = vuAllocations.Count - 1 To 0 Step -1
                'Add Employee Itemized Data
                drAllocation = vuAllocations.Item(i).Row
                ' Cleared for each Deduction row, so rows never carry amounts across Deduction
                ' rows.
                Dim drItemized As DataRow = Nothing

                vwPayrollBatchHistory.RowFilter = SU.Fields.PyrB_EMPLOYEE.ToString & "=" & drAllocation.Item(SU.Fields.PyrB_EMPLOYEE.ToString).ToString
                For Each drvBatchHistory As DataRowView In vwPayrollBatchHistory
                    Dim EmployeePayAmt, EmployerPayAmt As Decimal
                    Dim DedCol As SU.Fields
                    For j As Integer = 1 To 4
                        DedCol = CInt([Enum].Parse(GetType(SU.Fields), SU.Fields.Pyrb_DedCostAmt.ToString & j.ToString))
                        ' Each slot's employee and employer shares are computed separately. A slot
                        ' counts when either share is nonzero, so a zero employee share with a
                        ' nonzero employer share still adds a row.
                        EmployeePayAmt = DeductionAmount(drvBatchHistory.Row, DedCol, SU.LookUpValues.DeductionShares.EmployeePayPeriods, "EmployeePP", "EmployeeWeeks")
                        EmployerPayAmt = DeductionAmount(drvBatchHistory.Row, DedCol, SU.LookUpValues.DeductionShares.EmployerPayPeriods, "EmployerPP", "EmployerWeeks")
                        If Not EmployeePayAmt = 0 Or Not EmployerPayAmt = 0 Then
                            ' A new row starts on the first qualifying slot or when code or
                            ' account changes. For example, history rows A/acct1, A/acct1, B/acct2
                            ' produce two rows: A gets both A amounts and B its own. Because the
                            ' comparison is against the previous row only, a code that reappears
                            ' later starts a fresh row.
                            If drItemized Is Nothing OrElse _
                                    (EVDERELStrings.StringValue(drItemized, "ID") <> EVDERELStrings.StringValue(drvBatchHistory.Row, SU.Fields.PyrB_CODE.ToString) OrElse _
                                    EVDERELStrings.StringValue(drItemized, "ACCT") <> EVDERELStrings.StringValue(drvBatchHistory.Row, SU.Fields.PyrB_Account.ToString)) Then
                                drItemized = dtItemized.NewRow
                                drItemized.Item("EMPID") = EVDERELStrings.StringValue(drAllocation, SU.Fields.Empl_EMPID.ToString)
                                drItemized.Item(SU.Fields.Empl_LName.ToString) = drAllocation.Item(SU.Fields.Empl_LName.ToString)
                                drItemized.Item(SU.Fields.Empl_FName.ToString) = drAllocation.Item(SU.Fields.Empl_FName.ToString)

                                drItemized.Item("ID") = drvBatchHistory.Item(SU.Fields.PyrB_CODE.ToString)
                                drItemized.Item("ACCT") = drvBatchHistory.Item(SU.Fields.PyrB_Account.ToString)
                                ' Mode type follows the same rule as the contribution grid: the
                                ' Text3 default, replaced by the validated employee mode type when
                                ' one is present.
                                Dim d As String = dcMainDataControl.EditDataRow.Item("Text3").ToString
                                vuDeduction.RowFilter = SU.Fields.PyrB_EMPLOYEE.ToString & " = " & drAllocation.Item(SU.Fields.PyrB_EMPLOYEE.ToString).ToString
                                If vuDeduction.Count > 0 AndAlso vuDeduction(0).Item(SU.Fields.EmckypaIM_ModeType.ToString) IsNot System.DBNull.Value Then
                                    d = ValidateReference(EVDERELStrings.StringValue(vuDeduction(0).Row, SU.Fields.EmckypaIM_ModeType.ToString), vuModeTypes)
                                End If
                                drItemized.Item("TYPE") = d


                                dtItemized.Rows.Add(drItemized)
                            End If

                            ' The slot mapping matches ContributionReportGenerate: 1 to EE/ER, 2
                            ' to IRA, 3 to EE_MAN/ER_MAN, 4 to LN.
                            Select Case j
                                Case 1
                                    drItemized.Item("EE") = EVDEREL.EVDERELNumbers.DecimalValue(drItemized, "EE") + EmployeePayAmt
                                    drItemized.Item("ER") = EVDEREL.EVDERELNumbers.DecimalValue(drItemized, "ER") + EmployerPayAmt
                                Case 2
                                    drItemized.Item("IRA") = EVDEREL.EVDERELNumbers.DecimalValue(drItemized, "IRA") + EmployeePayAmt + EmployerPayAmt
                                Case 3
                                    drItemized.Item("EE_MAN") = EVDEREL.EVDERELNumbers.DecimalValue(drItemized, "EE_MAN") + EmployeePayAmt
                                    drItemized.Item("ER_MAN") = EVDEREL.EVDERELNumbers.DecimalValue(drItemized, "ER_MAN") + EmployerPayAmt
                                Case 4
                                    drItemized.Item("LN") = EVDEREL.EVDERELNumbers.DecimalValue(drItemized, "LN") + EmployeePayAmt + EmployerPayAmt
                            End Select
                        End If
                    Next

                Next

            Next

            dtItemized.AcceptChanges()

            Dim dv As DataView
            dv = New DataView()
            dv.Table = dtItemized
            dv.Sort = "EMPID"

            grdItemized.DataView = dv

            ResetGridColumns(grdItemized, colItemizedColumns, ResetGridColumnsOption.Display)

            grdItemized.ColumnFormat()
            ' Makes TYPE a mode type dropdown, as on the contribution grid.
            grdItemized.DropDownList(0, "TYPE", "Code", "", "", "", "Mode Type", EditTypes.DropDownList, 15, True, dtModeTypes.DefaultView, False)
            Return True
        Catch err As Exception
            LogError(err, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Function

    ''' <summary>
    ''' Turns the itemized grid into dsReport's allocation tree. Each distinct EMPID gets one
    ''' Allocation row and one AllocationMode row. Each money type per employee gets one Money row
    ''' totalling its nonzero amounts, and each contributing grid row becomes one Carrier row under
    ''' it.
    ''' </summary>
    Private Sub ItemizedReportConsolidate()
        'This takes the reporting dataview and fills in dsMainLayer object for export to xml file
        Try
            dsReport = New dsDrabeTra
            Dim dvAllocation As New DataView
            dvAllocation.Table = DirectCast(grdItemized.DataView.Table, DataTable)
            ' With no grid rows it returns early, leaving dsReport as the new empty dataset.
            If dvAllocation.Count = 0 Then Exit Sub

            Dim drBatch As dsDrabeTra.BatchRow = dsReport.BatchRowAdd(dcMainDataControl.EditDataRow.Item("Text2").ToString, dcMainDataControl.EditDataRow.Item("Text4").ToString, _
                                                   txtRunDate.DateValue, txtEffectiveDate.DateValue)
            ' The header count is first the grid row count. It is replaced after the loop by the
            ' number of distinct employees.
            Dim drAllocations As dsDrabeTra.AllocationsRow = dsReport.AllocationsRowAdd(drBatch.BatchKey, dvAllocation.Count)
            Dim intRowCount As Integer = 0
            ' Sorting by EMPID makes each employee's rows contiguous, which the change test below
            ' depends on.
            dvAllocation.Sort = "EMPID"
            Dim drEmployee As dsDrabeTra.AllocationRow = Nothing
            Dim drEE As dsDrabeTra.MoneyRow = Nothing
            Dim drER As dsDrabeTra.MoneyRow = Nothing
            Dim drIRA As dsDrabeTra.MoneyRow = Nothing
            Dim drEE_MAN As dsDrabeTra.MoneyRow = Nothing
            Dim drER_MAN As dsDrabeTra.MoneyRow = Nothing
            For Each drv As DataRowView In dvAllocation
                ' A new Allocation starts only when EMPID changes from the previous row's. Its
                ' mode row comes from that employee's first grid row only.
                If drEmployee Is Nothing OrElse drEmployee.EMPID <> drv("EMPID").ToString Then
                    intRowCount += 1
                    drEmployee = dsReport.AllocationRowAdd(drAllocations.AllocationsKey, drv.Row)
                    dsReport.AllocationModeRowAdd(drEmployee.AllocationKey, drv.Row)

                    ' Clearing the money rows makes the next employee's amounts start new Money
                    ' rows instead of adding to the previous employee's.
                    drEE = Nothing
                    drER = Nothing
                    drIRA = Nothing
                    drEE_MAN = Nothing
                    drER_MAN = Nothing
                End If

                ' Each variable is passed ByRef, so the Money row created for this employee is
                ' reused by that employee's later grid rows. For example, EE 100 on carrier A and
                ' EE 40 on carrier B give one EE total of 140 with two carrier rows.
                AllocationMoneyNode(drEE, drEmployee.AllocationKey, drv.Row, "EE")
                AllocationMoneyNode(drER, drEmployee.AllocationKey, drv.Row, "ER")
                AllocationMoneyNode(drIRA, drEmployee.AllocationKey, drv.Row, "IRA")
                AllocationMoneyNode(drEE_MAN, drEmployee.AllocationKey, drv.Row, "EE_MAN")
                AllocationMoneyNode(drER_MAN, drEmployee.AllocationKey, drv.Row, "ER_MAN")

            Next
            ' Counts distinct employees, not grid rows.
            drAllocations.Record_CNT = intRowCount
        Catch err As Exception
            LogError(err, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Adds one grid row's amount of one money type to the employee's Money row, creating that row
    ''' on first use, and records the amount as a Carrier row beneath it.
    ''' </summary>
    Private Sub AllocationMoneyNode(ByRef drMoney As dsDrabeTra.MoneyRow, ByVal AllocationKey As Integer, ByVal ReportRow As DataRow, ByVal ColumnKey As String)

        Dim d As Decimal = EVDERELNumbers.DecimalValue(ReportRow, ColumnKey)
        ' A zero amount creates neither a Money row nor a Carrier row, so WriteXmlMoneyNode omits
        ' types the employee never paid.
        If d = 0 Then Exit Sub
        If drMoney Is Nothing Then
            drMoney = dsReport.MoneyRowAdd(AllocationKey, d, ColumnKey)
        Else
            drMoney.Total_Amt = drMoney.Total_Amt + d
        End If
        ' The Carrier row keeps this grid row's own amount, while Total_Amt above holds the
        ' running sum across the employee's rows.
        dsReport.CarrierRowAdd(drMoney.MoneyKey, d, ReportRow)

    End Sub

    ''' <summary>
    ''' Builds the fixed mode type list and wires it to txtDefaultModeType. The generate methods and
    ''' both grid dropdowns read dtModeTypes, which only exists once this has run.
    ''' </summary>
    Protected Overrides Sub SetReferenceTables()
        Try
            dtModeTypes = New DataTable("ModeTypes")
            dtModeTypes.Columns.Add(New DataColumn("Code", GetType(String)))
            dtModeTypes.Columns.Add(New DataColumn("Description", GetType(String)))
            ' Each row holds a code and a description. Only the Code column is used for values,
            ' display and validation in this file.
            dtModeTypes.Rows.Add(New Object() {"WEEKLY", "Weekly"})
            dtModeTypes.Rows.Add(New Object() {"BW", "Bi-Weekly"})
            dtModeTypes.Rows.Add(New Object() {"MONTHLY", "Monthly"})
            dtModeTypes.Rows.Add(New Object() {"BI_MONTHLY", "Bi-Monthly"})
            dtModeTypes.Rows.Add(New Object() {"QUARTERLY", "Quarterly"})
            dtModeTypes.Rows.Add(New Object() {"ANNUAL", "Annual"})
            dtModeTypes.Rows.Add(New Object() {"SEMI_ANNUAL", "Semi Annual"})
            dtModeTypes.AcceptChanges()

            ' The control both stores and shows the code, and searches the same mode type list.
            With txtDefaultModeType
                .ValueMember = "Code"
                .DisplayMember = "Code"
                .KeyFieldName = .DataFieldName
                .TextFieldName = .DataFieldName

                .SearchDataView = New DataView(dtModeTypes)
            End With

        Catch err As Exception
            LogError(err, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

End Class
