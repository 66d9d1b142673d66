' Specializes the state-reports form to produce a fixed-width text report. On load it sets up the
' business layers, and once data has loaded it shows the create-file and options tools and fills
' the ending month. Saving the report-options tab stores current and previous quarter date ranges
' derived from the report ending period. Creating the file asks for a path, then writes a type 1
' header, one type 2 record per employee with positive monthly retirement gross, and a type 3
' trailer, each padded to 377 characters. Employees with a negative gross are then listed in a
' search window.
Option Compare Text
#Region "Option Statements"
Option Strict On
Option Explicit On
#End Region

Imports JalnoRen.Business
Imports NortaNix
Imports EVDEREL
Imports System.IO
Imports System.Text

#Region "Class Declaration"
<CLSCompliant(False)> _
Public Class frmPrStateReportsIAMTD
    Inherits frmPrStateReports

#Region "Form Events"
#Region "Form Level"
#Region "      Load"
    ''' <summary>Assign data controls and business layers to forms</summary>
    Private Sub frmPrStateReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Skipped in the designer so that no business layers are created while the form is only
        ' being hosted for design.
        If Me.DesignMode Then Return
        SetBusinessLayers(False, True, False, False, True, True, False)
    End Sub
#End Region

#Region "      Form Loaded Data View"
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ' Both tools are made visible before the base call runs, so they show even if that
            ' call later fails.
            barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
            barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True
            MyBase.FormLoadedDataView(FormDataIsLoaded)
            ' Fills the ending-month box from the tax-year field after base processing.
            ReportDate(txtEndingMonth, SU.Fields.TaxYear)
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs even after a logged error, so the loaded flag is always recorded and the busy
            ' state cleared.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub
#End Region
#End Region

#Region "Tab Level"
#Region "      Call Save Additional"
    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        ' Only the report-options tab derives quarter dates; saves from other tabs are left alone.
        If e.DataGroup = tpReportOptions.Tab.Key Then
            e.SelectedDataRow.Item(SU.Fields.StartDateQtr.ToString) = EVDERELDates.FirstOfQuarter(EVDERELDates.DateValue(e.SelectedDataRow, SU.Fields.ReportEndingPeriod.ToString, True, False))
            e.SelectedDataRow.Item(SU.Fields.EndDateQtr.ToString) = EVDERELDates.EndOfQuarter(EVDERELDates.DateValue(e.SelectedDataRow, SU.Fields.ReportEndingPeriod.ToString, True, False))
            ' Stepping the ending period back three months before taking quarter bounds makes the
            ' same helpers yield the preceding quarter.
            e.SelectedDataRow.Item(SU.Fields.StartDatePrevQtr.ToString) = EVDERELDates.FirstOfQuarter(EVDERELDates.DateValue(e.SelectedDataRow, SU.Fields.ReportEndingPeriod.ToString, True, False).AddMonths(-3))
            e.SelectedDataRow.Item(SU.Fields.EndDatePrevQtr.ToString) = EVDERELDates.EndOfQuarter(EVDERELDates.DateValue(e.SelectedDataRow, SU.Fields.ReportEndingPeriod.ToString, True, False).AddMonths(-3))
        End If
    End Sub
#End Region
#End Region
#End Region

#Region "Business Procedures"
#Region "Menu Items"
#Region "      Create State Report File"
    Protected Overrides Sub CreateReportFile()
        Dim dlgFile As SaveFileDialog = dlgReportToDisk
        With dlgFile
            .DefaultExt = "txt"
            .Filter = "TXT (ASCII text)|*.txt|All Files|*.*"
            .FilterIndex = 1
            .FileName = "IPERS.TXT"
            If .ShowDialog = DialogResult.OK Then
                ReportToDisk(dlgReportToDisk.FileName)
            End If
        End With
    End Sub
    Private Sub ReportToDisk(ByVal FileName As String)
        Dim sReportToDisk As StreamWriter = Nothing
        Dim sReportFile As FileStream = Nothing
        Try
            ' Table 0 holds one row per employee, and table 1 holds the totals row used by the
            ' header and trailer.
            Dim dsReport As DataSet = BusLayer.GetDataSet(SU.Procedures.[Select].argpIPERS.ToString)
            Dim rowTotals As DataRow
            Dim dvEmployees As DataView
            ' Both tables must have rows; otherwise the method returns before any file is created
            ' or overwritten.
            If EVDERELData.RowCount(dsReport) = 0 OrElse EVDERELData.RowCount(dsReport, 1) = 0 Then
                MessageBox.Show("There is no data to export", NortaNix.SystemSettings.ApplicationTitle)
                Return
            End If

            FormBusy(True, "Creating report file...")
            ' Creating and closing the file first leaves it empty and raises any access error
            ' before records are built.
            sReportFile = File.Create(FileName)
            sReportFile.Close()
            sReportToDisk = New StreamWriter(FileName)


            rowTotals = (dsReport.Tables(1).Rows(0))
            ' Header record: "1", employer ID padded to 5, the ending month as yyyyMM, and the
            ' total gross zero-filled to 11.
            Dim ts As New StringBuilder("1")

            ts.Append(EVDERELStrings.PadRight(txtEmployerID.TextBoxText, 5))
            ts.Append(EVDERELDates.DateValue(txtEndingMonth.TextBoxText).ToString("yyyyMM"))
            ts.Append(EVDERELNumbers.ZeroFill(rowTotals, "MonthlyRetirementGross", 11))
            ' Every record is padded to 377 characters, so all lines share one fixed width.
            sReportToDisk.WriteLine(ts.ToString.PadRight(377))

            ' Only rows with positive gross are exported, sorted by last name and then first name.
            dvEmployees = New DataView(dsReport.Tables(0), "MonthlyRetirementGross > 0", SU.Fields.LastName.ToString & "," & SU.Fields.FirstName.ToString, DataViewRowState.CurrentRows)
            For Each dvEmployee As DataRowView In dvEmployees
                ' A detail record starts with "2", the 5-character employer ID and five blanks.
                ts = New StringBuilder("2" & EVDERELStrings.PadRight(txtEmployerID.TextBoxText, 5) & "     ")
                ts.Append(EVDERELStrings.StringValue(dvEmployee.Row, "OccupationalClass").PadRight(2))
                ' Non-digits are stripped before padding, so "12-3" becomes "123" followed by six
                ' spaces.
                ts.Append(EVDERELStrings.PadRight(System.Text.RegularExpressions.Regex.Replace(EVDERELStrings.StringValue(dvEmployee.Row, SU.Fields.SocialSecurity.ToString), "[^0-9]", ""), 9))
                ts.Append(EVDERELStrings.PadRight(dvEmployee.Row, SU.Fields.LastName.ToString, 50))
                ts.Append(EVDERELStrings.PadRight(dvEmployee.Row, SU.Fields.FirstName.ToString, 50))
                ts.Append(EVDERELStrings.PadRight(dvEmployee.Row, "MiddleInitial", 1))
                ts.Append(EVDERELStrings.PadRight(dvEmployee.Row, SU.Fields.Address.ToString, 50))
                ts.Append(EVDERELStrings.PadRight(dvEmployee.Row, SU.Fields.Address2.ToString, 50))
                ts.Append(EVDERELStrings.PadRight(dvEmployee.Row, SU.Fields.City.ToString, 50))
                ts.Append(EVDERELStrings.PadRight(dvEmployee.Row, SU.Fields.State.ToString, 2))
                ts.Append(EVDERELStrings.PadRight(System.Text.RegularExpressions.Regex.Replace(EVDERELStrings.StringValue(dvEmployee.Row, SU.Fields.ZipCode.ToString), "[^0-9]", ""), 9))
                ts.Append(AppendDate(dvEmployee.Row, SU.Fields.EmployeesBirthday.ToString, "yyyyMMdd"))
                ts.Append(EVDERELStrings.PadRight(dvEmployee.Row, SU.Fields.Sex.ToString, 1))
                ts.Append(AppendDate(dvEmployee.Row, SU.Fields.Date_Hired.ToString, "yyyyMMdd"))
                ts.Append(AppendDate(dvEmployee.Row, SU.Fields.IPERSEmploymentClass.ToString, "yyyyMMdd"))
                ts.Append(AppendDate(dvEmployee.Row, SU.Fields.Paydate.ToString, "yyyyMMdd"))
                ' Each employee's gross uses 8 digits, while the header total uses 11.
                ts.Append(EVDERELNumbers.ZeroFill(dvEmployee.Row, "MonthlyRetirementGross", 8))
                sReportToDisk.WriteLine(ts.ToString.PadRight(377))
            Next

            ts = New StringBuilder("3")
            ts.Append(EVDERELStrings.PadRight(txtEmployerID.TextBoxText, 5))
            ts.Append(EVDERELDates.DateValue(txtEndingMonth.TextBoxText).ToString("yyyyMM"))
            ' Trailer record: the employee count from the totals row, left-zero-padded to 10, so
            ' 42 becomes "0000000042".
            ts.Append(EVDERELNumbers.IntegerValue(rowTotals, "EmployeeCount").ToString.PadLeft(10, "0"c))
            sReportToDisk.WriteLine(ts.ToString.PadRight(377))

            ' The file is closed before the search window opens, so it is complete while the user
            ' reviews it.
            sReportToDisk.Close()
            FormBusy(False, FileName & " created.")
            ' Reusing the view with a new filter lists the negative-gross rows that were left out
            ' of the file.
            dvEmployees.RowFilter = "MonthlyRetirementGross < 0"
            If dvEmployees.Count > 0 Then
                Dim search As New Search
                search.SearchShow("", "Employees with a negative retirement gross.", dvEmployees, False, False, False, Nothing, "", Nothing, Nothing, Nothing, BusLayer, Nothing, HelpNamespace, "", "")
            End If
        Catch ex As System.Security.SecurityException
            MessageBox.Show("You don't have rights to create this file.", NortaNix.SystemSettings.ApplicationTitle)
        Catch ex As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", NortaNix.SystemSettings.ApplicationTitle)
        Catch ex As IOException
            MessageBox.Show(ex.Message, NortaNix.SystemSettings.ApplicationTitle)
        Catch ex As Exception
            LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Clears the busy state on every path; closing an already closed writer again has no
            ' effect.
            FormBusy(False)
            If sReportToDisk IsNot Nothing Then sReportToDisk.Close()
        End Try
    End Sub
#End Region
#End Region
#End Region
End Class
#End Region
