' Lists the current user's queued reports and lets them be viewed, printed or exported, loading
' each layout and script from the queue by key. DoReport and ExportReport both rebuild reports
' through ReportInfo, which also reattaches queued subreports, and both set _RanReports. That flag
' decides whether closing deletes the user's queue and whether RunReport closes the form. Option
' Compare Text makes string comparisons, such as the tool-key Select Case, case-insensitive.
Option Compare Text

Public Class frmSuQueue

  Private Sub frmSuQueue_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    Try
      ' The queue is cleared only after a report has run; an export with failures resets the flag,
      ' so the queue then survives closing.
      If _RanReports Then
        BusLayer.ExecuteStoredProcedure(NortaNix.SU.Procedures.Delete.Report_Queue_Delete.ToString, _
                                        New SqlClient.SqlParameter() { _
                                                    New SqlClient.SqlParameter("@UserKey", NortaNix.SystemSettings.CurrentUserKey)})
      End If

    Catch ex As Exception
      LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

    End Try

  End Sub

  Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    ' The grid's search parameter is the current user's key.
    SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@UserKey", NortaNix.SystemSettings.CurrentUserKey)}
    grdReportList.FixPosition()

  End Sub

  Protected Overrides Sub RunReport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
    MyBase.RunReport(e)
    ' The flag is set by DoReport or ExportReport during the base run; once set, the form closes.
    If _RanReports Then FormClose(False)

  End Sub

  ''' <summary>
  ''' Always answers Yes without saving anything.
  ''' </summary>
  Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
    Return DialogResult.Yes

  End Function

  Protected Overrides Sub ReportSelection(ByRef sReportDefaults As NortaNix.ReportDefaults, ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)

  End Sub

  Protected Overrides Sub DoReport(ByVal sReportDefaults As NortaNix.ReportDefaults, ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow, _
                                   ByVal ToolKey As String, ByVal ExportForm As frmRwExport)
    ' Set before the Try, so even a report that fails to build counts as run for the close logic.
    _RanReports = True

    Try
      Dim mActReport As DataDynamics.ActiveReports.ActiveReport = ReportInfo(row)
      Dim mReportTitle As String = row.Cells(NortaNix.SU.Fields.Report_Title.ToString).Text

      Select Case ToolKey
        Case frmMaint.Tools.ToScreen.ToString
          Dim mRwViewer As New frmRwViewer

          mRwViewer.HelpNamespace = HelpNamespace
          mRwViewer.ShowDlg(mActReport, mReportTitle)

        Case frmMaint.Tools.ToPrinter.ToString
          ' The report must be run to produce its document before it can be printed.
          mActReport.Run(True)
          mActReport.Document.Print(False, False, False)

        ' ExportReport ignores this row and works through every selected row in the grid.
        Case frmMaint.Tools.ExportReport.ToString  'Print or Export Report
          ExportReport()

      End Select

    Catch ex As Exception
      LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

    End Try

  End Sub

  ''' <summary>
  ''' On any failure the error is logged and the function ends without a Return, so it yields
  ''' Nothing.
  ''' </summary>
  Private Function ReportInfo(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow) As DataDynamics.ActiveReports.ActiveReport
    Try
      Dim mQueueKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(row.Cells(NortaNix.SU.Fields.Queue_Key.ToString).Value)
      Dim mDataSet As DataSet = LoadQueue(mQueueKey)
      Dim mActReport As DataDynamics.ActiveReports.ActiveReport = (New Business.clsRwReport).StringToActiveReport(EVDEREL.EVDERELStrings.StringValue(mDataSet, NortaNix.SU.Fields.Report.ToString))
      mActReport.Script = EVDEREL.EVDERELStrings.StringValue(mDataSet, NortaNix.SU.Fields.Report_Script.ToString)

      For Each mSection As DataDynamics.ActiveReports.Section In mActReport.Sections
        For Each mCtl As DataDynamics.ActiveReports.ARControl In mSection.Controls
          If TypeOf mCtl Is DataDynamics.ActiveReports.SubReport Then
            Dim mSubReport As DataDynamics.ActiveReports.SubReport = CType(mCtl, DataDynamics.ActiveReports.SubReport)
            Dim mSubReportData As New Business.clsRwARSubreport(mSubReport, -1, Nothing)

            ' Only subreport controls whose stored queue key is positive get their own layout and
            ' script from the queue; the others are left as they are.
            If mSubReportData.QueueKey > 0 Then
              Dim mSubReportDataSet As DataSet = LoadQueue(mSubReportData.QueueKey)
              Dim mNewReport As DataDynamics.ActiveReports.ActiveReport = (New Business.clsRwReport).StringToActiveReport(EVDEREL.EVDERELStrings.StringValue(mSubReportDataSet, NortaNix.SU.Fields.Report.ToString))
              mNewReport.Script = EVDEREL.EVDERELStrings.StringValue(mSubReportDataSet, NortaNix.SU.Fields.Report_Script.ToString)
              mSubReport.Report = mNewReport
            End If
          End If
        Next
      Next

      Return mActReport

    Catch ex As Exception
      LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

    End Try
  End Function

  Protected Overrides Sub ExportReport()
    Try
      Dim mRwExport As New frmRwExport
      Dim mOptionDone As Boolean = False
      Dim mDirectory As String = ""
      Dim mExtension As String = ""
      Dim mErrorCount As Integer = 0

      Try
        'Export Report
        FormBusy(True, "Generating Reports...")
        For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In grdReportList.Rows
          If EVDEREL.EVDERELMisc.ToBoolean(row.Cells(NortaNix.SU.Fields.[Select].ToString).Value) Then
            'with the first pass ask the options; then set the filename base on the above criteria
            Dim mActReport As DataDynamics.ActiveReports.ActiveReport = Me.ReportInfo(row)
            Dim mReportName As String = row.Cells(NortaNix.SU.Fields.Report_Title.ToString).Text
            ' Only the first selected row shows the export dialog, and cancelling it ends the
            ' whole export. Its chosen file name supplies the directory and extension for the
            ' later rows.
            If Not mOptionDone Then
              mOptionDone = True
              mRwExport.ReportName = mReportName
              mRwExport.ReportOnlyOption = frmRwExport.ReportOnly.GetExportOptions
              mRwExport.ShowDialog(Me)
              If mRwExport.FormCanceled Then Exit Sub
              Dim mFileName As String = mRwExport.ReportName
              mDirectory = IO.Path.GetDirectoryName(mFileName)
              Dim mIndex As Integer = EVDEREL.EVDERELStrings.LastIndexOf(mFileName, "."c)
              ' With LastIndexOf giving the last dot: "C:\out\Sales.pdf" has directory "C:\out"
              ' (length 6) and its dot at 12, giving ".pdf". "C:\my.dir\Sales" keeps no extension
              ' because the dot lies inside the directory. A name ending in a dot keeps none
              ' either.
              If mIndex > mDirectory.Length And mIndex + 1 < mFileName.Length Then
                mExtension = mFileName.Substring(mIndex)
              End If
            Else
              mRwExport.FormCanceled = False
              ' Later rows reuse that directory and extension with the title cut to letters and
              ' digits, so "Q1 Sales-Total" becomes "Q1SalesTotal.pdf".
              mRwExport.ReportName = IO.Path.Combine(mDirectory, System.Text.RegularExpressions.Regex.Replace(mReportName, "[^A-Za-z0-9]", "") & mExtension)
            End If
            _RanReports = True
            StatusMessage("Generating " & mReportName & "...")
            mRwExport.ActiveReport = mActReport
            mRwExport.ExportReport()
            _RanReports = True

            ' FormCanceled, reset above for later rows, marks a failed or abandoned export; each
            ' such row adds one to the error count.
            If mRwExport.FormCanceled Then
              mErrorCount += 1
            End If

          End If
        Next   'scan each row

      Catch ex As Exception
        LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")
        mErrorCount += 1

      Finally
        mRwExport.Dispose()
        ' Any failure shows the count and resets _RanReports, so closing will not delete the queue
        ' and RunReport will not close the form.
        If mErrorCount > 0 And _RanReports Then
          FormBusy(False, mErrorCount.ToString & " report(s) failed to generate")
          _RanReports = False
        ElseIf _RanReports Then
          FormBusy(False, "Reports have been generated")
        Else
          FormBusy(False, "No reports have been generated")
        End If

      End Try

    Catch ex As Exception
      LogError(ex, Reflection.MethodBase.GetCurrentMethod.Name, "")

    End Try
  End Sub

  ''' <summary>
  ''' Fetches one queue entry's dataset by key; ReportInfo reads the report layout and script fields
  ''' from it.
  ''' </summary>
  Public Function LoadQueue(ByVal iQueueKey As Integer) As DataSet
    Return BusLayer.GetDataSet(NortaNix.SU.Procedures.[Select].Report_Queue_Select.ToString, _
                               New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@Key", iQueueKey)})

  End Function

End Class
