' Drives the salary schedule form's tabs, employee drill-down and spreadsheet import. The first
' time a tab or Recalculate sub-tab is entered, its data control is bound to the form's shared
' BusLayer. After that, each tab change resets the shared _Step and _Lane fields, shows the
' toolbars that tab needs, and reloads data keyed by _PackageKey. Execute sends the process action
' to copy, recalculate or import according to the active main tab. The file, worksheet and cell
' pickers all go through SpreadSearch, which first makes sure a spreadsheet file name has been
' chosen. Option Compare Text makes every string comparison here case-insensitive, including tab
' keys and the "" checks.
Option Compare Text

Imports JalnoRen.SasControls
Imports JalnoRen.Interfaces
Imports NortaNix

Partial Public Class frmNgSalarySchedules
    Inherits frmNgMaint

#Region " Windows Form Designer generated code "

#End Region


    ''' <summary>
    ''' A row chosen from the employee grid's search is passed on so that employee's wages are
    ''' shown.
    ''' </summary>
    Private Sub grdEmployees_SearchSelected(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) _
        Handles grdEmployees.SearchSelected
        DisplayEmployee(e.DataRow)
    End Sub

    ''' <summary>
    ''' Prefers an already loaded payroll employee form, then a loaded HR employee form, and opens a
    ''' new form only when neither is loaded. A new form's type comes from _EmployeeModule: Payroll
    ''' opens the payroll form, and any other value except None opens the HR form.
    ''' </summary>
    Private Sub DisplayEmployee(ByVal dr As DataRow)
        Try
            ' Or evaluates both sides, which is harmless here because neither side has side
            ' effects.
            If _EmployeeModule = SU.LookUpValues.Modules.None Or dr Is Nothing Then Exit Sub
            Dim EmployeeKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(dr, SU.Fields.Employee_Key.ToString)
            ' A key of 0 is treated as no employee, so no form is located or opened.
            If EmployeeKey = 0 Then Exit Sub
            Dim frm As Form = GetLoadedForm(SU.Forms.PrEmployees.ToString)
            If Not (frm Is Nothing) Then
                ' The cast assumes the form registered under the PrEmployees name is a
                ' frmPrEmployees; any other type throws and is logged by the catch below.
                CType(frm, frmPrEmployees).EmployeeWagesDisplay(EmployeeKey)
            Else
                frm = GetLoadedForm(SU.Forms.HrEmployees.ToString)
                If Not (frm Is Nothing) Then
                    CType(frm, frmHrEmployees).EmployeeWagesDisplay(EmployeeKey)
                Else
                    If _EmployeeModule = SU.LookUpValues.Modules.Payroll Then
                        frm = New frmPrEmployees
                        frm.Show()
                        ' Pumps pending messages so the newly shown payroll form can finish
                        ' showing before wages are requested; the HR branch below shows its form
                        ' and displays wages without this step.
                        System.Windows.Forms.Application.DoEvents()
                        CType(frm, frmPrEmployees).EmployeeWagesDisplay(EmployeeKey)
                    Else
                        frm = New frmHrEmployees
                        frm.Show()
                        CType(frm, frmHrEmployees).EmployeeWagesDisplay(EmployeeKey)
                    End If
                End If
            End If
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub


    ''' <summary>
    ''' Binds each tab's data control the first time that tab is entered; the BusLayer Is Nothing
    ''' test makes this happen once per control. InDataEditEvents is raised while the business layer
    ''' and identity controls are assigned and lowered afterwards, so the setup is bracketed by that
    ''' flag.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs)
        Try
            Dim TabKey As String = e.Tab.Key
            If TabKey = tpEdit.Tab.Key Then
                If dcEdit.BusLayer Is Nothing Then
                    dcEdit.InDataEditEvents = True
                    dcEdit.BusLayer = BusLayer
                    SetBusinessLayer(panEdit, tpEdit.Tab.Key)
                    ' Edit tab records are identified by the pair of step and lane values, held in
                    ' identity slots 0 and 1.
                    dcEdit.IdentityControl(0) = txtStep
                    dcEdit.IdentityControl(1) = txtLane
                    dcEdit.InDataEditEvents = False
                End If
            ElseIf TabKey = tpImport.Tab.Key Then
                If dcImport.BusLayer Is Nothing Then
                    dcImport.InDataEditEvents = True
                    dcImport.BusLayer = BusLayer
                    SetBusinessLayer(panImport, tpImport.Tab.Key)
                    dcImport.InDataEditEvents = False
                End If
            ElseIf TabKey = tpCopyTable.Tab.Key Then
                If dcCopy.BusLayer Is Nothing Then
                    dcCopy.InDataEditEvents = True
                    dcCopy.BusLayer = BusLayer
                    SetBusinessLayer(panCopyTable, tpCopyTable.Tab.Key)
                    dcCopy.InDataEditEvents = False
                End If
            End If
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        ' The base handler runs after the catch, so it is still reached when the binding above
        ' throws.
        MyBase.SelectedTabChanging(sender, e)
    End Sub

    ''' <summary>
    ''' The base handler runs first, then toolbars are adjusted. Every tab except Edit resets _Step
    ''' and _Lane to -1, so only Edit keeps the step and lane currently selected.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        MyBase.SelectedTabChanged(sender, e)
        Try
            Select Case e.Tab.Key
                Case tpCopyTable.Tab.Key
                    _Step = -1
                    _Lane = -1
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = False
                    ' Filters the package picker with NotEquals on the main row's Package_Key, so
                    ' the package being edited is not offered as a copy source. DataNew then
                    ' starts a fresh copy entry each time the tab is shown.
                    txtPackageToCopy.SearchColumnFilterModify(SU.Fields.Package_Key.ToString, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.NotEquals, dcMainDataControl.EditDataRow(SU.Fields.Package_Key.ToString).ToString, True)
                    dcCopy.DataNew()
                Case tpSalarySchedules.Tab.Key
                    _Step = -1
                    _Lane = -1
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = False
                    ' Options is made visible only for users without read-only rights; for
                    ' read-only users it keeps whatever visibility it already had.
                    If Not ReadOnlyRights Then barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                    ' Reloads the current package only when a positive key is held, so a key of 0
                    ' or less leaves the main control as it is.
                    If _PackageKey > 0 Then
                        dcMainDataControl.DataFind(_PackageKey)
                    End If
                Case tpRecalculate.Tab.Key
                    _Step = -1
                    _Lane = -1
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = True
                    ' Recalculate shows the record toolbar but hides its Cancel tool; the Edit tab
                    ' makes Cancel visible again.
                    barMenu.Tools(Tools.Cancel.ToString).SharedProps.Visible = False
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                Case tpEdit.Tab.Key
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = True
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = True
                    barMenu.Tools(Tools.Cancel.ToString).SharedProps.Visible = True
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = False
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                Case tpImport.Tab.Key
                    _Step = -1
                    _Lane = -1
                    barMenu.Toolbars(ToolBars.mnuNavigation.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuRecord.ToString).Visible = False
                    barMenu.Toolbars(ToolBars.mnuProcess.ToString).Visible = True
                    barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = False
                    barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
            End Select
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the column named by the Totals member plus "Total" from the Total table of ds. For
    ''' example, a member named X is read from column "XTotal". The amount is then passed to the
    ''' Decimal overload.
    ''' </summary>
    Private Sub DisplayTotals(ByVal TotalItem As Totals, ByVal ds As DataSet)
        Try
            DisplayTotals(TotalItem, EVDEREL.EVDERELNumbers.DecimalValue(ds, SU.AdditionalSelectInfo.Total.ToString, TotalItem.ToString & "Total"))
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub DisplayTotals(ByVal TotalItem As Totals, ByVal TotalAmount As Decimal)
        Try
            ' Panels are indexed by the enum value, so Totals members must line up with the status
            ' bar's panel order. The format keeps two to four decimals: 1234.5 shows as "1,234.50"
            ' and 1234.56789 as "1,234.5679". Tag holds the unformatted amount.
            sbTotals.Panels(TotalItem).Text = TotalItem.ToString & " Total: " & TotalAmount.ToString("#,##0.00##")
            sbTotals.Panels(TotalItem).Tag = TotalAmount
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Only the Copy Table, Recalculate and Import tabs have a process action; any other active tab
    ''' does nothing. The Finally block clears the busy state whether the action succeeds or throws.
    ''' </summary>
    Protected Overrides Sub Execute()
        Try
            Select Case tcMain.ActiveTab.Key
                Case tpCopyTable.Tab.Key
                    ExecuteCopyTable()
                Case tpRecalculate.Tab.Key
                    ExecuteRecalculate(False)
                Case tpImport.Tab.Key
                    ExecuteImport()
            End Select
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            If FormIsBusy Then FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Clears the change flag before switching back to the schedule list tab, and that tab's change
    ''' handler then reloads the current package.
    ''' </summary>
    Protected Overrides Sub ProcessCancel()
        dcMainDataControl.DataIsChanged = False
        dcMainDataControl.DataGroup = tpSalarySchedules.Tab.Key
        tcMain.SelectedTab = tpSalarySchedules.Tab
    End Sub

    ''' <summary>
    ''' When the import's step orientation lookup is blank, it is filled from the selected row's
    ''' Step_Lookup_Key; a value the user already entered is left untouched.
    ''' </summary>
    Private Sub dcImport_EditAdditional(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.DataEventArgs) _
        Handles dcImport.EditAdditional
        If txtImportStepOrientationLkupKey.TextBoxText = "" Then
            txtImportStepOrientationLkupKey.NewData(Nothing, e.SelectedDataRow.Item(SU.Fields.Step_Lookup_Key.ToString))
        End If
    End Sub

    ''' <summary>
    ''' Validation must pass and DataSaveRow must return Yes before the business layer imports the
    ''' edit data set. Any other save answer ends silently with nothing imported. An ErrorNumber of
    ''' 0 counts as success, and any other value shows the result message.
    ''' </summary>
    Private Sub ExecuteImport()
        Dim uer As NortaNix.UpdateResults
        Try
            If Not dcImport.DataValidate() Then
                StatusMessage("Data failed validation", True)
                Exit Sub
            End If
            If dcImport.DataSaveRow = Windows.Forms.DialogResult.Yes Then
                uer = CType(BusLayer, JalnoRen.Business.Negotiations).ImportSalarySchedule(dcImport.EditDataSet)
                FormBusy(False, "")
                If uer.ErrorNumber = 0 Then
                    StatusMessage("Update successful.")
                Else
                    StatusMessage("Error importing salary schedule.", True, uer.ResultMessage)
                End If
            End If
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#Region "File Name Search"
    Private Sub txtFileName_SearchClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtFileName.SearchClick
        FileNameSearchClick()
    End Sub

    ''' <summary>
    ''' The dialog opens at the current text box value, so cancelling leaves that value in the text
    ''' box. The text box is replaced only when the dialog's file name is non-empty.
    ''' </summary>
    Protected Overridable Sub FileNameSearchClick()
        Try
            dlgOpen.FileName = txtFileName.TextBoxText
            dlgOpen.Filter = "Spreadsheet|*.xls;*.xlsx|All Files|*.*"
            dlgOpen.ShowDialog()
            If dlgOpen.FileName > "" Then txtFileName.TextBoxText = dlgOpen.FileName
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Shared by the starting step and starting lane cell boxes. The picker's caption is the
    ''' sender's label plus " Search", and the text box changes only when a cell is actually picked.
    ''' </summary>
    Private Sub CellSearchClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtStartingStepDescriptionCell.SearchClick, txtStartingLaneDescriptionCell.SearchClick
        Try
            Dim ctrl As JalnoRen.SasControls.SuControlParent = CType(Sender, JalnoRen.SasControls.SuControlParent)

            Dim Cell As String = SpreadSearch(ctrl.LabelText & " Search", False)
            If Cell <> "" Then
                ctrl.TextBoxText = Cell
            End If
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub txtWorksheetNumber_SearchClick(ByVal Sender As System.Object, ByVal e As System.EventArgs) _
        Handles txtWorksheetNumber.SearchClick
        ' The returned cell is not used here because only the worksheet number is wanted;
        ' SpreadSearch writes the chosen worksheet number into the box itself.
        SpreadSearch(txtWorksheetNumber.LabelText, True)
    End Sub

    ''' <summary>
    ''' Only Spreadsheet_Name cells open the cell picker. e.Cancel is set for that column even when
    ''' nothing is picked, and a picked cell is written back with SetValue.
    ''' </summary>
    Private Sub grdImportDetails_ButtonClicked(ByVal sender As Object, ByVal e As SasControls.GridEventArgs) _
        Handles grdImportDetails.ButtonClicked
        Try
            Select Case e.Cell.Column.Key
                Case SU.Fields.Spreadsheet_Name.ToString
                    Dim Cell As String = SpreadSearch(e.Cell.Column.Header.Caption & " Search", False)
                    If Cell <> "" Then
                        e.Cell.SetValue(Cell, True)
                    End If
                    e.Cancel = True
            End Select
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Prompts for a file when none is set and returns "" if the user still gives none. The
    ''' picker's worksheet and selected cell are read before it is disposed. If a cell is picked on
    ''' worksheet 2, for example, the worksheet box becomes "2" and the cell is returned. With no
    ''' cell picked, the worksheet box is updated only when a worksheet search was asked for and the
    ''' number is above 0. Errors are logged and the result is "".
    ''' </summary>
    Private Function SpreadSearch(ByVal SearchCaption As String, ByVal SearchForWorkSheetNumber As Boolean) As String
        Try
            If txtFileName.TextBoxText = "" Then
                FileNameSearchClick()
                If txtFileName.TextBoxText = "" Then Return ""
            End If
            Dim f As New JalnoRen.Business.frmSpreadSearch
            f.FileName = txtFileName.TextBoxText
            ' A worksheet value that Convert.ToInt32 cannot convert throws into the catch, so the
            ' search returns "" without opening the picker.
            f.WorksheetNumber = Convert.ToInt32(txtWorksheetNumber.TextBoxValue)
            f.FormText = SearchCaption
            f.SearchForWorkSheetNumber = SearchForWorkSheetNumber
            f.ShowDialog(Me)
            Dim worksheetnumber As Integer = f.WorksheetNumber
            Dim searchresult As String = f.SelectedCell
            f.Dispose()
            If searchresult <> "" Then
                txtWorksheetNumber.TextBoxText = worksheetnumber.ToString
                Return searchresult
            End If
            If SearchForWorkSheetNumber And worksheetnumber > 0 Then
                txtWorksheetNumber.TextBoxText = worksheetnumber.ToString
            End If
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return ""
    End Function


    ''' <summary>
    ''' Ignores design mode, a missing or hidden tab, and a form that has not finished loading.
    ''' Otherwise it validates, clears the status line and offers to save. A Cancel answer from
    ''' MaintSave blocks the sub-tab switch, so the user stays on the current sub-tab with its
    ''' edits.
    ''' </summary>
    Private Sub tcRecalculate_SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs) _
        Handles tcRecalculate.SelectedTabChanging
        Try
            If Me.DesignMode Then Exit Sub
            If e.Tab Is Nothing Then Exit Sub
            If Not e.Tab.Visible Then Exit Sub
            If Not Loaded Then Exit Sub

            ToolClickValidation()
            StatusMessage("")
            If MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
            End If
        Catch ex As System.Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub tcRecalculate_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) _
        Handles tcRecalculate.SelectedTabChanged
        ' Sub-tab changes reload data only while the Recalculate main tab is active.
        If tcMain.ActiveTab.Key <> tpRecalculate.Tab.Key Then Exit Sub
        RecalculateTab(e.Tab.Key)
    End Sub

    ''' <summary>
    ''' Each sub-tab binds its own data control once, points the main control's DataGroup at that
    ''' control's group, sets BatchKey to the current package and reloads that package's rows. Grid
    ''' sub-tabs mark their grid as not initialized before a new data view is assigned, while panel
    ''' sub-tabs load a data set through DataEdit. CInt throws if _PackageKey is outside the Integer
    ''' range.
    ''' </summary>
    Private Sub RecalculateTab(ByVal TabKey As String)
        If tcMain.ActiveTab.Key <> tpRecalculate.Tab.Key Then Exit Sub
        Select Case TabKey
            Case tpAmounts.Tab.Key
                If dcRecalcAmounts.BusLayer Is Nothing Then
                    dcRecalcAmounts.InDataEditEvents = True
                    dcRecalcAmounts.BusLayer = BusLayer
                    SetBusinessLayer(grdRecalcAmts, dcRecalcAmounts.DataGroup)
                    dcRecalcAmounts.InDataEditEvents = False
                End If
                dcMainDataControl.DataGroup = dcRecalcAmounts.DataGroup
                grdRecalcAmts.Initialized = False
                dcRecalcAmounts.BatchKey = CInt(_PackageKey)
                dcRecalcAmounts.SearchDataView(True) = BusLayer.GetDataView(SU.Procedures.[Select].spSalaryScheduleDetail_Select.ToString, "@PackageKey", _PackageKey)
                barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
            Case tpBenefitTotals.Tab.Key
                If dcRecalcBenefitTotals.BusLayer Is Nothing Then
                    dcRecalcBenefitTotals.InDataEditEvents = True
                    dcRecalcBenefitTotals.BusLayer = BusLayer
                    SetBusinessLayer(panBenefitTotals, dcRecalcBenefitTotals.DataGroup)
                    dcRecalcBenefitTotals.InDataEditEvents = False
                End If
                dcMainDataControl.DataGroup = dcRecalcBenefitTotals.DataGroup
                dcRecalcBenefitTotals.BatchKey = CInt(_PackageKey)
                ' Benefit totals come from the search procedure, which takes the package key
                ' through its "@Key" parameter instead of "@PackageKey".
                dcRecalcBenefitTotals.DataEdit(BusLayer.GetDataSet(SU.Procedures.[Select].spSalaryScheduleDetail_Search.ToString, "@Key", _PackageKey))
                barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = False
            Case tpFTEHours.Tab.Key
                If dcRecalcFTE.BusLayer Is Nothing Then
                    dcRecalcFTE.InDataEditEvents = True
                    dcRecalcFTE.BusLayer = BusLayer
                    SetBusinessLayer(panFTE, dcRecalcFTE.DataGroup)
                    dcRecalcFTE.InDataEditEvents = False
                End If
                dcMainDataControl.DataGroup = dcRecalcFTE.DataGroup
                dcRecalcFTE.BatchKey = CInt(_PackageKey)
                dcRecalcFTE.DataEdit(BusLayer.GetDataSet(SU.Procedures.[Select].spSalaryScheduleFTEEntry_Select.ToString, "@PackageKey", _PackageKey))
                ' The post-lane-changes checkbox can be edited only when updating lanes from HR is
                ' checked.
                ControlEditable(chkPostLaneChangesToPR, chkUpdateLanesFromHR.Checked, False, Not chkUpdateLanesFromHR.Checked)
                barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = False
            Case tpPercents.Tab.Key
                If dcRecalcPcts.BusLayer Is Nothing Then
                    dcRecalcPcts.InDataEditEvents = True
                    dcRecalcPcts.BusLayer = BusLayer
                    SetBusinessLayer(grdRecalatePercents, dcRecalcPcts.DataGroup)
                    dcRecalcPcts.InDataEditEvents = False
                End If
                dcMainDataControl.DataGroup = dcRecalcPcts.DataGroup
                grdRecalatePercents.Initialized = False
                dcRecalcPcts.BatchKey = CInt(_PackageKey)
                dcRecalcPcts.SearchDataView(True) = BusLayer.GetDataView(SU.Procedures.[Select].spSalaryScheduleGridPercent_Select.ToString, "@PackageKey", _PackageKey)
                barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
            Case tpSalaryTotals.Tab.Key
                If dcRecalcSalaryTotals.BusLayer Is Nothing Then
                    dcRecalcSalaryTotals.InDataEditEvents = True
                    dcRecalcSalaryTotals.BusLayer = BusLayer
                    SetBusinessLayer(grdRecalcSalaryTots, dcRecalcSalaryTotals.DataGroup)
                    dcRecalcSalaryTotals.InDataEditEvents = False
                End If
                dcMainDataControl.DataGroup = dcRecalcSalaryTotals.DataGroup
                grdRecalcSalaryTots.Initialized = False
                dcRecalcSalaryTotals.BatchKey = CInt(_PackageKey)
                dcRecalcSalaryTotals.SearchDataView(True) = BusLayer.GetDataView(SU.Procedures.[Select].spSalaryScheduleTotals_Select.ToString, "@PackageKey", _PackageKey)
                barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
        End Select
        ' Resets the change flag so that loading a sub-tab's data is not counted as an unsaved
        ' user change.
        dcMainDataControl.DataIsChanged = False
    End Sub

End Class
