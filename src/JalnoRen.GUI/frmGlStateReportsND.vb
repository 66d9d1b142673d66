Option Compare Text

Imports EVDEREL
Imports NortaNix

''' <summary>
''' North Dakota variant of the state reports form. Generating, editing, saving and printing reports
''' all go through the ND_ methods of the GeneralLedger business layer, which receive the levy
''' column, county and district entered on this form.
''' </summary>
<CLSCompliant(False)> _
Public Class frmGlStateReportsND

    Private Sub frmGlStateReportsND_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'If running under IDE Return
        If Me.DesignMode = True Then Return
        ReferenceTable()
        'Set Business Layers
        SetBusinessLayers(True, True, False, False)
        ' The spread panel and fund entry are hidden at load. The Options tool is hidden for this
        ' form.
        splEdit.Panel2Collapsed = True
        splEditGrids.Panel2Collapsed = True
        txtReportFund.Visible = False
        barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = False

    End Sub

    ''' <summary>
    ''' Triggered by the MainDataControl when the form is being initially setup for the current record.
    ''' <para>Sub Routines called are ... </para>
    ''' <para>    - ReportDate(): Sets the Fiscal Year End Date textbox to the same value as the txtFiscalYear tag value.</para>
    ''' </summary>
    ''' <param name="FormDataIsLoaded"></param>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            MyBase.FormLoadedDataView(FormDataIsLoaded)

            'Set Report Year End Date
            ReportDate()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            'Set flag so FormLoadedDataView() is only run once.
            'This sub is called for each tab being displayed because the Read Only property is being set to false.
            bolFormDataIsLoaded = FormDataIsLoaded
            ' Always clears the busy state, even when loading the data view throws.
            FormBusy(False, "")
        End Try

    End Sub

    ''' <summary>
    ''' When the Save or Save and Close buttons are clicked on the toolbar or menu structure, the system data is saved to tables from the dataset.
    ''' <para>Derived classes may have overridden DataSave function to save additional information. </para>
    ''' <para>This version of DataSave() Saves ND A/R Screen.</para>
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>Called from Base Form class frmData : barMenu_ToolClick() </remarks>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult

        ' Only the edit tab saves the spread through ND_ARSave. Every other data group uses the
        ' base save.
        If Me.dcMainDataControl.DataGroup = tpEdit.Tab.Key Then
            'Save ND A/R Screen
            Dim strReportName As String = EVDERELStrings.StringValue(Me.txtStateReportNameKey.SearchDataRow, SU.Fields.StateReportName.ToString)
            Dim intColumn As Integer = EVDERELNumbers.IntegerValue(txtLevyColumn.SearchDataRow, SU.Fields.SelectedColumn.ToString)
            ' A zero means no levy column is selected. The fallback of 2 must match the
            ' "Requested" key built in ReferenceTable. EditReport and LoadAndPrintReport use the
            ' same default.
            If intColumn = 0 Then
                intColumn = 2 'Default to Requested Column.
            End If
            Dim lstrUpdateResults As NortaNix.UpdateResults = CType(BusLayer, Business.GeneralLedger).ND_ARSave(sprAR, _StateReportKey, EVDERELNumbers.IntegerValue(txtStateReportNameKey.SearchDataRow, SU.Fields.StateReportCode.ToString), EVDERELNumbers.IntegerValue(Me.txtFiscalYear.SearchDataRow, SU.Fields.FiscalYear.ToString), strReportName, intColumn)
            If lstrUpdateResults.ErrorNumber = 0 Then
                Me.StatusMessage("Report is saved.")
                'Reset DataIsChanged flag.
                Me.dcMainDataControl.DataIsChanged = False
                Return DialogResult.OK
            Else
                'Error detected. Display message and leave current category displayed.
                SaveDone(lstrUpdateResults.ErrorNumber, "Error saving report.", lstrUpdateResults.ResultMessage)
                Return DialogResult.Cancel
            End If
        Else
            Return MyBase.DataSave(Clear)
        End If
    End Function

    ''' <summary>
    ''' Call the Business Layer to generate the selected state report.
    ''' </summary>
    ''' <returns>NortaNix.UpdateResults</returns>
    Protected Overrides Function GenerateStateReport() As NortaNix.UpdateResults

        'Evaluate which Reports are selected.
        Dim dvReports As DataView = New DataView(Me.grdReports.DataView.Table, SU.Fields.SR_Selected.ToString & "=True and " & SU.Fields.SR_AnnualType.ToString & " in ('A','B','C')", SU.Fields.SR_AnnualType.ToString, DataViewRowState.CurrentRows)

        'See if Report file should be created.
        Dim strReportFile As String = ""
        Dim sfdReportDialog As New SaveFileDialog
        ' The text report file is requested only when an A, B or C report is selected. Otherwise
        ' strReportFile stays empty for ND_ARGenerate.
        If dvReports.Count > 0 Then
            sfdReportDialog.Title = "Create Report File"
            With sfdReportDialog
                .DefaultExt = "txt"
                .Filter = "txt (comma separated text)|*.txt|All Files|*.*"
                .FilterIndex = 1
                .FileName = "Report" & EVDERELStrings.StringValue(dvReports, SU.Fields.SR_AnnualType.ToString) & ".txt"
                ' Cancel returns -999 before anything is generated.
                If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                    'User selected Cancel
                    sfdReportDialog.Dispose()
                    Return New NortaNix.UpdateResults(-999, "Process canceled by user.")
                End If
                strReportFile = sfdReportDialog.FileName
            End With
        End If

        'Generate Certificate Of Levy
        If EVDERELNumbers.IntegerValue(Me.txtFiscalYear.TextBoxText) >= 2013 Then
            ' Replaces the A/B/C filter on the same view. From here on, the view holds only
            ' selected 'L' rows.
            dvReports.RowFilter = SU.Fields.SR_Selected.ToString & "=True and " & SU.Fields.SR_AnnualType.ToString & " ='L'"
            If dvReports.Count > 0 Then
                'Save results to an "Excel file"
                Dim strExcelFileName As String = ""
                If strReportFile <> "" Then
                    ' When a report file was chosen, the certificate goes into the same folder as
                    ' CertificateOfLevy.xls, so the user gets only one prompt.
                    strExcelFileName = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(sfdReportDialog.FileName), "CertificateOfLevy.xls")
                Else
                    sfdReportDialog.Title = "Create Report File"
                    With sfdReportDialog
                        .DefaultExt = "xls"
                        .Filter = "xls (spreadsheet)|*.xls|All Files|*.*"
                        .FilterIndex = 1
                        .FileName = "CertificateOfLevy.xls"
                        ' Cancelling here also skips every non-levy report.
                        If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                            'User selected Cancel
                            sfdReportDialog.Dispose()
                            Return New NortaNix.UpdateResults(-999, "Process canceled by user.")
                        End If
                        strExcelFileName = sfdReportDialog.FileName
                    End With
                End If
                Dim intLevyColumn As Integer = EVDERELNumbers.IntegerValue(txtLevyColumn.PrimaryKeyValue)
                If intLevyColumn = 0 Then
                    intLevyColumn = 2 'Default to Requested Column.
                End If
                Dim strResults As NortaNix.UpdateResults = CType(Me.BusLayer, Business.GeneralLedger).ND_ARCertOfLevyGenerate(Me.dcMainDataControl.EditDataSet, txtFiscalYear.SearchDataRow, dvReports, strExcelFileName, intLevyColumn)

                'Set up to Generate other reports.
                dvReports.RowFilter = SU.Fields.SR_Selected.ToString & "=True and " & SU.Fields.SR_AnnualType.ToString & " <>'L'"
                ' Stops after the certificate when it failed or no other report is selected, so
                ' the other reports are never generated after a levy error. This filter only
                ' decides whether other reports remain, because ND_ARGenerate below is given the
                ' whole table, not this view.
                If dvReports.Count = 0 OrElse strResults.ErrorNumber <> 0 Then
                    sfdReportDialog.Dispose()
                    Return strResults
                End If

            End If
        End If

        ' The dialog is reused for the certificate of levy prompt, so it is disposed only after
        ' both prompts are finished.
        sfdReportDialog.Dispose()

        'Generate Other / Normal Reports 
        Return CType(Me.BusLayer, Business.GeneralLedger).ND_ARGenerate(Me.dcMainDataControl.EditDataSet, txtFiscalYear.SearchDataRow, dvReports.Table, strReportFile, Me.txtCounty.TextBoxText, Me.txtDistrict.TextBoxText)

    End Function

    ''' <summary>
    ''' Build Levy Column Reference Table.
    ''' </summary>
    Private Sub ReferenceTable()
        ' In-memory picklist for the levy column. The key values 2 and 3 are what is stored in
        ' SelectedColumn.
        Dim dtReference As New DataTable("BudgetColumn")

        'Add Hidden "key" field to table.
        dtReference.Columns.Add("Integer2", GetType(Integer))
        ' The column names here must match ValueMember and DisplayMember below.
        dtReference.Columns.Add("ColumnToDisplayBudget", GetType(String))

        'Fill data table and add rows
        dtReference.Rows.Add(New Object() {2, "Requested"})
        dtReference.Rows.Add(New Object() {3, "Final"})

        'Setup Search for Levy Column
        With txtLevyColumn
            .KeyFieldName = SU.Fields.SelectedColumn
            .DisplayMember = "ColumnToDisplayBudget"
            .ValueMember = "Integer2"
            .SearchDataView = New DataView(dtReference)
            ' Only the text is shown. The integer key stays hidden.
            .ColumnHide(.KeyFieldName.ToString, True)

            'Sort Data table on Columns
            .ColumnSort(New NortaNix.ColumnSort() {New NortaNix.ColumnSort(.TextFieldName.ToString, Infragistics.Win.UltraWinGrid.SortIndicator.Ascending)})
        End With

    End Sub

    ''' <summary>
    ''' Add logic to build state report.
    ''' <para>This logic determines if an account or project is missing from a state report account or project list.</para>
    ''' </summary>
    ''' <remarks>
    ''' Called from frmData : barMenu_ToolClick() 
    ''' </remarks>
    Protected Overrides Sub Missing()

        Try
            Dim vwMissing As DataView = Me.BusLayer.GetDataView(SU.Procedures.[Select].StateReportMissingND.ToString, New System.Data.SqlClient.SqlParameter() _
                                                                                                                     {New System.Data.SqlClient.SqlParameter("@FiscalYearEnd", _ReportDate), _
                                                                                                                      New System.Data.SqlClient.SqlParameter("@StateReportKey", _StateReportKey), _
                                                                                                                      New System.Data.SqlClient.SqlParameter("@StateReportYearKey", txtFiscalYear.SearchDataRowField(SU.Fields.FiscalYear.ToString, False))})
            'Only show accounts that have data.
            vwMissing.RowFilter = "Budget <> 0 or Actual <>0"
            'Display missing records in Grid.
            Me.grdMissing.DataView = vwMissing

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try


    End Sub

    ''' <summary>
    ''' <para>Use selected year end date and state report from report list and edit selected state report.</para>
    ''' <para>Called from the EditReports button_click() if in the reports panel of user selects the "Edit Report" menu item from shortcut menu.</para>
    ''' <para>Called from the grdReports DoubleClickCell() event when user double clicks on a report.</para>
    ''' </summary>
    Protected Overrides Sub EditReport()

        Try
            FormBusy(True, "Loading Report...")

            'Configure selected Year End Date and State Report.
            Dim intColumn As Integer = EVDERELNumbers.IntegerValue(txtLevyColumn.SearchDataRow, SU.Fields.SelectedColumn.ToString)
            If intColumn = 0 Then
                intColumn = 2 'Default to Requested Column.
            End If
            Dim strReportName As String = EVDERELStrings.StringValue(Me.txtStateReportNameKey.SearchDataRow, SU.Fields.StateReportName.ToString)
            Dim strReportDate As String = EVDERELStrings.StringValue(Me.txtFiscalYear.SearchDataRow, SU.Fields.FiscalYearEndDate.ToString)
            Dim intStateReportKey As Integer = EVDERELNumbers.IntegerValue(Me.txtStateReportNameKey.SearchDataRow, SU.Fields.StateReportCode.ToString)
            Dim intYearKey As Integer = EVDERELNumbers.IntegerValue(txtFiscalYear.SearchDataRow, SU.Fields.FiscalYear.ToString)

            ' Resets the page list to a single element before ND_AREdit fills it.
            Me._Pages = New Integer(0) {}
            Dim lstrUpdateResults As NortaNix.UpdateResults = CType(BusLayer, Business.GeneralLedger).ND_AREdit(sprAR, strReportDate, strReportName, intStateReportKey, intYearKey, txtCounty.TextBoxText, txtDistrict.TextBoxText, _Pages, intColumn)
            If lstrUpdateResults.ErrorNumber = 0 Then
                'Successfully loaded report
                splEdit.Panel2Collapsed = False
                sprAR.Focus()
                'Start display up top.
                sprAR.SetViewportTopRow(0, 0)
                ' SetPages also removes the page tools of the previous report.
                SetPages(_Pages)
            Else : FormBusy(False)
                'Unable to load report
                Me.StatusMessage("Error loading report.", True, lstrUpdateResults.ResultMessage)
            End If

            'Set Both Fund Setup and Report Criteria tab to valid. (Switch Report Fund and Report Date Ranges)
            Me.txtStateReportNameKey.ValidCode = SasControls.ValidationCodes.OK
            Me.txtReportFund.ValidCode = SasControls.ValidationCodes.OK
            'Tabs have been checked and errors corrected.  Set flag so user can save.
            Me.dcMainDataControl.DataIsChanged = False

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Clears the busy state on every path, including exceptions, unless the failure branch
            ' already cleared it.
            If FormIsBusy() Then FormBusy(False, "")
        End Try

    End Sub

    ''' <summary>
    ''' Called from the ReportsSelected function from baseview form to determine if a report should be printed.
    ''' </summary>
    ''' <param name="ButtonPressed">Name of the button pressed on the frmPrintPreview screen.</param>
    ''' <param name="dvReports"></param>
    ''' <returns>True to proceed with processing reports. False to not process reports.</returns>
    Protected Overrides Function ReportsSelected(ByVal ButtonPressed As String, ByRef dvReports As DataView) As Boolean

        If ButtonPressed = "RunReport" Then
            'Print button clicked on Run Report Tab of frmPrintPreview screen.
            'Select reports to be printed
            'Table name is needed in order to set the row filter to a table not a variable or constant.
            dvReports = New DataView(Me.grdReports.DataView.Table, SU.Fields.SR_Selected.ToString & " =True and " & SU.Fields.SR_Edit.ToString & " =True", "", DataViewRowState.CurrentRows)

            ' From 2013 on, the certificate of levy is left out of printing. Its rows are excluded
            ' by Reference, not SR_AnnualType.
            If EVDERELNumbers.IntegerValue(Me.txtFiscalYear.TextBoxText) >= 2013 Then
                'Prevent printing certificate of levy.
                dvReports.RowFilter &= " And Reference <> 'L'"
            End If
            'Determine if there are reports to print.
            If dvReports.Count < 1 Then
                'No printable reports selected
                MessageBox.Show("There are no printable reports selected.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Returning False stops the print run after the message.
                Return False
            End If

            'Reports have been selected for printing.
            Return True
        Else
            Return MyBase.ReportsSelected(ButtonPressed, dvReports)
        End If


    End Function

    ''' <summary>
    ''' Loads a report for an active DataRow.
    ''' <para>This proc is called from a higher level. Normally it is part of a loop for multiple Reports.</para>
    ''' <para>Called from the frmPrintPreview button_click() if Running Report on Print Report Tab to process selected Reports.</para>
    ''' </summary>
    ''' <param name="ReportDataRow">DataRow of the Report to Run (Load and then print).</param>
    Protected Overrides Sub LoadAndPrintReport(ByVal ReportDataRow As DataRow)

        Try
            'Configure selected Year End Date and State Report.
            Dim intColumn As Integer = EVDERELNumbers.IntegerValue(txtLevyColumn.SearchDataRow, SU.Fields.SelectedColumn.ToString)
            If intColumn = 0 Then
                intColumn = 2 'Default to Requested Column.
            End If
            Dim strReportName As String = EVDERELStrings.StringValue(ReportDataRow, SU.Fields.StateReportName.ToString)
            Dim strReportDate As String = EVDERELStrings.StringValue(Me.txtFiscalYear.SearchDataRow, SU.Fields.FiscalYearEndDate.ToString)
            Dim intStateReportKey As Integer = EVDERELNumbers.IntegerValue(ReportDataRow, SU.Fields.StateReportCode.ToString)
            Dim intYearKey As Integer = EVDERELNumbers.IntegerValue(txtFiscalYear.SearchDataRow, SU.Fields.FiscalYear.ToString)

            ' Same page reset as in EditReport, because each report in the print loop reloads the
            ' spread.
            Me._Pages = New Integer(0) {}
            ' Uses the report name and code from the row being printed, not from the picklist.
            ' Year, county, district and column still come from the form.
            Dim lstrUpdateResults As NortaNix.UpdateResults = CType(BusLayer, Business.GeneralLedger).ND_AREdit(sprAR, strReportDate, strReportName, intStateReportKey, intYearKey, txtCounty.TextBoxText, txtDistrict.TextBoxText, _Pages, intColumn)
            If lstrUpdateResults.ErrorNumber = 0 Then
                'Successfully loaded report
                Call PrintPages(EVDERELStrings.StringValue(ReportDataRow, SU.Fields.SR_ReportPath.ToString))

            Else : FormBusy(False)
                'Unable to load report
                Me.StatusMessage("Error loading report.", True, lstrUpdateResults.ResultMessage)
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        MyBase.SelectedTabChanged(sender, e)
        Try

            Select Case e.Tab.Key
                Case tpEdit.Tab.Key
                    ' The picklist filter is reset each time the edit tab is shown, so a change of
                    ' fiscal year takes effect on the next tab switch.
                    If EVDERELNumbers.IntegerValue(Me.txtFiscalYear.TextBoxText) >= 2013 Then
                        'Prevent selecting Certificate of Levy from State Report Name picklist.
                        txtStateReportNameKey.SearchDataView.RowFilter = "Reference <> 'L'"
                    Else
                        'Do not filter state report names.
                        txtStateReportNameKey.SearchDataView.RowFilter = ""
                    End If
            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

End Class
