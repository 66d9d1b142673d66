' Sets up the salary schedule maintenance form and loads the requested package, then routes save,
' new and cancel actions by the active data group, which is a tab key. It also refreshes edit-time
' state whenever a package is shown: lane and step limits, lock buttons, grid tags and totals.
' Lock buttons are written straight to the database. Form_Load must run before FormLoadedDataView,
' which reads _PackageKey to find the record and then clears it to 0. MainSearchCanceled and
' DataSave read that cleared value later. Option Compare Text makes the string tests below
' case-insensitive, including the "Locked" tag checks and the tab-key Select Case branches.
Option Compare Text

Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTree
Imports JalnoRen.Interfaces
Imports JalnoRen.Business
Imports JalnoRen.SasControls
Imports Infragistics.Win.UltraWinGrid
Imports EVDEREL
Imports NortaNix
Imports FarPoint.Win.Spread
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win


Partial Public Class frmNgSalarySchedules
    Inherits frmNgMaint

#Region "Form Events"

    Private Sub frmNgSalarySchedules_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Stops here in the designer, so no business layer or data setup runs at design time.
        If Me.DesignMode Then Exit Sub

        Try

            tcMain.SelectedTab = tpSalarySchedules.Tab
            sprSalarySchedules.ActiveSheetIndex = 0
            ' The step and lane boxes are tied to the incoming package key here; EditAdditional
            ' ties them again whenever another package is loaded.
            txtStep.ValidationInformation = _PackageKey
            txtLane.ValidationInformation = _PackageKey


            ' The business layer is bound before SetSearchBar, which hands BusLayer to the search
            ' control.
            SetBusinessLayer(sprSalarySchedules, tpSalarySchedules.Tab.Key)


            SetSearchBar()


            ' The DirectCast throws if BusLayer is not a Negotiations instance, and that error is
            ' logged by the Catch below.
            _EmployeeModule = DirectCast(BusLayer, Negotiations).EmployeeRights

            barMenu.Tools(frmMaint.Tools.ExportSpreadsheet.ToString).SharedProps.Visible = True

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub SetSearchBar()
        With txtPackageKey
            .BusLayer = BusLayer
            .RepeatBar = RepeatBar
            .OwnerName = Me.Name
            .SasForm = Me
            .ToolTipManager = ttManager
            ' suEntryID and txtPackageKey refer to the same control, so base-class code that uses
            ' suEntryID works on the package key box.
            suEntryID = txtPackageKey
            .SuDataControl.IdentityControl = txtPackageKey
            txtPackageKey.SearchImage = SearchImages.SalarySchedule

            ProcedureComboSearch = txtPackageKey.ProcedureComboSearch

            ' The copy is configured after txtPackageKey has its properties set. It is renamed,
            ' marked as a search-bar control, kept out of the tab order and then hosted in the
            ' toolbar's search container tool.
            suEntryIDSearch = txtPackageKey.Clone

            suEntryIDSearch.Name = "suEntryIDSearch"
            suEntryIDSearch.SearchBarControl = True
            suEntryIDSearch.TabStop = False

            DirectCast(mainMenuBar.Tools(frmMaint.Tools.SearchControlContainer.ToString), ControlContainerTool).Control = suEntryIDSearch
        End With
    End Sub


#End Region

#Region "Form Data Load - Default GetData"

        Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)

            If Me.DesignMode Then Exit Sub

            Try

                FormBusy(True, "")

                ' The search view is refreshed before any lookup, so a key passed in is found
                ' against current data.
                dcMainDataControl.SearchDataViewRefresh()

                'if we are passing in a key to edit...
                If _PackageKey <> 0 Then

                    ' The incoming key is used once and then cleared. For example, opening with
                    ' key 42 sets PrimaryKey to 42 and _PackageKey to 0, then calls DataFind(42).
                    ' From then on, canceling the search closes the form.
                    dcMainDataControl.PrimaryKey = _PackageKey
                    _PackageKey = 0
                    dcMainDataControl.DataFind(dcMainDataControl.PrimaryKey)

                    'if we do not find the record go to the main search screen
                    If dcMainDataControl.PrimaryKey <= 0 Then
                        MainSearch()
                    End If
                Else
                    MainSearch()
                End If


            Catch ex As Exception
                LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

            Finally

                ' Runs in Finally, so the loaded flag is set and the busy state cleared even if
                ' the find or the search fails.
                bolFormDataIsLoaded = FormDataIsLoaded

                FormBusy(False, "")
            End Try

        End Sub


