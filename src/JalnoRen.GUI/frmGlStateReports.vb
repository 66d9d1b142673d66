' Drives the state financial report screens across five tabs: generating reports, reviewing
' missing amounts, budget batches, editing one report in the sprAR spreadsheet, and GASB revenue.
' The fiscal year and year-end date are kept in _ReportYear and _ReportDate, and later queries and
' tab guards read those fields. Each tab gets its business layer only when it is first selected,
' and selecting a tab also reshapes the toolbar and reloads that tab's data. Loading a report
' through StateReportsEdit fills sprAR and _Pages; SetPages turns _Pages into Page menu tools, and
' PrintPages turns it into print ranges. Generating, printing, options and import all call
' MaintSave first, so pending edits are either saved or the action stops. Option Compare Text
' makes every string comparison and Select Case range in this file ignore case.
Option Compare Text

Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
Imports System.Windows.Forms.MessageBoxButtons
Imports System.Windows.Forms.MessageBoxIcon
Imports System.Windows.Forms.DialogResult
Imports EVDEREL
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELStrings
Imports EVDEREL.EVDERELMisc
Imports JalnoRen.SasControls
Imports NortaNix
Imports JalnoRen.Business
Imports Infragistics.Win

<CLSCompliant(False)> _
Public Class frmGlStateReports
    Inherits frmGLMaint
    Protected _ReportDate As Date
    ''' <summary>
    ''' Zero means no year is chosen yet. ReportDate then picks one from the year lookup, and
    ''' SelectedTabChanging blocks leaving the generate tab while it is zero and the year is
    ''' required.
    ''' </summary>
    Protected _ReportYear As Integer = 0
    Protected _StateReportKey As Integer
    ''' <summary>
    ''' Starting rows of the printed pages of the loaded report. Index 0 is never read: SetPages
    ''' starts at 1 and PrintPages at 2, and an upper bound of 0 means the report prints as a single
    ''' range.
    ''' </summary>
    Protected _Pages(0) As Integer
    ''' <summary>
    ''' Toolbar visibility switches that SelectedTabChanged applies. The export switch also shows
    ''' the Options tool on the edit tab.
    ''' </summary>
    Protected _DisplayRunReport As Boolean = True
    Protected _DisplayExport As Boolean = True
    Protected _DisplayOptions As Boolean = False
    ''' <summary>
    ''' Report name of the report being edited or printed. The values G3 to G6 send printing to
    ''' PrintGASBReport and make ReportCopyValues ask about copying amounts.
    ''' </summary>
    Protected _SheetReference As String = ""
    ''' <summary>
    ''' Sent to GenerateStateReport; nothing in this class sets it to anything but False.
    ''' </summary>
    Protected _COOP As Boolean = False
    ''' <summary>
    ''' Total column width that SetSpreadWidth makes each printed GASB page reach by widening the
    ''' heading column.
    ''' </summary>
    Private LANDSCAPE_MAX_WIDTH As Integer = 1000

#Region "FormFields"
    ''' <summary>
    ''' Runs once form data is loaded. It pins the report splitter, finds the main record by
    ''' FormKey, and in Finally always records the loaded flag and clears the busy state, even if
    ''' the find fails. EditReportOptionsGotFocusSkip reads that loaded flag.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Dim e As Exception
        If Me.DesignMode Then Exit Sub
        Try
            splReports.FixPosition()
            ' The parameter name is "@" followed by the enum member's name, so it must match the
            ' select procedure's parameter name.
            SelectParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.FormKey.ToString, FormKey)}
            dcMainDataControl.DataFind()
        Catch ex As Exception
            e = ex
            LogError(e, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Binds only the generate tab at once. A True flag makes another tab visible, but its business
    ''' layer is attached later by SetTabBusinessLayer on first selection; a False flag leaves the
    ''' tab's visibility as it was.
    ''' </summary>
    Protected Sub SetBusinessLayers(ByVal Edit As Boolean, ByVal Missing As Boolean, ByVal Batches As Boolean, ByVal Revenues As Boolean)
        SetBusinessLayer(tpGenerate, tpGenerate.Tab.Key)
        If Edit Then tpEdit.Tab.Visible = True
        If Missing Then tpMissing.Tab.Visible = True
        If Batches Then tpBudgetBatches.Tab.Visible = True
        If Revenues Then tpGASBRevenue.Tab.Visible = True
    End Sub

#End Region

