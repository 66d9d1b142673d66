' Collects a county, district and ending month and produces a fixed-width text export of
' per-employee pay and contribution lines. When the report options tab is saved, the chosen month
' and the county-district text are written into the selected row, and the month is kept in the
' inherited report date. Creating the report file proposes a file name built from the same county,
' district and month end. ReportToDisk then loads one dataset, writes a header line from the
' second table's first row, and writes one line per first-table row ordered by employee number.
' The field handlers zero-pad the county and reject a district of the wrong length, which keeps
' the shared "county-district" text at a fixed width.
Option Compare Text

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.SasControls
Imports System.IO
Imports System.Text.RegularExpressions

<System.CLSCompliant(False)> _
Public Class frmPrStateReportsNERet
    Inherits JalnoRen.GUI.frmPrStateReports

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode Then
            Return
        End If

        SetBusinessLayers(True, True, False, False, True, False, False)
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ' The report-file and options toolbar tools are shown for this form before the base
            ' class finishes its own loaded-data handling.
            Me.barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
            Me.barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True

            MyBase.FormLoadedDataView(FormDataIsLoaded)

            ReportDate(Me.txtEndingMonth, NortaNix.SU.Fields.ReportDate)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs even when the base load throws, so the loaded flag is always recorded and the
            ' busy state cleared.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            If e.DataGroup = tpReportOptions.Tab.Key Then
                ' Only the report options tab is handled. The ending month read here is also
                ' stored in the inherited report date, and the beginning and ending dates are
                ' derived from it.
                MyBase.mdatReportDate = EVDEREL.EVDERELDates.DateValue(e.SelectedDataRow, NortaNix.SU.Fields.EndingMonthDate.ToString, True, False)
                e.SelectedDataRow(NortaNix.SU.Fields.BeginningDate.ToString) = EVDEREL.EVDERELDates.FirstOfMonth(MyBase.mdatReportDate)
                e.SelectedDataRow(NortaNix.SU.Fields.EndingDate.ToString) = EVDEREL.EVDERELDates.EndOfMonth(MyBase.mdatReportDate)
                ' The same "county-district" text is used for the proposed file name and for the
                ' export's first header field.
                e.SelectedDataRow(NortaNix.SU.Fields.ReportDescOne.ToString) = Me.txtCounty.TextBoxText & "-" & Me.txtDistrict.TextBoxText
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#Region "Reports"

    Protected Overrides Sub CreateReportFile()
        With MyBase.dlgReportToDisk
            .Filter = "All Files|*.*"
            .FilterIndex = 1
            ' The extension is the month-end date in MMddyyyy form. For example, county "012",
            ' district "34" and a month end of 31 March 2024 propose "012-34.03312024".
            .FileName = Me.txtCounty.TextBoxText & "-" & Me.txtDistrict.TextBoxText & "." & EVDEREL.EVDERELDates.EndOfMonth(Me.txtEndingMonth.TextBoxText).ToString("MMddyyyy")
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' If the dialog is cancelled, nothing is written.
                ReportToDisk(MyBase.dlgReportToDisk.FileName)
            End If
        End With
    End Sub

    Private Sub ReportToDisk(ByVal FileName As String)
        Dim ds As DataSet
        Dim dr As DataRow
        Dim dv As DataView
        Dim writer As TextWriter = Nothing
        Dim line As String

        Try
            ' Table 0 holds the employee detail rows and table 1 the employer totals.
            ds = BusLayer.GetDataSet(NortaNix.SU.Procedures.[Select].SelectEmployeeBenefitsRtrm814.ToString)

            ' With no rows the method returns before the busy state is set and before any file is
            ' created. The Finally block still runs, but the writer is Nothing.
            If EVDEREL.EVDERELData.RowCount(ds) = 0 Then
                MessageBox.Show("There is no data to export", NortaNix.SystemSettings.ApplicationTitle)
                Return
            End If

            FormBusy(True, "Creating report file...")

            ' No filter is applied; the view only sorts the current rows by employee number, which
            ' fixes the order of the detail lines.
            dv = New DataView(ds.Tables(0), "", NortaNix.SU.Fields.EmployeeNumber.ToString, DataViewRowState.CurrentRows)
            ' File.CreateText overwrites an existing file of that name and writes UTF-8 text.
            writer = File.CreateText(FileName)

            dr = ds.Tables(1).Rows(0) 'Employer information
            ' Each record starts as 275 blanks. Positions passed to SubstringInsert are 1-based
            ' and fields sit end to end (1+7=8, 8+8=16, 16+8=24), so header positions after 37
            ' stay blank.
            line = New String(" "c, 275)
            'county/district number
            line = EVDEREL.EVDERELStrings.SubstringInsert(line, 1, 7, Me.txtCounty.TextBoxText & "-" & Me.txtDistrict.TextBoxText)
            'begin date
            line = EVDEREL.EVDERELStrings.SubstringInsert(line, 8, 8, EVDEREL.EVDERELDates.DateValue(dr, "BeginningDate", True, False).ToString("MMddyyyy"))
            'ending date
            line = EVDEREL.EVDERELStrings.SubstringInsert(line, 16, 8, EVDEREL.EVDERELDates.DateValue(dr, "EndingDate", True, False).ToString("MMddyyyy"))
            'total employee contribution
            line = EVDEREL.EVDERELStrings.SubstringInsert(line, 24, 14, EVDEREL.EVDERELNumbers.ZeroFill(dr, "EmployeeContribution", 14))

            ' The header is always the first line, and the detail lines follow it.
            writer.WriteLine(line)

            For Each drv As DataRowView In dv
                ' Each detail line starts from a fresh blank template. Non-digits are stripped
                ' from the employee number, so "E-00123" becomes "00123".
                line = EVDEREL.EVDERELStrings.SubstringInsert(New String(" "c, 275), 1, 9, Regex.Replace(EVDEREL.EVDERELStrings.StringValue(drv.Row, NortaNix.SU.Fields.EmployeeNumber.ToString), "[^0-9]", ""))
                'gross due for month
                line = EVDEREL.EVDERELStrings.SubstringInsert(line, 10, 8, EVDEREL.EVDERELNumbers.ZeroFill(drv.Row, "RetirementGross", 8))
                'contribution
                line = EVDEREL.EVDERELStrings.SubstringInsert(line, 18, 8, EVDEREL.EVDERELNumbers.ZeroFill(drv.Row, "EmployeeContribution", 8))
                'hours
                line = EVDEREL.EVDERELStrings.SubstringInsert(line, 26, 5, EVDEREL.EVDERELNumbers.ZeroFill(drv.Row, "HoursWorked", 5))
                'job code
                line = EVDEREL.EVDERELStrings.SubstringInsert(line, 31, 4, drv(NortaNix.SU.Fields.JobClassCode.ToString))
                'last name
                line = EVDEREL.EVDERELStrings.SubstringInsert(line, 35, 30, drv(NortaNix.SU.Fields.LastName.ToString))
                'first name
                line = EVDEREL.EVDERELStrings.SubstringInsert(line, 65, 20, drv(NortaNix.SU.Fields.FirstName.ToString))
                'middle initial
                line = EVDEREL.EVDERELStrings.SubstringInsert(line, 85, 1, drv(NortaNix.SU.Fields.MidInit.ToString))
                'street address
                line = EVDEREL.EVDERELStrings.SubstringInsert(line, 86, 30, drv(NortaNix.SU.Fields.FullStreet.ToString))
                'mailing address
                line = EVDEREL.EVDERELStrings.SubstringInsert(line, 116, 30, drv(NortaNix.SU.Fields.ShortStreet.ToString))
                'email address
                line = EVDEREL.EVDERELStrings.SubstringInsert(line, 176, 28, drv(NortaNix.SU.Fields.EmpEmailAddress.ToString))
                'zip
                line = EVDEREL.EVDERELStrings.SubstringInsert(line, 204, 4, drv(NortaNix.SU.Fields.ZipCode.ToString))
                'social security
                line = EVDEREL.EVDERELStrings.SubstringInsert(line, 208, 9, Regex.Replace(EVDEREL.EVDERELStrings.StringValue(drv.Row, NortaNix.SU.Fields.EmpSSN.ToString), "[^0-9]", ""))
                'date of change of address
                If drv("AddressChangeDate") IsNot DBNull.Value Then
                    ' Each optional date is written only when it is not DBNull. Otherwise its 8
                    ' positions stay blank.
                    line = EVDEREL.EVDERELStrings.SubstringInsert(line, 217, 8, EVDEREL.EVDERELDates.DateValue(drv.Row, "AddressChangeDate", True, False).ToString("MMddyyyy"))
                End If
                'rehire date
                If drv(NortaNix.SU.Fields.HireDate.ToString) IsNot DBNull.Value Then
                    line = EVDEREL.EVDERELStrings.SubstringInsert(line, 225, 8, EVDEREL.EVDERELDates.DateValue(drv.Row, NortaNix.SU.Fields.HireDate.ToString, True, False).ToString("MMddyyyy"))
                End If
                If drv("HireDateLatest") IsNot DBNull.Value Then
                    line = EVDEREL.EVDERELStrings.SubstringInsert(line, 233, 8, EVDEREL.EVDERELDates.DateValue(drv.Row, "HireDateLatest", True, False).ToString("MMddyyyy"))
                End If
                'Citizen
                line = EVDEREL.EVDERELStrings.SubstringInsert(line, 241, 1, drv("Citizen"))
                'School employees
                line = EVDEREL.EVDERELStrings.SubstringInsert(line, 242, 1, drv(NortaNix.SU.Fields.SchoolEmployee.ToString))
                'Classified/non-classified
                line = EVDEREL.EVDERELStrings.SubstringInsert(line, 243, 1, drv("Classified"))
                'date of termination
                If drv("TerminationDateLatest") IsNot DBNull.Value Then
                    line = EVDEREL.EVDERELStrings.SubstringInsert(line, 244, 8, EVDEREL.EVDERELDates.DateValue(drv.Row, "TerminationDateLatest", True, False).ToString("MMddyyyy"))
                End If
                'prior month installment
                line = EVDEREL.EVDERELStrings.SubstringInsert(line, 252, 6, EVDEREL.EVDERELNumbers.ZeroFill(drv.Row, "Installment", 6))
                'employer's make up contribution
                line = EVDEREL.EVDERELStrings.SubstringInsert(line, 258, 6, EVDEREL.EVDERELNumbers.ZeroFill(drv.Row, "EmployerMakeUp", 6))
                'employee's make up contribution
                line = EVDEREL.EVDERELStrings.SubstringInsert(line, 264, 6, EVDEREL.EVDERELNumbers.ZeroFill(drv.Row, "EmployeeMakeUp", 6))
                'interest
                line = EVDEREL.EVDERELStrings.SubstringInsert(line, 270, 6, EVDEREL.EVDERELNumbers.ZeroFill(drv.Row, "LateInterest", 6))
                writer.WriteLine(line)
            Next
            ' The Finally block calls FormBusy again right after this status update.
            FormBusy(False, FileName & " created.")
        Catch ex As System.Security.SecurityException
            ' Both permission failures show the same message.
            MessageBox.Show("You don't have rights to create this file.", NortaNix.SystemSettings.ApplicationTitle)
        Catch ex As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", NortaNix.SystemSettings.ApplicationTitle)
        Catch ex As IOException
            ' Other I/O failures show the exception's own message.
            MessageBox.Show(ex.Message, NortaNix.SystemSettings.ApplicationTitle)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
            ' The writer is closed here on success or failure, so the handle is released and any
            ' lines already written stay in the file.
            If writer IsNot Nothing Then
                writer.Close()
                writer.Dispose()
            End If
        End Try
    End Sub

#End Region

    Private Sub txtCounty_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtCounty.TextBoxValidated
        Try
            'if info's not already validated, then validate it
            If Me.txtCounty.IsValid AndAlso Me.txtCounty.TextBoxText.Length <> Me.txtCounty.MaxLength Then
                Me.txtCounty.TextBoxText = EVDEREL.EVDERELStrings.PadLeft(Me.txtCounty.TextBoxText, Me.txtCounty.MaxLength, "0"c)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txtDistrict_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtDistrict.TextBoxValidated
        Try
            'if info's not already validated, then validate it
            If Me.txtDistrict.IsValid AndAlso Me.txtDistrict.TextBoxText.Length <> Me.txtDistrict.MaxLength Then
                Me.txtDistrict.ValidationChange("Invalid entry.", "", SasControls.ValidationCodes.NotSpecified)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

End Class
