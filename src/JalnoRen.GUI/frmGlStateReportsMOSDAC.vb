' Specializes the general state-report form for the MO SDAC report, with Option Compare Text
' making this file's string comparisons ignore case. Loading the form data derives the report date
' from the fiscal-year-end box. Missing, EditReport and DataSave then pass that date, or the box's
' selected search row, to the GeneralLedger business layer. Selecting the edit tab loads the
' report into sprAR and builds its pages from _Pages. Saving while the edit tab's data group is
' active writes sprAR back, and any other group falls through to the base form's save.
Option Compare Text

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Reflection
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinToolbars
Imports JalnoRen.Interfaces
Imports SasBaseClasses
Imports JalnoRen.SasControls
Imports JalnoRen.Business
Imports EVDEREL
Imports NortaNix.SU

Partial Public Class frmGlStateReportsMOSDAC
    Inherits frmGlStateReports

#Region "Declares"

#End Region

    Private Sub frmGlStateReportsMOSDAC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Me.DesignMode Then Return
        SetBusinessLayers(True, True, False, False)
        _DisplayOptions = False
        ' The report is keyed off txtFiscalYearEndDate instead, so the plain fiscal-year box may
        ' stay empty.
        Me.txtFiscalYear.Required = False
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            MyBase.FormLoadedDataView(FormDataIsLoaded)
            ' Cleared before ReportDate runs, so after a load the flag is set only if ReportDate
            ' fills in a default date.
            Me.dcMainDataControl.DataIsChanged = False
            ReportDate()
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod.Name)
        Finally
            ' In Finally so the loaded flag and busy state are restored even when the base load or
            ' ReportDate throws.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False)
        End Try
    End Sub

    Protected Overrides Function GenerateStateReport() As NortaNix.UpdateResults
        Return DirectCast(BusLayer, GeneralLedger).GenerateStateReport(Me.dcMainDataControl.EditDataSet, _
                                                                        Me, _
                                                                        Me.txtFiscalYearEndDate.SearchDataRow, _
                                                                        Me.grdReports.DataView.Table, _
                                                                        Me._COOP)
    End Function

    Protected Overrides Sub ReportDate()
        Try
            ' A date typed or shown in the box takes priority over any default.
            If EVDERELDates.IsDate(Me.txtFiscalYearEndDate.TextBoxText) Then
                Me._ReportDate = EVDERELDates.DateValue(Me.txtFiscalYearEndDate.TextBoxText)
            End If

            ' With a blank box, the newest Quarter_End_Date in the search list is chosen by
            ' sorting descending and taking row 0; for rows 2023-03-31 and 2023-06-30 that is
            ' 2023-06-30. An empty list makes dv(0) throw, which is logged, and _ReportYear is
            ' then not updated.
            If Me.txtFiscalYearEndDate.TextBoxText = "" AndAlso Me.txtFiscalYearEndDate.SearchDataView IsNot Nothing Then
                Dim dv As New DataView(Me.txtFiscalYearEndDate.SearchDataView.Table)
                dv.Sort = Fields.Quarter_End_Date.ToString & " Desc"
                Me._ReportDate = EVDERELDates.DateValue(dv(0).Row, Fields.Quarter_End_Date.ToString, False, False)
                If Me.txtFiscalYearEndDate.TextBoxText = "" OrElse Me._ReportDate <> CDate(Me.txtFiscalYearEndDate.TextBoxText) Then
                    ' Writing the default into the box and flagging the data as changed makes the
                    ' auto-chosen date count as an edit.
                    Me.txtFiscalYearEndDate.NewData(Me._ReportDate, Me._ReportDate, ValidationCodes.DateDifferent)
                    Me.dcMainDataControl.DataIsChanged = True
                End If
            End If
            ' If neither branch assigned a date, the year comes from the previous _ReportDate.
            Me._ReportYear = Me._ReportDate.Year
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Overrides Sub Missing()
        Try
            Dim dv As DataView = BusLayer.GetDataView(Procedures.Select.GL_State_Report_MO_SDAC_Missing.ToString(),
                                                      New SqlParameter("@QuarterEndDate", Me._ReportDate),
                                                      New SqlParameter("@StateReportKey", Me._StateReportKey),
                                                      New SqlParameter("@StateReportYearKey", _
                                                      Me.txtFiscalYearEndDate.SearchDataRowField([Enum].GetName(GetType(Fields), _
                                                                                                                      Fields.StateReportYearKey), False)))
            ' Only rows whose Actual amount is nonzero are shown as missing.
            dv.RowFilter = MissingRowFilter()
            Me.grdMissing.DataView = dv
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Overrides Function MissingRowFilter() As String
        Return "Actual <>0"
    End Function

    Protected Overrides Sub EditReport()
        Try
            FormBusy(True, "Loading Report...")
            ' _Pages is reset to a single slot, so pages from the previously loaded report are not
            ' reused.
            ReDim _Pages(0)
            Dim results As NortaNix.UpdateResults
            Dim ReportType As String = StringValue(Me.grdReports.DataView, [Enum].GetName(GetType(Fields), Fields.ReportType))
            Dim ReportName As Integer = IntegerValue(Me.grdReports.DataView, [Enum].GetName(GetType(Fields), Fields.Report_Number))
            Dim FundType As String = StringValue(Me.txtFiscalYearEndDate.SearchDataRow, [Enum].GetName(GetType(Fields), Fields.FundTypeCode))
            Dim ReportKey As Integer = IntegerValue(Me.txtFiscalYearEndDate.SearchDataRow, [Enum].GetName(GetType(Fields), Fields.StateReportYearKey))
            ReDim _Pages(0)
            results = DirectCast(BusLayer, GeneralLedger).MO_SDACEdit(Me.sprAR, FundType, ReportType, ReportName, ReportKey, Me.txtContact.TextBoxText, Me.txtFiscalYearEndDate.DateValue(), _Pages)
            ' A nonzero ErrorNumber marks failure. In that case busy is cleared here so the error
            ' status message is not covered by the busy state.
            If results.ErrorNumber <> 0 Then
                FormBusy(False)
                StatusMessage("Error loading report.", True, results.ResultMessage)
            Else
                ' SetPages also removes the page tools of the previous report.
                SetPages(_Pages)
                Me.splEdit.Panel2Collapsed = False
                If Me.sprAR.Visible Then Me.sprAR.Focus()
            End If
            ' Cleared in both outcomes, so merely loading a report never counts as an unsaved
            ' change.
            Me.dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod.Name)
        Finally
            ' Checked first because the error branch may already have cleared the busy state.
            If FormIsBusy() Then FormBusy(False)
        End Try
    End Sub

    Protected Overrides Function EditReportOptionsGotFocusSkip(ByVal EntryID As SasControls.SuControlParent) As Boolean
        ' Returning True skips the base form's handling of focus on report options for every
        ' entry.
        Return True
    End Function

    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        ' The base handler runs outside the Try, so its exceptions are not logged by this method.
        MyBase.SelectedTabChanged(sender, e)
        Try
            Dim strNewKey As String = e.Tab.Key
            ' The report is reloaded from the business layer every time the edit tab is selected.
            If strNewKey = Me.tpEdit.Tab.Key Then
                EditReport()
            End If
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Overrides Function DataSave(ByVal Clear As Boolean) As DialogResult
        ' The data group holds the key of the active tab, so a match with the edit tab's key means
        ' sprAR is being saved.
        Select Case Me.dcMainDataControl.DataGroup
            Case Me.tpEdit.Tab.Key
                ' The year is refreshed from the current report date before saving.
                Me._ReportYear = Me._ReportDate.Year
                Dim results As NortaNix.UpdateResults = DirectCast(BusLayer, GeneralLedger).MO_SDACSave(Me.sprAR, Me._StateReportKey, IntegerValue(Me.grdReports.DataView, [Enum].GetName(GetType(Fields), Fields.Report_Number)), IntegerValue(Me.txtFiscalYearEndDate.SearchDataRow, [Enum].GetName(GetType(Fields), Fields.StateReportYearKey)))
                If results.ErrorNumber <> 0 Then
                    SaveDone(results.ErrorNumber, "Error saving report.", results.ResultMessage)
                    ' On failure DataIsChanged stays set, and Cancel tells the caller that the
                    ' save did not complete.
                    Return DialogResult.Cancel
                Else
                    StatusMessage("Report is saved.")
                    Me.dcMainDataControl.DataIsChanged = False
                    Return DialogResult.OK
                End If
            Case Else
                Return MyBase.DataSave(Clear)
        End Select

    End Function

End Class