#Region "DataEvents"
    ''' <summary>
    ''' Saves according to the active data group. Budget batches go to their own control, other
    ''' groups go to the base save, and only the edit tab saves the spreadsheet contents through
    ''' StateReportsSave.
    ''' </summary>
    Protected Overloads Overrides Function DataSave(ByVal Clear As Boolean) As DialogResult
        Dim ClearFirstDocument As Boolean
        Dim General As UpdateResults
        Select Case dcMainDataControl.DataGroup
            Case tpEdit.Tab.Key
                ClearFirstDocument = False
                ' Cancel stops the save entirely, Yes sets ClearFirstDocument, and No saves
                ' without it. Forms whose name does not end in GASB always get No, so the flag
                ' stays False for them.
                Select Case ReportCopyValues()
                    Case Cancel
                        Return Cancel
                    Case Yes
                        ClearFirstDocument = True
                End Select
                General = CType(BusLayer, GeneralLedger).StateReportsSave(Me, _StateReportKey, txtFiscalYear.SearchDataRow, txtStateReportNameKey.SearchDataRow, txtReportFund.SearchDataRow, _
                                                        sprAR, ClearFirstDocument)
                ' Success clears the changed flag so the next focus or tab change does not offer
                ' to save again; a failure returns Cancel so callers such as MaintSave stop.
                If General.ErrorNumber = 0 Then
                    StatusMessage("Report is saved.")
                    dcMainDataControl.DataIsChanged = False
                    Return DialogResult.OK
                Else
                    SaveDone(General.ErrorNumber, "Error saving report.", General.ResultMessage)
                    Return Cancel
                End If
            Case tpBudgetBatches.Tab.Key
                Return dcBudgetBatches.DataSaveAll()
            Case Else
                Return MyBase.DataSave(Clear)
        End Select
    End Function

    ''' <summary>
    ''' Adding and editing both pass through DisplayReports before the base handling, so the report
    ''' key and report grid are set for either path.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
        DisplayReports(e)
        MyBase.AddNewAdditional(e)
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        DisplayReports(e)
        MyBase.EditAdditional(e)
    End Sub

    ''' <summary>
    ''' On the generate data group, stores the state report key and builds the selectable report
    ''' list. The Static flag is kept per form instance, so the grid is built only on the first load
    ''' and later loads leave it as it is.
    ''' </summary>
    Protected Overridable Sub DisplayReports(ByVal e As DataEventArgs)
        Static ReportsAdded As Boolean = False
        Dim dtReports As DataTable
        Select Case e.DataGroup
            Case tpGenerate.Tab.Key
                _StateReportKey = IntegerValue(e.EditDataSet, SU.Tables.StateReport.ToString, SU.Fields.StateReportKey.ToString)
                dcMainDataControl.PrimaryKey = _StateReportKey
                If Not ReportsAdded Then
                    ' Works on a copy so the extra Selected column never reaches the edit dataset
                    ' that is saved.
                    dtReports = CType(dcMainDataControl.EditDataSet.Tables(SU.Tables.StateReports.ToString), DataTable).Copy
                    ' New rows start with Selected as DBNull. Filters such as "Selected =True"
                    ' leave those rows out, so only rows the user ticks count.
                    dtReports.Columns.Add(New DataColumn("Selected", GetType(Boolean)))
                    grdReports.DataView = New DataView(dtReports)
                    ReportsAdded = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' On the edit tab, cancelling reloads the report through EditReport, which discards
    ''' spreadsheet edits instead of running the base record cancel.
    ''' </summary>
    Protected Overrides Sub RecordCancel()
        Select Case dcMainDataControl.DataGroup
            Case tpEdit.Tab.Key
                EditReport()
            Case Else
                MyBase.RecordCancel()
        End Select
    End Sub

    ''' <summary>
    ''' After a save on the generate group, re-reads the year and date from the controls. An invalid
    ''' date text sets the time-only literal, which is Date.MinValue, so the generate tab again
    ''' refuses to be left.
    ''' </summary>
    Protected Overrides Sub SaveDone(ByVal e As UpdateEventArgs)
        If e.DataGroup = tpGenerate.Tab.Key Then
            _ReportYear = Convert.ToInt32(txtFiscalYear.TextBoxValue)
            If EVDERELDates.IsDate(txtFiscalYearEndDate.TextBoxText) Then
                _ReportDate = EVDERELDates.DateValue(txtFiscalYearEndDate.TextBoxText)
            Else
                _ReportDate = #12:00:00 AM#
            End If
        End If
        MyBase.SaveDone(e)
    End Sub

    ''' <summary>
    ''' Fills in defaults. With no year it picks from the year lookup sorted newest first; with no
    ''' date text it picks the latest year-end date on or before December 31 of that year. Both
    ''' defaults are written into their controls and mark the record changed so they get saved.
    ''' </summary>
    Protected Overridable Sub ReportDate()
        Dim dvYears As DataView, dvDates As DataView
        Try
            _ReportYear = Convert.ToInt32(txtFiscalYear.TextBoxValue)
            If _ReportYear = 0 Then
                dvYears = New DataView(txtFiscalYear.SearchDataView.Table)
                dvYears.Sort = SU.Fields.RptYear.ToString & " Desc"
                ' Reads RptYear from the view sorted in descending order; if the result is 0,
                ' nothing is written back.
                _ReportYear = IntegerValue(dvYears, SU.Fields.RptYear.ToString)
                If _ReportYear > 0 Then
                    txtFiscalYear.NewData(_ReportYear, ValidationCodes.Valid)
                    dcMainDataControl.DataIsChanged = True
                End If
            End If

            If EVDERELDates.IsDate(txtFiscalYearEndDate.TextBoxText) Then
                _ReportDate = EVDERELDates.DateValue(txtFiscalYearEndDate.TextBoxText)
            End If
            If txtFiscalYearEndDate.TextBoxText = "" AndAlso txtFiscalYearEndDate.SearchDataView IsNot Nothing Then
                dvDates = New DataView(txtFiscalYearEndDate.SearchDataView.Table)
                If _ReportYear > 0 Then
                    ' With year 2023, dates 6/30/2023 and 6/30/2024 filter down to 6/30/2023, and
                    ' the descending sort puts it first. With a year of 0 the filter is skipped,
                    ' so the latest date of all is used.
                    dvDates.RowFilter = SU.Fields.Date.ToString & "<= '12/31/" & _ReportYear.ToString & "'"
                End If
                dvDates.Sort = SU.Fields.Date.ToString & " Desc"
                ' If the filter leaves no rows, indexing row 0 throws; the catch below logs it and
                ' _ReportDate keeps its earlier value.
                _ReportDate = EVDERELDates.DateValue(dvDates(0).Row, SU.Fields.Date.ToString, False, False)
                If txtFiscalYearEndDate.TextBoxText = "" OrElse _ReportDate <> CDate(txtFiscalYearEndDate.TextBoxText) Then
                    txtFiscalYearEndDate.NewData(_ReportDate, _ReportDate, ValidationCodes.Valid)
                    dcMainDataControl.DataIsChanged = True
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Overrides Sub ReportParametersSet(ByRef ReportDefaults As ReportDefaults)
        MyBase.ReportParametersSet(ReportDefaults)
    End Sub

    ''' <summary>
    ''' Returns the import file name of the selected fiscal year, or of the lookup's first row when
    ''' nothing is selected. An empty lookup makes the index access throw to the caller.
    ''' </summary>
    Protected Function GetStateReportFileName() As String
        Dim dataRow As DataRow = txtFiscalYear.SearchDataRow
        If dataRow Is Nothing Then
            dataRow = txtFiscalYear.SearchDataView.Item(0).Row
        End If
        Return StringValue(dataRow, SU.Fields.ImportFileName.ToString)
    End Function

    Private Sub txtFiscalYearEndDate_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtFiscalYearEndDate.TextBoxValidated
        ' A date text that does not parse leaves the previous _ReportDate in place.
        If EVDERELDates.IsDate(txtFiscalYearEndDate.TextBoxText) Then _ReportDate = EVDERELDates.DateValue(txtFiscalYearEndDate.TextBoxText)
    End Sub

    Private Sub txtFiscalYear_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtFiscalYear.TextBoxValidated
        ' Only years above 2000 are stored. For example, 1999 is ignored and the earlier
        ' _ReportYear is kept.
        If txtFiscalYear.TextBoxValue > 2000 Then _ReportYear = IntegerValue(txtFiscalYear.TextBoxValue)
    End Sub

    ''' <summary>
    ''' Checks report and fund selections, then saves (cancelling the save aborts), then generates.
    ''' The changed flag is cleared after every attempt that reaches generation, and Finally clears
    ''' the busy state if an exception left it set.
    ''' </summary>
    Protected Overrides Sub Execute()
        Dim dvReports As DataView
        Dim General As UpdateResults
        Try
            dvReports = New DataView
            If Not ReportsSelected("Execute", dvReports) OrElse Not FundsSelected() Then Exit Sub
            If MaintSave(True, True, False) = Cancel Then Exit Sub
            FormBusy(True, "Generating report...")
            General = GenerateStateReport()
            If General.ErrorNumber = 0 Then
                If tpMissing.Tab.Visible Then
                    ' Selecting the missing tab raises SelectedTabChanged, which runs Missing and
                    ' so shows the rows for the report just generated.
                    tcAR.SelectedTab = tpMissing.Tab
                End If
                FormBusy(False, "Report has been generated.", False)
            Else
                FormBusy(False)
                StatusMessage("Error generating report.", True, General.ResultMessage)
            End If
            dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            If FormIsBusy Then FormBusy(False)
        End Try
    End Sub

    Protected Overridable Function GenerateStateReport() As UpdateResults
        ' Passes the whole report grid table, including its Selected column, so the business layer
        ' can tell which reports were ticked.
        Return CType(BusLayer, GeneralLedger).GenerateStateReport(dcMainDataControl.EditDataSet, Me, txtFiscalYear.SearchDataRow, grdReports.DataView.Table, _COOP)
    End Function

    ''' <summary>
    ''' Returns the chosen reports through dvReports. With the report panel collapsed, every row
    ''' counts and no check is made. With no grid table it returns True and leaves dvReports as the
    ''' caller's empty view. Otherwise at least one ticked row is required, and for CreateReportFile
    ''' only report names 2, A, B and C count.
    ''' </summary>
    Protected Overridable Function ReportsSelected(ByVal ButtonPressed As String, ByRef dvReports As DataView) As Boolean
        If splReports.Panel1Collapsed Then
            dvReports = New DataView(grdReports.DataView.Table)
            Return True
        End If
        If grdReports.DataView Is Nothing OrElse grdReports.DataView.Table Is Nothing Then Return True
        If ButtonPressed = frmMaint.Tools.CreateReportFile.ToString Then
            ' For example, a ticked report named D is left out here and, if it is the only one
            ' ticked, the no-reports message appears.
            dvReports = New DataView(grdReports.DataView.Table, SU.Fields.Selected.ToString & " =True And " & SU.Fields.StateReportName.ToString & " in ('2','A','B','C')", "", DataViewRowState.CurrentRows)
        Else
            dvReports = New DataView(grdReports.DataView.Table, SU.Fields.Selected.ToString & " =True", "", DataViewRowState.CurrentRows)
        End If
        If dvReports.Count < 1 Then
            MessageBox.Show("There are no reports selected.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Checks funds only when the fund panel is shown and its grid has a table. At least one row
    ''' must have a value in one of the numbered columns; otherwise the user gets a message and
    ''' False is returned.
    ''' </summary>
    Private Function FundsSelected() As Boolean
        Dim dvFunds As DataView
        If Not splReports.Panel2Collapsed AndAlso Not grdFunds.DataView Is Nothing AndAlso Not grdFunds.DataView.Table Is Nothing Then
            dvFunds = New DataView(grdFunds.DataView.Table, FundsFilter(), "", DataViewRowState.CurrentRows)
            If dvFunds.Count < 1 Then
                MessageBox.Show("There are no funds selected.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' A row passes when any of the columns named 1 through 30 holds a value. The brackets are
    ''' needed because the column names are numbers. PrintAll reuses this text inside a larger
    ''' filter.
    ''' </summary>
    Private Function FundsFilter() As String
        Return "[1] is not null or [2] is not null or [3] is not null or [4] is not null or [5] is not null or [6] is not null " & _
        "or [7] is not null or [8] is not null or [9] is not null or [10] is not null  or [11] is not null or [12] is not null or [13] is not null or [14] is not null or " & _
        "[15] is not null or [16] is not null or [17] is not null or [18] is not null or [19] is not null or [20] is not null or [21] is not null or [22] is not null or [23] is not null or [24] is not null or " & _
        "[25] is not null or [26] is not null or [27] is not null or [28] is not null or [29] is not null or [30] is not null"
    End Function

    ''' <summary>
    ''' Runs the base handling first and then stops the user leaving the generate tab while the date
    ''' or a required year is missing. Other tabs switch freely. When the change is allowed, the
    ''' target tab is bound before SelectedTabChanged loads its data.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs)
        MyBase.SelectedTabChanging(sender, e)
        Try
            If _ReportDate = Date.MinValue OrElse (_ReportYear = 0 And txtFiscalYear.Required) Then
                If dcMainDataControl.DataGroup = tpGenerate.Tab.Key Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            If Not e.Cancel Then SetTabBusinessLayer(e.Tab.Key)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Binds each tab at most once; a null BusLayer on the tab's main control marks a tab not yet
    ''' bound. Data-control tabs first receive the form's business layer, with InDataEditEvents held
    ''' True around the binding and cleared after.
    ''' </summary>
    Private Sub SetTabBusinessLayer(ByVal TabKey As String)
        Dim e As Exception

        Try
            Select Case TabKey
                Case tpMissing.Tab.Key
                    If grdMissing.BusLayer Is Nothing Then
                        SetBusinessLayer(tpMissing, tpMissing.Tab.Key)
                    End If
                Case tpBudgetBatches.Tab.Key
                    If dcBudgetBatches.BusLayer Is Nothing Then
                        dcBudgetBatches.InDataEditEvents = True
                        dcBudgetBatches.BusLayer = BusLayer
                        SetBusinessLayer(tpBudgetBatches, tpBudgetBatches.Tab.Key)
                        dcBudgetBatches.InDataEditEvents = False
                    End If
                Case tpEdit.Tab.Key
                    'edit tab
                    'spreadsheet
                    If sprAR.BusLayer Is Nothing Then
                        SetBusinessLayer(tpEdit, tpEdit.Tab.Key)
                    End If
                    ' When the grid panel is showing, hides the spreadsheet panel until EditReport
                    ' loads a report.
                    If Not splEdit.Panel1Collapsed Then
                        splEdit.Panel2Collapsed = True
                    End If
                Case tpGASBRevenue.Tab.Key
                    If dcGASBRevenue.BusLayer Is Nothing Then
                        dcGASBRevenue.InDataEditEvents = True
                        dcGASBRevenue.BusLayer = BusLayer
                        SetBusinessLayer(tpGASBRevenue, tpGASBRevenue.Tab.Key)
                        dcGASBRevenue.InDataEditEvents = False
                    End If
            End Select
        Catch ex As Exception
            e = ex
            LogError(e, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Hides the Go tool on every tab, sets the other toolbars for the new tab, and loads that
    ''' tab's data. Clearing the changed flag at the end keeps the load from counting as a user
    ''' edit.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        Dim ex As Exception

        Try
            barMenu.Tools(frmMaint.Tools.Go.ToString).SharedProps.Visible = False
            Select Case e.Tab.Key
                'generate report
                Case tpGenerate.Tab.Key
                    barMenu.Toolbars(frmMaint.ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRecord.ToString).Visible = True
                    barMenu.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = True
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRunReport.ToString).Visible = _DisplayRunReport
                    barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = _DisplayOptions
                    barMenu.Tools(frmMaint.Tools.ExportSpreadsheet.ToString).SharedProps.Visible = False
                Case tpMissing.Tab.Key
                    barMenu.Toolbars(frmMaint.ToolBars.mnuProcess.ToString).Visible = False
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = True
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRunReport.ToString).Visible = False
                    barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = _DisplayOptions
                    barMenu.Tools(frmMaint.Tools.ExportSpreadsheet.ToString).SharedProps.Visible = False
                    ' Runs on every visit, so the grid reflects the latest generation.
                    Missing()

                Case tpBudgetBatches.Tab.Key
                    barMenu.Toolbars(frmMaint.ToolBars.mnuProcess.ToString).Visible = False
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRecord.ToString).Visible = True
                    barMenu.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = True
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRunReport.ToString).Visible = False
                    barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = _DisplayOptions
                    barMenu.Tools(frmMaint.Tools.ExportSpreadsheet.ToString).SharedProps.Visible = False
                    DisplayBudgetBatches()
                    'edit tab
                Case tpEdit.Tab.Key
                    barMenu.Toolbars(frmMaint.ToolBars.mnuProcess.ToString).Visible = False
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRecord.ToString).Visible = True
                    barMenu.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRunReport.ToString).Visible = _DisplayRunReport
                    barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = _DisplayOptions Or _DisplayExport
                    barMenu.Tools(frmMaint.Tools.ExportSpreadsheet.ToString).SharedProps.Visible = _DisplayExport
                    ' Clears both report selectors on each visit, so a report must be chosen again
                    ' before anything is loaded.
                    txtStateReportNameKey.NewData()
                    txtReportFund.NewData()
                Case tpGASBRevenue.Tab.Key
                    barMenu.Toolbars(frmMaint.ToolBars.mnuProcess.ToString).Visible = False
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRecord.ToString).Visible = True
                    barMenu.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = True
                    barMenu.Toolbars(frmMaint.ToolBars.mnuRunReport.ToString).Visible = False
                    barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = _DisplayOptions
                    barMenu.Tools(frmMaint.Tools.ExportSpreadsheet.ToString).SharedProps.Visible = False
                    DisplayGASBRevenue()
            End Select
            dcMainDataControl.DataIsChanged = False
        Catch ex1 As Exception
            ex = ex1
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Queries the general ledger grid with the year-end date, the state report key and the year
    ''' key from the selected fiscal year row, then hides rows that MissingRowFilter rejects.
    ''' </summary>
    Protected Overridable Sub Missing()
        Dim dvMissing As DataView
        Dim e As Exception
        Try
            dvMissing = BusLayer.GetDataView(SU.Procedures.Select.GeneralLedgerGrid.ToString, New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@FiscalYearEnd", _ReportDate), _
                                            New SqlClient.SqlParameter("@StateReportKey", _StateReportKey), New SqlClient.SqlParameter("@StateReportYearKey", txtFiscalYear.SearchDataRowField(SU.Fields.StateReportYearKey.ToString))})
            dvMissing.RowFilter = MissingRowFilter()
            grdMissing.DataView = dvMissing
        Catch ex As Exception
            e = ex
            LogError(e, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    Protected Overridable Function MissingRowFilter() As String
        ' A row is shown when any of the three amounts is non-zero. In DataView filters a null
        ' compares as false, so rows whose amounts are all zero or null stay hidden.
        Return "OriginalBudget <> 0 or FinalBudget<>0  or Actual <>0"
    End Function

    ''' <summary>
    ''' Asks about copying only on forms whose name ends in GASB: G3 and G5 ask about G1, and G4 and
    ''' G6 ask about G2. Every other case, including an exception, returns No.
    ''' </summary>
    Public Overridable Function ReportCopyValues() As DialogResult
        Dim e As Exception

        Try
            If Me.Name.EndsWith("GASB") Then
                Select Case _SheetReference
                    Case "G3", "G5"
                        Return MessageBox.Show("Do you want to copy these amounts to the GASB G1 Report?", SystemSettings.ApplicationTitle, YesNoCancel, Question)
                    Case "G4", "G6"
                        Return MessageBox.Show("Do you want to copy these amounts to the GASB G2 Report?", SystemSettings.ApplicationTitle, YesNoCancel, Question)
                End Select
            End If
        Catch ex As Exception
            e = ex
        End Try
        Return System.Windows.Forms.DialogResult.No
    End Function

#Region "Methods for Spreadsheets"

    ''' <summary>
    ''' Runs when either report selector gets focus, before the user picks another report. It offers
    ''' to save pending edits to the report now loaded.
    ''' </summary>
    Protected Sub EditReportOptions_TextBoxGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReportFund.TextBoxGotFocus, txtStateReportNameKey.TextBoxGotFocus
        Static InProcess As Boolean
        Dim bolDataChanged As Boolean
        Dim exError As Exception

        ' Guards against re-entry while MaintSave runs. The check stands before Try, so a
        ' nested call does not reach Finally and clear the flag while the outer call runs.
        If InProcess Then Exit Sub
        Try
            InProcess = True
            ' Exit Sub inside Try still runs Finally, so the guard flag is cleared on this path
            ' too.
            If EditReportOptionsGotFocusSkip(CType(sender, SuControlParent)) Then Exit Sub
            bolDataChanged = DataChanged()
            Dim res As DialogResult
            ' If the user answers No, the changed flag captured beforehand is set again, so the
            ' unsaved edits stay marked as changed.
            res = MaintSave(True, False, Windows.Forms.MessageBoxButtons.YesNo, False)
            If res = Windows.Forms.DialogResult.No Then
                If bolDataChanged Then
                    DataChanged(True)
                End If
            End If
        Catch ex As Exception
            exError = ex
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            InProcess = False
        End Try
    End Sub

    ''' <summary>
    ''' Skips the save prompt while the form is in design mode, inside data events, not yet loaded,
    ''' closing, handling a toolbar click or cancelled. It also skips when the selector is blank or
    ''' nothing has changed.
    ''' </summary>
    Protected Overridable Function EditReportOptionsGotFocusSkip(ByVal EntryID As SuControlParent) As Boolean
        If Me.DesignMode OrElse dcMainDataControl.InDataEditEvents OrElse dcMainDataControl.InDataSaveEvents OrElse Not bolFormDataIsLoaded OrElse FormIsClosing OrElse bolInToolClickEvents _
            OrElse FormCanceled Then Return True
        If EntryID.TextBoxText = "" Or Not dcMainDataControl.DataIsChanged Then Return True
        Return False
    End Function

    ''' <summary>
    ''' When the report selector is visible and editable, records the report name. When a fund
    ''' picker is shown, its editability follows the report's COOP flag and its list is narrowed to
    ''' that report. A COOP report with no fund chosen waits for the fund to be validated before
    ''' loading.
    ''' </summary>
    Private Sub txtStateReportNameKey_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtStateReportNameKey.TextBoxValidated
        Dim bolCOOP As Boolean
        Try
            If txtStateReportNameKey.Visible AndAlso txtStateReportNameKey.Editable Then
                _SheetReference = StringValue(txtStateReportNameKey.SearchDataRow, SU.Fields.StateReportName.ToString)

                If txtReportFund.Visible Then
                    bolCOOP = BooleanValue(txtStateReportNameKey.SearchDataRow, SU.Fields.COOP.ToString)
                    ControlEditable(txtReportFund, bolCOOP, bolCOOP, Not bolCOOP)
                    StateReportFundKeyFilter()
                    If bolCOOP AndAlso txtReportFund.TextBoxText = "" Then Exit Sub
                End If
                EditReport()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fund rows list their report names between hyphens. For report A the pattern "*-A-*" matches
    ''' a fund whose names are "-A-B-". The filter is tried on a temporary view and copied to the
    ''' lookup only if some fund matches, so a report with no matching funds leaves the earlier
    ''' filter in place.
    ''' </summary>
    Protected Overridable Sub StateReportFundKeyFilter()
        Dim dvReportFund As DataView
        Try
            dvReportFund = New DataView(txtReportFund.SearchDataView.Table)
            dvReportFund.RowFilter = SU.Fields.StateReportName.ToString & " like '*-" & StringValue(txtStateReportNameKey.SearchDataRow, SU.Fields.StateReportName.ToString) & "-*'"
            If dvReportFund.Count > 0 Then
                txtReportFund.SearchDataView.RowFilter = dvReportFund.RowFilter
            End If
            dvReportFund.Dispose()
        Catch ex As Exception
        End Try

    End Sub

    Private Sub txtReportFund_TextBoxValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtReportFund.TextBoxValidated
        ' Choosing a fund reloads the report for that fund.
        If txtReportFund.Visible AndAlso txtReportFund.Editable Then
            EditReport()
        End If
    End Sub

    ''' <summary>
    ''' With a visible, editable selector left blank, hides the spreadsheet panel. Otherwise loads
    ''' the chosen report and fund into sprAR, rebuilds the Page tools and shows the spreadsheet.
    ''' Afterwards both selectors are marked valid and the changed flag is cleared, so loading is
    ''' not taken as an edit.
    ''' </summary>
    Protected Overridable Sub EditReport()
        Dim General As UpdateResults
        Try
            If (txtStateReportNameKey.TextBoxText = "" AndAlso txtStateReportNameKey.Editable AndAlso txtStateReportNameKey.Visible) _
                OrElse (txtReportFund.TextBoxText = "" AndAlso txtReportFund.Editable AndAlso txtReportFund.Visible) Then
                splEdit.Panel2Collapsed = True
            Else
                FormBusy(True, "Loading Report...")
                ' _Pages is reset before each load. If it still has upper bound 0 afterwards,
                ' PrintPages prints the sheet as one range.
                _Pages = New Integer(0) {}
                General = CType(BusLayer, GeneralLedger).StateReportsEdit(Me, txtFiscalYear.SearchDataRow, txtStateReportNameKey.SearchDataRow, txtReportFund.SearchDataRow, _
                                                            _Pages, sprAR)
                If General.ErrorNumber <> 0 Then
                    FormBusy(False)
                    StatusMessage("Error loading report.", True, General.ResultMessage)
                Else
                    SetPages(_Pages)
                    splEdit.Panel2Collapsed = False
                    If sprAR.Visible Then sprAR.Focus()
                End If
            End If
            txtStateReportNameKey.ValidCode = ValidationCodes.Valid
            txtReportFund.ValidCode = ValidationCodes.Valid
            dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            If FormIsBusy Then FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Removes the Page tools left from the previous report, stopping at the first missing number,
    ''' so the tools must be numbered without gaps. It then adds one tool for each _Pages entry from
    ''' index 1. With _Pages = {0, 0, 55, 120}, tools Page1 to Page3 are added for rows 0, 55 and
    ''' 120.
    ''' </summary>
    Protected Sub SetPages(ByVal Pages() As Integer)
        Dim c As Integer
        Dim i As Integer
        Dim e As Exception

        Try
            For c = 1 To 999
                If mainMenuBar.Tools.IndexOf("Page" & c.ToString) >= 0 Then
                    mainMenuBar.Tools.RemoveAt(mainMenuBar.Tools.IndexOf("Page" & c.ToString))
                Else : Exit For
                End If
            Next

            For i = 1 To Pages.GetUpperBound(0)
                ' ModuleSpecificOptions reads the tool's Tag as the row to scroll to.
                MenuBarToolAdd(mainMenuBar, "Page" & i.ToString, "Page " & i.ToString, frmMaint.Tools.Go.ToString, Pages(i), -1, frmMaint.Tools.Go.ToString, i)
            Next i
        Catch ex As Exception
            e = ex
        End Try
    End Sub

    Protected Sub GoToPage(ByVal RowNumber As Integer)
        Try
            ' Makes the page's first row the top row of viewport 0. Any error is ignored.
            sprAR.SetViewportTopRow(0, RowNumber)
        Catch e As Exception
        End Try
    End Sub

    Private Sub sprAR_CellDoubleClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles sprAR.CellDoubleClick
        ' Only on developer settings: shows the active cell's formula in the status bar.
        If SystemSettings.Developer Then StatusMessage(sprAR.ActiveSheet.ActiveCell.Formula)
    End Sub

