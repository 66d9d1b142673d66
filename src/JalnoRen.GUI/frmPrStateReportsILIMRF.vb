' Builds an IMRF export spreadsheet from payroll state report data. Once the data view loads, the
' form shows its report-file and options tools and fills the ending-month box. CreateReportFile
' asks for a save path, then ReportToDisk reads the dataset, opens a template workbook from the
' startup folder, writes one row per employee sorted by last then first name, and saves it.
' SetReferenceTables gives txtDefault a fixed two-row plan-code lookup.
Option Explicit On
Option Strict On

Imports NortaNix
Imports System.Data
Imports System.Text.RegularExpressions

<CLSCompliant(False)> Public Class frmPrStateReportsILIMRF
    Inherits frmPrStateReports

#Region " Windows Form Designer generated code "

    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' At design time the business layers are not set up.
        If DesignMode = True Then Exit Sub

        SetBusinessLayers(False, True, False, False, True, False, False)

    End Sub

#End Region

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
            barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True

            MyBase.FormLoadedDataView(FormDataIsLoaded)
            ReportDate(txtEndingMonth, SU.Fields.WeekEnding)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            ' Runs even when the base load fails, so the loaded flag is recorded and the busy
            ' state always clears.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")

        End Try
    End Sub

    Protected Overrides Sub CreateReportFile()

        With dlgReportToDisk
            .DefaultExt = "xls"
            .Filter = "Spreadsheet|*.xls|All Files|*.*"
            .FilterIndex = 1
            .FileName = "IMRF.XLS"

            ' A cancelled dialog writes nothing.
            If .ShowDialog = DialogResult.OK Then
                ReportToDisk(.FileName)
            End If

        End With

    End Sub

    Private Sub ReportToDisk(ByVal FileName As String)
        Dim ds As DataSet
        Dim dv As DataView
        Dim i As Integer
        Dim fpReport As SasControls.SuSpread
        Dim drvData As DataRowView

        Try
            ds = BusLayer.GetDataSet(SU.Procedures.Select.PayrollStateReportILIMRF.ToString)
            ' With no rows no file is created, and the Finally block still calls FormBusy(False).
            If EVDEREL.EVDERELData.RowCount(ds) = 0 Then
                MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
                Exit Sub
            End If

            FormBusy(True, "Creating report file...")
            fpReport = New SasControls.SuSpread
            ' The template supplies the sheet layout; data starts at row 1 because i is
            ' incremented before its first use, leaving row 0 to the template.
            fpReport.OpenExcel(IO.Path.Combine(Application.StartupPath, "IMRF.ar"))
            fpReport.ActiveSheetIndex = 0
            dv = New DataView(ds.Tables(0), "", _
                SU.Fields.NameLast.ToString & "," & SU.Fields.NameFirst.ToString, DataViewRowState.CurrentRows)
            i = 0
            For Each drvData In dv
                i += 1

                With fpReport.ActiveSheet
                    .Cells(i, 0).Text = txtEmployerNumber.TextBoxText                                                                               ' A = Employer Unit
                    ' Slicing by position expects MM/YYYY text: chars 0-1 give the month and chars
                    ' 3-6 the year. Shorter text makes Substring throw, which the generic catch
                    ' logs.
                    .Cells(i, 1).Text = txtEndingMonth.TextBoxText.Substring(0, 2)                                                                  ' B = Report Month
                    .Cells(i, 2).Text = txtEndingMonth.TextBoxText.Substring(3, 4)                                                                  ' C = Report Year
                    ' Non-digits are stripped and the result is padded to width 9, so "12-3"
                    ' becomes "123" padded. The name cell then uppercases both parts and keeps
                    ' only letters, so "o'x" and "a b" give "OX,AB".
                    .Cells(i, 3).Text = EVDEREL.EVDERELStrings.PadRight(Regex.Replace( _
                        EVDEREL.EVDERELStrings.StringValue(drvData.Row, SU.Fields.SocSecNbr.ToString), "[^0-9]", ""), 9)                                    ' D = Ssn

                    ' E = Name
                    .Cells(i, 4).Text = Regex.Replace(EVDEREL.EVDERELStrings.StringValue(drvData.Row, SU.Fields.NameLast.ToString).ToUpper, _
                        "[^A-Z]", "") & "," & Regex.Replace( _
                        EVDEREL.EVDERELStrings.StringValue(drvData.Row, SU.Fields.NameFirst.ToString).ToUpper, "[^A-Z]", "")

                    .Cells(i, 5).Text = EVDEREL.EVDERELStrings.StringValue(drvData.Row, SU.Fields.Material.ToString)                                        ' F = MaterialNumber
                    .Cells(i, 6).Text = EVDEREL.EVDERELStrings.StringValue(drvData.Row, "PlanType")                                                         ' G = UploadPlan
                    .Cells(i, 7).Text = EVDEREL.EVDERELStrings.StringValue(drvData.Row, "CurrentMonthWages")                                                ' H = MonthTotal
                    ' Member contributions win when nonzero; otherwise voluntary additional
                    ' contributions fill column I, so 0 and 25 give 25.
                    If EVDEREL.EVDERELNumbers.DecimalValue(drvData.Row, "CurrentMemberContributions") <> 0 Then
                        .Cells(i, 8).Text = EVDEREL.EVDERELStrings.StringValue(drvData.Row, "CurrentMemberContributions")                                   ' I = MonthEeTotal
                    Else
                        .Cells(i, 8).Text = EVDEREL.EVDERELStrings.StringValue(drvData.Row, "VoluntaryAdditionalContributions")                                   ' I = MonthEeTotal
                    End If
                End With

            Next

            ' The sheet is unprotected before saving.
            fpReport.ActiveSheet.Protect = False
            fpReport.SaveExcel(FileName, FarPoint.Excel.ExcelSaveFlags.NoFlags)

            FormBusy(False, FileName & " created.")

        Catch ex As Security.SecurityException
            ' Security and access failures get the same rights message, IO errors show their own
            ' text, and anything else is logged.
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)

        Catch ex As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)

        Catch ex As IO.IOException
            MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            ' Clears the busy state on every path, including the empty-data exit.
            FormBusy(False)

        End Try

    End Sub

    Protected Overrides Sub SetReferenceTables()

        Dim dt As DataTable

        Try
            dt = New DataTable("PlanCode")
            dt.Columns.Add(New DataColumn("Code", GetType(String)))
            dt.Columns.Add(New DataColumn("Description", GetType(String)))
            ' Only these two plan codes are offered.
            dt.Rows.Add(New Object() {"RG01", "Regular Tier 1"})
            dt.Rows.Add(New Object() {"RG03", "Regular Tier 2"})
            dt.AcceptChanges()

            With txtDefault
                .ValueMember = "Code"
                .DisplayMember = "Code"
                ' Key and text both bind to the control's own data field, and Code serves as both
                ' value and display.
                .KeyFieldName = .DataFieldName
                .TextFieldName = .DataFieldName
                .SearchDataView = New DataView(dt)
            End With

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

End Class
