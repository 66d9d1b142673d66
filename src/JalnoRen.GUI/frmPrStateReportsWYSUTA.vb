' Builds a state unemployment report from rows that the business layer returns through a stored
' procedure, shows them in an editable grid, and exports them to a spreadsheet based on a
' template. When the form loads, it sets up its business layers and then shows the Create Report
' File and Options tools. CreateReportFile asks the user for a target path and hands it to
' CreateSutaFile. CreateSutaFile reloads the grid through CreateReportGrid unless the View/Edit
' Data tab is selected, so edits made on that tab reach the file. ReportTypeEnabled runs on edit
' and after the report type is validated, and it unlocks the workers compensation fields only for
' report type "B".
Option Compare Text
Option Strict On
Option Explicit On

Imports System.IO
Imports JalnoRen.SasInterface
Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports JalnoRen.SasBusinessLayer
Imports SasBaseClasses
Imports NortaNix
Imports EVDEREL


Public Class frmPrStateReportsWYSUTA
    Inherits frmPrStateReports

#Region "Form Control"

    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Skipping setup in design mode keeps the designer from calling into the business layer.
        If DesignMode Then Return
        SetBusinessLayers(True, False, False, False, True, True, True)

    End Sub


#End Region


#Region "Form Data"

#Region "Populate Control"


    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            'Show report file button
            barMenu.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
            barMenu.Tools(frmMaint.Tools.Options.ToString).SharedProps.Visible = True
            ' The base load runs after the tools are made visible, and the quarter end date is
            ' filled in only after the base load.
            MyBase.FormLoadedDataView(FormDataIsLoaded)
            Me.ReportDate(Me.txtEndingQuarter, SU.Fields.QuarterEndDate)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            ' This sits in Finally, so the loaded flag follows the parameter and the busy state
            ' clears even when an exception was logged.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            Me.FormBusy(False)
        End Try

    End Sub

#End Region

#Region "Save"

    Protected Overrides Sub SaveAdditional(ByVal e As DataEventArgs)
        Me.SaveAdditionalUnemployment(e)
    End Sub

#End Region

#Region "Edit"

    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        ' The report type is checked before the base edit runs, so the workers compensation fields
        ' start in the right editable state.
        Call Me.ReportTypeEnabled()
        MyBase.EditAdditional(e)
    End Sub


#End Region

#Region "Create Report File"
    Protected Overrides Sub CreateReportFile()
        With Me.dlgReportToDisk
            .DefaultExt = "xls"
            .Filter = "Spreadsheet|*.xls|All Files|*.*"
            .FilterIndex = 1
            .FileName = "WySuta.xls"
            ' Nothing is written if the user cancels the dialog.
            If .ShowDialog() = DialogResult.OK Then
                Me.CreateSutaFile(.FileName)
            End If
        End With
    End Sub

    Private Sub CreateSutaFile(ByVal FileName As String)
        Try
            'unless the report data is being viewed (it may have been edited),
            'create the grid from the data
            If Not Me.tcReport.SelectedTab.Key = Me.tpViewEditData.Tab.Key Then
                If Not Me.CreateReportGrid() Then Exit Sub
            End If

            ' An empty filter keeps every row, and CurrentRows leaves out deleted rows. The view
            ' is sorted by last name, then first name, to match the grid.
            Dim Report As New DataView(Me.grdReportData.DataView.Table, "", SU.Fields.LastName.ToString & "," & SU.Fields.FirstName.ToString, DataViewRowState.CurrentRows)
            Dim Sheet As FarPoint.Win.Spread.SheetView
            Dim fpSheet As SuSpread
            Dim intCurrentRow As Integer
            ' This check returns before the busy state is set. It also guarantees that
            ' Report.Count - 1 is at least 0 in the cell range below.
            If Report.Count = 0 Then
                MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
                Exit Sub
            End If

            Me.FormBusy(True, "Creating report file...")

            fpSheet = New SuSpread
            ' The template file comes from the application folder, and only its first sheet is
            ' filled.
            fpSheet.OpenExcel(IO.Path.Combine(Application.StartupPath, "WySuta.ar"))
            fpSheet.ActiveSheetIndex = 0
            Sheet = fpSheet.ActiveSheet
            Dim fpTextType As New FarPoint.Win.Spread.CellType.TextCellType
            fpTextType.CharacterSet = FarPoint.Win.Spread.CellType.CharacterSet.Ascii
            ' Rows 0 to Count-1 and columns 0 to 9 become ASCII text cells, so exported values
            ' stay text rather than being read as numbers. For example, with 3 rows the range
            ' covers rows 0–2.
            Sheet.Cells(0, 0, Report.Count - 1, 9).CellType = CType(fpTextType, FarPoint.Win.Spread.CellType.ICellType)

            intCurrentRow = 0
            For Each Row As System.Data.DataRowView In Report
                ' Every non-digit is removed from the tax id, so "12-34" is written as "1234".
                Sheet.Cells(intCurrentRow, 0).Text = System.Text.RegularExpressions.Regex.Replace(EVDERELStrings.StringValue(Row.Row, SU.Fields.FederalTaxId.ToString), "[^0-9]", "")
                Sheet.Cells(intCurrentRow, 1).Text = EVDERELStrings.StringValue(Row.Row, SU.Fields.LastName.ToString)
                Sheet.Cells(intCurrentRow, 2).Text = EVDERELStrings.StringValue(Row.Row, SU.Fields.FirstName.ToString)
                ' The format "###0.##" shows up to two decimals with no grouping, so 1234.50
                ' becomes "1234.5" and 0 becomes "0".
                Sheet.Cells(intCurrentRow, 3).Text = EVDERELNumbers.DecimalValue(Row.Row, "Tips").ToString("###0.##")
                Sheet.Cells(intCurrentRow, 4).Text = EVDERELNumbers.DecimalValue(Row.Row, "TotalWagesMinusTips").ToString("###0.##")
                Sheet.Cells(intCurrentRow, 5).Text = EVDERELStrings.StringValue(Row.Row, "CoverageTypeCode")
                Sheet.Cells(intCurrentRow, 6).Text = EVDERELStrings.StringValue(Row.Row, "ClassCode")
                ' Dates are written as month/day/four-digit year.
                Sheet.Cells(intCurrentRow, 7).Text = EVDERELDates.Format(Row("NewHireDate"), "MM/dd/yyyy")
                ' Hours are written as whole numbers, so 37.6 becomes "38".
                Sheet.Cells(intCurrentRow, 8).Text = EVDERELNumbers.DecimalValue(Row.Row, "TotalHoursForReportingPeriod").ToString("###0")
                Sheet.Cells(intCurrentRow, 9).Text = EVDERELStrings.StringValue(Row.Row, "CorporateOfficerIndicator")
                intCurrentRow += 1
            Next

            ' The sheet is unprotected before saving so the written file is not locked.
            Sheet.Protect = False
            Sheet = Nothing
            fpSheet.SaveExcel(FileName, FarPoint.Excel.ExcelSaveFlags.NoFlagsSet)
            Me.FormBusy(False, FileName & " created.")
        Catch ex As Security.SecurityException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As Exception
            MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle)
        Finally
            ' The busy state is cleared on every path, including the early exits.
            Me.FormBusy(False)
        End Try

    End Sub

