' Builds a retirement contribution report from business-layer data, shows it in a grid and exports
' it into a spreadsheet template. Loading the form sets up the business layers, then the menu
' tools and the report date. CreateReportGrid fetches the data into grdReportData, which is the
' state the export shares. CreateReportFile asks for a target file and hands it to ReportToDisk,
' which reloads the grid unless the data tab is open and writes one template row per record.
' Option Compare Text makes string comparisons in this file case-insensitive, including the tab
' key check before export.
Option Compare Text

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Excel
Imports System.Security
Imports System.IO
Imports System.Text.RegularExpressions

Imports JalnoRen.SasControls
Imports NortaNix

Partial Public Class frmPrStateReportsKCRet
    Inherits frmPrStateReports

    Protected colReportColumns As New Dictionary(Of String, ReportColumns)

    Private Sub FormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' The designer also raises Load, and business-layer setup must not run there.
        If Me.DesignMode Then Exit Sub

        SetBusinessLayers(False, True, False, False, True, False, True)
    End Sub

    ' *****************************************************************************
    '   Routine:        FormLoadedDataView
    '
    '   Description:    Set up the form for use.
    '
    '   Parameters:     ByVal FormDataIsLoaded As Boolean - True if data has been loaded
    '
    '   Returns:        Nothing
    '
    '   Notes:          Automatically called after any class initialization
    '
    ' *****************************************************************************
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ' The export and options tools are made visible here before the base class finishes
            ' its own setup.
            barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
            barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True
            MyBase.FormLoadedDataView(FormDataIsLoaded)

            ReportDate(txtEndingMonth, SU.Fields.PrState_Quarter_End)
        Catch err As Exception
            LogError(err, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs even when setup throws, so the loaded flag is always recorded and the busy
            ' state is always cleared.
            bolFormDataIsLoaded = FormDataIsLoaded

            FormBusy(False, "")
        End Try
    End Sub

    ' *****************************************************************************
    '   Routine:        CreateReportFile
    '
    '   Description:    Driver for actually creating the report file.
    '
    '   Parameters:     Nothing
    '
    '   Returns:        Nothing
    '
    '   Notes:          Provides file dialog box
    '
    ' *****************************************************************************
    Protected Overrides Sub CreateReportFile()

        With dlgReportToDisk
            .DefaultExt = "xls"
            .Filter = "Spreadsheet|*.xls|All Files|*.*"
            .FilterIndex = 1
            ' Spaces are removed from the customer name for the suggested file name, so "North
            ' Side" becomes "NorthSide.xls".
            .FileName = SystemSettings.CustomerName.Replace(" ", "") & ".xls"

            If .ShowDialog = DialogResult.OK Then
                ReportToDisk(.FileName)
            End If
        End With
    End Sub

    ' *****************************************************************************
    '   Routine:        ReportToDisk
    '
    '   Description:    Create the actual report file.
    '
    '   Parameters:     ByVal Filename As String - Name of file to create
    '
    '   Returns:        nothing
    '
    '   Notes:          Driver is CreateReportFile
    '                   Uses a template.
    '
    ' *****************************************************************************
    Private Sub ReportToDisk(ByVal FileName As String)
        Try

            ' When the data tab is not selected, the grid may not hold current data, so it is
            ' rebuilt first. A False result means the load failed and was logged, so the export
            ' stops; Finally still clears the busy state.
            If tcReport.SelectedTab.Key <> tpViewEditData.Tab.Key Then
                If Not CreateReportGrid() Then Exit Sub
            End If

            ' A separate view over the grid's table with no row filter sorts rows by last name and
            ' then first name, whatever sort the grid shows. CurrentRows includes edits made in
            ' the grid and leaves out deleted rows.
            Dim dv As New DataView(Me.grdReportData.DataView.Table, "", SU.Fields.Last_Name.ToString & "," & SU.Fields.DePr_FirstName.ToString, _
                DataViewRowState.CurrentRows)

            If dv.Count = 0 Then
                MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
                Exit Sub
            End If

            FormBusy(True, "Creating report file...")

            Dim sheetView As FarPoint.Win.Spread.SheetView
            Using fss1 As New SasControls.SuSpread

            Dim ctTextType As FarPoint.Win.Spread.CellType.TextCellType

            ' The template file is read from the application's startup folder, so its header rows
            ' and layout come with the output.
            fss1.OpenExcel(IO.Path.Combine(Application.StartupPath, "KansasCityRet.ar"))

            fss1.ActiveSheetIndex = 0
            sheetView = fss1.ActiveSheet

            ctTextType = New FarPoint.Win.Spread.CellType.TextCellType()
            ctTextType.CharacterSet = 0
            ' The range spans rows 0 through dv.Count + 2 and columns 0 through 30, which covers
            ' the three template rows and every data row. As text cells, digit-only values keep
            ' their leading zeros and are not turned into numbers.
            sheetView.Cells(0, 0, dv.Count + 2, 30).CellType = ctTextType

            ' The counter is increased before each write, so the first record lands on row index 3
            ' and rows 0 to 2 stay as template headers.
            Dim rowCurrent As Integer = 2

            For Each drv As DataRowView In dv
                rowCurrent += 1
                ' Dates are written as eight digits: year, then month, then day.
                sheetView.Cells(rowCurrent, 0).Text = EVDEREL.EVDERELDates.Format(drv.Item("PayDate"), "yyyyMMdd")
                ' Only the digits of the employer ID are kept, so any dashes or spaces are
                ' dropped.
                sheetView.Cells(rowCurrent, 2).Text = RegEx.Replace(EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.PrDP_Employer_EmpID.ToString), "[^0-9]", "")
                ' The last name is used as stored and the first name is upper-cased, giving "Doe,
                ' JANE".
                sheetView.Cells(rowCurrent, 4).Text = EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.Last_Name.ToString) & ", " & EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.DePr_FirstName.ToString).ToUpper
                sheetView.Cells(rowCurrent, 5).Text = EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.Address_1.ToString)
                sheetView.Cells(rowCurrent, 6).Text = EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.City.ToString)
                sheetView.Cells(rowCurrent, 7).Text = EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.State_Code.ToString)
                sheetView.Cells(rowCurrent, 8).Text = EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.st_ID.ToString)
                sheetView.Cells(rowCurrent, 9).Text = EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.Country.ToString)
                ' A value like "123-45-6789" becomes "123456789".
                sheetView.Cells(rowCurrent, 11).Text = RegEx.Replace(EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.Social_Security_No.ToString), "[^0-9]", "")
                sheetView.Cells(rowCurrent, 13).Text = EVDEREL.EVDERELDates.Format(drv.Item(SU.Fields.PrDP_Employer_StartDate.ToString), "yyyyMMdd")
                sheetView.Cells(rowCurrent, 15).Text = EVDEREL.EVDERELDates.Format(drv.Item(SU.Fields.EndDate.ToString), "yyyyMMdd")
                sheetView.Cells(rowCurrent, 17).Text = EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.PrDP_Employer_PlanNum.ToString)
                sheetView.Cells(rowCurrent, 19).Text = EVDEREL.EVDERELStrings.StringValue(drv.Row, SU.Fields.PrDP_Employer_JC.ToString)
                ' Amounts become whole cents with no decimal point or separators, so 1234.56 is
                ' written as "123456".
                sheetView.Cells(rowCurrent, 20).Text = (EVDEREL.EVDERELNumbers.DecimalValue(drv.Row, "YearlyContractSalary") * 100D).ToString("###0")
                sheetView.Cells(rowCurrent, 21).Text = (EVDEREL.EVDERELNumbers.DecimalValue(drv.Row, "PeriodEarnings") * 100D).ToString("###0")
                sheetView.Cells(rowCurrent, 22).Text = (EVDEREL.EVDERELNumbers.DecimalValue(drv.Row, "PeriodContribution") * 100D).ToString("###0")
                sheetView.Cells(rowCurrent, 24).Text = EVDEREL.EVDERELStrings.StringValue(drv.Row, "NumberOfPeriodsBeingContributed")
                sheetView.Cells(rowCurrent, 26).Text = EVDEREL.EVDERELStrings.StringValue(drv.Row, "NumberOfPeriodsPerYear")
                ' The formulas use one-based A1 row numbers, hence rowCurrent + 1, so row index 3
                ' gets "V4" and "W4". Columns V and W are indexes 21 and 22, so columns 29 and 30
                ' repeat the period earnings and contribution.
                sheetView.Cells(rowCurrent, 29).Formula = "V" & CStr(rowCurrent + 1)
                sheetView.Cells(rowCurrent, 30).Formula = "W" & CStr(rowCurrent + 1)
            Next

            ' The saved sheet is left unprotected.
            sheetView.Protect = False

            sheetView = Nothing

            fss1.SaveExcel(FileName, ExcelSaveFlags.NoFlagsSet)


            FormBusy(False, FileName & " created.")
            End Using

        Catch err As SecurityException
            ' Both security and access failures while writing the file give the same rights
            ' message. Any other error shows its own text.
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch err As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch err As Exception
            MessageBox.Show(err.Message, SystemSettings.ApplicationTitle)
        Finally
            ' Runs on every path, including the early exits for a failed load or an empty view.
            FormBusy(False)
        End Try
    End Sub

    ' *****************************************************************************
    '   Routine:        ViewEditData
    '
    '   Description:    Produce the report and display it on the screen.
    '                   Overrides method in frmMaint
    '
    '   Parameters:     Nothing
    '
    '   Returns:        Nothing
    '
    '   Notes:          Driver is select event on tab control
    '                   Direct call from toolbar driver
    '
    ' *****************************************************************************
    Protected Overrides Sub ViewEditData()
        ' The Boolean result is not needed here, because CreateReportGrid logs its own failures.
        CreateReportGrid()
    End Sub

    ' *****************************************************************************
    '   Routine:        CreateReportGrid
    '
    '   Description:    Create the datagrid at the bottom of the screen
    '
    '   Parameters:     Nothing
    '
    '   Returns:        True if successful
    '
    '   Notes:          Called from ViewEditData method of ancestor
    '
    ' *****************************************************************************
    Private Function CreateReportGrid() As Boolean
        Try
            FormBusy(True, "Generating report...")

            ' The report data comes from the business layer through the named select procedure.
            Dim Data As DataView = Me.BusLayer.GetDataView(SU.Procedures.[Select].EndOfYearDataKCRetirement.ToString)
            ' This uses the same last-name, first-name order as the export.
            Data.Sort = SU.Fields.Last_Name.ToString & "," & SU.Fields.DePr_FirstName.ToString

            ' ReportToDisk later reads the table behind this view.
            grdReportData.DataView = Data

            ' Only reached when the load succeeds. After an exception the function keeps its
            ' default False, which makes ReportToDisk stop.
            CreateReportGrid = True
        Catch err As Exception
            LogError(err, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False, "")
        End Try
    End Function

End Class
