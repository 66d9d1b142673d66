Option Strict On
Option Explicit On

Imports System.Data
Imports System.ComponentModel
Imports JalnoRen.SasControls.UtilityFunctions
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls.SuComboEntry
Imports JalnoRen.SasControls.SUEntry
Imports SasBaseClasses
Imports NortaNix
Imports NortaNix.SU
Imports EVDEREL

Public Class frmPrStateReportsILITRS


    ' Form: frmPrStateReportsILITRS
    '  Called By: CREATE YOUR TRS REPORT DIFFERENT TYPES

    Private Sub frmPrStateReports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Parameters:  None.
        ' Returns:     None

        If Me.DesignMode Then Exit Sub
        'Denotes which views the form uses, Employees, Sales Tax Rates, etc..
        SetBusinessLayers(False, True, False, False, True, False, False)

        ' Each entry and its Default box are linked both ways, so validating either side can reach
        ' the other.
        txtDaysPaid.ValidationInformation = txtDefaultDaysPaid
        txtDefaultDaysPaid.ValidationInformation = txtDaysPaid

        txtEmploymentAgreementDays.ValidationInformation = txtDefaultEmployementDays
        txtDefaultEmployementDays.ValidationInformation = txtEmploymentAgreementDays

        txtTypeOfEmployment.ValidationInformation = txtDefaultEmplmtType
        txtDefaultEmplmtType.ValidationInformation = txtTypeOfEmployment


    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        ' Parameters:  None
        ' Returns:     None.

        Try
            ' If you need to change visibility or enabled state of toolbar when various views of form are active then use this to process tool visibility

            barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
            barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True

            MyBase.FormLoadedDataView(FormDataIsLoaded)
            ReportDate(txtEndingMonth, Fields.PayrollEndDate_PrHD)
        Catch err As Exception
            LogError(err, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' The loaded flag is recorded and the busy state cleared even when loading fails.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try

    End Sub

    ' The SetReferenceTables is a vital step in loading the form.  This is where you
    ' specify the tables that hold the values for your combo boxes and their display
    ' and value members that will appear when they are loaded.
    Protected Overrides Sub SetReferenceTables()
        ' Parameters:  None
        ' Returns:     None.  

        Try
            ' Note that unless you specifically add a LookupDataView, the default data view will be
            ' displayed.  You code should specify which columns will display when you configure the .xml

            ' Substitute On-call is Substitute
            ' Codes Part-time=P, Full-time=F, Substitute=S, Part-Time noncontractual  (hourly or daily)=H, Extra Duties=not requiring certificatation = E

            Dim EmplmtTypeTbl As DataTable = New DataTable("EmplmtType")
            EmplmtTypeTbl.Columns.Add(New DataColumn("Code", GetType(String)))
            EmplmtTypeTbl.Columns.Add(New DataColumn("Description", GetType(String)))
            EmplmtTypeTbl.Rows.Add("F", "Full Time")
            EmplmtTypeTbl.Rows.Add("P", "Part Time")
            EmplmtTypeTbl.Rows.Add("S", "Substitute")
            EmplmtTypeTbl.Rows.Add("H", "Part-Time noncontractual (hourly or daily)")
            EmplmtTypeTbl.Rows.Add("E", "Extra duties not requiring certification")

            ' Marks the built rows as unchanged, so the lookup table has no pending additions.
            EmplmtTypeTbl.AcceptChanges()

            With txtDefaultEmplmtType
                .ValueMember = "Code"
                ' The code letter is both stored and shown, which fits the 4-character Default
                ' box.
                .DisplayMember = "Code"
                .KeyFieldName = .DataFieldName
                .TextFieldName = .DataFieldName
                .SearchDataView = New DataView(EmplmtTypeTbl)
            End With

        Catch err As Exception
            LogError(err, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub CreateReportFile()
        ' Purpose:
        ' Called is the business layer.  Opens the create file dialog and calls the text file creation function
        ' Parameters:  None
        ' Returns:     None

        With dlgReportToDisk
            ' With no default extension the file is saved under the exact name entered, e.g.
            ' "Import2".
            .DefaultExt = ""
            .Filter = "All Files|*.*"
            .FilterIndex = 1
            .FileName = "Import2"

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ReportToDisk(dlgReportToDisk.FileName)
            End If
        End With

    End Sub

    Private Sub ReportToDisk(ByVal FileName As String)
        ' Purpose: Creates and writes the Payroll Related Events file
        ' Parameters:  Name for the file
        ' Returns:     None

        Dim swExportFile As IO.StreamWriter = Nothing


        Try
            Dim dsExport As DataSet = BusLayer.GetDataSet(SU.Procedures.Select.PrStateReportsILITRS.ToString)
            If dsExport.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
                ' Exit Try still runs Finally, which clears the busy state; no writer is open yet,
                ' so nothing is closed.
                Exit Try        ' Exits Sub
            End If

            FormBusy(True, "Creating report file...")

            ' Any existing file is replaced; the StreamWriter writes UTF-8 without a byte order
            ' mark.
            Dim itFile As IO.FileStream = IO.File.Create(FileName)
            itFile.Close()
            swExportFile = New IO.StreamWriter(FileName)


            Dim empTable As System.Data.DataView = New DataView(dsExport.Tables(0))
            ' Rows are written in last name, then first name order.
            empTable.Sort = SU.Fields.LastName_PrTE.ToString & "," & SU.Fields.FirstName_PrTE.ToString
            For Each empRow As DataRowView In empTable
                ' this reads though the fields and builds the file lines

                Dim st As New Text.StringBuilder("A")
                ' Only digits are kept, so "12-3456789" is written as "123456789".
                st.Append(EVDERELStrings.PadRight(System.Text.RegularExpressions.Regex.Replace(EVDERELStrings.StringValue(empRow.Row, "FederalID"), "[^0-9]", ""), 9))
                Dim TeacherName As String = EVDERELStrings.StringValue(empRow.Row, SU.Fields.LastName_PrTE.ToString) & " " & _
                    EVDERELStrings.StringValue(empRow.Row, SU.Fields.FirstName_PrTE.ToString) & " " _
                    & EVDERELStrings.StringValue(empRow.Row, "MiddleInitial")
                st.Append(EVDERELStrings.PadRight(TeacherName, 30))
                st.Append(EVDERELStrings.PadRight(empRow.Row, SU.Fields.EmplmtStatus_PrEM.ToString, 1))
                st.Append(AppendDate(empRow.Row, SU.Fields.EmplmtEndDate_PrEM.ToString, "MMddyyyy"))
                st.Append(EVDERELStrings.PadRight(empRow.Row, "EmploymentType", 1))
                ' PadLeft only adds zeros and never truncates, so the day counts must fit in 3
                ' digits or every later field shifts right.
                st.Append(EVDERELNumbers.IntegerValue(empRow.Row, "EmploymentAgreementDays").ToString.PadLeft(3, "0"c))
                st.Append(EVDERELNumbers.IntegerValue(empRow.Row, "DaysPaid").ToString.PadLeft(3, "0"c))
                ' The format keeps two decimals and the point, e.g. 52345.5 becomes "52345.50" and
                ' then "0052345.50".
                st.Append(EVDERELNumbers.DecimalValue(empRow.Row, "AnnualSalaryRate").ToString("######0.00").PadLeft(10, "0"c))
                st.Append(EVDERELNumbers.DecimalValue(empRow.Row, "CreditableEarnings").ToString("######0.00").PadLeft(10, "0"c))
                st.Append(EVDERELNumbers.DecimalValue(empRow.Row, "MemberTRSContributions").ToString("######0.00").PadLeft(10, "0"c))
                ' Federal funds are whole dollars followed by a literal point, e.g. 1234.56 rounds
                ' to "1235" and is written as "000001235.".
                st.Append(EVDERELNumbers.DecimalValue(empRow.Row, "FederalFunds").ToString("######0").PadLeft(9, "0"c) & ".")
                ' Each record is 96 characters: 1 + 9 + 30 + 1 + 8 + 1 + 3 + 3 + 10 + 10 + 10 + 10
                ' = 96 when the date is 8 characters, so this pad only fills a short line and
                ' never cuts a long one.
                swExportFile.WriteLine(st.ToString.PadRight(96))
            Next

            FormBusy(False, FileName & " created.")

        Catch err As Security.SecurityException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)

        Catch err As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)

        Catch err As IO.IOException
            MessageBox.Show(err.Message, SystemSettings.ApplicationTitle)

        Catch err As Exception
            LogError(err, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
            ' Finally closes the writer on failure too, so lines written before an error stay in
            ' the file.
            If Not swExportFile Is Nothing Then
                swExportFile.Close()
            End If
        End Try

    End Sub

End Class
