' Shows a filtered, sorted grid of employee wages and writes it to a fixed-width text file.
' CreateReportGrid pulls a dataset from the business layer and keeps only rows with QuarterGross
' above zero. It sorts them by last name and then first name, and copies them into a new table
' whose columns come from colReportColumns. ViewEditData displays that table. CreateReportFile
' asks for a file name, and CreateSutaFile rewrites the grid's table as five fields per line, with
' widths 9, 40, 30, 1 and 14.
Option Compare Text
Imports JalnoRen.SasControls
Imports NortaNix
<CLSCompliant(False)> _
Public Class frmPrStateReportsNDSUTA
  Inherits JalnoRen.GUI.frmPrStateReports

#Region "Properties"
  ''' <summary>
  ''' Column definitions keyed by field name. Both the report table's schema and the grid display
  ''' are built from this. It stays empty until CreateReportGrid first calls SetReportColumns.
  ''' </summary>
  Protected colReportColumns As New Dictionary(Of String, ReportColumns)
#End Region

#Region "Methods"
  Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
    Try
      barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
      SetBusinessLayers(False, False, False, False, True, True, True)
      MyBase.FormLoadedDataView(FormDataIsLoaded)
      ReportDate(txtEndingQuarter, SU.PaCoSt.EndDate)
    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    Finally
      ' Runs even if the base load or the date setup throws, so the load flag is recorded and the
      ' busy state is cleared either way.
      bolFormDataIsLoaded = FormDataIsLoaded
      FormBusy(False, "")
    End Try
  End Sub
  Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
    SaveAdditionalUnemployment(e)
  End Sub
  Protected Overrides Sub CreateReportFile()
    With Me.dlgReportToDisk
      .DefaultExt = "txt"
      .Filter = "TXT (ASCII text)|*.txt|All Files|*.*"
      .FilterIndex = 1
      .FileName = "SUTA.txt"

      ' Nothing is written unless the user confirms the dialog.
      If (.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
        CreateSutaFile(.FileName)
      End If
    End With
  End Sub
  ''' <summary>
  ''' When the data tab isn't selected, the grid is rebuilt first so the export reflects current
  ''' data. If the rebuild fails, the method returns without a message. Under Option Compare Text,
  ''' the tab-key comparison ignores case.
  ''' </summary>
  Private Sub CreateSutaFile(ByVal FileName As String)
    ' is there any processing needed?
    If Me.tcReport.SelectedTab.Key <> Me.tpViewEditData.Tab.Key Then
      ' user wants to see a different tab - make sure we have current data
      If Not CreateReportGrid() Then
        Return
      End If
    End If

    ' An empty grid stops the export before the file is created, so an existing file of that name
    ' is left untouched.
    If Me.grdReportData.DataView.Count = 0 Then
      MessageBox.Show("There is no data to export", NortaNix.SystemSettings.ApplicationTitle)
      Return
    End If

    Dim swFile As System.IO.StreamWriter
    Dim dvGridData As DataView

    Try
      FormBusy(True, "Creating report file...")

      ' create the empty file
      Dim fsFile As System.IO.FileStream = System.IO.File.Create(FileName)
      fsFile.Close()   ' must close when done.

      ' The stream from File.Create must be closed first, because it holds the file open and would
      ' block this writer.
      swFile = New System.IO.StreamWriter(FileName)
      ' A fresh view over the grid's table reapplies the same sort and filter. The file order
      ' therefore matches the report, and rows with zero or negative wages stay out even if the
      ' user re-sorted the grid.
      dvGridData = New DataView(Me.grdReportData.DataView.Table())
      dvGridData.Sort = SU.Fields.PaEmFullName.ToString & "," & SU.Fields.PaEmFirstName.ToString
      dvGridData.RowFilter = "QuarterGross > 0"
      Dim drvRow As DataRowView

      For Each drvRow In dvGridData
        Dim strRecord As New Text.StringBuilder

        ' column 1: digits of SS number only
        strRecord.Append(EVDEREL.EVDERELStrings.PadRight(System.Text.RegularExpressions.Regex.Replace(EVDEREL.EVDERELStrings.StringValue(drvRow.Row, SU.Fields.PaEmSsnumber.ToString), "[^0-9]", ""), 9))

        strRecord.Append(EVDEREL.EVDERELStrings.PadRight(drvRow.Row, SU.Fields.PaEmFullName.ToString, 40))    ' column 2: last name
        strRecord.Append(EVDEREL.EVDERELStrings.PadRight(drvRow.Row, SU.Fields.PaEmFirstName.ToString, 30))    ' column 3: first name
        strRecord.Append(EVDEREL.EVDERELStrings.PadRight(drvRow.Row, SU.Fields.PaEmMiddleInitial.ToString, 1))    ' column 4: middle initial
        ' Wages come from the decimal QuarterGross column and are zero-filled to 14 characters.
        strRecord.Append(EVDEREL.EVDERELNumbers.ZeroFill(drvRow.Row, "QuarterGross", 14))    ' column 5: Wages

        swFile.WriteLine(strRecord.ToString)
      Next
      swFile.Close()

      FormBusy(False, FileName & " created.")
    Catch se2 As Security.SecurityException
      MessageBox.Show("You don't have rights to create this file.", NortaNix.SystemSettings.ApplicationTitle)
    Catch uae As UnauthorizedAccessException
      MessageBox.Show("You don't have rights to create this file.", NortaNix.SystemSettings.ApplicationTitle)
    Catch ioe As System.IO.IOException
      MessageBox.Show(ioe.Message, NortaNix.SystemSettings.ApplicationTitle)
    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    Finally
      ' Only failure paths reach here still busy, since the success path already cleared the busy
      ' state with a status message.
      If FormIsBusy Then
        FormBusy(False)
      End If
      ' Closes the writer when the loop threw before reaching the normal close.
      If Not IsNothing(swFile) Then
        swFile.Close()
        swFile.Dispose()
      End If
    End Try
  End Sub
  Private Sub SetReportColumns()
    Try
      ' The widths 9, 40, 30 and 1 match the padding in CreateSutaFile. Add throws on a duplicate
      ' key, so this must run only while the dictionary is empty.
      colReportColumns.Add(SU.Fields.PaEmSsnumber.ToString, New ReportColumns("Social Security Number", GetType(System.String), True, True, Nothing, 9))
      colReportColumns.Add(SU.Fields.PaEmFullName.ToString, New ReportColumns("", GetType(System.String), True, True, Nothing, 40))
      colReportColumns.Add(SU.Fields.PaEmFirstName.ToString, New ReportColumns("", GetType(System.String), True, True, Nothing, 30))
      colReportColumns.Add(SU.Fields.PaEmMiddleInitial.ToString, New ReportColumns("", GetType(System.String), True, True, Nothing, 1))
      colReportColumns.Add("QuarterGross", New ReportColumns(GetType(System.Decimal)))
    Catch ex As Exception
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    End Try
  End Sub
  Protected Overrides Sub ViewEditData()
    If CreateReportGrid() Then
      ' Column display settings are applied only when the build succeeded; a failed build leaves
      ' the previous grid as it was.
      ResetGridColumns(Me.grdReportData, colReportColumns, ResetGridColumnsOption.Display)
    End If
  End Sub
  Private Function CreateReportGrid() As Boolean
    Try
      FormBusy(True, "Creating report file...")
      Dim dstReportData As DataSet = BusLayer.GetDataSet(SU.Procedures.Select.PrStateReportsNDSUTA.ToString)

      If colReportColumns.Count = 0 Then
        SetReportColumns()
      End If

      Dim dtblReport As New DataTable("SutaReport")
      SetTableColumns(dtblReport, colReportColumns)

      Dim dvGridData As New DataView(dstReportData.Tables(0))
      dvGridData.Sort = SU.Fields.PaEmFullName.ToString & "," & SU.Fields.PaEmFirstName.ToString
      dvGridData.RowFilter = "QuarterGross > 0"

      Dim drvRow As DataRowView

      For Each drvRow In dvGridData
        Dim drNew As DataRow
        drNew = dtblReport.NewRow
        ' Every non-digit is removed, so "123-45-6789" is stored as "123456789", which is nine
        ' characters.
        drNew(SU.Fields.PaEmSsnumber.ToString) = System.Text.RegularExpressions.Regex.Replace(EVDEREL.EVDERELStrings.StringValue(drvRow.Row, SU.Fields.PaEmSsnumber.ToString), "[^0-9]", "")
        drNew(SU.Fields.PaEmFirstName.ToString) = EVDEREL.EVDERELStrings.StringValue(drvRow.Row, SU.Fields.PaEmFirstName.ToString)
        drNew(SU.Fields.PaEmFullName.ToString) = EVDEREL.EVDERELStrings.StringValue(drvRow.Row, SU.Fields.PaEmFullName.ToString)
        ' Only the first character of the middle name or initial is kept, to fit the one-character
        ' column.
        drNew(SU.Fields.PaEmMiddleInitial.ToString) = EVDEREL.EVDERELStrings.Left(EVDEREL.EVDERELStrings.StringValue(drvRow.Row, SU.Fields.PaEmMiddleInitial.ToString), 1)
        drNew("QuarterGross") = drvRow("QuarterGross")
        dtblReport.Rows.Add(drNew)
      Next
      ' The grid now shows the new table, which CreateSutaFile later reads back.
      Me.grdReportData.DataView = dtblReport.DefaultView
      grdReportData.ColumnFormat()
      Return True
    Catch ex As Exception
      ' After logging, the function falls through and returns False by default, so callers skip
      ' display or export.
      LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
    Finally
      FormBusy(False, "")
    End Try
  End Function
#End Region

End Class
