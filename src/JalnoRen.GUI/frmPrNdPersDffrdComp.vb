' Builds and exports a deferred-compensation contribution report on top of the frmPr403b payroll
' form, replacing its column layout, lookup lists, header line and file format. On load,
' FormLoadedDataView finds the payroll record and blanks the pay-period dates so the user must
' enter them. ContributionReportGenerate saves the selected batches, reads employee contribution
' rows and folds them into one report row per employee and plan, with up to seven provider/amount
' pairs. It then binds the result to grdContributions using the drop-downs that SetReferenceTables
' registered. ContributionReportToDisk writes that grid as a tilde-delimited file, and
' ExportReportHeader supplies the totals line.
Option Compare Text

Imports JalnoRen.SasControls
Imports System.Data.SqlClient
Imports EVDEREL
Imports NortaNix
Imports JalnoRen.Interfaces

 Partial Public Class frmPrNdPersDffrdComp
    Inherits frmPr403b

    ''' <summary>
    ''' Plan lookup table (Code, Description). It is kept as a field because the drop-down DataViews
    ''' built in SetReferenceTables read from it.
    ''' </summary>
    Private dtPlan As DataTable
    ''' <summary>
    ''' Provider lookup table (Code, Description) with six-character codes, used the same way as
    ''' dtPlan.
    ''' </summary>
    Private dtProvider As DataTable

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try

            ' The designer also runs this override, and there is no payroll record to query at
            ' design time.
            If Me.DesignMode = True Then
                Exit Sub
            End If

            ' Filters the main data find to the payroll record whose key is this form's FormKey.
            SelectParameters = New SqlClient.SqlParameter() _
                {New SqlClient.SqlParameter("@" & SU.Fields.PayrollKey.ToString, FormKey)}

            Me.dcMainDataControl.DataFind()
            Me.BatchDates()
            ' Each date box is given the other as its validation partner, so the start and end
            ' dates are checked as a pair.
            txtPPEndDate.ValidationInformation = txtPPStartDate
            txtPPStartDate.ValidationInformation = txtPPEndDate
            txtPPEndDate.NewData()
            txtPPStartDate.NewData()
            ' Both pay-period dates are cleared on every load. The report header, the file name
            ' and each report row's PayBeginDate/PayEndDate come from these values, so the user
            ' must supply them first.
            Me.dcMainDataControl.EditDataRow(SU.Fields.PPStartDate.ToString) = DBNull.Value
            Me.dcMainDataControl.EditDataRow(SU.Fields.PPEndDate.ToString) = DBNull.Value
            ' AcceptChanges makes the cleared dates the baseline. The next line then flags the
            ' form as changed, so the data control treats the record as needing input.
            Me.dcMainDataControl.EditDataSet.AcceptChanges()
            Me.dcMainDataControl.DataIsChanged = True

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Runs even when loading failed, so the loaded flag and the busy state always get
            ' updated.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    Protected Overrides Sub DisplayOptions()
        MyBase.DisplayOptions()
        ' Hides the inherited Change Administrator tool on this form.
        Me.mainMenuBar.Tools(frmMaint.Tools.ChangeAdministrator.ToString).SharedProps.Visible = False
    End Sub

    ''' <summary>
    ''' Defines the report's columns. SetTableColumns later builds the report table from this
    ''' collection, and ResetGridColumns reapplies it to the grid.
    ''' </summary>
    Protected Overrides Sub SetContributionColumns()
        Try


            colContributionColumns.Add("FileRecordType", New ReportColumns("", GetType(String), False, True, Nothing, 1))
            colContributionColumns.Add("ORGCodeID", New ReportColumns("", GetType(String), True, True, Nothing, 6))
            colContributionColumns.Add("SocialSecurityNumber", New ReportColumns("", GetType(String), True, True, Nothing, 9))
            colContributionColumns.Add("LastName", New ReportColumns("", GetType(String), True, True, Nothing, 0))
            colContributionColumns.Add("FirstName", New ReportColumns("", GetType(String), True, True, Nothing, 0))
            colContributionColumns.Add("PayBeginDate", New ReportColumns(GetType(DateTime)))
            colContributionColumns.Add("PayEndDate", New ReportColumns(GetType(DateTime)))
            colContributionColumns.Add("PayCheckDate", New ReportColumns(GetType(DateTime)))
            colContributionColumns.Add("RecordType", New ReportColumns("", GetType(String), False, True, Nothing, 1))
            colContributionColumns.Add("Plan", New ReportColumns("", GetType(String), True, True, Nothing, 4))
            ' There are seven Provider/ContributionAmount pairs, filled in index order by
            ' ContributionReportGenerate. Each pair holds one vendor's total for an employee and
            ' plan.
            colContributionColumns.Add("ContributionAmount1", New ReportColumns("Contribution Amount (1)", GetType(Decimal), True, True, 0, 0))
            colContributionColumns.Add("Provider1", New ReportColumns("Provider (1)", GetType(String), True, True, Nothing, 6))
            colContributionColumns.Add("ContributionAmount2", New ReportColumns("Contribution Amount (2)", GetType(Decimal), True, True, 0, 0))
            colContributionColumns.Add("Provider2", New ReportColumns("Provider (2)", GetType(String), True, True, Nothing, 6))
            colContributionColumns.Add("ContributionAmount3", New ReportColumns("Contribution Amount (3)", GetType(Decimal), True, True, 0, 0))
            colContributionColumns.Add("Provider3", New ReportColumns("Provider (3)", GetType(String), True, True, Nothing, 6))
            colContributionColumns.Add("ContributionAmount4", New ReportColumns("Contribution Amount (4)", GetType(Decimal), True, True, 0, 0))
            colContributionColumns.Add("Provider4", New ReportColumns("Provider (4)", GetType(String), True, True, Nothing, 6))
            colContributionColumns.Add("ContributionAmount5", New ReportColumns("Contribution Amount (5)", GetType(Decimal), True, True, 0, 0))
            colContributionColumns.Add("Provider5", New ReportColumns("Provider (5)", GetType(String), True, True, Nothing, 6))
            colContributionColumns.Add("ContributionAmount6", New ReportColumns("Contribution Amount (6)", GetType(Decimal), True, True, 0, 0))
            colContributionColumns.Add("Provider6", New ReportColumns("Provider (6)", GetType(String), True, True, Nothing, 6))
            colContributionColumns.Add("ContributionAmount7", New ReportColumns("Contribution Amount (7)", GetType(Decimal), True, True, 0, 0))
            colContributionColumns.Add("Provider7", New ReportColumns("Provider (7)", GetType(String), True, True, Nothing, 6))
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Protected Overrides Function ContributionReportGenerate(Optional ByVal AdditionalInfo As String = "") As Boolean
        Try

            Dim drPayrollBatches As DataView
            drPayrollBatches = PayrollBatches()

            ' PayrollBatches returning Nothing stops generation before the form is marked busy.
            If drPayrollBatches Is Nothing Then
                Return False
            End If

            Me.FormBusy(True, "Generating report...")

            ' Recalculate team, vendor and employee amounts
            Dim updResults As NortaNix.UpdateResults

            ' Saves the batch selection against the current payroll key before the report query
            ' runs. Any non-zero ErrorNumber is shown through SaveDone, and no report is built.
            updResults = DirectCast(BusLayer, JalnoRen.Business.Payroll).StateReportsBatcheSave(EVDERELNumbers.IntegerValue(dcMainDataControl.PrimaryKey), drPayrollBatches)
            If Not updResults.ErrorNumber = 0 Then
                SaveDone(updResults)
                Return False
            End If

            Dim dsEmployees As DataSet
            Dim dvEmployees As DataView
            Dim dvReport As DataView
            Dim dtReport As DataTable

            dsEmployees = BusLayer.GetDataSet(SU.Procedures.Select.select_NDPERS_Report.ToString)

            ' Rows with a zero amount are dropped. Sorting by employee, product, vendor and check
            ' date keeps each employee/product group together, which the grouping loop below
            ' depends on.
            dvEmployees = New DataView(dsEmployees.Tables(0), "ContributionAmount<>0", "EmployeeKey,Product,VendorID,CheckDate", DataViewRowState.CurrentRows)

            dtReport = New DataTable("ContributionReport")

            SetTableColumns(dtReport, colContributionColumns)

            Dim intEmployeeKey As Integer = 0
            Dim drReportRow As DataRow = Nothing
            ' Sentinel values make sure the first data row always starts a new report record.
            Dim strLastProduct As String = "@ @ @ @ @ @"
            Dim datCheckDate As DateTime = #1/1/1900#

            ' Makes one pass over sorted rows. Example: employee 5, product P has vendor X 10 on
            ' d1, vendor X 15 on d2 and vendor Y 20 on d2. Row 1 creates a record with
            ' Provider1=X, Amount1=10. Row 2 moves PayCheckDate to d2 and adds to Amount1, giving
            ' 25. Row 3 fills Provider2=Y with Amount2=20.
            For Each drviTeam As DataRowView In dvEmployees

                ' A new report record starts whenever the employee or the product changes.
                If intEmployeeKey <> EVDERELNumbers.IntegerValue(drviTeam.Row, SU.Fields.EmployeeKey.ToString) OrElse _
                   Not strLastProduct = EVDERELStrings.StringValue(drviTeam.Row, "Product") Then

                    intEmployeeKey = EVDERELNumbers.IntegerValue(drviTeam.Row, SU.Fields.EmployeeKey.ToString)
                    strLastProduct = EVDERELStrings.StringValue(drviTeam.Row, "Product")
                    datCheckDate = EVDERELDates.DateValue(drviTeam.Row, SU.Fields.CheckDate.ToString, False, False)
                    drReportRow = ContributionReportGenerateNewRecord(dtReport, drviTeam.Row, strLastProduct, datCheckDate)
                Else

                    ' Within one group, the record keeps the latest check date seen.
                    If datCheckDate < EVDERELDates.DateValue(drviTeam.Row, SU.Fields.CheckDate.ToString, False, False) Then
                        datCheckDate = EVDERELDates.DateValue(drviTeam.Row, SU.Fields.CheckDate.ToString, False, False)
                        drReportRow.Item("PayCheckDate") = datCheckDate
                    End If

                End If

                ' Looks for the first empty provider slot or a slot already holding this vendor.
                ' An empty slot takes the vendor and amount, and a matching slot accumulates the
                ' amount.
                For intIndex As Integer = 1 To 7

                    If drReportRow.Item("Provider" & intIndex.ToString) Is DBNull.Value Then

                        drReportRow.Item("Provider" & intIndex.ToString) = EVDERELStrings.StringValue(drviTeam.Row, SU.Fields.VendorID.ToString)
                        drReportRow.Item("ContributionAmount" & intIndex.ToString) = EVDERELNumbers.DecimalValue(drviTeam.Row, "ContributionAmount")
                        Exit For

                    ElseIf EVDERELStrings.StringValue(drReportRow, "Provider" & intIndex.ToString) = EVDERELStrings.StringValue(drviTeam.Row, SU.Fields.VendorID.ToString) Then

                        drReportRow.Item("ContributionAmount" & intIndex.ToString) = EVDERELNumbers.DecimalValue(drReportRow, "ContributionAmount" & intIndex.ToString) + _
                                                                                     EVDERELNumbers.DecimalValue(drviTeam.Row, "ContributionAmount")
                        Exit For

                    Else

                        ' All seven slots hold other vendors, so a continuation record for the
                        ' same employee and plan is started. This vendor goes into its first slot,
                        ' and later rows in the group fill that new record.
                        If intIndex = 7 Then
                            drReportRow = ContributionReportGenerateNewRecord(dtReport, drviTeam.Row, strLastProduct, datCheckDate)
                            drReportRow.Item("Provider1") = EVDERELStrings.StringValue(drviTeam.Row, SU.Fields.VendorID.ToString)
                            drReportRow.Item("ContributionAmount1") = EVDERELNumbers.DecimalValue(drviTeam.Row, "ContributionAmount")
                        End If

                    End If

                Next

            Next

            dtReport.AcceptChanges()

            dvReport = New DataView(dtReport)
            dvReport.Sort = "LastName,FirstName,PayCheckDate"

            With Me.grdContributions

                .DataView = dvReport
                .ColumnFormat()

                Dim dropContributionPayRates As suGridDropDown

                ' These drop-downs must already have been registered by SetReferenceTables.
                ' Otherwise the lookups here have nothing to attach.
                dropContributionPayRates = .DropDownCollection("Provider")
                .DropDownList(dropContributionPayRates, 0, "Provider1", "Provider", 6, False)
                .DropDownList(dropContributionPayRates, 0, "Provider2", "Provider", 6, False)
                .DropDownList(dropContributionPayRates, 0, "Provider3", "Provider", 6, False)
                .DropDownList(dropContributionPayRates, 0, "Provider4", "Provider", 6, False)
                .DropDownList(dropContributionPayRates, 0, "Provider5", "Provider", 6, False)
                .DropDownList(dropContributionPayRates, 0, "Provider6", "Provider", 6, False)
                .DropDownList(dropContributionPayRates, 0, "Provider7", "Provider", 6, False)


                Dim dropPlan As suGridDropDown

                dropPlan = .DropDownCollection("Plan")
                .DropDownList(dropPlan, 0, "Plan", "Plan", 4, False)

                ' Identifying and pay-period columns are set to ActivateOnly, so they can be
                ' selected but not edited. Plan, provider and amount columns stay editable.
                .ColumnCellActivation("ORGCodeID", Infragistics.Win.UltraWinGrid.Activation.ActivateOnly, 0)
                .ColumnCellActivation(SU.Fields.SocialSecurityNumber.ToString, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly, 0)
                .ColumnCellActivation(SU.Fields.LastName.ToString, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly, 0)
                .ColumnCellActivation(SU.Fields.FirstName.ToString, Infragistics.Win.UltraWinGrid.Activation.ActivateOnly, 0)
                .ColumnCellActivation("PayBeginDate", Infragistics.Win.UltraWinGrid.Activation.ActivateOnly, 0)
                .ColumnCellActivation("PayEndDate", Infragistics.Win.UltraWinGrid.Activation.ActivateOnly, 0)

            End With

            'Reset so we don't keep incrementing some values.
            ResetGridColumns(Me.grdContributions, colContributionColumns, ResetGridColumnsOption.Display)

            ' The generated grid is not a pending edit of the payroll record, so it is cleared
            ' from the changed state.
            Me.dcMainDataControl.DataIsChanged = False

            Return True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            Return False
        Finally
            ' Clears the busy indicator only if it was set, because the early Nothing return never
            ' set it.
            If FormIsBusy() Then
                FormBusy(False, "")
            End If
        End Try

    End Function
    ''' <summary>
    ''' Creates a report record from one employee row and appends it to dtReport. Org code and
    ''' pay-period dates come from the payroll record being edited. Provider slots are left null for
    ''' the caller to fill.
    ''' </summary>
    Private Function ContributionReportGenerateNewRecord(ByRef dtReport As DataTable, ByVal drEmployees As DataRow, ByVal Product As String, ByVal datCheckDate As DateTime) As DataRow
        Dim drRow As DataRow

        drRow = dtReport.NewRow
        Try

            drRow.Item("FileRecordType") = "2"
            drRow.Item("ORGCodeID") = Me.dcMainDataControl.EditDataRow(SU.Fields.OrgCode.ToString)
            drRow.Item("SocialSecurityNumber") = drEmployees(SU.Fields.SSN.ToString)
            drRow.Item("LastName") = drEmployees(SU.Fields.LastName.ToString)
            drRow.Item("FirstName") = drEmployees(SU.Fields.FirstName.ToString)
            drRow.Item("PayBeginDate") = Me.dcMainDataControl.EditDataRow(SU.Fields.PPStartDate.ToString)
            drRow.Item("PayEndDate") = Me.dcMainDataControl.EditDataRow(SU.Fields.PPEndDate.ToString)
            drRow.Item("PayCheckDate") = datCheckDate
            drRow.Item("RecordType") = "1"
            drRow.Item("Plan") = Product
            dtReport.Rows.Add(drRow)
        Catch ex As Exception
            ' Errors are logged, not rethrown, so the caller gets the row even if an assignment
            ' failed.
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

        Return drRow

    End Function

    Protected Overrides Sub ContributionReportToDisk()

        With Me.dlgReportToDisk
            .DefaultExt = "txt"
            .Filter = "txt (comma separated values)|*.txt|All Files|*.*"
            .FilterIndex = 1
            ' The default file name combines the org code and the pay-period end date, formatted
            ' as MMddyyyy.
            .FileName = "DeferredComp_" & Me.txtOrgCode.Text & "_" & Me.txtPPEndDate.DateValue.ToString("MMddyyyy") & ".txt"

            If .ShowDialog = DialogResult.OK Then
                ' Exports using a tilde delimiter, the same one ExportReportHeader uses. Dates are
                ' written as MMddyyyy, decimal amounts as ##0.00 and whole numbers as ##0.
                Me.ExportReport(Me.grdContributions, _
                                colContributionColumns, _
                                dlgReportToDisk.FileName, _
                                "~", _
                                "", _
                                "", _
                                "MMddyyyy", _
                                "##0.00", _
                                "##0", _
                                "", _
                                "")
            End If

        End With

    End Sub

    ''' <summary>
    ''' Builds the first line of the export. It holds the grid row count, the org code, the total of
    ''' all seven amount columns and the pay-period dates, separated by tildes.
    ''' </summary>
    Protected Overrides Function ExportReportHeader(ByVal ReportGrid As Global.JalnoRen.SasControls.SuGrid, ByVal Delimiter As String, ByVal LinePrefix As String, ByVal LineSuffix As String, ByVal QuoteCharacter As String) As String

        Dim decSum As Decimal

        ' Each Compute sums one amount column across every row of the report table, skipping
        ' nulls. Example: amounts 25 and 20 give decSum 45, written as 45.00.
        decSum = EVDERELNumbers.DecimalValue(grdContributions.DataView.Table.Compute("Sum(ContributionAmount1)", "ContributionAmount1 is not null"))
        decSum += EVDERELNumbers.DecimalValue(grdContributions.DataView.Table.Compute("Sum(ContributionAmount2)", "ContributionAmount2 is not null"))
        decSum += EVDERELNumbers.DecimalValue(grdContributions.DataView.Table.Compute("Sum(ContributionAmount3)", "ContributionAmount3 is not null"))
        decSum += EVDERELNumbers.DecimalValue(grdContributions.DataView.Table.Compute("Sum(ContributionAmount4)", "ContributionAmount4 is not null"))
        decSum += EVDERELNumbers.DecimalValue(grdContributions.DataView.Table.Compute("Sum(ContributionAmount5)", "ContributionAmount5 is not null"))
        decSum += EVDERELNumbers.DecimalValue(grdContributions.DataView.Table.Compute("Sum(ContributionAmount6)", "ContributionAmount6 is not null"))
        decSum += EVDERELNumbers.DecimalValue(grdContributions.DataView.Table.Compute("Sum(ContributionAmount7)", "ContributionAmount7 is not null"))


        ' The fixed fields "1", "1" and "0.00" sit in positions around the count, org code and
        ' total. Their order must match what the receiving file expects.
        Dim headerString As String = _
         "1~" & Me.grdContributions.Rows.Count.ToString & "~" & _
                Me.txtOrgCode.Text & "~1~0.00~" & decSum.ToString("##0.00") & "~" & _
                Me.txtPPStartDate.DateValue.ToString("MMddyyyy") & "~" & _
         Me.txtPPEndDate.DateValue.ToString("MMddyyyy")

        Return headerString

    End Function

    ''' <summary>
    ''' Fills the fixed plan and provider code lists and registers them as "Plan" and "Provider"
    ''' drop-downs on both grdDeducts and grdContributions. Each grid gets its own DataView and
    ''' drop-down control over the shared tables.
    ''' </summary>
    Protected Overrides Sub SetReferenceTables()
        Dim drpPlan As suGridDropDown
        Dim drpProvider As suGridDropDown


        Try

            Me.dtPlan = New DataTable("Plan")
            Me.dtPlan.Columns.Add(New DataColumn("Code", GetType(String)))
            Me.dtPlan.Columns.Add(New DataColumn("Description", GetType(String)))
            Me.dtPlan.Rows.Add("DECM", "State of North Dakota Deferred Compensation Plan")
            Me.dtPlan.Rows.Add("ODCM", "Other 457/403(b) Plan approved by NDPERS")

            ' AcceptChanges marks the hard-coded rows as unchanged, so the lookup tables hold no
            ' pending additions.
            Me.dtPlan.AcceptChanges()

            Me.dtProvider = New DataTable("Provider")
            Me.dtProvider.Columns.Add(New DataColumn("Code", GetType(String)))
            Me.dtProvider.Columns.Add(New DataColumn("Description", GetType(String)))
            Me.dtProvider.Rows.Add("700002", "Bank of North Dakota")
            Me.dtProvider.Rows.Add("700003", "Hartford Life")
            Me.dtProvider.Rows.Add("700004", "Jackson National Life")
            Me.dtProvider.Rows.Add("700005", "Commonwealth Annuity & Life")
            Me.dtProvider.Rows.Add("700006", "Lincoln National")
            Me.dtProvider.Rows.Add("700007", "Nationwide Life")
            Me.dtProvider.Rows.Add("700008", "NDPERS Companion Plan")
            Me.dtProvider.Rows.Add("700009", "Symetra Life Insurance Company")
            Me.dtProvider.Rows.Add("700010", "AIG Valic")
            Me.dtProvider.Rows.Add("700011", "Waddell & Reed")
            Me.dtProvider.Rows.Add("700012", "Other 457 Plan")
            Me.dtProvider.Rows.Add("700013", "Other 403(b) Plan")
            Me.dtProvider.Rows.Add("700014", "Axa Equitable Life Insurance Company")
            Me.dtProvider.Rows.Add("700015", "ING Investment Services")
            Me.dtProvider.Rows.Add("700016", "American Trust Center")
            Me.dtProvider.Rows.Add("700037", "Kansas City Life Insurance Company of America")

            Me.dtProvider.AcceptChanges()

            ' The variable is reset so DropDownControl builds a new control for this grid instead
            ' of reusing the previous one.
            drpPlan = Nothing

            drpPlan = Me.grdDeducts.DropDownControl(drpPlan, 0, "Code", "Code", 4, New DataView(Me.dtPlan), "Plan", False, "Description")
            Me.grdDeducts.DropDownCollection("Plan") = drpPlan

            drpProvider = Nothing

            drpProvider = Me.grdDeducts.DropDownControl(drpProvider, 0, "Code", "Code", 4, New DataView(Me.dtProvider), "Provider", False, "Description")
            Me.grdDeducts.DropDownCollection("Provider") = drpProvider

            drpPlan = Nothing

            drpPlan = Me.grdContributions.DropDownControl(drpPlan, 0, "Code", "Code", 4, New DataView(Me.dtPlan), "Plan", False, "Description")
            Me.grdContributions.DropDownCollection("Plan") = drpPlan

            drpProvider = Nothing

            drpProvider = Me.grdContributions.DropDownControl(drpProvider, 0, "Code", "Code", 4, New DataView(Me.dtProvider), "Provider", False, "Description")
            Me.grdContributions.DropDownCollection("Provider") = drpProvider


        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub

    Protected Overrides Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal Clear As Boolean) As System.Windows.Forms.DialogResult

        ' On the contributions tab, nothing is saved through the base class. The changed flag is
        ' cleared and No is returned, so the caller treats the save as declined.
        Select Case Me.dcMainDataControl.DataGroup
            Case Me.tpPayrollContributions.Tab.Key

                Me.dcMainDataControl.DataIsChanged = False

                Return DialogResult.No

        End Select

        Return MyBase.MaintSave(bolAsk, CancelChangesOnNo, Clear)

    End Function

    Protected Overrides Sub SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs)
        ' First, validate.
        'This validation is because MaintSave will continue, even if we don't want
        'it to continue due to validation problems.  By validating here, we stop
        'normal processing from continuing.

        If Me.dcMainDataControl.DataGroup = Me.dcMainDataControl.MainDataGroup And Not Me.dcMainDataControl.DataValidate Then
            e.Cancel = True
            Exit Sub
        End If

        MyBase.SelectedTabChanging(sender, e)

    End Sub

    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)

        ' The data group is switched to the new tab's key before the base handler runs. MaintSave
        ' and later handlers therefore see the new tab's group.
        Me.dcMainDataControl.DataGroup = e.Tab.Key
        MyBase.SelectedTabChanged(sender, e)
    End Sub

End Class
