' Specializes the state payroll report form for a retirement report. A calendar year is kept on
' the options tab: it is read from the row's ETL date when editing and written back as year-end
' and year-start dates when saving. The view/edit tab loads rows from the retirement select
' procedure into a grid whose dropdowns use in-memory code tables, so SetReferenceTables must have
' built them before ViewEditData runs. Creating the report file asks for a path and writes one
' comma-separated line per row, taken from the grid or fetched anew depending on the active tab.
Option Compare Text

<System.CLSCompliant(False)> _
Public Class frmPrStateReportsKSRet
    Inherits JalnoRen.GUI.frmPrStateReports

    ''' <summary>
    ''' Code lookup tables filled in SetReferenceTables and bound as grid dropdown and search
    ''' sources; they are Nothing until that method runs.
    ''' </summary>
    Private dtContributionType As DataTable
    Private dtBuyBackType As DataTable
    Private dtReasonCode As DataTable

    Private Sub frmPrStateReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Returns at design time so the designer never runs business-layer setup.
        If Me.DesignMode Then Return

        Call SetBusinessLayers(False, True, False, False, True, False, True)
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        Try
            ' Shows the file-creation and options tools, which this report uses.
            barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString()).SharedProps.Visible = True
            barMenu.Tools(frmMaint.Tools.Options.ToString()).SharedProps.Visible = True

            MyBase.FormLoadedDataView(FormDataIsLoaded)
            ' After the base load, any year other than the current one is replaced; under Option
            ' Compare Text this is a text comparison of the year strings.
            If txtCalendarYear.TextBoxText <> Date.Today.Year.ToString Then
                txtCalendarYear.TextBoxText = Date.Today.Year.ToString
            End If

        Catch pException As Exception
            Me.LogError(pException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs even when an error was logged, so the loaded flag is recorded and the busy
            ' state is cleared.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            Me.FormBusy(False, "")
        End Try
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try

            ' On the options tab, the year box takes the year of the row's ETL date, so an ETL
            ' date of 12/31/2023 shows as "2023".
            If e.DataGroup = tpReportOptions.Tab.Key Then
                txtCalendarYear.NewData(EVDEREL.EVDERELDates.DateValue(e.SelectedDataRow, NortaNix.SU.Fields.fdETL_DATE.ToString, True, False).Year.ToString, SasControls.ValidationCodes.Valid)
            End If

        Catch pException As Exception
            Me.LogError(pException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

        ' Called after the try block, so the base edit logic still runs if reading the date
        ' failed.
        MyBase.EditAdditional(e)
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            ' A year of "2024" stores ETL date 12/31/2024, birth date 1/1/2024 and ending payroll
            ' date 12/31/2024; a year that CDate cannot parse is logged and leaves the row
            ' unchanged from that point.
            If e.DataGroup = tpReportOptions.Tab.Key Then
                e.SelectedDataRow.Item(NortaNix.SU.Fields.fdETL_DATE.ToString) = CDate("12/31/" & txtCalendarYear.TextBoxText)
                e.SelectedDataRow.Item(NortaNix.SU.Fields.fdEMP_BIRTH_DATE.ToString) = CDate("1/1/" & txtCalendarYear.TextBoxText)
                e.SelectedDataRow.Item(NortaNix.SU.Fields.fdDET_ENDING_PAYROLL_DATE.ToString) = CDate("12/31/" & txtCalendarYear.TextBoxText)
            End If
        Catch pException As Exception
            Me.LogError(pException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub CreateReportFile()

        ' The suggested name and csv filter only set the dialog; nothing is written unless the
        ' user confirms with OK.
        With dlgReportToDisk
            .DefaultExt = "csv"
            .Filter = "csv (comma separated values)|*.csv|All Files|*.*"
            .FilterIndex = 1
            .FileName = "KPERS.csv"

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Call ReportToDisk(.FileName)
            End If

        End With

    End Sub

    Private Sub ReportToDisk(ByVal FileName As String)

        Dim sw As IO.StreamWriter = Nothing

        Try
            Dim dvGrid As DataView
            ' On the view/edit tab the export builds a new view over the grid's table, so it
            ' includes the user's edits but uses its own sort rather than the grid's; on other
            ' tabs it fetches fresh rows from the select procedure.
            If tcReport.ActiveTab.Key = tpViewEditData.Tab.Key Then
                dvGrid = New DataView(grdReportData.DataView.Table)
            Else
                dvGrid = Me.BusLayer.GetDataView(NortaNix.SU.Procedures.Select.spprKSRetirementSelect.ToString)
            End If

            ' With no rows the user is told and no file is created; the Finally block still clears
            ' the busy state.
            If dvGrid.Count = 0 Then
                MessageBox.Show("There is no data to export", NortaNix.SystemSettings.ApplicationTitle)
                Exit Sub
            End If

            Call FormBusy(True, "Creating report file...")

            ' Creates or truncates the file first, so permission and IO errors are raised before
            ' any row is formatted.
            Dim fsFileStream As IO.FileStream = IO.File.Create(FileName)
            ' Close the file
            fsFileStream.Close()

            ' Rows are ordered by contribution code, then last, first and middle name, then social
            ' security number.
            dvGrid.Sort = "AdditionContributionCode," & NortaNix.SU.Fields.fsEMP_LAST_NAME.ToString & "," & NortaNix.SU.Fields.fsEMP_FIRST_NAME.ToString & ",MiddleInitial,SocialSecurityNumber"
            sw = New IO.StreamWriter(FileName)
            For Each drv As DataRowView In dvGrid
                Dim sb As New System.Text.StringBuilder()

                ' Each line holds the agency number (width 4 via PadRight), a literal 1,
                ' department (2), SSN (9), report and addition codes (1 each), names through
                ' CsvField, the amount with two decimals (1234.5 becomes "1234.50"), and the two
                ' dates.
                sb.Append(EVDEREL.EVDERELStrings.PadRight(txtAgencyNumber.TextBoxText, 4) & ",1,")
                sb.Append(EVDEREL.EVDERELStrings.PadRight(drv("EmployerDepartmentNumber").ToString, 2) & ",")
                sb.Append(EVDEREL.EVDERELStrings.PadRight(drv("SocialSecurityNumber").ToString, 9) & ",")
                sb.Append(EVDEREL.EVDERELStrings.PadRight(drv("ContributionReportCode").ToString, 1) & ",")
                sb.Append(EVDEREL.EVDERELStrings.PadRight(drv("AdditionContributionCode").ToString, 1) & ",")
                sb.Append(CsvField(drv("FirstName").ToString) & ",")
                sb.Append(CsvField(drv("MiddleInitial").ToString) & ",")
                sb.Append(CsvField(drv("LastName").ToString) & ",")
                sb.Append(EVDEREL.EVDERELNumbers.DecimalValue(drv.Row, "EmployeeContributionAmount").ToString("##0.00") & ",")

                ' A null date writes an empty field, so every line keeps the same number of
                ' columns.
                If drv.Item("EmploymentBeginDate") Is DBNull.Value Then
                    sb.Append(",")
                Else
                    sb.Append(EVDEREL.EVDERELDates.DateValue(drv.Item("EmploymentBeginDate")).ToString("MM/dd/yyyy") & ",")
                End If
                If drv.Item("EmploymentEndDate") Is DBNull.Value Then
                    sb.Append(",")
                Else
                    sb.Append(EVDEREL.EVDERELDates.DateValue(drv.Item("EmploymentEndDate")).ToString("MM/dd/yyyy") & ",")
                End If
                ' The reason code is the last field and has no trailing comma.
                sb.Append(drv.Item("ReasonCode").ToString)

                sw.WriteLine(sb.ToString)

            Next

            Call FormBusy(False, FileName & " created.")

        Catch e As Security.SecurityException
            ' Both security and access exceptions show the same rights message; IO errors show
            ' their own message, and anything else is logged.
            MessageBox.Show("You don't have rights to create this file.", NortaNix.SystemSettings.ApplicationTitle)
        Catch e As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", NortaNix.SystemSettings.ApplicationTitle)
        Catch ioEx As System.IO.IOException
            MessageBox.Show(ioEx.Message, NortaNix.SystemSettings.ApplicationTitle)
        Catch pEx As Exception
            Me.LogError(pEx, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            Me.FormBusy(False)

            ' Closes the writer on every exit, including errors part-way through the rows, so what
            ' was written is flushed and the file handle is released.
            If Not (sw Is Nothing) Then
                sw.Close()
            End If
        End Try
    End Sub


    Protected Overrides Sub ViewEditData()

        With grdReportData
            ' The dropdowns depend on the tables built in SetReferenceTables; each stores the Code
            ' value and uses Code as the key column of its lookup.
            .DataView = Me.BusLayer.GetDataView("spprKSRetirementSelect")
            .DropDownList(0, "ContributionType", "Code", "", "", "", "Contribution Type", SasControls.EditTypes.Choose, 1, True, dtContributionType.DefaultView, False, "")
            .DropDownList(0, "BuyBackOption", "Code", "", "", "", "Buy Back Option", SasControls.EditTypes.Choose, 1, True, dtBuyBackType.DefaultView, False, "")
            .DropDownList(0, "ReasonCode", "Code", "", "", "", "Reason Code", SasControls.EditTypes.Choose, 1, True, dtReasonCode.DefaultView, False, "")

            ' The grid clears any user sort and orders rows by name, then contribution code, which
            ' differs from the file's order.
            .DisplayLayout.Bands(0).SortedColumns.Clear()
            .SortedColumnsAdd(NortaNix.SU.Fields.fsEMP_LAST_NAME.ToString, 0, False, False)
            .SortedColumnsAdd(NortaNix.SU.Fields.fsEMP_FIRST_NAME.ToString, 0, False, False)
            .SortedColumnsAdd("MiddleInitial", 0, False, False)
            .SortedColumnsAdd("AdditionContributionCode", 0, False, False)

        End With

    End Sub

    Protected Overrides Sub SetReferenceTables()

        Try
            dtContributionType = New DataTable("ContributionType")
            dtContributionType.Columns.Add(New DataColumn("Code", GetType(System.String)))
            dtContributionType.Columns.Add(New DataColumn("Description", GetType(System.String)))

            dtContributionType.Rows.Add("A", "Additional")
            dtContributionType.Rows.Add("R", "Regular")

            ' AcceptChanges marks the added rows as unchanged, so these lookup rows do not appear
            ' as pending additions.
            dtContributionType.AcceptChanges()

            dtBuyBackType = New DataTable("BuyBackOption")
            dtBuyBackType.Columns.Add(New DataColumn("Code", GetType(System.String)))
            dtBuyBackType.Columns.Add(New DataColumn("Description", GetType(System.String)))

            ' An empty code stands for "(none)", so a blank buy-back value still matches a
            ' dropdown entry.
            dtBuyBackType.Rows.Add("", "(none)")
            dtBuyBackType.Rows.Add("D", "Double")
            dtBuyBackType.Rows.Add("T", "Triple")

            dtBuyBackType.AcceptChanges()

            dtReasonCode = New DataTable("ReasonCode")
            dtReasonCode.Columns.Add(New DataColumn("Code", GetType(System.String)))
            dtReasonCode.Columns.Add(New DataColumn("Description", GetType(System.String)))

            dtReasonCode.Rows.Add("1", "Leave of Absence (without pay)")
            dtReasonCode.Rows.Add("2", "Military Leave (without pay)")
            dtReasonCode.Rows.Add("3", "Resignation or Dismissal or Movement to non-covered position")
            dtReasonCode.Rows.Add("4", "Disability")
            dtReasonCode.Rows.Add("5", "Death")
            dtReasonCode.Rows.Add("6", "Retirement")

            dtReasonCode.AcceptChanges()

            ' The termination default box searches the reason codes and shows and stores the code
            ' itself, using its own data field as the key.
            With txtTermDefault
                .ValueMember = "Code"
                .DisplayMember = "Code"
                .KeyFieldName = .DataFieldName
                .SearchDataView = New DataView(dtReasonCode)
            End With

        Catch pException As Exception
            Me.LogError(pException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

End Class
