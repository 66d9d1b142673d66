' Exports a monthly retirement contribution report to an Excel file and sets the report's exempt
' code lookup and exclusion parameters, as a form derived from frmPrStateReports. After the base
' form loads its data, the form shows the report file and options tools and fills the ending
' month. CreateReportFile asks for a save path. ReportToDisk then fills a spreadsheet template
' with one row per employee, sorted by last and then first name, keeps only the first sheet and
' saves it. StateReportParametersSet builds an exclusion list from deduction rows that have a
' CodeRef value.
Imports JalnoRen.SasBusinessLayer
Imports JalnoRen.SasExceptions
Imports NortaNix

<System.CLSCompliant(False)> _
Public Class frmPrStateReportsWYRet
    Inherits JalnoRen.GUI.frmPrStateReports

#Region "Form Events"

    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' In the designer, return before any business layer setup runs.
        If Me.DesignMode Then Exit Sub
        Me.SetBusinessLayers(True, True, False, False, True, False, False)
    End Sub

    ''' <summary>
    ''' The Finally block always records the loaded flag and clears the busy state, even when a step
    ''' above throws and its error is logged.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ' Tool keys are the enum member names as strings, so these two menu tools appear only
            ' on this form.
            Me.barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
            Me.barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True
            ' ReportDate and NewData run after the base view has loaded, so they act on the loaded
            ' data rather than being overwritten by it.
            MyBase.FormLoadedDataView(FormDataIsLoaded)
            ReportDate(Me.txtEndingMonth, SU.Fields.WkPdRef)
            Me.txtPmtDate.NewData()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            Me.FormBusy(False, "")
        End Try
    End Sub
#End Region


#Region "Create Report File"

    ''' <summary>
    ''' Only an OK result writes a file; a cancelled dialog leaves everything unchanged.
    ''' </summary>
    Protected Overrides Sub CreateReportFile()
        With Me.dlgReportToDisk
            .DefaultExt = "xls"
            .Filter = "Spreadsheet|*.xls|All Files|*.*"
            .FilterIndex = 1
            .FileName = "Excel Payroll Contribution Reporting.xls"
            If .ShowDialog() = DialogResult.OK Then
                Me.ReportToDisk(.FileName)
            End If
        End With
    End Sub

    Private Sub ReportToDisk(ByVal FileName As String)

        ' Declared outside the Try so the Finally block can dispose the spreadsheet on any exit
        ' path.
        Dim ssReport As SasControls.SuSpread = Nothing
        Try
            ' Lets pending window messages, such as the closing save dialog's repaint, run before
            ' the query.
            System.Windows.Forms.Application.DoEvents()
            Dim dsData As DataSet = BusLayer.GetDataSet(SU.Procedures.Select.PrStateReportWYRet.ToString)
            ' With no rows, the method exits after the message; Finally still runs, and ssReport
            ' is still Nothing, so nothing is disposed.
            If EVDEREL.EVDERELData.RowCount(dsData) = 0 Then
                MessageBox.Show("There is no data to export", NortaNix.SystemSettings.ApplicationTitle)
                Exit Sub
            End If
            Me.FormBusy(True, "Creating report file...")
            ssReport = New SasControls.SuSpread
            ' The template is read from the application's startup folder, so its first sheet
            ' supplies the report layout.
            ssReport.OpenExcel(IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "WyRet.ar"))
            ssReport.ActiveSheetIndex = 0
            ' An empty filter keeps every current row; the sort by last name then first name sets
            ' the row order and therefore the sequence numbers in column 0.
            Dim dv As New DataView(dsData.Tables(0), "", SU.Fields.Namelast.ToString & "," & SU.Fields.NameFirst.ToString, DataViewRowState.CurrentRows)
            With ssReport.ActiveSheet
                .SheetName = "Itemized Report"
                'set number formats of cells 
                Dim DateCellType As New FarPoint.Win.Spread.CellType.DateTimeCellType
                DateCellType.DateTimeFormat = FarPoint.Win.Spread.CellType.DateTimeFormat.ShortDate
                ' Formats cover rows 0 to dv.Count - 1, one per employee; with 3 employees, rows 0
                ' to 2. Column 3 holds dates, columns 4 and 8 hold right-aligned numeric text, and
                ' columns 5 to 7 hold ASCII text.
                .Cells(0, 3, dv.Count - 1, 3).CellType = DateCellType
                .Cells(0, 3, dv.Count - 1, 3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                Dim LastName As New FarPoint.Win.Spread.CellType.TextCellType
                LastName.CharacterSet = FarPoint.Win.Spread.CellType.CharacterSet.Ascii
                .Cells(0, 5, dv.Count - 1, 7).CellType = LastName
                Dim NumericText As New FarPoint.Win.Spread.CellType.TextCellType
                NumericText.CharacterSet = FarPoint.Win.Spread.CellType.CharacterSet.Numeric
                .Cells(0, 4, dv.Count - 1, 4).CellType = NumericText
                .Cells(0, 8, dv.Count - 1, 8).CellType = NumericText
                .Cells(0, 4, dv.Count - 1, 4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                .Cells(0, 8, dv.Count - 1, 8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                Dim intCellIndex As Integer = 0
                ' intCellIndex is both the sheet row and, plus one, the sequence value, so the
                ' first employee's row shows 1. Agency number and report month repeat on every
                ' row. Name and number fields are cut to fixed widths such as 6 or 30 characters.
                For Each drvEmployee As DataRowView In dv
                    '"State Identifier Code," 
                    .Cells(intCellIndex, 0).Value = intCellIndex + 1
                    '"County Identifier Code"
                    '"Agency State Record Identifier Number," 
                    .Cells(intCellIndex, 1).Value = EVDEREL.EVDERELNumbers.IntegerValue(Me.txtAgencyNumber.TextBoxText)
                    '"Report Month and Year,"
                    .Cells(intCellIndex, 3).Value = EVDEREL.EVDERELDates.EndOfMonth(Me.txtEndingMonth.TextBoxText).ToString("M/dd/yyyy")
                    '"Employee State Record Identifier Number," 
                    .Cells(intCellIndex, 4).Text = EVDEREL.EVDERELStrings.Left(EVDEREL.EVDERELStrings.StringValue(drvEmployee.Row, SU.Fields.EmpNo.ToString), 6)
                    '"Employee Last Name," 
                    .Cells(intCellIndex, 5).Text = EVDEREL.EVDERELStrings.Left(EVDEREL.EVDERELStrings.StringValue(drvEmployee.Row, SU.Fields.Namelast.ToString), 30)
                    '"Employee First Name," 
                    .Cells(intCellIndex, 6).Text = EVDEREL.EVDERELStrings.Left(EVDEREL.EVDERELStrings.StringValue(drvEmployee.Row, SU.Fields.NameFirst.ToString), 30)
                    '"Employee Social Security Number,"
                    .Cells(intCellIndex, 7).Text = EVDEREL.EVDERELStrings.Left(EVDEREL.EVDERELStrings.StringValue(drvEmployee.Row, SU.Fields.SsNo.ToString), 15)
                    '"Employer Code,"  ' A (assessed), V (voluntary), G (when hrs worked Exempt), Z (when exempt)
                    .Cells(intCellIndex, 8).Text = EVDEREL.EVDERELStrings.StringValue(drvEmployee.Row, SU.Fields.EmplRefEarnings.ToString)
                    '"Total Compensation,"
                    .Cells(intCellIndex, 9).Value = EVDEREL.EVDERELNumbers.DecimalValue(drvEmployee.Row, "Salary")
                    'Untaxed is 401k, 1125, IRA, etc
                    '"Member Retirement Taxed,"
                    .Cells(intCellIndex, 10).Value = EVDEREL.EVDERELNumbers.DecimalValue(drvEmployee.Row, "Taxed")
                    '"Member Retirement Untaxed,"
                    .Cells(intCellIndex, 11).Value = EVDEREL.EVDERELNumbers.DecimalValue(drvEmployee.Row, "Untaxed")
                    '"Employee Timesheet Hours,"
                    .Cells(intCellIndex, 12).Value = EVDEREL.EVDERELNumbers.IntegerValue(drvEmployee.Row, "HoursWorked")
                    intCellIndex += 1
                Next
                ' Unprotects the sheet before it is saved.
                .Protect = False
            End With
            ' Removing index 1 repeatedly leaves only the Itemized Report sheet; a template with 3
            ' sheets needs two removals.
            While ssReport.Sheets.Count > 1
                ssReport.Sheets.RemoveAt(1)
            End While
            ' Access errors from saving show a rights message, other IO errors show their own
            ' message, and anything else is logged.
            ssReport.SaveExcel(FileName, FarPoint.Excel.ExcelSaveFlags.NoFlags)
            ssReport.Dispose()
            Me.FormBusy(False, FileName & " created.")
        Catch ex As System.Security.SecurityException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As System.UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As System.IO.IOException
            MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            Me.FormBusy(False)
            ' Disposes the spreadsheet on every exit path once it has been created.
            If ssReport IsNot Nothing Then ssReport.Dispose()
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Builds an in-memory three-code lookup for the default exempt box; sorting by Code orders the
    ''' list E, N, Y.
    ''' </summary>
    Protected Overrides Sub SetReferenceTables()
        Try
            Dim dt As New DataTable("Exempt")
            dt.Columns.Add(New DataColumn("Code", GetType(String)))
            dt.Columns.Add(New DataColumn("Description", GetType(String)))
            dt.Rows.Add("E", "Exempt (report 174 hours)")
            dt.Rows.Add("Y", "Salaried Plus Overtime (report 174 hours plus overtime)")
            dt.Rows.Add("N", "Non Exempt (report actual hours worked)")
            dt.AcceptChanges()
            dt.DefaultView.Sort = "Code"
            With Me.txtDefaultExempt
                .ValueMember = "Code"
                .DisplayMember = "Code"
                ' Both key and text field use the control's own data field, so the stored value
                ' and the shown text are the code itself.
                .KeyFieldName = .DataFieldName
                .TextFieldName = .DataFieldName
                .SearchDataView = dt.DefaultView
            End With
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub StateReportParametersSet(ByRef ReportDefaults As NortaNix.ReportDefaults)
        Try
            ' Runs only when the edit dataset holds a Deducts table; otherwise ReportDefaults is
            ' left untouched.
            If Me.dcMainDataControl.EditDataSet IsNot Nothing AndAlso _
            Me.dcMainDataControl.EditDataSet.Tables.IndexOf(SU.Tables.Deducts.ToString) >= 0 Then
                Dim dv As New DataView(Me.dcMainDataControl.EditDataSet.Tables(SU.Tables.Deducts.ToString))
                Dim intOriginalCount As Integer = dv.Count
                ' Requires at least one deduction row and an ExemptCode column, although the
                ' filter below tests CodeRef.
                If dv.Count > 0 AndAlso dv.Table.Columns.IndexOf(SU.Fields.ExemptCode.ToString) >= 0 Then
                    dv.RowFilter = SU.Fields.CodeRef.ToString & " is not null "
                    ' Continues only if the filter dropped some rows; when every deduction has a
                    ' CodeRef, no parameters are set.
                    If dv.Count < intOriginalCount Then
                        dv.Sort = SU.Fields.Code.ToString
                        Dim sbExempt As New System.Text.StringBuilder
                        Dim sbDefaultExempt As New System.Text.StringBuilder
                        Dim boolLessThan50 As Boolean = False
                        ' sbExempt gets every code wrapped in single quotes. sbDefaultExempt gets
                        ' unquoted codes until its length passes 50 while more than one row
                        ' exists.
                        For Each drv As DataRowView In dv
                            EVDEREL.EVDERELStrings.StringBuilderAppend(sbExempt, "", ",", "'" & _
                            drv(SU.Fields.Code.ToString).ToString & "'")
                            If boolLessThan50 = False Then
                                EVDEREL.EVDERELStrings.StringBuilderAppend(sbDefaultExempt, "", ",", drv(SU.Fields.Code.ToString).ToString)
                                boolLessThan50 = ((dv.Count > 1) AndAlso (sbDefaultExempt.Length > 50))
                            End If
                        Next
                        ' An overflowing default list is discarded rather than cut short, so the
                        ' default holds either every code seen so far or nothing. With a single
                        ' row, the flag stays False and that code is kept even if it is long.
                        If boolLessThan50 = True Then
                            sbDefaultExempt = New System.Text.StringBuilder
                        End If
                        ' The exclusion parameter receives the quoted list as its value and the
                        ' unquoted list as its default.
                        ReportDefaults.SetValues(SU.RwParameterTypes.Exclude, sbExempt.ToString, sbDefaultExempt.ToString, Nothing)
                    End If
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
