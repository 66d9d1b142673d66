' Builds a fixed-width teacher retirement report file and adjusts a state-report form to support
' it. On load it shows the create-file and options tools and records the report date. Saving the
' report-options tab fills in the fiscal-year start and end dates. The create-file command asks
' for a path, then writes one header line from a summary table and one line per detail row sorted
' by name. The hours grid is limited to the ending month unless include-hours is checked, and
' Option Compare Text makes string comparisons here case-insensitive.
Option Compare Text
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports JalnoRen.Business
Imports NortaNix
Imports EVDEREL.EVDERELStrings
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELDates
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.IO

<CLSCompliant(False)> Public Class frmPrStateReportsNDTFFR
    Inherits frmPrStateReports

#Region " Form Functions "

#Region " Vehicle Procedures "

        Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
            Try
                ' Toolbar tools are looked up by the enum member name, so the enum text must match
                ' the tool key.
                barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
                barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True

                ' Runs before MyBase.FormLoadedDataView, so whatever it configures is in place
                ' when the base class loads.
                SetBusinessLayers(True, True, False, False, True, False, False)
                MyBase.FormLoadedDataView(FormDataIsLoaded)
                ReportDate(txtEndingMonth, SU.Fields.report_date) 'Add to date report
            Catch ex As Exception
                LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Finally
                ' The Finally block records the loaded flag and clears the busy state even when an
                ' error was only logged.
                bolFormDataIsLoaded = FormDataIsLoaded
                FormBusy(False, "")
            End Try
        End Sub

        Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
            Try
                ' Only the report-options data group gets derived dates; saves of other groups
                ' pass through unchanged.
                If e.DataGroup = tpReportOptions.Tab.Key Then
                    Dim intFiscalYear As Integer = EVDEREL.EVDERELNumbers.IntegerValue(BusLayer.SystemDataRead(SU.SystemFields.SU.FiscalYear.ToString, SU.LookUpValues.Modules.fmFY))
                    ' The fiscal year comes from system data and is combined with the row's bper
                    ' value to find the first day of that fiscal year.
                    Dim datFirstOfFiscalYear As DateTime = FirstOfFiscalYear(intFiscalYear, DateValue(e.SelectedDataRow, SU.Fields.bper.ToString, True, False))

                    e.SelectedDataRow(SU.Fields.bdate.ToString) = datFirstOfFiscalYear
                    ' The end date is one day before the same date a year later, so a first day of
                    ' 07/01/2024 gives an edate of 06/30/2025.
                    e.SelectedDataRow(SU.Fields.edate.ToString) = datFirstOfFiscalYear.AddYears(1).AddDays(-1)
                End If
            Catch ex As Exception
                LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            End Try
        End Sub

#End Region

#Region " Set Reference Tables "

        Protected Overrides Sub SetReferenceTables()
            Try
                ' An in-memory lookup of the string values "0" to "3" supplies the retirement
                ' model picker. AcceptChanges leaves the rows unmodified.
                Dim tb As New DataTable("ModelNumber")
                tb.Columns.Add(New DataColumn("ModelNumber", GetType(String)))
                tb.Rows.Add(New Object() {"0"})
                tb.Rows.Add(New Object() {"1"})
                tb.Rows.Add(New Object() {"2"})
                tb.Rows.Add(New Object() {"3"})
                tb.AcceptChanges()

                With txtRetirementModel
                    ' Key and text both bind to the control's own data field. With the add and
                    ' edit buttons off, only these four values can be chosen.
                    .KeyFieldName = .DataFieldName
                    .TextFieldName = .DataFieldName
                    .ValueMember = "ModelNumber"
                    .DisplayMember = "ModelNumber"
                    .SearchDataView = tb.DefaultView
                    .SearchAddButton = False
                    .SearchEditButton = False
                End With

            Catch ex As Exception
                LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            End Try
        End Sub

#End Region

