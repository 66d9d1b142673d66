' Option Compare Text makes every string comparison here case-insensitive, including the "Locked"
' tab checks, the "Out of Range" result test and the sheet-name Select Case. The partial form
' drives the Recalculate tab of a salary schedule form: it validates and saves the active
' sub-tab's data, runs the matching business-layer recalculation or stored procedure, refreshes
' the package and reports the result. It also copies chosen schedule tables from another package,
' picks which grid to print from the active tabs, runs the package search, and exports the
' schedule sheets to an Excel file. The methods share _PackageKey, BusLayer and the
' FormBusy/StatusMessage status pair, and each clears the busy state in a Finally.
Option Compare Text

Imports System.Math
Imports JalnoRen.Business

Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls
Imports NortaNix
Imports NortaNix.SU

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.Misc
Imports Infragistics.Win.UltraWinStatusBar
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinTabControl
Imports SasBaseClasses

Imports System.Drawing.Printing
Imports System.Security
Imports System.Reflection

Partial Public Class frmNgSalarySchedules
    Inherits frmNgMaint

#Region " Enums "

    Public Enum Totals
        Salary
        Benefit
        FTE
        Hours
    End Enum

#End Region


    ''' <summary>
    ''' Returns True only on the SaveOnly path after a confirmed save; every other path, including a
    ''' completed recalculation, reaches End Function and returns the default False.
    ''' </summary>
    Private Function ExecuteRecalculate(ByVal SaveOnly As Boolean) As Boolean

        Try
            Dim DialogResult As UpdateResults
            Dim RecalcType As String
            Dim LaneSortNumber As Integer
            Dim rowCurrent As DataRow
            Dim rc As SearchSelection

            Try

                ' A tab tagged "Locked" skips both saving and recalculating: Exit Try leaves the
                ' inner block, the Finally runs and the function returns False.
                If EVDEREL.EVDERELStrings.ToString(tcRecalculate.ActiveTab.Tag) = "Locked" Then
                    Exit Try
                End If

                ' Starts with ErrorNumber 0, so when a save does not return Yes, no recalculation
                ' runs and the code still falls through to the refresh and the success message.
                DialogResult = New UpdateResults(0, "")
                RecalcType = ""
                ' Each branch follows the same order: validate, save, clear DataIsChanged, return
                ' if SaveOnly, set busy, then recalculate. Saving first means the recalculation
                ' reads the data just stored.
                Select Case dcMainDataControl.DataGroup
                    Case tpAmounts.Tab.Key
                        ' Validate and save the data
                        If dcRecalcAmounts.DataValidate = False Then
                            StatusMessage("Data failed validation", True)
                            Exit Try
                        End If
                        ' Amounts, Percents and Salary Totals save all rows with DataSaveAll;
                        ' Benefit Totals and FTE/Hours save only the current row with DataSaveRow.
                        If dcRecalcAmounts.DataSaveAll = Windows.Forms.DialogResult.Yes Then
                            dcMainDataControl.DataIsChanged = False
                            If SaveOnly Then Return True
                            FormBusy(True, "Recalculating Dollars...")
                            DialogResult = CType(BusLayer, JalnoRen.Business.Negotiations).RecalculateAmounts(dcRecalcAmounts.EditDataSet, CInt(_PackageKey))
                            RecalcType = "Dollars"
                        End If
                    Case tpBenefitTotals.Tab.Key
                        ' Validate and save the data
                        If dcRecalcBenefitTotals.DataValidate = False Then
                            StatusMessage("Data failed validation", True)
                            Exit Try
                        End If
                        If dcRecalcBenefitTotals.DataSaveRow = Windows.Forms.DialogResult.Yes Then
                            dcMainDataControl.DataIsChanged = False
                            If SaveOnly Then Return True
                            FormBusy(True, "Recalculating Benefit Totals...")

                            ' The lane sort number is read from the edit dataset and passed to the
                            ' stored procedure with the package key and the current user key.
                            LaneSortNumber = EVDEREL.EVDERELNumbers.IntegerValue(dcRecalcBenefitTotals.EditDataSet, Fields.LaneSortNumber.ToString)

                            DialogResult = BusLayer.AsyncExecuteStoredProcedure(Procedures.Process.NgRecalculateBenefitTotals.ToString, _
                                                            New System.Data.SqlClient.SqlParameter() _
                                                                {New SqlClient.SqlParameter("@" & Fields.PackageKey.ToString, _PackageKey), _
                                                                 New SqlClient.SqlParameter("@" & Fields.LaneSortNumber.ToString, LaneSortNumber), _
                                                                 New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
                            RecalcType = "Benefit Totals"
                        End If
                    ' Unlike the other branches, this one saves without calling DataValidate
                    ' first.
                    Case tpFTEHours.Tab.Key
                        ' Save the data
                        If dcRecalcFTE.DataSaveRow = Windows.Forms.DialogResult.Yes Then
                            dcMainDataControl.DataIsChanged = False
                            If SaveOnly Then Return True
                            FormBusy(True, "Recalculating FTE/Hours...")
                            DialogResult = CType(BusLayer, JalnoRen.Business.Negotiations).RecalculateFTE(dcRecalcFTE.EditDataSet)
                            ' Three outcomes: ErrorNumber 0 is success; a ResultMessage of "Out of
                            ' Range" means the recalculation finished and ErrorNumber holds the
                            ' count of employees outside the table; anything else is an error.
                            If DialogResult.ErrorNumber = 0 Then
                                StatusMessage("Update successful.")

                            ElseIf DialogResult.ResultMessage = "Out of Range" Then
                                StatusMessage("Update successful.")
                                ' Busy is cleared before the message box so the form is usable
                                ' while the user answers. For example, ErrorNumber 3 shows "3
                                ' employee(s) had steps and/or lanes not included in table."
                                FormBusy(False, "")
                                If MessageBox.Show(DialogResult.ErrorNumber.ToString & " employee(s) had steps and/or lanes not included in table." & Chr(13) & Chr(10) & _
                                                    "List employees?", _
                                                    SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then

                                    ' rowCurrent starts as Nothing and is handed to SearchScreen;
                                    ' DisplayEmployee runs only when the search result is
                                    ' Selected.
                                    rowCurrent = Nothing
                                    rc = SearchScreen("Employees Out of Range", False, _
                                                      Procedures.[Select].EmployeesOutOfRange.ToString, _
                                                      New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@PackageKey", _PackageKey)}, _
                                                      rowCurrent)
                                    If rc = SearchSelection.Selected Then
                                        DisplayEmployee(rowCurrent)
                                    End If
                                End If
                                ' Resetting the count to 0 makes the final status read "Update
                                ' successful." rather than reporting the out-of-range count as an
                                ' error.
                                DialogResult.ErrorNumber = 0
                            Else
                                ' RecalcType is set only on the error branch, since it is used
                                ' only in the error status message.
                                RecalcType = "FTE/Hours"
                            End If
                        End If
                    Case tpPercents.Tab.Key
                        ' Validate and save the data
                        If dcRecalcPcts.DataValidate = False Then
                            StatusMessage("Data failed validation", True)
                            Exit Try
                        End If
                        If dcRecalcPcts.DataSaveAll = Windows.Forms.DialogResult.Yes Then
                            dcMainDataControl.DataIsChanged = False
                            If SaveOnly Then Return True
                            FormBusy(True, "Recalculating Percents...")
                            ' RecalculatePercents is called a second time only when the first call
                            ' returns ErrorNumber 0; the status then reflects the second call's
                            ' result.
                            DialogResult = CType(BusLayer, JalnoRen.Business.Negotiations).RecalculatePercents(dcRecalcPcts.EditDataSet, CInt(_PackageKey))
                            If DialogResult.ErrorNumber = 0 Then
                                DialogResult = CType(BusLayer, JalnoRen.Business.Negotiations).RecalculatePercents(dcRecalcPcts.EditDataSet, CInt(_PackageKey))
                            End If
                            RecalcType = "Percents"
                        End If
                    Case tpSalaryTotals.Tab.Key
                        ' Validate and save the data
                        If dcRecalcSalaryTotals.DataValidate = False Then
                            StatusMessage("Data failed validation", True)
                            Exit Try
                        End If
                        If dcRecalcSalaryTotals.DataSaveAll = Windows.Forms.DialogResult.Yes Then
                            dcMainDataControl.DataIsChanged = False
                            If SaveOnly Then Return True
                            FormBusy(True, "Recalculating Salary Totals...")
                            DialogResult = CType(BusLayer, JalnoRen.Business.Negotiations).RecalculateSalaryTotals(dcRecalcSalaryTotals.EditDataSet, CInt(_PackageKey))
                            RecalcType = "Salary Totals"
                        End If
                End Select

                ' Refresh the display dialog.

                If _PackageKey > 0 Then dcMainDataControl.DataFind(_PackageKey)

                ' The package is reloaded first (when _PackageKey is above 0), so the refreshed
                ' data is on screen before the status is shown.
                FormBusy(False, "")
                If DialogResult.ErrorNumber = 0 Then
                    StatusMessage("Update successful.")
                Else
                    ' RecalcType names the failing step, e.g. "Error Recalculating Percents.",
                    ' with the business layer's message passed as detail.
                    StatusMessage("Error Recalculating " & RecalcType & ".", True, DialogResult.ResultMessage)
                End If

            Catch ex As Exception
                ' Exceptions are logged and not rethrown, so the caller receives False.
                LogError(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try

        Finally
            ' The Finally also covers Exit Try and the early Return True paths; FormIsBusy guards
            ' against clearing a busy state that was never set.
            If FormIsBusy Then FormBusy(False)
        End Try

    End Function

    ''' <summary>
    ''' chkPostLaneChangesToPR follows the checked state of chkUpdateLanesFromHR, and the last flag
    ''' passed is its inverse.
    ''' </summary>
    Private Sub chkUpdateLanesFromHR_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkUpdateLanesFromHR.CheckStateChangedByUser
        ControlEditable(chkPostLaneChangesToPR, chkUpdateLanesFromHR.Checked, False, Not (chkUpdateLanesFromHR.Checked))
    End Sub

    ''' <summary>
    ''' When the FTE edit data loads its extra tables, this decides whether chkUpdateLanesFromHR can
    ''' be used. Only the FTE/Hours tab does anything; the other tabs have empty cases.
    ''' </summary>
    Private Sub dcRecalcFTE_EditAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcRecalcFTE.EditAdditional
        Try

            If EVDEREL.EVDERELStrings.ToString(tcRecalculate.ActiveTab.Tag) = "Locked" Then
                Exit Try
            End If

            Select Case tcRecalculate.ActiveTab.Key
                Case tpAmounts.Tab.Key
                Case tpBenefitTotals.Tab.Key
                Case tpFTEHours.Tab.Key
                    ' Without the HR integration module the checkbox is disabled regardless of the
                    ' data.
                    If SystemSettings.CustomerHasModule(LookUpValues.Modules.HRIntegration.ToString, False) = False Then
                        ControlEditable(chkUpdateLanesFromHR, False, False, True)
                        Exit Sub
                    End If
                    ' The checkbox is disabled only when both counts in the EmployeeFTE table are
                    ' 0. For example, 0 degrees and 2 position titles leaves it enabled.
                    If EVDEREL.EVDERELNumbers.IntegerValue(dcRecalcFTE.EditDataSet, AdditionalSelectInfo.EmployeeFTE.ToString, "LanesDegreesCount") = 0 AndAlso _
                        EVDEREL.EVDERELNumbers.IntegerValue(dcRecalcFTE.EditDataSet, AdditionalSelectInfo.EmployeeFTE.ToString, "LanesPositionTitlesCount") = 0 Then
                        ControlEditable(chkUpdateLanesFromHR, False, False, True)
                        Exit Sub
                    End If
                    ControlEditable(chkUpdateLanesFromHR, True, False, False)
                Case tpPercents.Tab.Key
                Case tpSalaryTotals.Tab.Key
            End Select

        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' After a cell edit, this decides whether the row's LockedInd cell stays editable. It compares
    ''' the row's percent with the reference percent held in grdRecalcAmts.Tag.
    ''' </summary>
    Private Sub grdRecalcAmts_CellValidated(ByVal Sender As Object, ByVal e As GridEventArgs) Handles grdRecalcAmts.CellValidated
        Dim ItemLocked As Activation
        Dim LaneType As Integer
        Dim row As UltraGridRow

        Try
            ' Activation is recomputed from the current values on every validation, starting from
            ' editable.
            ItemLocked = Activation.AllowEdit
            row = e.Cell.Row

            ' A lane salary type of 15001 or 0 keeps the row editable whatever its percent.
            LaneType = EVDEREL.EVDERELNumbers.IntegerValue(row.Cells(Fields.LaneSalaryTypeKey.ToString).Value)
            If Not (LaneType = 15001 OrElse LaneType = 0) Then   ' lanes changed; steps always editable
                ' A null percent also keeps the row editable. For example, Tag 3.5 and a cell of
                ' 3.75 disables LockedInd; a cell of 3.5 leaves it editable.
                If Not (row.Cells(Fields.SalaryBasisPercent.ToString).Value Is DBNull.Value) Then ' Entering a percent on the grid
                    ' Both sides go through DecimalValue, so any change in the percent, including
                    ' its fractional part, locks the row.
                    If EVDEREL.EVDERELNumbers.DecimalValue(row.Cells(Fields.SalaryBasisPercent.ToString).Value) <> EVDEREL.EVDERELNumbers.DecimalValue(grdRecalcAmts.Tag) Then ' Has the Percent changed from when loaded, if not leave step editable
                        ItemLocked = Activation.Disabled
                    End If
                End If
            End If


            'Once the percent has been saved, don't let them change it back.
            row.Cells(Fields.LockedInd.ToString).Activation = ItemLocked
            ' The LockedInd value is cleared only when the cell is disabled; an editable cell
            ' keeps its value.
            If ItemLocked = Activation.Disabled Then row.Cells(Fields.LockedInd.ToString).Value = DBNull.Value

            row = Nothing

        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Picks what to print from the main tab and, on the Recalculate tab, the sub-tab.
    ''' MyBase.PrintGrid runs afterwards in every case, including after the spreadsheet has printed
    ''' itself.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        Dim PrintInfo As PrintInfo
        Select Case tcMain.ActiveTab.Key
            Case tpSalarySchedules.Tab.Key
                ' Print grids at normal increments.
                PrintInfo = New PrintInfo
                With PrintInfo
                    .ShowPrintDialog = True
                    ' Orientation follows the sheet's shape: 20 rows by 12 columns prints
                    ' portrait, 10 rows by 15 columns prints landscape. A tie also prints
                    ' portrait.
                    If sprSalarySchedules.ActiveSheet.RowCount >= sprSalarySchedules.ActiveSheet.ColumnCount Then
                        .Orientation = FarPoint.Win.Spread.PrintOrientation.Portrait
                    Else
                        .Orientation = FarPoint.Win.Spread.PrintOrientation.Landscape
                    End If
                    ' SmartPrintPagesWide = 1 fits the sheet's width onto one page.
                    .SmartPrintPagesWide = 1
                End With
                sprSalarySchedules.ActiveSheet.PrintInfo = PrintInfo
                sprSalarySchedules.PrintSheet(sprSalarySchedules.ActiveSheet)

            Case tpEdit.Tab.Key
                PrintGrid(grdEmployees)

            Case tpImport.Tab.Key
                PrintGrid(grdImportDetails)

            Case tpRecalculate.Tab.Key
                Select Case tcRecalculate.ActiveTab.Key
                    Case tpAmounts.Tab.Key
                        PrintGrid(grdRecalcAmts)
                    ' The Benefit Totals and FTE/Hours sub-tabs print no grid of their own here.
                    Case tpBenefitTotals.Tab.Key
                    Case tpFTEHours.Tab.Key
                    Case tpPercents.Tab.Key
                        PrintGrid(grdRecalatePercents)
                    Case tpSalaryTotals.Tab.Key
                        PrintGrid(grdRecalcSalaryTots)
                End Select

        End Select

        ' We are not using AddInReport to print this form,
        ' So let the base form handle the printing after we add the customer and package info
        MyBase.PrintGrid()
    End Sub

    ''' <summary>
    ''' When the search box holds text, the package-to-copy picker is filtered to packages whose
    ''' name equals that text.
    ''' </summary>
    Private Sub dcCopy_AddNewAdditional(ByVal Sender As Object, ByVal e As DataEventArgs) Handles dcCopy.AddNewAdditional
        If suEntryIDSearch.TextBoxText <> "" Then
            txtPackageToCopy.ColumnFilterAdd(Fields.PackageName.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, suEntryIDSearch.TextBoxText, True)
        End If
    End Sub

    ''' <summary>
    ''' Copies the checked schedule tables from the chosen package into the current one with one
    ''' stored procedure call. Three checks must pass first; any failure sets a status message and
    ''' exits, and the Finally still runs.
    ''' </summary>
    Private Sub ExecuteCopyTable()
        Try
            Dim DialogResult As UpdateResults
            Try
                If Not (dcCopy.DataValidate(SearchSelection.Duplicate)) Then
                    StatusMessage("Data failed validation", True)
                    Exit Sub
                End If
                ' At least one of the six table checkboxes must be checked. Each checkbox becomes
                ' one Copy flag parameter below.
                If chkBenefitTotals.Checked = False AndAlso chkFTE.Checked = False AndAlso chkHours.Checked = False AndAlso _
                chkSalaryPercents.Checked = False AndAlso chkSalaryAmounts.Checked = False AndAlso chkSalaryTotals.Checked = False Then
                    StatusMessage("No tables are selected.", True)
                    Exit Sub
                End If
                ' Choosing the current package as the source marks the picker with a validation
                ' message and stops.
                If EVDEREL.EVDERELNumbers.IntegerValue(txtPackageToCopy.PrimaryKeyValue) = _PackageKey Then
                    txtPackageToCopy.ValidationChange("Cannot Copy Package to Itself.", "", ValidationCodes.NoDelete, True)
                    StatusMessage("Data failed validation", True)
                    Exit Sub
                End If
                FormBusy(True, "Copying tables...")
                DialogResult = BusLayer.ExecuteStoredProcedure(Procedures.Process.NgCopySalaryScheduleTables.ToString, _
                                                            New System.Data.SqlClient.SqlParameter() _
                                                               {New SqlClient.SqlParameter("@PackageKey", _PackageKey), _
                                                                New SqlClient.SqlParameter("@PackageToCopyKey", txtPackageToCopy.PrimaryKeyValue), _
                                                                New SqlClient.SqlParameter("@CopySalaries", chkSalaryAmounts.Checked), _
                                                                New SqlClient.SqlParameter("@CopyPercents", chkSalaryPercents.Checked), _
                                                                New SqlClient.SqlParameter("@CopyFTE", chkFTE.Checked), _
                                                                New SqlClient.SqlParameter("@CopyHours", chkHours.Checked), _
                                                                New SqlClient.SqlParameter("@CopySalaryTotals", chkSalaryTotals.Checked), _
                                                                New SqlClient.SqlParameter("@CopyBenefitTotals", chkBenefitTotals.Checked), _
                                                                New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey)})
                ' Busy is cleared before the status message. The Finally clears it again only if
                ' an exception left it set.
                FormBusy(False, "")
                If DialogResult.ErrorNumber = 0 Then
                    StatusMessage("Update successful.")
                Else
                    StatusMessage("Error Copying tables.", True, DialogResult.ResultMessage)
                End If

            Catch ex As Exception
                LogError(ex, MethodBase.GetCurrentMethod.Name, "")
            End Try
        Finally
            If FormIsBusy Then FormBusy(False, "")
        End Try
    End Sub


    ''' <summary>
    ''' Opens the package search and routes the result. Saving the prior busy state means only a
    ''' call that set busy itself clears it, so an outer busy state is left alone.
    ''' </summary>
    Protected Overrides Sub MainSearch()
        If FormIsClosing Then Exit Sub
        Dim BusyState As Boolean = FormIsBusy()
        Try
            FormBusy(True, "Search loading...")
            Dim PackageInfoDataChanged As Boolean = True
            Dim selectedRow As DataRow
            Dim VisibleColumnsCleared As Boolean = True
            ' PackageSearch receives both flags, which start True, along with the dialog title.
            selectedRow = PackageSearch("Package ID Search", PackageInfoDataChanged, VisibleColumnsCleared)
            ' No selection and no package loaded cancels the search.
            If selectedRow Is Nothing And _PackageKey = 0 Then
                MainSearchCanceled()
            ElseIf PackageInfoDataChanged Then 'if package info changed, only change the Main Search grid
                ' Changed package info reloads through the maintenance search with
                ' SearchSelection.None. A cleared column layout uses SearchSelection.Search
                ' instead, and otherwise the row is simply edited.
                SearchMaintenanceScreens(txtPackageKey, selectedRow, SearchSelection.None)
            ElseIf VisibleColumnsCleared Then 'if visible columns layout changed, reset all like expand all groups with new columns
                SearchMaintenanceScreens(txtPackageKey, selectedRow, SearchSelection.Search)
            Else
                dcMainDataControl.DataEdit(selectedRow)
            End If

        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod.Name, "")
        Finally
            If BusyState = False Then FormBusy(False, "")
        End Try

    End Sub

    ''' <summary>
    ''' For the package key control, no row cancels the search; a row first refreshes the search
    ''' data view and then is opened for editing. Other controls go to the base form.
    ''' </summary>
    Protected Overrides Sub SearchDataRowReturned(ByVal suEntry1 As JalnoRen.SasControls.SuControlParent, ByVal SelectedDataRow As System.Data.DataRow)

        Try
            If suEntry1 Is txtPackageKey Then
                ' User must select a data row from the search screen
                If SelectedDataRow Is Nothing Then
                    MainSearchCanceled()
                Else
                    dcMainDataControl.SearchDataViewRefresh()
                    dcMainDataControl.DataEdit(SelectedDataRow)
                End If
            Else
                MyBase.SearchDataRowReturned(suEntry1, SelectedDataRow)
            End If

        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Suggests a default file name and .xls filter; the export runs only when the dialog returns
    ''' OK.
    ''' </summary>
    Protected Overrides Sub ExportSpreadsheet()
        Try
            dlgSave.FileName = "SalarySchedules"
            dlgSave.Filter = "spreadsheet|*.xls"

            If dlgSave.ShowDialog = DialogResult.OK Then
                ExportSalarySchedule(dlgSave.FileName)
            End If

        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a separate FpSpread from copies of the on-screen sheets, reshapes the copies for
    ''' Excel and saves them. The sheets on the form are left unchanged.
    ''' </summary>
    Private Sub ExportSalarySchedule(ByVal FileName As String)
        Dim sprCopy As FpSpread = Nothing
        Dim i, r, c As Integer
        Dim ct As NumberCellType
        Dim val As Decimal
        Try
            ' A blank file name skips the export without setting busy.
            If FileName > "" Then
                FormBusy(True, "Exporting spreadsheet...")

                sprCopy = New FpSpread
                ' Set up the page
                For i = 0 To sprSalarySchedules.Sheets.Count - 1
                    ' Replace sheet into new spreadsheet
                    sprCopy.Sheets.Insert(i, DirectCast(FarPoint.Win.Serializer.LoadObjectXml( _
                           GetType(FarPoint.Win.Spread.SheetView), _
                           FarPoint.Win.Serializer.GetObjectXml(sprSalarySchedules.Sheets.Item(i), "CopySheet"), _
                           "CopySheet"), FarPoint.Win.Spread.SheetView))

                    ' Unlock all cells so user can modify them.
                    With sprCopy.Sheets(i)
                        ' Protection is removed and every cell unlocked so the exported workbook
                        ' can be edited.
                        .Protect = False
                        .Cells(0, 0, sprCopy.Sheets(i).Rows.Count - 1, sprCopy.Sheets(i).Columns.Count - 1).Locked = False

                        ' The FTE/Hours and Percents sheets are exported as copied; every other
                        ' sheet has its cells converted to numbers.
                        Select Case .SheetName
                            Case "FTE/Hours"
                            Case "Salary Schedule - Percents"
                                '  Nothing

                            Case Else
                                ct = New NumberCellType
                                ct.ShowSeparator = True
                                For r = 0 To sprCopy.Sheets(i).Rows.Count - 1
                                    For c = 0 To sprCopy.Sheets(i).Columns.Count - 1
                                        ' A "%" is stripped from the displayed text before
                                        ' conversion, so a cell showing "3.5%" becomes 3.5.
                                        val = EVDEREL.EVDERELNumbers.DecimalValue(.Cells(r, c).Text.Replace("%", ""))

                                        ' Writing the decimal back as the cell value makes Excel
                                        ' receive a number rather than text.
                                        .Cells(r, c).Value = val
                                    Next
                                Next

                                ' The whole sheet is right-aligned and given one shared number
                                ' cell type with thousands separators.
                                .Cells(0, 0, sprCopy.Sheets(i).Rows.Count - 1, sprCopy.Sheets(i).Columns.Count - 1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
                                .Cells(0, 0, sprCopy.Sheets(i).Rows.Count - 1, sprCopy.Sheets(i).Columns.Count - 1).CellType = ct
                        End Select
                    End With
                Next

                ' The save keeps the custom column headers and writes the sheets as filtered.
                sprCopy.SaveExcel(FileName, FarPoint.Excel.ExcelSaveFlags.SaveCustomColumnHeaders Or FarPoint.Excel.ExcelSaveFlags.SaveAsFiltered)

                FormBusy(False)
                StatusMessage("Export complete.")

            End If

        Catch ex As SecurityException
            ' Security and access failures show a rights message, IO failures show their own
            ' message, and any other exception is logged.
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch ex As IO.IOException
            MessageBox.Show(ex.Message, SystemSettings.ApplicationTitle)
        Catch ex As Exception
            LogError(ex, MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' The copied spreadsheet is disposed whether or not the save succeeded, and busy is
            ' cleared if still set.
            If sprCopy IsNot Nothing Then sprCopy.Dispose()
            If FormIsBusy Then FormBusy(False)
        End Try

    End Sub
End Class
