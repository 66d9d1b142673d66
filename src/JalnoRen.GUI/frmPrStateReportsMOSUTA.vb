' Builds a state unemployment wage report and exports it as a fixed-width data file.
' CreateReportGrid reads rows from a stored procedure and copies them into a "SutaReport" table.
' Its columns come from colReportColumns, which SetReportColumns fills once. The grid's DataView
' carries the data from that step to CreateSutaFile, which writes one line per row to the file the
' user picks in CreateReportFile. If the view/edit tab is not selected, the export rebuilds the
' grid first.
Option Compare Text
Option Strict On
Option Explicit On 

Imports System.IO
Imports System.Security
Imports System.Security.Permissions
Imports EVDERELStrings = EVDEREL.EVDERELStrings
Imports EVDERELNumbers = EVDEREL.EVDERELNumbers
Imports EVDERELDates = EVDEREL.EVDERELDates

<CLSCompliant(False)> Public Class frmPrStateReportsMOSUTA
    Inherits frmPrStateReports

    ''' <summary>
    ''' Column definitions keyed by column name. They are filled only when the dictionary is empty,
    ''' because adding an existing key again would throw.
    ''' </summary>
    Protected colReportColumns As New Dictionary(Of String, ReportColumns)

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Skips business-layer setup when the form is opened in the designer.
        If Me.DesignMode Then
            Return
        End If

        SetBusinessLayers(False, False, False, False, True, True, True)
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ' Shows the Create Report File tool for this report before the base class loads its
            ' data.
            Me.barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True

            MyBase.FormLoadedDataView(FormDataIsLoaded)
            ReportDate(txtEndingQuarter, SU.Fields.DateFirstWorked)
        Catch ex As Exception
            Me.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Runs even after an error, so the loaded flag is always recorded and the busy state
            ' is always cleared.
            bolFormDataIsLoaded = FormDataIsLoaded
            Me.FormBusy(False, "")
        End Try
    End Sub

    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        SaveAdditionalUnemployment(e)
    End Sub

    Protected Overrides Sub CreateReportFile()
        With Me.dlgReportToDisk
            .DefaultExt = "dat"
            .Filter = "dat (ASCII data)|*.dat|All Files|*.*"
            .FilterIndex = 1
            .FileName = "WAGE.DAT"

            ' The file is written only when the user confirms a file name. Cancelling does
            ' nothing.
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                CreateSutaFile()
            End If
        End With

    End Sub

    Private Sub CreateSutaFile()
        ' On the view/edit tab, the grid's current contents, including any edits, are exported as
        ' they are. From any other tab the grid is rebuilt first, and a failed build stops the
        ' export.
        If Me.tcReport.SelectedTab.Key <> Me.tpViewEditData.Tab.Key Then
            If Not CreateReportGrid() Then
                Return
            End If
        End If

        If Me.grdReportData.DataView.Count = 0 Then
            MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
            Exit Sub
        End If

        Dim stuReportStream As StreamWriter = Nothing
        Dim dvReport As DataView
        Dim fileStream As FileStream
        Dim drv As DataRowView
        Dim strQuarterDate As String
        Dim strLine As String
        Dim dtEmployeeDOB As Date

        Try
            FormBusy(True, "Creating report file...")

            ' Creating and closing the file first makes access errors surface here, where the
            ' catches below turn them into messages.
            fileStream = File.Create(Me.dlgReportToDisk.FileName)
            fileStream.Close()
            stuReportStream = New StreamWriter(Me.dlgReportToDisk.FileName)

            '***Write the detail items
            dvReport = New DataView(Me.grdReportData.DataView.Table)
            ' Uses the same first-name, last-name order as CreateReportGrid.
            dvReport.Sort = SU.Fields.FirstName.ToString & "," & SU.Fields.LastName.ToString

            For Each drv In dvReport
                ' Without a separation date the field is six zeros. A date of 5 March 2024 gives
                ' "030524".
                strQuarterDate = "000000"
                If drv("SeparationDate") IsNot System.DBNull.Value Then
                    dtEmployeeDOB = CType(drv("SeparationDate"), Date)
                    strQuarterDate = dtEmployeeDOB.ToString("MMddyy")
                End If

                ' Record layout: "4", SSN (9), account (15), quarter (3), last name (9), first
                ' name (16), wages (9, zero-filled), probation code (1), date (6) and "000". When
                ' each field fills exactly its width, a line is 72 characters.
                strLine = "4" & EVDEREL.EVDERELStrings.PadRight(EVDEREL.EVDERELStrings.StringValue(drv.Row, _
                                                    SU.Fields.SocialSecurityNumber.ToString), 9)
                strLine &= EVDEREL.EVDERELStrings.PadRight(EVDEREL.EVDERELStrings.StringValue(drv.Row, _
                                                    "EmployerAccountNumber"), 15)
                strLine &= EVDEREL.EVDERELStrings.PadRight(EVDEREL.EVDERELStrings.StringValue(drv.Row, _
                                                    "Quarter"), 3)
                strLine &= EVDEREL.EVDERELStrings.PadRight(EVDEREL.EVDERELStrings.StringValue(drv.Row, _
                                                    SU.Fields.LastName.ToString), 9)
                strLine &= EVDEREL.EVDERELStrings.PadRight(EVDEREL.EVDERELStrings.StringValue(drv.Row, _
                                                    SU.Fields.FirstName.ToString), 16)
                strLine &= EVDEREL.EVDERELNumbers.ZeroFill(drv.Row, "QuarterWages", 9)
                strLine &= EVDEREL.EVDERELStrings.PadRight(EVDEREL.EVDERELStrings.StringValue(drv.Row, _
                                                    "ProbationCode"), 1)
                strLine &= strQuarterDate
                strLine &= "000"

                stuReportStream.WriteLine(strLine)
            Next

            ' Closing here flushes the file before the success message. The Finally block only
            ' closes again on paths that skipped this.
            stuReportStream.Close()

            FormBusy(False, dlgReportToDisk.FileName & " created.")
        Catch ex As SecurityException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As IOException
            MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            FormBusy(False)

            ' Calling Close on a writer that is already closed has no effect, so this only matters
            ' when an exception skipped the close above.
            If stuReportStream IsNot Nothing Then
                stuReportStream.Close()
            End If
        End Try
    End Sub

    Private Sub SetReportColumns()
        Try
            ' The trailing widths repeat the field widths used in CreateSutaFile. QuarterWages and
            ' SeparationDate are given only a type.
            colReportColumns.Add(SU.Fields.SocialSecurityNumber.ToString, New ReportColumns("Social Security Number", GetType(String), True, True, Nothing, 9))
            colReportColumns.Add("EmployerAccountNumber", New ReportColumns("", GetType(String), True, True, Nothing, 15))
            colReportColumns.Add("Quarter", New ReportColumns("", GetType(String), True, True, Nothing, 3))
            colReportColumns.Add(SU.Fields.LastName.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 9))
            colReportColumns.Add(SU.Fields.FirstName.ToString, New ReportColumns("", GetType(String), True, True, Nothing, 16))
            colReportColumns.Add("QuarterWages", New ReportColumns(GetType(Decimal)))
            colReportColumns.Add("ProbationCode", New ReportColumns("", GetType(String), True, True, Nothing, 1))
            colReportColumns.Add("SeparationDate", New ReportColumns(GetType(Date)))
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    Protected Overrides Sub ViewEditData()
        If CreateReportGrid() Then
            ResetGridColumns(Me.grdReportData, colReportColumns, ResetGridColumnsOption.Display)
        End If
    End Sub

    Private Function CreateReportGrid() As Boolean
        Try
            Dim dsReportData As DataSet
            Dim dtSUTAReportData As DataTable
            Dim drSUTAReportData As DataRow
            Dim drvLoop As DataRowView
            Dim dvReportData As DataView
            Dim strSSN As String
            Dim intRecordNumber As Integer
            Dim def As DataColumn

            ' Data is fetched before the busy message appears, so a failure here skips straight to
            ' the catch.
            dsReportData = BusLayer.GetDataSet(SU.Procedures.Select.PrStateReportsMOSUTA.ToString)

            FormBusy(True, "Generating report...")

            If colReportColumns.Count = 0 Then
                SetReportColumns()
            End If

            dtSUTAReportData = New DataTable("SutaReport")
            SetTableColumns(dtSUTAReportData, colReportColumns)

            ' The account number and quarter are set as column defaults rather than per row, so
            ' every row added below gets the same values from the form.
            def = dtSUTAReportData.Columns("EmployerAccountNumber")
            def.DefaultValue = EVDERELStrings.PadRight(txtEmployerAccountNumber.TextBoxText, 15)
            def = dtSUTAReportData.Columns("Quarter")
            ' With YearStart 2, an ending date in May 2024 gives "224".
            def.DefaultValue = FormatQuarter(EVDERELDates.DateValue(txtEndingQuarter.TextBoxText), 2)

            dvReportData = New DataView(dsReportData.Tables(0))
            dvReportData.Sort = SU.Fields.FirstName.ToString & "," & SU.Fields.LastName.ToString

            intRecordNumber = 0
            For Each drvLoop In dvReportData
                strSSN = EVDERELStrings.StringValue(drvLoop.Row, SU.Fields.SocialSecurityNumber.ToString)

                ' Any SSN that is not exactly 9 characters is replaced by a running count padded
                ' with zeros. The third such row gets "000000003". Valid SSNs do not advance the
                ' count.
                If strSSN.Length <> 9 Then
                    intRecordNumber += 1
                    strSSN = EVDEREL.EVDERELStrings.PadLeft(intRecordNumber.ToString, 9, "0"c)
                End If

                drSUTAReportData = dtSUTAReportData.NewRow

                drSUTAReportData(SU.Fields.SocialSecurityNumber.ToString) = strSSN
                ' Names are cut to the 9- and 16-character widths of the file fields.
                drSUTAReportData(SU.Fields.LastName.ToString) = EVDERELStrings.Left(EVDERELStrings.StringValue(drvLoop.Row, SU.Fields.LastName.ToString), 9)
                drSUTAReportData(SU.Fields.FirstName.ToString) = EVDERELStrings.Left(EVDERELStrings.StringValue(drvLoop.Row, SU.Fields.FirstName.ToString), 16)
                drSUTAReportData("QuarterWages") = drvLoop("QuarterWages")
                drSUTAReportData("ProbationCode") = drvLoop("ProbationCode")
                drSUTAReportData("SeparationDate") = drvLoop("SeparationDate")
                dtSUTAReportData.Rows.Add(drSUTAReportData)
            Next

            ' The grid now holds this table, which CreateSutaFile reads back through the grid's
            ' DataView.
            Me.grdReportData.DataView = dtSUTAReportData.DefaultView
            Me.grdReportData.ColumnFormat()

            ' After a logged exception the function reaches its end without a Return, so it yields
            ' False and callers stop.
            Return True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False, "")
        End Try
    End Function

    ''' <summary>
    ''' Returns the quarter digit followed by the year string from position YearStart onward.
    ''' November 2023 with YearStart 2 gives "423". Months 10 to 12 fall to Case Else. A YearStart
    ''' longer than the year string makes Substring throw.
    ''' </summary>
    Protected Function FormatQuarter(ByVal datevalue As Date, ByVal YearStart As Integer) As String
        Select Case datevalue.Month
            Case 1, 2, 3
                Return "1" & datevalue.Year.ToString.Substring(YearStart)
            Case 4, 5, 6
                Return "2" & datevalue.Year.ToString.Substring(YearStart)
            Case 7, 8, 9
                Return "3" & datevalue.Year.ToString.Substring(YearStart)
            Case Else
                Return "4" & datevalue.Year.ToString.Substring(YearStart)
        End Select
    End Function


End Class