#End Region

#Region "View/Edit Data"
    Protected Overrides Sub ViewEditData()
        Me.CreateReportGrid()
    End Sub

    ''' <summary>
    ''' Returns True once the grid is bound. If an exception is logged, the function ends without a
    ''' Return and yields False, which makes CreateSutaFile stop.
    ''' </summary>
    Private Function CreateReportGrid() As Boolean
        Try
            Dim Report As DataView
            ' The same busy message is used whether the call comes from viewing or from exporting.
            Me.FormBusy(True, "Creating report file...")
            Report = Me.BusLayer.GetDataView(SU.Procedures.Select.PrStateReportsWYSUTA.ToString)
            ' Rows are sorted by last name, then first name, which is the same order the export
            ' uses.
            Report.Sort = SU.Fields.LastName.ToString + "," + SU.Fields.FirstName.ToString
            Me.grdReportData.DataView(True) = Report
            Return True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        Finally
            Me.FormBusy(False)
        End Try
    End Function
#End Region

#Region "Set Reference Tables"

    ''' <summary>
    ''' Both lookup lists are built in memory with a Code column and a display column. An exception
    ''' is logged and the remaining setup is skipped.
    ''' </summary>
    Protected Overrides Sub SetReferenceTables()
        Try
            Dim tblReportType As DataTable
            Dim tblCoverageTypeCode As DataTable
            Dim ddBox As suGridDropDown

            tblReportType = New DataTable("ReportType")
            tblReportType.Columns.Add(New DataColumn("Code", GetType(String)))
            tblReportType.Columns.Add(New DataColumn("ReportType", GetType(String)))
            tblReportType.Rows.Add(New Object() {"U", "Unemployment Only"})
            tblReportType.Rows.Add(New Object() {"B", "Unemployment and Workers Compensation"})
            With Me.txtReportType
                .ValueMember = "Code"
                .DisplayMember = "ReportType"
                ' The key field is the control's own data field, so the stored value is the
                ' one-letter code while the description is shown.
                .KeyFieldName = .DataFieldName
                .SearchDataView = New DataView(tblReportType)
                .ColumnHide("Code", True)
            End With

            tblCoverageTypeCode = New DataTable("CoverageType")
            tblCoverageTypeCode.Columns.Add(New DataColumn("Code", GetType(String)))
            tblCoverageTypeCode.Columns.Add(New DataColumn("CoverageType", GetType(String)))
            ' Codes B, U and W feed the drop-down for the grid's CoverageTypeCode column, which is
            ' exported as a column of the file.
            tblCoverageTypeCode.Rows.Add(New Object() {"B", "Unemployment and Workers Compensation"})
            tblCoverageTypeCode.Rows.Add(New Object() {"U", "Unemployment Only"})
            tblCoverageTypeCode.Rows.Add(New Object() {"W", "Workers Compensation Only"})

            ddBox = Nothing
            ddBox = Me.grdReportData.DropDownControl(ddBox, 0, "Code", "Code", 4, New DataView(tblCoverageTypeCode), "CoverageTypeCode", False, "Description")
            Me.grdReportData.DropDownCollection("CoverageTypeCode") = ddBox

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Re-runs the check after each validated change so the workers compensation fields follow the
    ''' new type.
    ''' </summary>
    Private Sub txtReportType_TextBoxValidated(ByVal sender As Object, ByVal e As DataValidationArgs) Handles txtReportType.TextBoxValidated
        Me.ReportTypeEnabled()
    End Sub

    Private Sub ReportTypeEnabled()
        Try
            ' Only "B" enables the fields; "U", an empty value or anything else disables them. The
            ' negated flag goes in the last argument.
            Dim EnableEntries As Boolean = (EVDERELStrings.ToString(Me.txtReportType.PrimaryKeyValue) = "B")

            ControlEditable(Me.txtWorkersCompClass, EnableEntries, EnableEntries, Not EnableEntries)
            ControlEditable(Me.txtWorkersCompEmplyrNmbr, EnableEntries, EnableEntries, Not EnableEntries)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub
End Class