#End Region


#Region "Property procedures"


#End Region

#Region "Main Search"


#End Region

#Region "Edit"
    Protected Overrides Function EntryIdTextBoxGotFocusSkip() As Boolean

        'if base class tells us to skip then skip, else skip if not on the edit tab
        If MyBase.EntryIdTextBoxGotFocusSkip Then
            Return True
        Else
            ' Returns True (skip) on every tab except the edit tab.
            Return dcMainDataControl.DataGroup <> tpEdit.Tab.Key
        End If

    End Function
    ''' <summary>
    ''' Saves current data.  Assumes validity checking already done
    ''' </summary>
    ''' <param name="Clear">clears data fields after save</param>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult

        ' The amounts, benefit totals and salary totals tabs do nothing here. The function has no
        ' Return, so it always gives DialogResult.None.
        Select Case dcMainDataControl.DataGroup
            Case tpEdit.Tab.Key
                dcEdit.DataSaveRow()

                ' After an edit row is saved, the package is found again when _PackageKey is still
                ' set.
                If _PackageKey > 0 Then
                    dcMainDataControl.DataFind(_PackageKey)
                End If

            Case tpFTEHours.Tab.Key
                dcRecalcFTE.DataSaveRow()

            Case tpPercents.Tab.Key
                dcRecalcPcts.DataSaveRow()

            Case tpAmounts.Tab.Key

            Case tpBenefitTotals.Tab.Key

            Case tpSalaryTotals.Tab.Key

        End Select

    End Function


    ''' <summary>
    ''' After delivering defaults, do any customization needed by program, that
    ''' needs to be done after reading the data - such as totals, etc
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)

        Try


            ' Lookups, limits, lock states and grid tags are rebuilt only when PackageChanged
            ' reports a different package. The tab-specific work below runs on every call.
            If PackageChanged(dcMainDataControl.PrimaryKey) Then

                txtLane.SearchDataView = New DataView(dcMainDataControl.EditDataSet.Tables(SU.Tables.Lanes.ToString))
                txtStep.SearchDataView = New DataView(dcMainDataControl.EditDataSet.Tables(SU.Tables.Steps.ToString))

                BusLayer.SetControlProperties(txtStep, txtStep.UltraCombo)

                txtLane.ValidationInformation = _PackageKey
                txtStep.ValidationInformation = _PackageKey

                'set the step and lane limits of the textbox entries
                txtStep.Minimum = IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.orientation_step_level.ToString)
                ' Steps are limited from the orientation step level up to the highest step. Lanes
                ' get only a maximum.
                txtStep.Maximum = IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.highest_step.ToString)
                txtLane.Maximum = IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.highest_lane.ToString)

                ' Each lock column sets both its toolbar state button and whether its tab is
                ' enabled.
                LockChecked(frmMaint.Tools.LockAmounts, SU.Fields.lock_amounts, tpAmounts)
                LockChecked(frmMaint.Tools.LockBenefits, SU.Fields.lock_benefit_pools, tpBenefitTotals)
                LockChecked(frmMaint.Tools.LockFTE, SU.Fields.lock_fte, tpFTEHours)
                LockChecked(frmMaint.Tools.LockPercents, SU.Fields.lock_percents, tpPercents)
                LockChecked(frmMaint.Tools.LockTotals, SU.Fields.lock_totals, tpSalaryTotals)


                ' CInt throws if the package type field is DBNull, and the Catch below logs it.
                Dim ptPackageType As SU.LookUpValues.PackageTypes = CInt(e.SelectedDataRow(SU.Fields.salary_package_type_key.ToString))

                grdRecalcSalaryTots.Tag = ptPackageType

                'using the orientation column instead of the column_order
                If ptPackageType = SU.LookUpValues.PackageTypes.Multiple_Series Then
                    ' The percents grid gets the orientation step level only for multiple-series
                    ' packages. The -1 marks every other package type.
                    grdRecalatePercents.Tag = IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.orientation_step_level.ToString)
                Else
                    grdRecalatePercents.Tag = -1
                End If


                grdRecalcAmts.Tag = IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.orientation_step_level.ToString)


                ' Removes the package being edited from the list of packages that can be copied
                ' from.
                If suEntryIDSearch.TextBoxText <> "" Then
                    txtPackageToCopy.ColumnFilterAdd(SU.Fields.salary_package_key.ToString, FilterComparisionOperator.NotEquals, suEntryIDSearch.TextBoxText, True)
                End If
            End If

            ' Refreshed on every call, whether or not the package changed.
            _StepOrientation = IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.column_order.ToString)

            Select Case dcMainDataControl.DataGroup

                Case tpSalarySchedules.Tab.Key

                    If dcMainDataControl.PrimaryKey > 0 Then
                        SpreadLoad()
                    End If


                Case tpEdit.Tab.Key

                    EditCell()

                Case tpImport.Tab.Key

                    dcImport.DataFind(_PackageKey)

                Case tpRecalculate.Tab.Key, tpAmounts.Tab.Key, tpBenefitTotals.Tab.Key, tpFTEHours.Tab.Key, tpPercents.Tab.Key, tpSalaryTotals.Tab.Key

                    ' Every recalculation sub-tab goes through RecalculateTab with the key of the
                    ' sub-tab active in tcRecalculate, not the data group.
                    RecalculateTab(tcRecalculate.ActiveTab.Key)

            End Select


            ' Totals are skipped for a copy-package selection and when no record is loaded.
            If e.Selection <> SearchSelection.Copy_Package AndAlso dcMainDataControl.PrimaryKey > 0 Then
                DisplayTotals(Totals.Salary, dcMainDataControl.EditDataSet)
                DisplayTotals(Totals.Benefit, dcMainDataControl.EditDataSet)
                DisplayTotals(Totals.FTE, dcMainDataControl.EditDataSet)
                DisplayTotals(Totals.Hours, dcMainDataControl.EditDataSet)
            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try


        ' Sits outside the Try, so the base class still runs its part after an error here.
        MyBase.EditAdditional(e)


    End Sub

    ''' <summary>
    ''' Determines if the data should be saved and asks users if they want to save the data.
    ''' </summary>
    ''' <param name="bolAsk">Ask the user to save the data</param>
    ''' <param name="CancelChangesOnNo">
    ''' Instructs the form to cancel any database changes and restore entries to last saved state.
    ''' </param>
    ''' <param name="Clear">Instructs the form to reset the data</param>
    Protected Overrides Function MaintSave(ByVal bolAsk As Boolean, ByVal CancelChangesOnNo As Boolean, ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Dim Result As DialogResult

        Try
            Try
                Select Case dcMainDataControl.DataGroup
                    Case tpEdit.Tab.Key
                        ' Only the edit tab uses the base class's save prompt and save flow.
                        Result = MyBase.MaintSave(bolAsk, CancelChangesOnNo, Clear)

                    Case tpAmounts.Tab.Key, tpBenefitTotals.Tab.Key, tpFTEHours.Tab.Key, tpPercents.Tab.Key, tpSalaryTotals.Tab.Key
                        ' On Yes, the recalculation does the saving. Result is not assigned on
                        ' that path, so a Yes answer returns DialogResult.None whether or not the
                        ' recalculation succeeded.
                        Dim TempResult As DialogResult = MaintSaveQuestion(bolAsk, CancelChangesOnNo, MessageBoxButtons.YesNoCancel)

                        If TempResult = Microsoft.VisualBasic.MsgBoxResult.Yes Then
                            If ExecuteRecalculate(True) = False Then
                                Exit Try
                            Else
                                StatusMessage("Record saved.")
                            End If
                        Else
                            Result = TempResult
                        End If

                    Case Else
                        ' MsgBoxResult.No and DialogResult.No share the value 7, so other tabs
                        ' report No to the caller.
                        Result = MsgBoxResult.No
                End Select

            Catch ex As Exception

            End Try

        Finally

            ' Clears any busy state left by the recalculation, whichever path was taken.
            If FormIsBusy() Then FormBusy(False, "")

        End Try

        Return Result
    End Function

    Protected Overrides Sub MainSearchCanceled()

        'if the form is not loaded yet, ensure it is closed.

        If _PackageKey = 0 Then
            ' _PackageKey is also 0 once FormLoadedDataView has used an incoming key, so any
            ' canceled search in that state closes the form.
            FormClose(False)
        End If

    End Sub

    ''' <summary>
    ''' Checks for new record and adds a new record to the data control
    ''' if necessary
    ''' </summary>
    Protected Overrides Sub RecordNew(ByVal ToolKey As String)
        Select Case dcMainDataControl.DataGroup
            Case tpEdit.Tab.Key
                ' Step and lane are reset to -1 before a blank row is added on the edit tab. Other
                ' tabs ignore New.
                _Step = -1
                _Lane = -1
                dcEdit.DataNew(False, True)
        End Select
    End Sub


    Protected Overrides Sub RecordCancel()
        ' Decides by the visible tab in tcMain, not by the data group.
        If tcMain.ActiveTab.Key = tpEdit.Tab.Key Then
            dcEdit.DataCancelChanges()
        End If
    End Sub
#End Region

#Region "Spreadsheet events"


    ''' <summary>
    ''' Reads the lock column from the current edit row, checks the matching toolbar button, then
    ''' applies the state to the tab. Errors are swallowed, so a missing column leaves the tab
    ''' unchanged.
    ''' </summary>
    Private Sub LockChecked(ByVal LockTool As frmMaint.Tools, ByVal LockField As SU.Fields, ByVal TabPage As UltraTabPageControl)

        Try
            Dim bolLocked As Boolean = BooleanValue(dcMainDataControl.EditDataRow, LockField.ToString)

            DirectCast(mainMenuBar.Tools(LockTool.ToString), StateButtonTool).Checked = bolLocked

            LockChecked(bolLocked, TabPage)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub LockChecked(ByVal Locked As Boolean, ByVal TabPage As UltraTabPageControl)

        Try
            ' A locked tab is disabled and tagged "Locked". The Recalculate tab logic below reads
            ' those tags.
            TabPage.Enabled = Not Locked

            If Locked Then
                TabPage.Tag = "Locked"
            Else
                TabPage.Tag = ""
            End If

            If Locked Then
                ' Recalculate is disabled only when all five tabs are locked. For example, locking
                ' four leaves it enabled, locking the fifth disables it, and unlocking any one
                ' enables it again.
                If EVDERELStrings.ToString(tpAmounts.Tag) = "Locked" AndAlso EVDERELStrings.ToString(tpBenefitTotals.Tag) = "Locked" AndAlso EVDERELStrings.ToString(tpFTEHours.Tag) = "Locked" AndAlso EVDERELStrings.ToString(tpPercents.Tag) = "Locked" AndAlso EVDERELStrings.ToString(tpSalaryTotals.Tag) = "Locked" Then
                    tpRecalculate.Enabled = False
                End If
            Else
                tpRecalculate.Enabled = True
            End If

        Catch ex As Exception

        End Try
    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' The Static flag keeps its value between calls and blocks re-entry while a lock update is
        ' running. Clicks during the data control's edit events are ignored as well.
        Static SkipHere As Boolean

        If SkipHere Or dcMainDataControl.InDataEditEvents Then Exit Sub


        Try
            SkipHere = True

            Dim bolLocked As Boolean = DirectCast(e.Tool, StateButtonTool).Checked

            FormBusy(True, "Updating Lock...")

            ' Defaults to the tool key, so a tool not listed below has its own key written as the
            ' column name.
            Dim strLockField As String = e.Tool.Key

            Select Case e.Tool.Key

                Case frmMaint.Tools.LockAmounts.ToString
                    LockChecked(bolLocked, tpAmounts)
                    strLockField = SU.Fields.lock_amounts.ToString

                Case frmMaint.Tools.LockBenefits.ToString
                    LockChecked(bolLocked, tpBenefitTotals)
                    strLockField = SU.Fields.lock_benefit_pools.ToString

                Case frmMaint.Tools.LockFTE.ToString
                    LockChecked(bolLocked, tpFTEHours)
                    strLockField = SU.Fields.lock_fte.ToString

                Case frmMaint.Tools.LockPercents.ToString
                    LockChecked(bolLocked, tpPercents)
                    strLockField = SU.Fields.lock_percents.ToString

                Case frmMaint.Tools.LockTotals.ToString
                    LockChecked(bolLocked, tpSalaryTotals)
                    strLockField = SU.Fields.lock_totals.ToString

            End Select

            ' The lock field matching the tool is used as the column name here and again in
            ' UpdateChangedBy.
            dcMainDataControl.EditDataRow(strLockField) = bolLocked

            ' The whole data control is saved at once, so a lock change is stored without the user
            ' pressing Save.
            Dim suResults As UpdateResults = BusLayer.SaveDataset(Me, dcMainDataControl)

            FormBusy(False, "")


            If suResults.ErrorNumber = 0 Then

                ' Only after a successful save, the import and FTE rows get the same lock value
                ' plus the changed-by user and time from the main row.
                UpdateChangedBy(dcImport.EditDataRow, strLockField, bolLocked)
                UpdateChangedBy(dcRecalcFTE.EditDataRow, strLockField, bolLocked)

            Else
                StatusMessage("Error updating lock.", True, suResults.ResultMessage)
            End If


        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")

        Finally

            If FormIsBusy() Then FormBusy(False, "")

            ' Cleared in Finally so later clicks are handled even after an error.
            SkipHere = False
        End Try
    End Sub


    Private Sub UpdateChangedBy(ByVal dr As DataRow, ByVal FieldName As String, ByVal Lock As Boolean)
        ' A control with no edit row is skipped.
        If Not dr Is Nothing Then
            dr(SU.Fields.last_changed_by_user.ToString) = dcMainDataControl.EditDataRow(SU.Fields.last_changed_by_user.ToString)
            dr(SU.Fields.date_time_changed.ToString) = dcMainDataControl.EditDataRow(SU.Fields.date_time_changed.ToString)
            dr(FieldName) = Lock
        End If

    End Sub

    ''' <summary>
    ''' Columns only ever get wider here. Each width is the largest of the preferred width, every
    ''' cell's text and the rearranged header caption.
    ''' </summary>
    Private Sub SpreadAutoSize(ByVal sheet As SheetView)
        Dim sz As SizeF
        Dim intWidth As Integer
        Dim fltWidth As Single
        Dim strCaption As String

        Try


            For intCol As Integer = 0 To sheet.ColumnCount - 1
                fltWidth = sheet.Columns(intCol).GetPreferredWidth

                For intRow As Integer = 0 To sheet.RowCount - 1
                    ' Two extra characters are added to each cell text before measuring, to pad
                    ' the width.
                    sz = MeasureString(sheet.Cells(intRow, intCol).Text & "oo", sprSalarySchedules.Font)
                    If sz.Width > fltWidth Then fltWidth = sz.Width
                Next

                'adjust according to header width
                strCaption = sheet.ColumnHeader.Cells(1, intCol).Text

                ' The part after index 6 is moved in front of the first five characters, and the
                ' character at index 5 is dropped. For example, "Lane A Step2" becomes "Step2 Lane
                ' ".
                If strCaption.Length > 6 Then
                    strCaption = strCaption.Substring(6) & " " & strCaption.Substring(0, 5)
                End If

                intWidth = HeaderWidth(strCaption, 2, sprSalarySchedules.Font)
                If intWidth > fltWidth Then fltWidth = intWidth

                If fltWidth > sheet.Columns(intCol).Width Then
                    sheet.Columns(intCol).Width = fltWidth
                End If
            Next

            ' Both header rows are sized, matching the use of header row 1 for captions above.
            ' Each row header is then sized to its preferred height.
            sheet.ColumnHeader.Rows(0).Height = sheet.ColumnHeader.Rows(0).GetPreferredHeight
            sheet.ColumnHeader.Rows(1).Height = sheet.ColumnHeader.Rows(1).GetPreferredHeight


            For intRow As Integer = 0 To sheet.RowCount - 1
                sheet.RowHeader.Rows(intRow).Height = sheet.RowHeader.Rows(intRow).GetPreferredHeight
            Next

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try

    End Sub


#End Region

End Class
