' Builds an unemployment wage report from employee wage data and exports it as a CSV file in one
' of two layouts, chosen by whether the ending month closes a calendar quarter. ReportingPeriod
' sets the reporting-period box to "Month" or "Quarter" after the form data loads and again each
' time the ending month is validated. That value then decides how SaveAdditional fills the saved
' dates, which file name the save dialog proposes, and which line layout CreateSutaFile writes.
' CreateReportGrid fills the grid from a stored procedure using the column set in
' colReportColumns, and both viewing and exporting read from that grid. Option Compare Text makes
' every string comparison here case-insensitive.
Option Compare Text

Imports System.Text.RegularExpressions
Imports JalnoRen.SasControls
Imports NortaNix

Partial Public Class frmPrStateReportsILSUTA
    Inherits JalnoRen.GUI.frmPrStateReports
    ''' <summary>
    ''' Keyed by column name and filled only once, the first time CreateReportGrid finds it empty; a
    ''' second SetReportColumns call would throw on the duplicate keys, which the Count check
    ''' prevents.
    ''' </summary>
    Protected colReportColumns As New Dictionary(Of String, ReportColumns)

    Private Sub frmPrStateReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If DesignMode = True Then
            Exit Sub
        End If

        Call SetBusinessLayers(False, False, False, False, True, True, True)

    End Sub
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

        Try
            barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
            barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True
            MyBase.FormLoadedDataView(FormDataIsLoaded)

            ' The period is derived only after the ending month has been filled, so it reflects
            ' the loaded date.
            Call ReportDate(txtEndingMonth, SU.Fields.PayControl_EndingDate)
            Call ReportingPeriod()

        Catch ex As Exception
            Call LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs even when an error was logged, so the loaded flag is recorded and the busy
            ' state is cleared.
            bolFormDataIsLoaded = FormDataIsLoaded
            Call FormBusy(False, "")
        End Try

    End Sub
    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)

        ' Anything other than "Month", including "Quarter", goes down the non-monthly path.
        If txtReportingPeriod.TextBoxText = "Month" Then
            Call SaveMonthlyUnemployment(e)
        Else
            Call SaveAdditionalUnemployment(e)
        End If

    End Sub

    Private Sub SaveMonthlyUnemployment(ByVal e As DataEventArgs)

        Try

            ' Only the report-options group is rewritten; the month and year-to-date range fields
            ' are all derived from the single ending-month value read from the row.
            If e.DataGroup = Me.tpReportOptions.Tab.Key Then

                mdatReportDate = EVDEREL.EVDERELDates.DateValue(e.SelectedDataRow, SU.Fields.PayControl_EndingMonth.ToString, True, False)
                e.SelectedDataRow(SU.Fields.PayControl_BeginningDate.ToString) = EVDEREL.EVDERELDates.FirstOfMonth(mdatReportDate)
                e.SelectedDataRow(SU.Fields.PayControl_EndingDate.ToString) = EVDEREL.EVDERELDates.EndOfMonth(mdatReportDate)
                e.SelectedDataRow(SU.Fields.PayControl_YearToDateBeginningDate.ToString) = EVDEREL.EVDERELDates.FirstOfCalendar(mdatReportDate)
                e.SelectedDataRow(SU.Fields.PayControl_YearToDateEndingDate.ToString) = EVDEREL.EVDERELDates.EndOfCalendar(mdatReportDate)

            End If

        Catch ex As Exception
            Call LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    Protected Overrides Sub CreateReportFile()

        ' An empty period means ReportingPeriod found the ending month invalid, so no dialog is
        ' shown.
        If txtReportingPeriod.TextBoxText = "" Then
            Exit Sub
        End If

        With dlgReportToDisk
            .DefaultExt = "csv"
            .Filter = "Comma Separated Values|*.csv"
            .FilterIndex = 1

            Select Case txtReportingPeriod.TextBoxText
                Case "Month"
                    ' MMyyyy gives two-digit month then four-digit year, so July 2024 proposes
                    ' ILUIMonthlyWage072024_01.csv.
                    .FileName = "ILUIMonthlyWage" & txtEndingMonth.DateValue().ToString("MMyyyy") & "_01.csv"
                Case "Quarter"
                    .FileName = "WageReport.csv"
            End Select

            ' The user may change the name in the dialog, which is why CreateSutaFile rechecks the
            ' extension.
            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                Call CreateSutaFile(.FileName)
            End If

        End With

    End Sub

    Private Sub CreateSutaFile(ByVal FileName As String)

        ' On the view/edit tab the grid's current contents are exported as they stand; from any
        ' other tab the data is rebuilt first, and a failed rebuild stops the export.
        If tcReport.SelectedTab.Key <> tpViewEditData.Tab.Key Then
            If CreateReportGrid() = False Then
                Exit Sub
            End If
        End If

        If grdReportData.DataView.Count = 0 Then
            MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
            Exit Sub
        End If

        'Make sure file is correct type
        If FileName.ToLower.EndsWith(".csv") = False Then
            MessageBox.Show("Invalid file extension.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim swWriter As IO.StreamWriter = Nothing
        Dim dvView As DataView
        Dim fsFileStream As IO.FileStream
        Dim strFileLine As String
        Dim decTotalEarnings As Decimal
        Dim drView As DataRowView

        Try

            Call FormBusy(True, "Creating report file...")

            ' Creating and closing the file first makes path or permission errors surface before
            ' any writing starts; the StreamWriter then overwrites it.
            fsFileStream = IO.File.Create(FileName)
            fsFileStream.Close()

            swWriter = New IO.StreamWriter(FileName)

            ' A fresh view over the grid's table ignores any sort set in the grid, so rows are
            ' written by first name, then last name.
            dvView = New DataView(grdReportData.DataView.Table)
            dvView.Sort = SU.Fields.Employee_FirstName.ToString & "," & SU.Fields.Employee_LastName.ToString

            If txtReportingPeriod.TextBoxText = "Month" Then

                ' Monthly files start with one header line: E, the SSO user id with all non-digits
                ' stripped (for example "12-345" becomes "12345"), the employer account number,
                ' the GrossWages total of the whole table, and 0.
                decTotalEarnings = EVDEREL.EVDERELData.DataTableTotal(dvView.Table, "", "GrossWages")
                strFileLine = "E," & Regex.Replace(BusLayer.SystemDataRead(SU.SystemFields.SU.SsoUserId.ToString, SU.LookUpValues.Modules.EVDEREL), "[^0-9]", "") & "," & txtEmployerAccountNumber.TextBoxText & "," & decTotalEarnings & ",0"
                swWriter.WriteLine(strFileLine.ToString)

            End If

            ' Monthly rows are S,last,first,SSN,wages. Quarterly rows are SSN,first,last,middle
            ' initial,wages and have no header line.
            For Each drView In dvView

                If txtReportingPeriod.TextBoxText = "Month" Then
                    strFileLine = "S" & "," &
                                  EVDEREL.EVDERELStrings.StringValue(drView.Row, SU.Fields.Employee_LastName.ToString) & "," &
                                  EVDEREL.EVDERELStrings.StringValue(drView.Row, SU.Fields.Employee_FirstName.ToString) & "," &
                                  EVDEREL.EVDERELStrings.StringValue(drView.Row, SU.Fields.Employee_SocialSecurityNumber.ToString) & "," &
                                  EVDEREL.EVDERELNumbers.DecimalValue(drView.Row, "GrossWages")
                Else
                    strFileLine = EVDEREL.EVDERELStrings.StringValue(drView.Row, SU.Fields.Employee_SocialSecurityNumber.ToString) & "," &
                                  EVDEREL.EVDERELStrings.StringValue(drView.Row, SU.Fields.Employee_FirstName.ToString) & "," &
                                  EVDEREL.EVDERELStrings.StringValue(drView.Row, SU.Fields.Employee_LastName.ToString) & "," &
                                  EVDEREL.EVDERELStrings.StringValue(drView.Row, SU.Fields.Employee_MiddleName.ToString) & "," &
                                  EVDEREL.EVDERELNumbers.DecimalValue(drView.Row, "GrossWages")
                End If

                swWriter.WriteLine(strFileLine.ToString)

            Next

            ' If an exception skips this line, the Finally block still closes the writer.
            swWriter.Close()

            Call FormBusy(False, FileName & " created.")

        Catch ex As Security.SecurityException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As IO.IOException
            MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle)
        Catch ex As Exception
            Call LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            Call FormBusy(False)
            If Not swWriter Is Nothing Then swWriter.Close()
        End Try

    End Sub
    Private Sub SetReportColumns()

        Try

            ' Fixes both the grid columns and their order; the width of 1 on the middle-initial
            ' column matches the single character CreateReportGrid keeps.
            colReportColumns.Add(SU.Fields.Employee_SocialSecurityNumber.ToString, New ReportColumns("Social Security Number", GetType(String), True, True, Nothing, 11))
            colReportColumns.Add(SU.Fields.Employee_FirstName.ToString, New ReportColumns(GetType(String)))
            colReportColumns.Add(SU.Fields.Employee_LastName.ToString, New ReportColumns(GetType(String)))
            colReportColumns.Add(SU.Fields.Employee_MiddleName.ToString, New ReportColumns("Middle Initial", GetType(String), True, True, Nothing, 1))
            colReportColumns.Add("GrossWages", New ReportColumns(GetType(Decimal)))

        Catch ex As Exception
            Call LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    Protected Overrides Sub ViewEditData()

        ' Display columns are reset only when the grid was actually rebuilt.
        If CreateReportGrid() = True Then
            ResetGridColumns(grdReportData, colReportColumns, frmPrStateReports.ResetGridColumnsOption.Display)
        End If

    End Sub
    Private Function CreateReportGrid() As Boolean
        Dim dsData As DataSet
        Dim dtReport As DataTable
        Dim drReport As DataRow
        Dim dvView As DataView
        Dim drView As DataRowView

        Try
            Call FormBusy(True, "Creating report file...")

            ' The first table returned is read in full, and its rows are re-sorted by first then
            ' last name below.
            dsData = BusLayer.GetDataSet(SU.Procedures.Select.UI_GetEmployeeWages.ToString)

            If colReportColumns.Count = 0 Then
                Call SetReportColumns()
            End If

            dtReport = New DataTable("SutaReport")
            Call SetTableColumns(dtReport, colReportColumns)

            dvView = New DataView(dsData.Tables(0))
            dvView.Sort = SU.Fields.Employee_FirstName.ToString & "," & SU.Fields.Employee_LastName.ToString

            For Each drView In dvView

                drReport = dtReport.NewRow
                ' The SSN goes through FormatSSN here, so exported files carry that formatted
                ' value and not the raw column.
                drReport(SU.Fields.Employee_SocialSecurityNumber.ToString) = EVDEREL.EVDERELStrings.FormatSSN(drView.Item(SU.Fields.Employee_SocialSecurityNumber.ToString))
                drReport(SU.Fields.Employee_LastName.ToString) = EVDEREL.EVDERELStrings.StringValue(drView.Row, SU.Fields.Employee_LastName.ToString)
                drReport(SU.Fields.Employee_FirstName.ToString) = EVDEREL.EVDERELStrings.StringValue(drView.Row, SU.Fields.Employee_FirstName.ToString)
                ' Only the first character of the middle name is kept, to fit the Middle Initial
                ' column.
                drReport(SU.Fields.Employee_MiddleName.ToString) = EVDEREL.EVDERELStrings.Left(EVDEREL.EVDERELStrings.StringValue(drView.Row, SU.Fields.Employee_MiddleName.ToString), 1)
                ' Wages are copied unchanged; the monthly header total is later summed from this
                ' column.
                drReport("GrossWages") = drView.Item("GrossWages")
                dtReport.Rows.Add(drReport)

            Next

            grdReportData.DataView = dtReport.DefaultView
            grdReportData.ColumnFormat()

            ' True is returned only on success; after a logged exception the function ends with
            ' the default False, which makes CreateSutaFile stop.
            Return True

        Catch ex As Exception
            Call LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            Call FormBusy(False, "")
        End Try

    End Function

    Private Sub txtEndingMonth_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtEndingMonth.TextBoxValidated

        ' Each accepted change to the ending month re-derives the reporting period.
        Call ReportingPeriod()

    End Sub

    Private Sub ReportingPeriod()

        Try

            If txtEndingMonth.IsValid Then
                ' Quarter-end months select "Quarter" (month 6 gives Quarter) and any other month
                ' selects "Month" (month 5 gives Month); NewData is called only when the value
                ' would change.
                Select Case txtEndingMonth.DateValue.Month
                    Case 3, 6, 9, 12
                        If txtReportingPeriod.TextBoxText <> "Quarter" Then
                            txtReportingPeriod.NewData("Quarter", ValidationCodes.Valid)
                        End If
                    Case Else
                        If txtReportingPeriod.TextBoxText <> "Month" Then
                            txtReportingPeriod.NewData("Month", ValidationCodes.Valid)
                        End If
                End Select
            Else
                ' Clearing the period makes CreateReportFile exit without offering a file.
                txtReportingPeriod.TextBoxText = ""
            End If

        Catch ex As Exception
            Call LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

End Class