#End Region

#Region "BudgetBatches"

    ''' <summary>
    ''' Gives the batch grid the selected year-end row as validation information and forces it to
    ''' reinitialize before the refresh. Clearing the changed flag keeps the refresh from counting
    ''' as an edit.
    ''' </summary>
    Protected Overridable Sub DisplayBudgetBatches()
        Dim e As Exception
        Try
            grdBudgetBatches.ValidationInformation = txtFiscalYearEndDate.SearchDataRow
            grdBudgetBatches.Initialized = False
            dcBudgetBatches.SearchDataViewRefresh()
            dcBudgetBatches.DataIsChanged = False
        Catch ex As Exception
            e = ex
            LogError(e, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub dcBudgetBatches_SaveDone(ByVal Sender As Object, ByVal e As SasControls.UpdateEventArgs) Handles dcBudgetBatches.SaveDone
        Try
            ' Uses the form's SaveDone so the year and date refresh applies when the save was for
            ' the generate group, then reloads the batches.
            SaveDone(e)
            DisplayBudgetBatches()
            dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

#End Region


#Region "PrintReports"
    ''' <summary>
    ''' Prints the grid or grids that belong to the active tab.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        Select Case dcMainDataControl.DataGroup
            Case tpGenerate.Tab.Key
                ' With either panel collapsed, only the visible grid prints.
                If splGenerate.Panel1Collapsed Then
                    PrintGrid(New SuGrid() {grdFunds})
                ElseIf splGenerate.Panel2Collapsed Then
                    PrintGrid(New SuGrid() {grdReports})
                Else
                    PrintGrid(New SuGrid() {grdReports, grdFunds})
                End If
            Case tpMissing.Tab.Key
                PrintGrid(New SuGrid() {grdMissing})
            Case tpBudgetBatches.Tab.Key
                PrintGrid(New SuGrid() {grdBudgetBatches})
            Case tpEdit.Tab.Key
                PrintGrid(New SuGrid() {grdEdit})
            Case tpGASBRevenue.Tab.Key
                PrintGrid(New SuGrid() {grdGASBRevenue})
        End Select
    End Sub

    ''' <summary>
    ''' Saves first and handles only the ToPrinter tool. On the generate tab it prints every ticked
    ''' report; on the edit tab it prints the loaded report, using the GASB column layout for G3 to
    ''' G6 and the page ranges otherwise.
    ''' </summary>
    Protected Overrides Sub RunReport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim dvReports As DataView
        Dim e2 As Exception

        If MaintSave(True, True, False) = Cancel Then Exit Sub
        Select Case e.Tool.Key
            Case frmMaint.Tools.ToPrinter.ToString
                Select Case dcMainDataControl.DataGroup
                    Case tpGenerate.Tab.Key
                        dvReports = New DataView
                        If Not ReportsSelected("RunReport", dvReports) Then Exit Sub
                        If Not FundsSelected() Then Exit Sub
                        PrintAll(dvReports)
                    Case tpEdit.Tab.Key
                        Select Case _SheetReference
                            Case "G3", "G4", "G5", "G6"
                                PrintGASBReport(txtStateReportNameKey.SearchDataRow)
                            Case Else
                                If Not splEdit.Panel2Collapsed Then
                                    ' The print job name is the report selector text followed by
                                    ' the fund selector text.
                                    PrintPages(txtStateReportNameKey.TextBoxText & " " & txtReportFund.TextBoxText)
                                End If
                        End Select
                End Select
        End Select

        Try
        Catch ex As Exception
            e2 = ex
            LogError(e2, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Clears the busy state that PrintAll and PrintSheet set and do not always clear
            ' themselves.
            FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Prints each selected report in turn, setting _SheetReference first so LoadAndPrintReport
    ''' picks the right layout. A COOP report prints once for each fund linked to it that has
    ''' amounts, in fund-name order, and then calls PrintAllFunds. Other reports load and print
    ''' once.
    ''' </summary>
    Protected Overridable Sub PrintAll(ByVal dvReports As DataView)
        Dim drvReports As DataRowView
        Dim drvFunds As DataRowView
        Dim dvFunds As DataView

        Try
            FormBusy(True, "Printing report(s)...")
            For Each drvReports In dvReports
                _SheetReference = StringValue(drvReports.Row, SU.Fields.StateReportName.ToString)
                If BooleanValue(drvReports.Row, SU.Fields.COOP.ToString) Then
                    ' For report B the filter is "(numbered-column test) And StateReportName Like
                    ' '*-B-*'", so only funds linked to B that have amounts are printed.
                    dvFunds = New DataView(grdFunds.DataView.Table, "(" & FundsFilter() & ") And " & SU.Fields.StateReportName.ToString & " Like '*-" & StringValue(drvReports.Row, SU.Fields.StateReportName.ToString) & _
                   "-*'", SU.Fields.FundName.ToString, DataViewRowState.CurrentRows)
                    For Each drvFunds In dvFunds
                        LoadAndPrintFund(drvReports.Row, drvFunds.Row)
                    Next drvFunds
                    ' PrintAllFunds has an empty body in this class, so unless a derived form
                    ' overrides it, nothing more prints here.
                    PrintAllFunds(drvReports.Row)
                Else
                    LoadAndPrintReport(drvReports.Row)
                End If
            Next drvReports
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            If FormIsBusy Then FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Loads the report with no fund row into sprAR, replacing what the edit tab showed. A load
    ''' error is shown in the status bar, and PrintAll then goes on to the next report.
    ''' </summary>
    Protected Overridable Sub LoadAndPrintReport(ByVal ReportDataRow As DataRow)
        Dim General As UpdateResults
        Try
            _Pages = New Integer(0) {}
            General = CType(BusLayer, GeneralLedger).StateReportsEdit(Me, txtFiscalYear.SearchDataRow, ReportDataRow, Nothing, _
                    _Pages, sprAR)
            If General.ErrorNumber = 0 Then
                Select Case _SheetReference
                    Case "G3", "G4", "G5", "G6"
                        PrintGASBReport(ReportDataRow)
                    Case Else
                        PrintPages(StringValue(ReportDataRow, SU.Fields.StateReportDescription.ToString))
                End Select
            Else
                FormBusy(False)
                StatusMessage("Error loading report.", True, General.ResultMessage)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Prints a GASB sheet across several pages, keeping the heading column on each one. Row 0
    ''' marks the HEADING, TOTAL and G1 or G2 columns; any marker text that sorts between "00" and
    ''' "99", such as a two-digit code, counts as a report code column. Each pass of the loop hides
    ''' the columns printed on the previous page and shows the next group.
    ''' </summary>
    Private Sub PrintGASBReport(ByVal ReportDataRow As DataRow)
        Dim Columns As HashSet(Of Integer)
        Dim HideRows As HashSet(Of Integer)
        Dim HeadCol As Integer = -1, HeadColWidth As Integer = 0
        Dim LastTotalCol As Integer = -1, LastG1Col As Integer = -1
        Dim TotalReportCodes As Integer = 0, LastColIndex As Integer = 0
        Dim LoopCtr As Integer
        Dim loopCtr2 As Integer
        Dim CopyCol As Integer
        Dim loopRow As Integer
        Dim BudgetAmt As Decimal
        Dim loopCtr3 As Integer
        Dim LoopCtr4 As Integer
        Dim HideRow As Integer
        Dim PageLastCol As Integer = 0

        Try
            'initialize variables
            Columns = New HashSet(Of Integer)
            HideRows = New HashSet(Of Integer)
            'loop through sets of columns
            With sprAR.ActiveSheet
                For LoopCtr = 1 To .GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
                    If .GetColumnVisible(LoopCtr) Then
                        Columns.Add(LoopCtr)
                        LastColIndex = LoopCtr
                        Select Case .Cells(0, LoopCtr).Text
                            Case "HEADING"
                                HeadCol = LoopCtr
                                HeadColWidth = .GetColumnWidth(LoopCtr)
                            Case "TOTAL"
                                LastTotalCol = LoopCtr
                            Case "G1", "G2"
                                LastG1Col = LoopCtr
                            ' This is a text range under Option Compare Text, so it matches any
                            ' marker that sorts between "00" and "99", not only numbers.
                            Case "00" To "99"
                                TotalReportCodes += 1
                        End Select
                    End If
                Next
                ' With more than seven codes, the first page stops after the codes plus one
                ' column. For example, HeadCol 1 with 10 codes gives PageLastCol 12. With seven or
                ' fewer codes, the first page runs up to the TOTAL column.
                If TotalReportCodes > 7 Then
                    PageLastCol = HeadCol + TotalReportCodes + 1
                Else
                    PageLastCol = LastTotalCol
                End If
                BudgetAmt = CDec(.GetColumnWidth(HeadCol))
                'hide columns after the last page
                For loopCtr2 = PageLastCol + 1 To LastColIndex
                    .SetColumnVisible(loopCtr2, False)
                Next
                If _SheetReference = "G3" And LastG1Col > 0 Then
                    'hide rows with no budget but have amounts
                    For loopRow = 2 To .GetLastNonEmptyRow(NonEmptyItemFlag.Data)
                        ' Only rows from 2 down are checked: a row is hidden when its TOTAL cell
                        ' has no formula but its G1 cell has one. These rows are shown again when
                        ' the page that starts at the TOTAL column is printed.
                        If .Cells(loopRow, LastTotalCol).Formula = "" AndAlso .Cells(loopRow, LastG1Col).Formula <> "" Then
                            .SetRowVisible(loopRow, False)
                            HideRows.Add(loopRow)
                        End If
                    Next
                End If
                ' Example: HeadCol 1, codes in columns 2 to 11, TOTAL at 20, G1 at 21. Pass one
                ' prints 1 to 12. Pass two prints 1 and 13 to 20. Pass three prints 1, 20 and 21,
                ' and then the loop ends.
                Do While PageLastCol <> 0
                    'for each page
                    SetSpreadWidth(HeadCol, HeadColWidth)
                    PrintPages(StringValue(ReportDataRow, SU.Fields.StateReportDescription.ToString))
                    'if last column on page leave, rows hidden
                    'specifying HeadCol + 1 for first column is intentional.  Programmer may have to adjust this.
                    Select Case PageLastCol
                        Case LastColIndex
                            ' Visibility is restored only when the edit tab is active. When
                            ' printing from the generate tab, the sheet keeps the last page's
                            ' layout.
                            If CType(tcAR.ActiveTab, Infragistics.Win.UltraWinTabControl.UltraTab).Key = tpEdit.Tab.Key Then
                                'reset all columns printed to be visible
                                For Each CopyCol In Columns
                                    .SetColumnVisible(CopyCol, True)
                                Next
                                .SetColumnWidth(HeadCol, HeadColWidth)
                            End If
                            PageLastCol = 0
                        Case LastTotalCol
                            ' Moves on to the last page: hides the columns between the heading and
                            ' TOTAL, shows the columns from TOTAL onward that were visible at the
                            ' start, and brings back the hidden rows.
                            For loopCtr3 = HeadCol + 1 To LastTotalCol - 1
                                .SetColumnVisible(loopCtr3, False)
                            Next loopCtr3
                            For LoopCtr4 = LastTotalCol To LastColIndex
                                If Columns.Contains(LoopCtr4) Then .SetColumnVisible(LoopCtr4, True)
                            Next LoopCtr4
                            For Each HideRow In HideRows
                                .SetRowVisible(HideRow, True)
                            Next
                            PageLastCol = LastColIndex
                        Case Else
                            ' Moves from the first page to the middle page: hides the columns just
                            ' printed and shows the columns that were visible at the start up to
                            ' TOTAL.
                            For loopCtr3 = HeadCol + 1 To PageLastCol
                                .SetColumnVisible(loopCtr3, False)
                            Next loopCtr3
                            For loopCtr2 = PageLastCol + 1 To LastTotalCol
                                If Columns.Contains(loopCtr2) Then .SetColumnVisible(loopCtr2, True)
                            Next loopCtr2
                            PageLastCol = LastTotalCol
                    End Select

                Loop
            End With
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the original heading width to the widths of the other visible columns from column 1 on.
    ''' If the total is below LANDSCAPE_MAX_WIDTH, the heading is widened to fill the gap. For
    ''' example, heading 200 and others 500 give 700, so the heading becomes 1000 - 700 + 200 = 500.
    ''' Using the saved width keeps repeated calls from adding up.
    ''' </summary>
    Private Sub SetSpreadWidth(ByVal HeadCol As Integer, ByVal HeadColWidth As Integer)
        Dim c As Integer
        Dim SheetWidth As Integer
        Dim e As Exception

        Try
            SheetWidth = HeadColWidth
            With sprAR.ActiveSheet
                For c = 1 To .GetLastNonEmptyColumn(NonEmptyItemFlag.Data)
                    If c <> HeadCol AndAlso .GetColumnVisible(c) Then
                        SheetWidth += .GetColumnWidth(c)
                    End If
                Next c
                If SheetWidth < LANDSCAPE_MAX_WIDTH Then
                    .SetColumnWidth(HeadCol, LANDSCAPE_MAX_WIDTH - SheetWidth + HeadColWidth)
                End If
            End With
        Catch ex As Exception
            e = ex
            LogError(e, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the report for one fund into sprAR and prints it under the report description followed
    ''' by the fund description.
    ''' </summary>
    Protected Sub LoadAndPrintFund(ByVal ReportDataRow As DataRow, ByVal FundDataRow As DataRow)
        Dim General As UpdateResults
        Try
            _Pages = New Integer(0) {}
            General = CType(BusLayer, GeneralLedger).StateReportsEdit(Me, txtFiscalYear.SearchDataRow, ReportDataRow, FundDataRow, _
                    _Pages, sprAR)
            If General.ErrorNumber = 0 Then
                PrintPages(StringValue(ReportDataRow, SU.Fields.StateReportDescription.ToString) & " " & StringValue(FundDataRow, SU.Fields.FundDesc.ToString))
            Else
                FormBusy(False)
                StatusMessage("Error loading report.", True, General.ResultMessage)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Overridable Sub PrintAllFunds(ByVal ReportsDataRow As DataRow)

    End Sub

    ''' <summary>
    ''' With _Pages = {0, 0, 55, 120} it prints rows 0 to 54, 55 to 119, and 120 to the last data
    ''' row. The first range always starts at row 0. With a single entry the loop does not run and
    ''' one range from _Pages(1) is printed.
    ''' </summary>
    Protected Sub PrintPages(ByVal JobName As String)

        If _Pages.GetUpperBound(0) = 0 Then
            PrintSheet(JobName, 0, 0)
        Else
            Dim LastRow As Integer = 0
            For PageCtr As Integer = 2 To _Pages.GetUpperBound(0)
                PrintSheet(JobName, LastRow, _Pages(PageCtr) - 1)
                LastRow = _Pages(PageCtr)
            Next
            PrintSheet(JobName, _Pages(_Pages.GetUpperBound(0)), sprAR.ActiveSheet.GetLastNonEmptyRow(NonEmptyItemFlag.Data))
        End If
    End Sub

    ''' <summary>
    ''' Prints without borders, headers or a dialog, in portrait with smart print and 50-unit
    ''' margins. A positive RowEnd prints only that cell range; 0 prints the whole sheet at its used
    ''' extent. The busy state set here is left for the caller to clear.
    ''' </summary>
    Protected Sub PrintSheet(ByVal JobName As String, ByVal RowStart As Integer, ByVal RowEnd As Integer)
        Dim AnnualReportPrintInfo As PrintInfo
        Dim e As Exception

        Try
            FormBusy(True, "Printing Annual Reports...")
            AnnualReportPrintInfo = New PrintInfo()
            AnnualReportPrintInfo.ShowBorder = False
            AnnualReportPrintInfo.ShowColumnHeader = PrintHeader.Hide
            AnnualReportPrintInfo.ShowRowHeader = PrintHeader.Hide
            AnnualReportPrintInfo.ShowPrintDialog = False
            AnnualReportPrintInfo.Orientation = FarPoint.Win.Spread.PrintOrientation.Portrait
            AnnualReportPrintInfo.UseMax = True
            AnnualReportPrintInfo.JobName = JobName
            AnnualReportPrintInfo.UseSmartPrint = True
            AnnualReportPrintInfo.Margin = New PrintMargin(50, 50, 50, 50, 0, 0)

            If RowEnd > 0 Then
                With sprAR.ActiveSheet
                    AnnualReportPrintInfo.ColStart = 0
                    AnnualReportPrintInfo.ColEnd = .GetLastNonEmptyColumn(NonEmptyItemFlag.Data) - 1
                    AnnualReportPrintInfo.RowStart = RowStart
                    AnnualReportPrintInfo.RowEnd = RowEnd
                    AnnualReportPrintInfo.PrintType = PrintType.CellRange
                    AnnualReportPrintInfo.UseMax = False
                End With
            End If
            sprAR.ActiveSheet.PrintInfo = AnnualReportPrintInfo
            sprAR.SafePrint(sprAR, sprAR.ActiveSheetIndex)
        Catch ex As Exception
            e = ex
            LogError(e, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

#End Region

#Region "Export Spreadsheet"
    Protected Overrides Sub ExportSpreadsheet()
        Dim e As Exception

        Try
            ' With the spreadsheet panel collapsed, exports the edit grid under a default name
            ' made from the grid text with every character other than a letter or digit removed.
            ' For example, "Fund 10 - Detail" becomes "Fund10Detail". Otherwise exports the
            ' spreadsheet as xlsx.
            If splEditGrids.Panel1Collapsed Then
                dlgSave.FileName = System.Text.RegularExpressions.Regex.Replace(grdEdit.Text, "[^A-Za-z0-9]", "")
                dlgSave.Filter = grdEdit.ExportFilter
                If dlgSave.ShowDialog() = System.Windows.Forms.DialogResult.OK Then ExportGrid(dlgSave.FileName, grdEdit)
            Else
                dlgSave.FileName = "ReportSpreadsheet"
                dlgSave.Filter = "spreadsheet|*.xlsx"
                If dlgSave.ShowDialog() = System.Windows.Forms.DialogResult.OK Then ExportReport(dlgSave.FileName)
            End If
        Catch ex As Exception
            e = ex
            LogError(e, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Turns sheet protection off so the workbook can be saved as shown. Finally turns it back on
    ''' only if it was on before, even when saving fails. Rights and IO failures produce messages to
    ''' the user, and any other error is logged.
    ''' </summary>
    Private Sub ExportReport(ByVal FileName As String)
        Dim ProtectSheet As Boolean
        Try
            ' Under Option Compare Text, this test is true for any file name that is not empty.
            If FileName > "" Then
                FormBusy(True, "Exporting spreadsheet...")
                ProtectSheet = sprAR.ActiveSheet.Protect
                sprAR.ActiveSheet.Protect = False
                sprAR.SaveExcel(FileName, FarPoint.Excel.ExcelSaveFlags.SaveAsViewed Or FarPoint.Excel.ExcelSaveFlags.UseOOXMLFormat)
                FormBusy(False)
                StatusMessage("Export complete.")
            End If
        Catch e As System.Security.SecurityException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch e As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch e As System.IO.IOException
            MessageBox.Show(e.Message, SystemSettings.ApplicationTitle)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            If ProtectSheet Then sprAR.ActiveSheet.Protect = True
            If FormIsBusy Then FormBusy(False)
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Saves first, then either runs CreateReportFile or scrolls to the page whose tool was
    ''' clicked.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim ex As Exception

        Try
            If MaintSave(True, True, False) = Cancel Then Exit Sub
            Select Case e.Tool.Key
                Case frmMaint.Tools.CreateReportFile.ToString
                    CreateReportFile()
                ' A text range, so every key from Page1 to Page999 that SetPages creates falls
                ' inside it.
                Case "Page1" To "Page999"
                    GoToPage(IntegerValue(e.Tool.SharedProps.Tag))
            End Select
        Catch ex1 As Exception
            ex = ex1
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Has an empty body in this class; ReportsSelected already has a CreateReportFile case that
    ''' limits the selection to report names 2, A, B and C.
    ''' </summary>
    Protected Overridable Sub CreateReportFile()
    End Sub

    ''' <summary>
    ''' On the listed forms, asks for a password. A match binds the GASB revenue tab and then starts
    ''' the revenue import. The base F5Key always runs afterwards, even when this part fails.
    ''' </summary>
    Protected Overrides Sub F5Key()
        Dim eException As Exception

        Try
            Select Case Me.Name
                Case SU.Forms.frmGLMaint.ToString, SU.Forms.frmGlStateReports.ToString, SU.Forms.frmGlStateReportsGASB.ToString, SU.Forms.frmApMaint.ToString, SU.Forms.frmArMaint.ToString
                    If InputBox("Enter password", SystemSettings.ApplicationTitle) = "IMPORT" Then
                        SetTabBusinessLayer(tpGASBRevenue.Tab.Key)
                        FileImportRevenues()
                    Else
                        MessageBox.Show("Invalid password.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
            End Select
        Catch ex As Exception
            eException = ex
        End Try
        MyBase.F5Key()
    End Sub

#Region "Import"
    Private Sub FileImportRevenues()
        Try
            ' If the save is cancelled, focus goes back to the control that had it before, and the
            ' import does not run.
            If MaintSave(True, True, False) = Cancel Then dcMainDataControl.PreviousControl.ControlFocus() : Exit Sub
            FileImportExportOption(Nothing, mBusLayer, "Import " & "GASB Revenue", True, SU.Tables.GASBRevenue, "Import", SU.Fields.None)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Overrides Sub FileImportFields(ByVal ParentControl As System.Windows.Forms.Control, ByVal dsImportSpecs As Business.dsImport, ByVal VisiblePositionOffset As Integer)
        Dim e As Exception

        Try
            ' Defines, in order, the three values an import row supplies for the GASBRevenue
            ' table: the chart of account number (matched to the account key field), the report
            ' row and the report column.
            dsImportSpecs.ImportSpecificationFieldsAddRow(False, SU.Tables.GASBRevenue.ToString, SU.Fields.AccountNumber.ToString, SU.Fields.AccountKey.ToString, "Chart of Account Number", "ctl" & SU.Fields.AccountNumber.ToString, EditTypes.EditAccount, 1, 40, "", False)
            dsImportSpecs.ImportSpecificationFieldsAddRow(False, SU.Tables.GASBRevenue.ToString, SU.Fields.ReportRow.ToString, "", "Report Row", "ctl" & SU.Fields.ReportRow.ToString, EditTypes.EditAccount, 2, 15, "", False)
            dsImportSpecs.ImportSpecificationFieldsAddRow(False, SU.Tables.GASBRevenue.ToString, SU.Fields.ReportColumn.ToString, "", "Report Column", "ctl" & SU.Fields.ReportColumn.ToString, EditTypes.EditAccount, 3, 15, "", False)

        Catch ex As Exception
            e = ex
            LogError(e, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Overrides Function FileImportEmptyDataset(ByVal ToolKey As String) As DataSet
        ' The import fills an empty copy of the GASB revenue dataset; F5Key binds that tab before
        ' importing.
        Return dcGASBRevenue.EmptyDataset()
    End Function
#End Region

#Region "GASB Revenue"

    ''' <summary>
    ''' On the first successful call for this form, opens the fiscal year's import file from the
    ''' application folder into sprAR, the same spreadsheet the edit tab uses. A failed open leaves
    ''' the flag unset, so the next visit tries again. Every call then switches to sheet G2 and
    ''' refreshes the revenue rows for the year-end date.
    ''' </summary>
    Protected Overridable Sub DisplayGASBRevenue()
        Static GSBRevenueAdded As Boolean = False
        Dim FileName As String
        Dim General As UpdateResults
        Try
            If Not GSBRevenueAdded Then
                FileName = StringValue(txtFiscalYear.SearchDataRow, SU.Fields.ImportFileName.ToString)
                General = CType(BusLayer, GeneralLedger).SpreadSheetOpen(sprAR, IO.Path.Combine(Application.StartupPath, FileName))
                If General.ErrorNumber <> 0 Then
                    StatusMessage("Unable to load report file.", True, General.ResultMessage)
                    Exit Sub
                Else
                    GSBRevenueAdded = True
                    grdGASBRevenue.ValidationInformation = sprAR
                End If
            End If
            ' If the workbook has no sheet named G2, this throws and the catch below logs it,
            ' skipping the refresh.
            sprAR.ActiveSheet = sprAR.Sheets("G2")
            ' ReversingGAAP is always sent as DBNull from this form.
            dcGASBRevenue.Parameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@FiscalYearEnd", _ReportDate), New SqlClient.SqlParameter("@ReversingGAAP", System.DBNull.Value)}
            dcGASBRevenue.SearchDataViewRefresh()
            dcGASBRevenue.DataIsChanged = False

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub dcGASBRevenue_SaveDone(ByVal Sender As Object, ByVal e As SasControls.UpdateEventArgs) Handles dcGASBRevenue.SaveDone
        Try
            ' Reloads the revenue rows before reporting the save result, so the grid shows the
            ' saved data.
            DisplayGASBRevenue()
            SaveDone(e.ErrorNumber, e.Message, e.ErrorDetail)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
#End Region

End Class
