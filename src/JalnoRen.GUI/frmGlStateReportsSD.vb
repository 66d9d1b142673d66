' Drives one state general-ledger report for a chosen district: it reads the district list from a
' state report file, generates the report through the business layer, shows and saves the
' generated rows, lists missing amounts and exports non-zero rows to CSV. FormLoadedDataView calls
' ReadDistricts before anything else, so the district lookup exists before the base form binds
' data. The `_COOP` flag is set by COOPFunds from the selected district and then read by
' StateReportFundKeyFilter and GenerateStateReport. The checkbox editability decided at load is
' later used by EditAdditional to clear boxes that cannot be changed. Option Compare Text makes
' string comparisons such as the tab-key checks case-insensitive.
Option Compare Text

Imports NortaNix

<Global.System.CLSCompliant(False)> Public Class frmGlStateReportsSD
    ''' <summary>
    ''' Does nothing in the designer; at run time it enables row deletion in the edit grid, hides
    ''' the run-report toolbar, shows the report-file and options tools, and collapses the first
    ''' panel of both splitters.
    ''' </summary>
    Private Sub frmGlStateReportsSD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode = True Then Exit Sub
        grdEdit.DeleteButton = True
        SetBusinessLayers(True, True, False, False)
        splEdit.Panel1Collapsed = True
        splEditGrids.Panel1Collapsed = True
        _DisplayRunReport = False
        barMenu.Toolbars(frmMaint.ToolBars.mnuRunReport.ToString).Visible = False
        barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
        barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True
        _DisplayOptions = True
        _DisplayExport = False
    End Sub

#Region "Base Form overrides"
    ''' <summary>
    ''' Districts are loaded before the base call binds data. The Finally block always records the
    ''' loaded flag and clears the busy state, even when loading throws.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ReadDistricts()
            Call MyBase.FormLoadedDataView(FormDataIsLoaded)
            ReportDate()

            ' enable options to render
            Dim dvSearchSpecial As DataView = BusLayer.GetDataView(SU.Procedures.Search.GL_State_Report_Include_WorksheetSearch.ToString)
            dvSearchSpecial.RowFilter = SU.Fields.fdef_fund_dis_nurse_ext.ToString & " = 'Sub Account' and " & SU.Fields.ffund_def_university_ext.ToString & " = 'Balance Sheet' and " & SU.Fields.fhide.ToString & " = True "
            chkBalSubAcct.Editable = (dvSearchSpecial.Count > 0)
            dvSearchSpecial.RowFilter = SU.Fields.fdef_fund_dis_nurse_ext.ToString & " = 'Facility' and " & SU.Fields.ffund_def_university_ext.ToString & " = 'Expenditure' and " & SU.Fields.fhide.ToString & " = True "
            chkExpFac.Editable = (dvSearchSpecial.Count > 0)
            dvSearchSpecial.RowFilter = SU.Fields.fdef_fund_dis_nurse_ext.ToString & " = 'Operational Unit' and " & SU.Fields.ffund_def_university_ext.ToString & " = 'Expenditure' and " & SU.Fields.fhide.ToString & " = True "
            chkExpOpUnit.Editable = (dvSearchSpecial.Count > 0)
            dvSearchSpecial.RowFilter = SU.Fields.fdef_fund_dis_nurse_ext.ToString & " = 'Operational Unit' and " & SU.Fields.ffund_def_university_ext.ToString & " = 'Revenue' and " & SU.Fields.fhide.ToString & " = True "
            chkRevOpUnit.Editable = (dvSearchSpecial.Count > 0)
            dvSearchSpecial.RowFilter = SU.Fields.fdef_fund_dis_nurse_ext.ToString & " = 'Sub Object' and " & SU.Fields.ffund_def_university_ext.ToString & " = 'Expenditure' and " & SU.Fields.fhide.ToString & " = True "
            chkExpSubObj.Editable = (dvSearchSpecial.Count > 0)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            MyBase.bolFormDataIsLoaded = FormDataIsLoaded
            MyBase.FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True at once if the lookup already has a table, so later loads do not read the file
    ''' again. It returns False (the default) when the read fails, in which case the form is closed,
    ''' and also when an exception is logged.
    ''' </summary>
    Private Function ReadDistricts() As Boolean
        Try
            If txtDistrictNumber.SearchDataView IsNot Nothing AndAlso _
                    txtDistrictNumber.SearchDataView.Table IsNot Nothing Then Return True
            MyBase.FormBusy(True, "Loading...")
            Dim FileName As String = MyBase.GetStateReportFileName
            Dim Districts As New DataTable("Districts")
            Dim udtUpdateResults As UpdateResults = DirectCast(MyBase.BusLayer, Business.GeneralLedger).SDReadDistricts(Districts, _
                FileName)
            ' ErrorNumber is used directly as a condition, so any value that converts to True
            ' counts as a failure; busy is cleared first because the form is about to close.
            If udtUpdateResults.ErrorNumber Then
                MyBase.FormBusy(False)
                MyBase.StatusMessage(udtUpdateResults.ResultMessage, True)
                MyBase.FormClose(False)
                Exit Function
            End If
            ' Keeps all current rows and sorts the lookup by the District column.
            Dim DistrictsView As New DataView(Districts, "", "District", DataViewRowState.CurrentRows)
            txtDistrictNumber.TextFieldName = SU.Fields.ffund_del_all_la_ext
            txtDistrictNumber.DataFieldName = SU.Fields.ffund_del_all_la_ext
            txtDistrictNumber.RefFieldName = SU.Fields.ffund_trans_active
            txtDistrictNumber.SearchDataView = DistrictsView
            txtDistrictNumber.ColumnHeader(SU.Fields.ffund_del_all_la_ext.ToString, "District Number")
            ' When a record is already being edited, this pushes its value into the control so the
            ' shown district matches the loaded lookup.
            If dcMainDataControl.EditDataRow IsNot Nothing Then _
                txtDistrictNumber.NewData(dcMainDataControl.EditDataRow, SasControls.ValidationCodes.DataIsOk)
            Return True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' The failure path has already cleared busy, so it is only cleared here if still set.
            If MyBase.FormIsBusy Then MyBase.FormBusy(False)
        End Try
    End Function
    ''' <summary>
    ''' The base handler runs first; then only the export tool changes per tab, and print is only
    ''' ever switched on (on the edit tab).
    ''' </summary>
    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        MyBase.SelectedTabChanged(sender, e)
        Try
            Select Case DirectCast(e, Infragistics.Win.UltraWinTabControl.TabEventArgs).Tab.Key
                Case tpGenerate.Tab.Key
                    barMenu.Tools(frmMaint.Tools.ExportGrid.ToString).SharedProps.Visible = False
                Case tpEdit.Tab.Key
                    barMenu.Tools(frmMaint.Tools.ExportGrid.ToString).SharedProps.Visible = True
                    barMenu.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = True
                Case tpMissing.Tab.Key
                    barMenu.Tools(frmMaint.Tools.ExportGrid.ToString).SharedProps.Visible = False
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' Fund filters are set for the current district before the base adds the new record; a failure
    ''' is logged and does not stop the add.
    ''' </summary>
    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            COOPFunds()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
        MyBase.AddNewAdditional(e)
    End Sub

    ''' <summary>
    ''' On the generate tab, any checkbox that load left read-only is unchecked, so a stored
    ''' selection can never ask for a breakdown that has no hidden worksheet rows. On the edit tab
    ''' the grid is reloaded before the fund filters are applied.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            Select Case e.DataGroup
                Case tpGenerate.Tab.Key
                    COOPFunds()
                    If Not chkBalSubAcct.Editable AndAlso chkBalSubAcct.Checked Then chkBalSubAcct.Checked = False
                    If Not chkExpFac.Editable AndAlso chkExpFac.Checked Then chkExpFac.Checked = False
                    If Not chkExpOpUnit.Editable AndAlso chkExpOpUnit.Checked Then chkExpOpUnit.Checked = False
                    If Not chkRevOpUnit.Editable AndAlso chkRevOpUnit.Checked Then chkRevOpUnit.Checked = False
                    If Not chkExpSubObj.Editable AndAlso chkExpSubObj.Checked Then chkExpSubObj.Checked = False
                Case tpEdit.Tab.Key
                    SDEditReportGrid()
                    COOPFunds()
            End Select
            MyBase.EditAdditional(e)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Only the edit tab saves here, by writing the grid's dataset straight through the business
    ''' layer. On failure Exit Function returns the default DialogResult (None); every other tab
    ''' uses the base save.
    ''' </summary>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Dim udtSaveDone As System.Windows.Forms.DialogResult
        Select Case dcMainDataControl.DataGroup
            Case tpEdit.Tab.Key
                Dim udtUpdateResults As UpdateResults = BusLayer.SaveDataset(grdEdit, Nothing)
                If udtUpdateResults.ErrorNumber Then
                    SaveDone(udtUpdateResults.ErrorNumber, "Error saving report.", udtUpdateResults.ResultMessage)
                    Exit Function
                Else
                    ' Lets pending UI messages run before the status message is shown and the
                    ' changed flag is cleared.
                    Application.DoEvents()
                    MyBase.StatusMessage("Report is saved.")
                    dcMainDataControl.DataIsChanged = False
                    udtSaveDone = DialogResult.OK
                End If
            Case Else
                Return MyBase.DataSave(Clear)
        End Select
        Return udtSaveDone
    End Function