#Region " Report Related Functions "

        Protected Overrides Sub CreateReportFile()
            With dlgReportToDisk
                .DefaultExt = "001"
                .Filter = "All Files|*.*"
                .FilterIndex = 1
                .FileName = "TI6620RI.001"
                ' The file is written only when the user confirms the dialog with OK.
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    CreateNDFile(.FileName)
                End If
            End With
        End Sub

        Private Sub CreateNDFile(ByVal ReportFileName As String)
            Dim objFile As StreamWriter = Nothing
            Try
                ' Table 0 holds one row per person, and table 1 holds the totals row read below.
                Dim ds As DataSet = BusLayer.GetDataSet(SU.Procedures.Select.TeacherRetirementReport.ToString)
                Dim stb As StringBuilder
                Dim decTotal As Decimal

                '' If there are no records, get out
                If ds.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
                    Exit Sub
                End If
                FormBusy(True, "Creating report file...")
                ' This creates the file, or empties an existing one, before the writer opens it.
                System.IO.File.Create(ReportFileName).Close()
                objFile = New StreamWriter(ReportFileName)
                stb = New StringBuilder("")
                '' Header
                stb.Append("** TI6620   ")
                Dim drSummary As DataRow = ds.Tables(1).Rows(0)
                ' PadLeft never truncates, so a count above 999 widens the header and shifts every
                ' later field.
                stb.Append(IntegerValue(drSummary, "Count").ToString.PadLeft(3, "0"c))
                stb.Append(ZeroFill(drSummary, "Taxed", 10))
                stb.Append(ZeroFill(drSummary, "UnTaxed", 10))
                stb.Append(ZeroFill(drSummary, "Employer", 10))
                ' The total of taxed, untaxed and employer amounts is written twice in the header.
                decTotal = DecimalValue(drSummary, "Taxed") + DecimalValue(drSummary, "UnTaxed") + DecimalValue(drSummary, "Employer")
                stb.Append(ZeroFill(decTotal, 10))
                stb.Append(ZeroFill(drSummary, "Salary", 10))
                stb.Append(ZeroFill(drSummary, "RetirementSalary", 10))
                stb.Append(PadRight(txtEmployerNumber.TextBoxText, 5))
                stb.Append(EndOfMonth(txtEndingMonth.TextBoxText).ToString("MMddyyy"))
                stb.Append("01")
                stb.Append(ZeroFill(decTotal, 10))

                ' The header is padded to 474 characters; longer content is not cut.
                objFile.WriteLine(stb.ToString.PadRight(474))

                Dim dv As New DataView(ds.Tables(0))
                ' Detail lines are ordered by last name, then first name.
                dv.Sort = SU.Fields.last_name.ToString & "," & SU.Fields.first_name.ToString
                For Each dr As DataRowView In dv
                    stb = New StringBuilder("")
                    ' Non-digits are stripped, so "123-45-6789" becomes "123456789".
                    stb.Append(PadRight(Regex.Replace(StringValue(dr.Row, SU.Fields.ssn.ToString), "[^0-9]", ""), 9))
                    stb.Append(PadRight(dr.Row, SU.Fields.last_name.ToString, 20))
                    stb.Append(PadRight(dr.Row, SU.Fields.first_name.ToString, 15))
                    stb.Append(PadRight(dr.Row, SU.Fields.middle_initial.ToString, 1))
                    stb.Append(PadRight(dr.Row, SU.Fields.street.ToString, 30))
                    stb.Append(PadRight(dr.Row, SU.Fields.city.ToString, 30))
                    stb.Append(PadRight(dr.Row, SU.Fields.state.ToString, 20).ToUpper)
                    stb.Append(PadRight(dr.Row, SU.Fields.US_state.ToString, 2).ToUpper)
                    stb.Append(PadRight(Regex.Replace(StringValue(dr.Row, SU.Fields.zipcode.ToString), "[^0-9]", ""), 9))
                    ' A missing birthdate becomes 8 spaces, matching the width of MMddyyyy, so
                    ' later columns stay aligned.
                    If dr(SU.Fields.birthdate.ToString) Is DBNull.Value Then
                        stb.Append("".PadRight(8, " "c))
                    Else
                        stb.Append(AppendDate(dr.Row, SU.Fields.birthdate.ToString, "MMddyyyy"))
                    End If

                    If dr(SU.Fields.FY.ToString) Is DBNull.Value Then
                        stb.Append("".PadRight(3, " "c))
                    Else
                        ' FY is zero-padded to three digits, so 5 becomes "005". A null FY gives 3
                        ' spaces instead.
                        stb.Append(IntegerValue(dr.Row, SU.Fields.FY.ToString).ToString.PadLeft(3, "0"c))
                    End If

                    stb.Append(ZeroFill(dr.Row, "Taxed", 7))
                    stb.Append(ZeroFill(dr.Row, "UnTaxed", 7))
                    stb.Append(ZeroFill(dr.Row, "Employer", 7))
                    stb.Append(ZeroFill(dr.Row, "Salary", 9))
                    stb.Append(AppendDate(dr.Row, SU.Fields.date_hired.ToString, "MMddyyyy"))
                    stb.Append(PadRight(dr.Row, SU.Fields.termination_type.ToString, 1))
                    stb.Append(ZeroFill(dr.Row, "RetirementSalary", 9))

                    ' The whole detail line is uppercased before padding to 474, so names and
                    ' addresses come out in capitals.
                    objFile.WriteLine(stb.ToString.ToUpper.PadRight(474))
                Next
                objFile.Close()
                FormBusy(False, ReportFileName & " created.")
            Catch ex As System.Security.SecurityException
                MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
            Catch ex As System.UnauthorizedAccessException
                MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
            Catch ex As System.IO.IOException
                MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle)
            Catch ex As Exception
                LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Finally
                FormBusy(False)
                ' Closes the writer when an exception skipped the Close in the Try block.
                If objFile IsNot Nothing Then objFile.Close()
            End Try
        End Sub

#End Region

#Region " Filter "

        Protected Overrides Sub FilterHoursGrid()
            Try
                ' When checked, the work_date filter is cleared and all hours show. Otherwise rows
                ' are limited to the month that starts at the ending-month date.
                If chkIncludeHours.Checked Then
                    grdHoursWorked.ColumnFilterClear(SU.Fields.work_date.ToString, 0)
                Else
                    grdHoursWorked.ColumnFilterAdd(SU.Fields.work_date.ToString, 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.GreaterThanOrEqualTo, EVDERELDates.Format(txtEndingMonth.TextBoxText, "MM/dd/yyyy"), True)
                    ' The upper bound is exclusive: an ending month of 03/01/2024 keeps dates from
                    ' 03/01/2024 up to but not including 04/01/2024.
                    grdHoursWorked.ColumnFilterAdd(SU.Fields.work_date.ToString, 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.LessThan, EVDERELDates.Format(DateValue(txtEndingMonth.TextBoxText).AddMonths(1), "MM/dd/yyyy"), False)
                End If
            Catch ex As Exception
                LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            End Try
        End Sub

#End Region

#End Region


End Class
