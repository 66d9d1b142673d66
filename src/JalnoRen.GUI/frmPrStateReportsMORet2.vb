' Builds a tilde-separated retirement reporting file for one employer and fiscal year, on top of
' the shared state-report form it inherits. CreateReportFile first looks for active employees
' without a payroll cycle, then has ValidateDates check the payroll cycle date grid, and only
' after both pass does it show a save dialog and call ReportToDisk. ReportToDisk loads a
' three-table data set and writes one header record, then three sections, each opened by a count
' line: employee information, hours-worked employees and payroll detail. Small helpers format the
' Y/N flags, name, address and zip fields. dtPayrollCycles holds the five cycle codes that feed
' both the grid dropdown and the header's per-cycle flags.
Option Compare Text
Option Strict Off
Option Explicit On
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports EVDEREL
Imports JalnoRen.SasInterfaceTypes
Imports NortaNix
Imports Infragistics.Win.UltraWinToolbars
Imports System.IO
Imports System.Data.SqlClient
Imports System.Text
Imports System.Security

''' <summary>
''' Adds payroll cycle date validation and the report file layout to the inherited state report
''' form.
''' </summary>
Public Class frmPrStateReportsMORet2
    Inherits frmPrStateReports

    'Private Payroll Cycle DataTable
    Private dtPayrollCycles As DataTable

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Nothing runs in the designer, because the business layers are only wired up at run time.
        If Me.DesignMode Then Return
        'Set layers and comboboxes
        Me.SetBusinessLayers(True, True, True, False, True, False, False)
    End Sub

    Protected Overloads Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        ' Shows the create-file and options tools before the base class finishes loading the data
        ' view.
        Try
            'Set Visibility of Options Button 
            barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
            barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True

            MyBase.FormLoadedDataView(FormDataIsLoaded)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs even after an error, so the loaded flag is always recorded and the busy cursor
            ' is always cleared.
            bolFormDataIsLoaded = FormDataIsLoaded
            Me.FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Binds the PayrollCycle column of the dates grid to dtPayrollCycles, showing the Description
    ''' but storing the Code (W, B, S, M or O). If SetReferenceTables has not run yet, there is no
    ''' table to bind.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        'Set Dropdown list on Dates Grid
        grdDates.DropDownList(0, SU.Fields.PayrollCycle.ToString, "Code", "Code", "", "", "Payroll Cycle", _
                              EditTypes.ComboEntry, 1, True, _
                              dtPayrollCycles.DefaultView, False, "Description")

        MyBase.EditAdditional(e)
    End Sub

    ''' <summary>
    ''' Only checks the cycle dates while the options tab is active, so saving from other tabs is
    ''' not blocked by the grid. A failure clears DataValid so the data control stops the save.
    ''' </summary>
    Protected Overloads Overrides Sub ValidateDone(ByVal e As SasControls.DataEventArgs)
        'Check Dates Grid if on Options tab
        If tcReport.ActiveTab.Key = tpReportOptions.Tab.Key Then
            If Not ValidateDates() Then
                'Stop Validation
                dcMainDataControl.DataValid = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Blocks the export while any active employee lacks a payroll cycle, because such employees
    ''' would not fit into any cycle date range. The user may open a search list of them, but no
    ''' file is written on that path.
    ''' </summary>
    Protected Overrides Sub CreateReportFile()
        'Validate There is at least 1 Active Employee with a Payroll Cycle
        Try
            Dim dvCycle As DataView = _
                BusLayer.GetDataView(SU.Procedures.Select.PrMORetirementNoPayrollCycle.ToString)
            ' With 3 such employees the prompt reads "There are 3 active employee(s)…". Either
            ' answer ends the method without exporting.
            If dvCycle.Count > 0 Then
                If MessageBox.Show("There are " & dvCycle.Count.ToString & _
                                   " active employee(s) without a payroll cycle. " & _
                                   "Would you like to view them?", _
                                   SystemSettings.ApplicationTitle, _
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
                                   Windows.Forms.DialogResult.Yes Then
                    'Show Search
                    SearchScreen("Active Employees Without a Payroll Cycle", False, _
                        SU.Procedures.Select.PrMORetirementNoPayrollCycle.ToString, Nothing)
                End If
            Else
                'Validate Payroll Cycle Ranges
                If ValidateDates() Then
                    'Pop Up SaveAs
                    CreateReportFileName("EmployerReporting" & txtEmployerID.TextBoxText & ".csv")
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Configures the shared save dialog for csv files and only writes the report if the user
    ''' confirms with OK.
    ''' </summary>
    Private Sub CreateReportFileName(ByVal FileName As String)
        With dlgReportToDisk
            .DefaultExt = "csv"
            .Filter = "csv|*.csv|All Files|*.*"
            .FilterIndex = 1
            .FileName = FileName

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ReportToDisk(dlgReportToDisk.FileName)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Writes the whole report file. Each line is a record whose fields are separated by "~", and
    ''' each section is introduced by a "00n~count" line giving the number of rows that follow. All
    ''' three employee views are sorted by last and first name, so output order does not depend on
    ''' query order.
    ''' </summary>
    Private Sub ReportToDisk(ByVal ReportFile As String)
        Dim writer As System.IO.StreamWriter = Nothing
        Try
            Dim ds As DataSet
            Dim dvEIData As DataView
            Dim dvHWData As DataView
            Dim dv12Data As DataView
            Dim dvCycleData As DataView

            'Show Busy Cursor
            FormBusy(True, "Creating Report File...")

            'Populate Data
            ds = BusLayer.GetDataSet(SU.Procedures.Select.PrMORetirementReport.ToString)

            'Data View
            dvEIData = New DataView(ds.Tables(0), "", SU.Fields.LastName.ToString & "," & SU.Fields.FirstName.ToString, DataViewRowState.CurrentRows)
            dvHWData = New DataView(ds.Tables(1), "", SU.Fields.LastName.ToString & "," & SU.Fields.FirstName.ToString, DataViewRowState.CurrentRows)
            dv12Data = New DataView(ds.Tables(2), "", SU.Fields.LastName.ToString & "," & SU.Fields.FirstName.ToString, DataViewRowState.CurrentRows)

            ' Uses a separate view over the grid's table, so the RowFilter that PayrollCycle sets
            ' does not change what the grid shows.
            dvCycleData = New DataView(grdDates.DataView.Table)

            'If there are no 12 month employees then abort
            If dv12Data.Count = 0 Then
                MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
                Exit Sub
            Else
                FormBusy(True, "Creating report file...")
                'Create an instance of StreamWriter to write to a file.
                Dim NewFile As FileStream = File.Create(ReportFile)
                NewFile.Close()

                writer = New System.IO.StreamWriter(ReportFile)

                'First Record #000 Information - Header Row - 1 Row In File
                'Fiscal Year, Cycle applicabilities, Created Date, Employer ID, Final Pay Employer
                Dim sb000 As New StringBuilder("000~")
                ' The fiscal year field is written as the prior year and the end year joined by a
                ' dash, so an end year Y becomes "(Y-1)-Y~".
                sb000.Append(CInt(txtFiscalYearEnd.TextBoxValue - 1).ToString & "-" & txtFiscalYearEnd.TextBoxText & "~")  'Fiscal Year
                ' Writes one Y~/N~ flag per cycle code, in the fixed order W, B, S, M, O, showing
                ' whether the date grid has any row for that cycle.
                sb000.Append(PayrollCycle(dvCycleData, "W"))
                sb000.Append(PayrollCycle(dvCycleData, "B"))
                sb000.Append(PayrollCycle(dvCycleData, "S"))
                sb000.Append(PayrollCycle(dvCycleData, "M"))
                sb000.Append(PayrollCycle(dvCycleData, "O"))
                sb000.Append(Date.Now.ToString("yyyyMMddHHmmss") & "~") 'Date time file was created
                sb000.Append(txtEmployerID.TextBoxText & "~")           'Employer ID
                ' This is the last header field, so it uses the variant without a trailing
                ' separator.
                sb000.Append(FinalBooleanString(chkFinal.Checked))      'Final Pay Employer
                writer.WriteLine(sb000.ToString)

                'Second Record #111 Information - Employee Information
                Dim sb111 As StringBuilder = New StringBuilder("001~" & dvEIData.Count.ToString)
                writer.WriteLine(sb111.ToString)

                For Each drv As DataRowView In dvEIData
                    'New String
                    sb111 = New StringBuilder("111~")

                    'Employee
                    EmployeeNameInfo(sb111, drv.Row)
                    EmployeeAddressInfo(sb111, drv.Row)

                    ' A missing or invalid birth date leaves the field empty. The "~" added on the
                    ' next line still keeps the columns aligned.
                    If EVDEREL.EVDERELDates.IsDate(drv(SU.Fields.BirthDate.ToString)) Then
                        sb111.Append(EVDEREL.EVDERELDates.DateValue(drv.Row, SU.Fields.BirthDate.ToString, False, False).ToString("yyyyMMdd"))
                    End If
                    sb111.Append("~" & EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.Gender.ToString) & "~")
                    sb111.Append(EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.MaritalStatus.ToString) & "~")
                    If EVDEREL.EVDERELDates.IsDate(drv(SU.Fields.HireDate.ToString)) Then
                        sb111.Append(EVDEREL.EVDERELDates.DateValue(drv.Row, SU.Fields.HireDate.ToString, False, False).ToString("yyyyMMdd"))
                    End If
                    sb111.Append("~" & EVDEREL.EVDERELStrings.StringNumeric(drv(SU.Fields.MORetMemberID.ToString)) & "~")
                    ' Only wage types P and S report the PartTime value; every other type is
                    ' written as N.
                    Select Case EVDEREL.EVDERELStrings.StringValue(drv.Row, "WageType")
                        Case "P", "S"
                            sb111.Append(EVDEREL.EVDERELStrings.StringValue(drv.Row, "PartTime") & "~")
                        Case Else
                            sb111.Append("N~")
                    End Select
                    ' Five cycle flags in the same W, B, S, M, O order as the header, each ending
                    ' in "~".
                    sb111.Append(BooleanString(EVDEREL.EVDERELMisc.BooleanValue(drv.Row, "Weekly")))
                    sb111.Append(BooleanString(EVDEREL.EVDERELMisc.BooleanValue(drv.Row, "BiWeekly")))
                    sb111.Append(BooleanString(EVDEREL.EVDERELMisc.BooleanValue(drv.Row, "SemiMonthly")))
                    sb111.Append(BooleanString(EVDEREL.EVDERELMisc.BooleanValue(drv.Row, "Monthly")))
                    sb111.Append(BooleanString(EVDEREL.EVDERELMisc.BooleanValue(drv.Row, "Other")))
                    Select Case EVDEREL.EVDERELStrings.StringValue(drv.Row, "WageType")
                        ' Wage type X always reports an annual salary of 0.00. Other types are
                        ' formatted with "##0.00", so 1234.5 becomes "1234.50", with no thousands
                        ' separator.
                        Case "X"
                            sb111.Append("0.00~")
                        Case Else
                            sb111.Append(EVDEREL.EVDERELNumbers.DecimalValue(drv.Row, "AnnualSalary").ToString("##0.00") & "~")
                    End Select
                    sb111.Append(EVDEREL.EVDERELStrings.StringValue(drv.Row, "PositionCode") & "~")             'Position
                    sb111.Append(EVDEREL.EVDERELStrings.StringValue(drv.Row, "WageType") & "~")                 'Wage Type
                    ' Term of position is left off for wage types R and X. It is the final field,
                    ' so no separator follows it either way, and a 9-month term is written as
                    ' "09".
                    Select Case EVDEREL.EVDERELStrings.StringValue(drv.Row, "WageType")
                        Case "R", "X"
                        Case Else
                            sb111.Append(EVDEREL.EVDERELNumbers.DecimalValue(drv.Row, "TermOfPosition").ToString("00"))  'Term of Position (mos)
                    End Select
                    writer.WriteLine(sb111.ToString)
                Next

                'Third Record #222 Information - Hours Worked Employees
                Dim sb222 As StringBuilder = New StringBuilder("002~" & dvHWData.Count.ToString)
                writer.WriteLine(sb222.ToString)

                ' The hours-worked section only carries name, address and birth date, again with
                ' the birth date left empty when it is missing.
                For Each drv As DataRowView In dvHWData
                    'New String
                    sb222 = New StringBuilder("222~")

                    'Employee
                    EmployeeNameInfo(sb222, drv.Row)
                    EmployeeAddressInfo(sb222, drv.Row)

                    If EVDEREL.EVDERELDates.IsDate(drv(SU.Fields.BirthDate.ToString)) Then
                        sb222.Append(EVDEREL.EVDERELDates.DateValue(drv.Row, SU.Fields.BirthDate.ToString, False, False).ToString("yyyyMMdd"))
                    End If
                    writer.WriteLine(sb222.ToString)
                Next

                'Fourth Record #333 Information - Payroll Detail
                'Create Initial String
                Dim sb333 As StringBuilder = New StringBuilder("003~" & dv12Data.Count.ToString)
                writer.WriteLine(sb333.ToString)

                'Add data rows
                For Each drv As DataRowView In dv12Data
                    'New String
                    sb333 = New StringBuilder("333~")

                    'Employee
                    EmployeeNameInfo(sb333, drv.Row)
                    sb333.Append(EVDEREL.EVDERELStrings.StringValue(drv.Row, "WageType") & "~")
                    sb333.Append(EVDEREL.EVDERELNumbers.DecimalValue(drv.Row, "GrossSalary").ToString("##0.00") & "~")
                    sb333.Append(EVDEREL.EVDERELNumbers.DecimalValue(drv.Row, "RetirementSalary").ToString("##0.00") & "~")
                    sb333.Append(EVDEREL.EVDERELNumbers.DecimalValue(drv.Row, "EmployerContribution").ToString("##0.00") & "~")
                    sb333.Append(EVDEREL.EVDERELNumbers.DecimalValue(drv.Row, "EmployeeContribution").ToString("##0.00") & "~")
                    sb333.Append(EVDEREL.EVDERELNumbers.DecimalValue(drv.Row, "BoardPaidHealth").ToString("##0.00") & "~")
                    sb333.Append(EVDEREL.EVDERELNumbers.DecimalValue(drv.Row, "AnnualSalary").ToString("##0.00") & "~")
                    ' Cycle begin and end dates are formatted directly, without the IsDate check
                    ' used for birth and hire dates.
                    sb333.Append(EVDEREL.EVDERELDates.DateValue(drv.Row, "PayrollCycleBeginDate", False, False).ToString("yyyyMMdd") & "~")
                    sb333.Append(EVDEREL.EVDERELDates.DateValue(drv.Row, "PayrollCycleEndDate", False, False).ToString("yyyyMMdd") & "~")
                    sb333.Append(EVDEREL.EVDERELStrings.StringValue(drv.Row, "PositionCode") & "~")
                    sb333.Append(EVDEREL.EVDERELStrings.StringValue(drv.Row, "PayrollCycle") & "~")

                    'Employment Status within the Payroll Cycle
                    If drv.Row("EmployeeStatusDate") IsNot DBNull.Value AndAlso _
                       EVDEREL.EVDERELDates.DateValue(drv.Row, "EmployeeStatusDate", False, False) >= EVDEREL.EVDERELDates.DateValue(drv.Row, "PayrollCycleBeginDate", False, False) Then
                        sb333.Append(EVDEREL.EVDERELStrings.StringValue(drv.Row, "EmploymentStatus") & "~")
                        sb333.Append(EVDEREL.EVDERELDates.DateValue(drv.Row, "EmployeeStatusDate", False, False).ToString("yyyyMMdd") & "~")
                    ElseIf drv.Row("TerminationDate") IsNot DBNull.Value AndAlso _
                       EVDEREL.EVDERELDates.DateValue(drv.Row, "TerminationDate", False, False) >= EVDEREL.EVDERELDates.DateValue(drv.Row, "PayrollCycleBeginDate", False, False) Then
                        sb333.Append(EVDEREL.EVDERELStrings.StringValue(drv.Row, "EmploymentStatus") & "~")
                        sb333.Append(EVDEREL.EVDERELDates.DateValue(drv.Row, "TerminationDate", False, False).ToString("yyyyMMdd") & "~")
                    Else
                        sb333.Append("~~")
                    End If

                    Select Case EVDEREL.EVDERELStrings.StringValue(drv.Row, "WageType")
                        ' Types X and R report hours as whole hours, a dot, and minutes, then an
                        ' empty term field. For example, 7.75 hours becomes 7 and
                        ' round(0.75×60)=45, giving "7.45~~".
                        Case "X", "R"
                            'Hours Worked as hours.minutes
                            Dim decHours As Decimal = EVDEREL.EVDERELNumbers.DecimalValue(drv.Row, SU.Fields.HoursWorked.ToString)
                            Dim decWhole As Decimal = Math.Truncate(decHours)
                            Dim decMinutes As Decimal = Math.Round((decHours - decWhole) * 60, 0)
                            ' Rounding can produce 60 minutes. For example, 7.999 hours gives
                            ' round(59.94)=60, which is carried into the hour to give "8.00"
                            ' rather than "7.60".
                            If decMinutes = 60 Then
                                decWhole = decWhole + 1
                                decMinutes = 0
                            End If
                            sb333.Append(decWhole.ToString("##0") & "." & decMinutes.ToString("00") & "~~")
                        Case Else
                            ' Other wage types leave hours empty and report the term of position
                            ' instead, so both branches write the same two fields.
                            sb333.Append("~" & EVDEREL.EVDERELNumbers.DecimalValue(drv.Row, "TermOfPosition").ToString("00") & "~")  'Term of Position (mos)
                    End Select
                    sb333.Append(EVDEREL.EVDERELStrings.StringValue(drv.Row, "CareerLadder") & "~")  'Career Ladder
                    sb333.Append(BooleanString(EVDEREL.EVDERELMisc.BooleanValue(drv.Row, "FinalPay")))  'Final Pay

                    Select Case EVDEREL.EVDERELStrings.StringValue(drv.Row, "WageType")
                        ' Last field of the line, so no separator. As in the 111 record, only P
                        ' and S report PartTime.
                        Case "P", "S"
                            sb333.Append(EVDEREL.EVDERELStrings.StringValue(drv.Row, "PartTime"))
                        Case Else
                            sb333.Append("N")
                    End Select
                    writer.WriteLine(sb333.ToString)
                Next
            End If

            'Hide Busy Cursor
            FormBusy(False, ReportFile & " created.")
        Catch ex As SecurityException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As IOException
            MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Clears the busy state on every exit path, and closes the writer only if it was
            ' opened. That also covers the early exit when there is no data.
            If FormIsBusy() Then FormBusy(False)
            If Not writer Is Nothing Then writer.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Changes the RowFilter of the view passed in, replacing any earlier filter. This is why
    ''' ReportToDisk passes its own copy of the grid view. The result is "Y~" if at least one grid
    ''' row has the cycle code.
    ''' </summary>
    Private Function PayrollCycle(ByVal dv As DataView, ByVal PrCycle As String) As String
        'Check if Applicable to any Employees
        dv.RowFilter = SU.Fields.PayrollCycle.ToString & "='" & PrCycle & "'"
        Return BooleanString(dv.Count > 0)
    End Function

    ''' <summary>
    ''' Y/N without a separator, used for the last field of the header record.
    ''' </summary>
    Private Function FinalBooleanString(ByVal BooleanValue As Boolean) As String
        If BooleanValue Then
            Return "Y"
        End If
        Return "N"
    End Function

    ''' <summary>
    ''' Y/N followed by the field separator, used wherever more fields follow.
    ''' </summary>
    Private Function BooleanString(ByVal BooleanValue As Boolean) As String
        If BooleanValue Then
            Return "Y~"
        End If
        Return "N~"
    End Function

    ''' <summary>
    ''' Appends five fields, each ending in "~": employee number, last, first and middle name, and
    ''' SSN. It is shared by all three detail record types.
    ''' </summary>
    Private Sub EmployeeNameInfo(ByRef sb As System.Text.StringBuilder, ByVal dr As DataRow)
        'Employee ID, Last Name, First Name, Middle Name, Social Security Num
        sb.Append(EVDEREL.EVDERELStrings.StringNumeric(dr(SU.Fields.EmployeeNumber.ToString)) & "~") 'EmployeeNumber
        sb.Append(EVDEREL.EVDERELStrings.StringValue(dr, SU.Fields.LastName.ToString) & "~")      'LastName
        sb.Append(EVDEREL.EVDERELStrings.StringValue(dr, SU.Fields.FirstName.ToString) & "~")     'FirstName
        sb.Append(EVDEREL.EVDERELStrings.StringValue(dr, SU.Fields.MiddleName.ToString) & "~")    'MiddleName
        sb.Append(EVDEREL.EVDERELStrings.StringValue(dr, SU.Fields.SSN.ToString) & "~")           'SSN
    End Sub

    Private Sub EmployeeAddressInfo(ByRef sb As System.Text.StringBuilder, ByVal dr As DataRow)
        'Address Line 1, Address Line 2, Address Line 3 (blank), City, State, Zip Code
        sb.Append(EVDEREL.EVDERELStrings.StringValue(dr, SU.Fields.AddressLine1.ToString) & "~")  'Address Line 1
        sb.Append(EVDEREL.EVDERELStrings.StringValue(dr, SU.Fields.AddressLine2.ToString) & "~~") 'Address Line 2, Address Line 3
        sb.Append(EVDEREL.EVDERELStrings.StringValue(dr, SU.Fields.City.ToString) & "~")          'City
        sb.Append(EVDEREL.EVDERELStrings.StringValue(dr, SU.Fields.State.ToString) & "~")         'State
        sb.Append(ZipSplit(EVDEREL.EVDERELStrings.StringNumeric(dr(SU.Fields.ZipCode.ToString)))) 'Zip Code
    End Sub

    ''' <summary>
    ''' Always returns exactly two "~"-terminated fields, so the address layout is the same whatever
    ''' the zip length.
    ''' </summary>
    Private Function ZipSplit(ByVal Zip As String) As String
        'Returns Zip Code with separator for first 5 digits and last 4 digits
        Try
            If Zip = "" Then Return "~~"
            ' A zip of five or fewer characters fills the first field and leaves the extension
            ' empty, e.g. "12345" becomes "12345~~".
            If Zip.Length <= 5 Then Return Zip & "~~"
            ' Longer values are split after the fifth character, e.g. "123456789" becomes
            ' "12345~6789~".
            Return Zip.Substring(0, 5) & "~" & Zip.Substring(5) & "~"
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return "~~"
    End Function

    ''' <summary>
    ''' Returns False when the grid is empty. Otherwise it marks each row's date cells as valid or
    ''' invalid and returns False if any row failed. Every row is checked, so all errors are shown
    ''' at once rather than only the first.
    ''' </summary>
    Private Function ValidateDates() As Boolean
        'Set Return Value
        ValidateDates = False

        'Grid Validation
        'Valid if Start Date is not after End Date
        'Start Dates do not overlap the prior End Date of the same cycle
        Try
            If grdDates.Rows.Count = 0 Then
                StatusMessage("There are no payroll cycles defined.", True)
                Exit Function
            End If

            ValidateDates = True

            Dim strBaselineCycle As String = ""
            Dim datBaselineEndDate As New Date(1900, 1, 1)

            ' Rows are only compared with the row just before them, so the overlap check depends
            ' on the order ColumnSort(3) leaves the rows in.
            grdDates.ColumnSort(3)

            'Loop Through Grid Rows
            For Each drGrid As Infragistics.Win.UltraWinGrid.UltraGridRow In grdDates.Rows
                ' CDate will throw on an empty or non-date cell. The Catch then treats the whole
                ' grid as invalid.
                If CDate(drGrid.Cells(SU.Fields.StartDate.ToString).Value) > CDate(drGrid.Cells(SU.Fields.EndDate.ToString).Value) Then
                    'Invalid due to Start greater than End
                    grdDates.ValidationChange(drGrid.Cells(SU.Fields.EndDate.ToString), ValidationCodes.EndDateLessThanStartDate)
                    ValidateDates = False
                ElseIf strBaselineCycle = drGrid.Cells(SU.Fields.PayrollCycle.ToString).Text AndAlso _
                       datBaselineEndDate >= CDate(drGrid.Cells(SU.Fields.StartDate.ToString).Value) Then
                    'Invalid due to Start Date overlap within the same cycle
                    grdDates.ValidationChange(drGrid.Cells(SU.Fields.StartDate.ToString), ValidationCodes.EndDateLessThanStartDate)
                    ValidateDates = False
                Else
                    ' Valid rows clear any earlier error marks on both date cells, so fixing a row
                    ' removes its highlight on the next check.
                    grdDates.ValidationChange(drGrid.Cells(SU.Fields.StartDate.ToString), ValidationCodes.Valid)
                    grdDates.ValidationChange(drGrid.Cells(SU.Fields.EndDate.ToString), ValidationCodes.Valid)
                End If

                'Get Baseline Values
                strBaselineCycle = drGrid.Cells(SU.Fields.PayrollCycle.ToString).Text
                datBaselineEndDate = CDate(drGrid.Cells(SU.Fields.EndDate.ToString).Value)
            Next
        Catch ex As Exception
            ValidateDates = False
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' Makes both controls editable together, or read-only together. The third flag passed is
    ''' always the opposite of Editable.
    ''' </summary>
    Private Sub PayrollCyclesEnabled(ByVal Editable As Boolean, ByVal suEntry1 As SuControlParent, _
       ByVal suEntry2 As SuControlParent)
        Me.ControlEditable(suEntry1, Editable, Editable, Not Editable)
        Me.ControlEditable(suEntry2, Editable, Editable, Not Editable)
    End Sub

    ''' <summary>
    ''' Builds the fixed list of payroll cycle codes. Its codes must match the W, B, S, M, O letters
    ''' that ReportToDisk writes in the header and in the 111 record flags.
    ''' </summary>
    Protected Overrides Sub SetReferenceTables()
        'Set Reference Tables
        Try
            'PayrollCycles DataTable
            dtPayrollCycles = New DataTable("PayrollCycles")
            dtPayrollCycles.Columns.Add(New DataColumn("Code", GetType(String)))
            dtPayrollCycles.Columns.Add(New DataColumn("Description", GetType(String)))

            'Rows
            dtPayrollCycles.Rows.Add(New Object() {"W", "Weekly"})
            dtPayrollCycles.Rows.Add(New Object() {"B", "Bi-Weekly"})
            dtPayrollCycles.Rows.Add(New Object() {"S", "Semi-Monthly"})
            dtPayrollCycles.Rows.Add(New Object() {"M", "Monthly"})
            dtPayrollCycles.Rows.Add(New Object() {"O", "Other"})

            'Accept Changes
            dtPayrollCycles.AcceptChanges()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