#End Region

#Region "Project Specific Methods"

    ''' <summary>
    ''' Reads the flag from the selected district row and keeps only the fund-grid rows whose flag
    ''' matches. For example, a district flagged True gives the filter `ffund_considered_cust=True`.
    ''' Then the report-fund lookup is filtered again with the new value.
    ''' </summary>
    Private Sub COOPFunds()
        Try
            _COOP = EVDEREL.EVDERELMisc.BooleanValue(txtDistrictNumber.SearchDataRow, SU.Fields.ffund_considered_cust.ToString)
            grdFunds.DataView.RowFilter = SU.Fields.ffund_considered_cust.ToString & "=" & _COOP.ToString
            StateReportFundKeyFilter()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
    ''' <summary>
    ''' A trial filter is built on a separate view over the same table and copied to the lookup only
    ''' if it matches rows, so a filter that finds nothing leaves the previous filter in place. The
    ''' key is matched between dashes: key 12 matches "3-12-5" but not "3-125-1". Exceptions are
    ''' ignored without logging.
    ''' </summary>
    Protected Overrides Sub StateReportFundKeyFilter()
        Try
            If txtReportFund.SearchDataView IsNot Nothing Then
                Dim MyView As New DataView(txtReportFund.SearchDataView.Table)
                MyView.RowFilter = SU.Fields.LinkStateReport.ToString & " like '*" & "-" & EVDEREL.EVDERELStrings.StringValue(txtStateReportNameKey.SearchDataRow, SU.Fields.LinkStateReport.ToString) & "-*' And " & SU.Fields.ffund_considered_cust.ToString & "=" & _COOP.ToString
                If MyView.Count > 0 Then
                    txtReportFund.SearchDataView.RowFilter = MyView.RowFilter
                End If
                MyView.Dispose()
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Passes the edit dataset, the fiscal-year row, the reports table, `_COOP` and the five
    ''' checkbox states, and returns the business layer's result unchanged.
    ''' </summary>
    Protected Overrides Function GenerateStateReport() As UpdateResults
        Return DirectCast(BusLayer, Business.GeneralLedger).SDARGenerate(dcMainDataControl.EditDataSet, _
            txtFiscalYear.SearchDataRow, grdReports.DataView.Table(), _COOP, chkBalSubAcct.Checked, chkExpFac.Checked, chkExpOpUnit.Checked, chkRevOpUnit.Checked, chkExpSubObj.Checked)
    End Function

    ''' <summary>
    ''' Queries audit rows by fiscal year end date, report key and report-year key, and shows only
    ''' rows whose ReportAmount is non-zero.
    ''' </summary>
    Protected Overrides Sub Missing()
        Try
            Dim MyView As DataView = BusLayer.GetDataView( _
                    SU.Procedures.Select.Cust_Def_Audit_Ext_Select.ToString, _
                    New SqlClient.SqlParameter("@FiscalYearEnd", EVDEREL.EVDERELDates.DateValue(txtFiscalYearEndDate.TextBoxText)), _
                    New SqlClient.SqlParameter("@StateReportKey", _StateReportKey), _
                    New SqlClient.SqlParameter("@StateReportYearKey", txtFiscalYear.SearchDataRowField(SU.Fields.LinkStateReportYear.ToString)))
            MyView.RowFilter = "ReportAmount <>0"
            grdMissing.DataView = MyView
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Data-control binding is set up only on the first call; the parameters are replaced on every
    ''' call so the grid follows the current report and year.
    ''' </summary>
    Protected Sub SDEditReportGrid()
        Try
            If dcEdit.BusLayer Is Nothing Then
                dcEdit.BusLayer = BusLayer
                dcEdit.ProcedureSearch = SU.Procedures.Search.GL_State_Report_WorksheetSearch
                SetBusinessLayer(tpEdit, tpEdit.Tab.Key)
            End If
            With dcEdit
                .Parameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@StateReportKey", _StateReportKey), New SqlClient.SqlParameter("@StateReportYearKey", txtFiscalYear.SearchDataRowField(SU.Fields.LinkStateReportYear.ToString))}
            End With
            dcEdit.SearchDataViewRefresh(True)
            ' Cleared so that reloading the grid is not taken as an unsaved user edit.
            dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the edit grid first when another tab is active, so the export always reads freshly
    ''' queried rows; with no rows nothing is written.
    ''' </summary>
    Protected Overrides Sub CreateReportFile()
        Try
            If dcMainDataControl.DataGroup <> tpEdit.Tab.Key Then
                SDEditReportGrid()
            End If
            If grdEdit.Rows.Count = 0 Then
                MessageBox.Show("Report has not been generated", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            With dlgSave
                .Title = "Create Report File"
                .DefaultExt = "csv"
                .Filter = "csv (comma separated values)|*.csv|All Files|*.*"
                .FilterIndex = 1
                ' The suggested file name is the district's reference text with spaces removed,
                ' plus ".csv".
                .FileName = txtDistrictNumber.ValidationMessageReference.Replace(" ", "") & ".csv"
                Dim strExportFileName As String
                If .ShowDialog() = DialogResult.OK Then
                    strExportFileName = dlgSave.FileName
                    ' Checked here because the "All Files" filter lets the user pick any
                    ' extension; the check ignores case.
                    If Not strExportFileName.ToLower.EndsWith(".csv") Then
                        MessageBox.Show("Invalid file extension.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    MyBase.FormBusy(True, "Creating Annual Report File...")
                    ' Creates or empties the file before the writer opens it.
                    System.IO.File.Create(strExportFileName).Close()
                    Dim s As System.IO.StreamWriter = New System.IO.StreamWriter(strExportFileName)
                    Using s
                        ' Exports only rows with a non-zero amount, in a fixed sort order so the
                        ' same data gives the same file.
                        Dim myView As New DataView(grdEdit.DataView.Table, SU.Fields.fmax_dcf_record_ext_amount.ToString & " <> 0", "ReportType, Fund, AccountNumber, RevenueNumber, FunctionNumber, ObjectNumber, OperationalUnitNumber, SubAccountNumber, SubObjectNumber, FacilityNumber", DataViewRowState.CurrentRows)
                        For Each rowAddr As DataRowView In myView
                            ' Each line has year, district, report type, a text field, eight
                            ' numbering columns and the amount. The "###.##" format drops a
                            ' leading zero and rounds to two places, so 0.25 becomes ".25" and
                            ' 1234.567 becomes "1234.57".
                            Dim strExport As String = _ReportYear.ToString & "," & txtDistrictNumber.TextBoxText & "," & rowAddr("ReportType").ToString & _
                                "," & rowAddr.Item(SU.Fields.ftext_3.ToString).ToString & _
                                "," & EVDEREL.EVDERELStrings.StringValue(rowAddr.Row, "AccountNumber") & _
                                "," & EVDEREL.EVDERELStrings.StringValue(rowAddr.Row, "RevenueNumber") & _
                                "," & EVDEREL.EVDERELStrings.StringValue(rowAddr.Row, "FunctionNumber") & _
                                "," & EVDEREL.EVDERELStrings.StringValue(rowAddr.Row, "ObjectNumber") & _
                                "," & EVDEREL.EVDERELStrings.StringValue(rowAddr.Row, "OperationalUnitNumber") & _
                                "," & EVDEREL.EVDERELStrings.StringValue(rowAddr.Row, "SubAccountNumber") & _
                                "," & EVDEREL.EVDERELStrings.StringValue(rowAddr.Row, "SubObjectNumber") & _
                                "," & EVDEREL.EVDERELStrings.StringValue(rowAddr.Row, "FacilityNumber") & _
                                "," & EVDEREL.EVDERELNumbers.DecimalValue(rowAddr.Row, SU.Fields.fmax_dcf_record_ext_amount.ToString).ToString("###.##")
                            ' Removes spaces that follow commas, turning "A, B" into "A,B"; spaces
                            ' before a comma stay.
                            s.WriteLine(System.Text.RegularExpressions.Regex.Replace(strExport, ", *", ","))
                        Next
                        s.Close()
                    End Using
                    MyBase.FormBusy(False)
                    MyBase.StatusMessage(strExportFileName & " has been created.")
                End If
            End With
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' Clears busy when the export failed or the dialog was closed with busy still set.
            If MyBase.FormIsBusy Then MyBase.FormBusy(False)
        End Try
    End Sub

#End Region

End Class
