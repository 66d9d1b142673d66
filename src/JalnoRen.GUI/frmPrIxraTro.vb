' Maintains a fiscal-year employment report through a report-options tab with look-up lists, plus
' edit, data-element and reconcile tabs, each backed by its own data control. The main control's
' DataGroup, which holds the active tab key, decides which control validates, saves, cancels or
' starts a record, and the value in txtFiscalYearEnd feeds every year-based query. The edit,
' data-element and reconcile controls get their business layer only on first use through
' SetTabBusinessLayer, so file export and file import call it and then EditTab before they read
' the edit grids. Generate fills the report through a stored procedure, CreatePositionReport
' writes the edit grids to a comma-separated file, and ImportEIS reads a file in that layout back
' to attach IEIN values to matched employees. Option Compare Text makes string comparisons in this
' file case-insensitive, including tab-key checks and the import header check.
Option Compare Text

Imports Infragistics.Win
Imports NortaNix

<System.CLSCompliant(False)> _
Public Class frmPrIxraTro
    Inherits GUI.frmPrMaint

    ''' <summary>
    ''' Set once at load from the business layer's EmployeeRights. DisplayEmployee does nothing
    ''' while it is 0, opens the payroll employee form when it equals the Payroll module, and opens
    ''' the HR employee form for any other non-zero value.
    ''' </summary>
    Private _EmployeeModule As NortaNix.SU.LookUpValues.Modules = 0

#Region "Form Handling"
    ''' <summary>
    ''' Runs only at run time. It builds the look-up lists first, then binds the six tabs that are
    ''' always used to the business layer. The data-element, edit and reconcile tabs are bound
    ''' later, in SetTabBusinessLayer. Any exception is logged and the form stays open with whatever
    ''' had been set up by then.
    ''' </summary>
    Private Sub FormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Me.DesignMode Then
            Exit Sub
        End If
        Try


            SetReferenceTables()

            SetBusinessLayer(Me.tpReportOptions, Me.tpReportOptions.Tab.Key)
            SetBusinessLayer(Me.tpDeductions, Me.tpDeductions.Tab.Key)
            SetBusinessLayer(Me.tpPayCodes, Me.tpPayCodes.Tab.Key)
            SetBusinessLayer(Me.tpPayGroups, Me.tpPayGroups.Tab.Key)
            SetBusinessLayer(Me.tpLeaves, Me.tpLeaves.Tab.Key)
            SetBusinessLayer(Me.tpTaxes, Me.tpTaxes.Tab.Key)
            ' The DirectCast requires the form's business layer to be a Payroll object. If the
            ' cast or the call fails, the Catch logs it and _EmployeeModule stays 0, which turns
            ' DisplayEmployee into a no-op.
            _EmployeeModule = (DirectCast(Me.BusLayer, JalnoRen.Business.Payroll).EmployeeRights())
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
    ''' <summary>
    ''' Points the main data control at the report-options group and runs its find with the form key
    ''' as the only parameter. The Finally records the loaded flag and clears the busy state even
    ''' when the find fails. EntryIdTextBoxGotFocusSkip reads bolFormDataIsLoaded and skips the save
    ''' prompt until it is True.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try

            If DesignMode Then
                Exit Sub

            End If

            dcMainDataControl.MainDataGroup = tpReportOptions.Tab.Key
            dcMainDataControl.DataGroup = tpReportOptions.Tab.Key
            ' The parameter name is "@" followed by the text of the FormKey field name.
            SelectParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.FormKey.ToString, FormKey)}
            dcMainDataControl.DataFind()

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

#End Region

#Region "Reference Tables"
    Private Sub SetReferenceTables()
        Dim tblGenerate As DataTable
        Try

            ' Benfits (Deductions) Table
            Dim dtBenefitsHeader As DataTable = New DataTable("Benefits")

            dtBenefitsHeader.Columns.Add(New DataColumn("ColumnNumber", GetType(Int32)))
            dtBenefitsHeader.Columns.Add(New DataColumn("BenefitType", GetType(String)))

            dtBenefitsHeader.Rows.Add(1, "Annuities")
            dtBenefitsHeader.Rows.Add(2, "Retirement Enhancements")
            dtBenefitsHeader.Rows.Add(3, "Other")
            ' AcceptChanges leaves the rows Unchanged, so the look-up tables carry no pending
            ' additions.
            dtBenefitsHeader.AcceptChanges()

            grdDeducts.ColumnDataViewSet(SU.Fields.BenefitType.ToString, dtBenefitsHeader.DefaultView)

            ' Paycodes
            Dim dtPayTypeHeader As DataTable = New DataTable("PayType")

            dtPayTypeHeader.Columns.Add(New DataColumn("ColumnNumber", GetType(Int32)))
            dtPayTypeHeader.Columns.Add(New DataColumn("PayType", GetType(String)))

            dtPayTypeHeader.Rows.Add(1, "Base Salary")
            dtPayTypeHeader.Rows.Add(2, "Bonuses")
            dtPayTypeHeader.Rows.Add(3, "Other Benefits")
            dtPayTypeHeader.AcceptChanges()
            ' The pay-code and leave grids also key their look-up on the BenefitType column, not
            ' on a column named after their own table.
            grdPayCodes.ColumnDataViewSet(SU.Fields.BenefitType.ToString, dtPayTypeHeader.DefaultView)

            ' Leaves
            Dim dtLeaveType As DataTable = New DataTable("LeaveType")

            dtLeaveType.Columns.Add(New DataColumn("ColumnNumber", GetType(Int32)))
            dtLeaveType.Columns.Add(New DataColumn("LeaveType", GetType(String)))

            dtLeaveType.Rows.Add(1, "Vacation")
            dtLeaveType.Rows.Add(2, "Sick")
            dtLeaveType.AcceptChanges()
            grdLeaves.ColumnDataViewSet(SU.Fields.BenefitType.ToString, dtLeaveType.DefaultView)

            tblGenerate = New DataTable("GenerateOptions")
            tblGenerate.Columns.Add(New DataColumn("OptionID", GetType(String)))
            tblGenerate.Columns.Add(New DataColumn("GenerateOption", GetType(String)))

            tblGenerate.Rows.Add("Beginning", "Create Initial Employment/Position Data")
            tblGenerate.Rows.Add("Current", "Update Employment/Position Data")

            With txtGenerateOption
                .ValueMember = "OptionID"
                .DisplayMember = "GenerateOption"
                .KeyFieldName = .DataFieldName
                .SearchDataView = New DataView(tblGenerate)
                ' Only the descriptive text is visible in the picker; the hidden OptionID is the
                ' value the control holds.
                .ColumnHide("OptionID", True)
            End With


        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

#End Region

#Region "Record Handling Routines"

    ''' <summary>
    ''' Validation follows the active data group. The edit and data-element tabs validate their own
    ''' controls, and every other group, including report options and reconcile, falls back to the
    ''' base form. In the two local cases the ByRef tooltip and status text are left as they came
    ''' in.
    ''' </summary>
    Protected Overrides Function DataIsValid(ByRef ValidationToolTip As String, ByRef StatusMessage As String) As Boolean

        Select Case dcMainDataControl.DataGroup

            Case tpEdit.Tab.Key
                Return (Me.dcEdit.DataValidate)

            Case tpDataElements.Tab.Key
                Return (Me.dcDataElements.DataValidate)

            Case Else
                Return MyBase.DataIsValid(ValidationToolTip, StatusMessage)
        End Select

    End Function

    ''' <summary>
    ''' Saves whichever control the active group belongs to. The edit and data-element saves go
    ''' through DataSaveAll, and their results are handled in dcEdit_SaveDone and
    ''' dcDataElements_SaveDone, which reload the grid. In those two cases the function reaches its
    ''' end without a Return, so it yields DialogResult's default value, None.
    ''' </summary>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As DialogResult
        Try
            FormBusy(True, "Saving...")
            Select Case dcMainDataControl.DataGroup

                Case tpEdit.Tab.Key
                    Me.dcEdit.DataSaveAll()

                Case tpDataElements.Tab.Key
                    Me.dcDataElements.DataSaveAll()

                Case Else
                    Return MyBase.DataSave(Clear)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Function

    ''' <summary>
    ''' Pending edits are saved first, and choosing Cancel aborts the import. The Import tool runs
    ''' the data-element import and Import2 runs the EIS file import. Any other tool key does
    ''' nothing. ImportDataElements can call MaintSave a second time when the data-element tab is
    ''' not active.
    ''' </summary>
    Protected Overrides Sub FileImport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        If MaintSave(True, False, False) = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        Select Case e.Tool.Key

            Case Tools.Import.ToString
                ImportDataElements()

            Case Tools.Import2.ToString
                ImportEIS()

        End Select
    End Sub

    ''' <summary>
    ''' Cancelling discards edits by reloading from the database. The edit and reconcile tabs re-run
    ''' their queries, the data-element tab re-filters for the current field, and any other group
    ''' repeats the main find.
    ''' </summary>
    Protected Overrides Sub RecordCancel()
        Try
            Select Case dcMainDataControl.DataGroup
                Case tpEdit.Tab.Key
                    EditTab()

                Case tpDataElements.Tab.Key
                    FilterDataElements()

                Case tpReconcile.Tab.Key
                    ReconcileTab()


                Case Else
                    Call dcMainDataControl.DataFind()

            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub
    ''' <summary>
    ''' The edit tab has no new-record action. On the data-element tab, clearing the field ID and
    ''' re-filtering hides the grid and starts a new data set, because FilterDataElements calls
    ''' DataNew when the field ID holds no key.
    ''' </summary>
    Protected Overrides Sub RecordNew(ByVal ToolKey As String)
        Try

            Select Case dcMainDataControl.DataGroup
                Case tpEdit.Tab.Key
                    Exit Sub

                Case tpDataElements.Tab.Key
                    txtFieldID.NewData()
                    FilterDataElements()

                Case Else
                    MyBase.RecordNew(ToolKey)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    ''' <summary>
    ''' Before the main record is saved, the fiscal year typed in the text box is copied as an
    ''' integer into the FiscalYearEnd column of the row being edited.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        Try

            dcMainDataControl.EditDataRow(SU.Fields.FiscalYearEnd.ToString) = EVDEREL.EVDERELNumbers.IntegerValue(txtFiscalYearEnd.TextBoxValue)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Runs after validation. Only on the reconcile tab, and only when the main validation passed,
    ''' is the percent check applied, and that check can set DataValid back to False.
    ''' </summary>
    Protected Overrides Sub ValidateDone(ByVal e As SasControls.DataEventArgs)

        Select Case dcMainDataControl.DataGroup
            Case tpReconcile.Tab.Key
                If dcMainDataControl.DataValid Then
                    Validate100percent()
                End If

        End Select


    End Sub
#End Region

#Region "Import Data Elements"

    ''' <summary>
    ''' Imports data elements through the business layer from a fixed file. Outside the data-element
    ''' tab, pending edits are saved first. The user must then confirm the import. An ErrorNumber of
    ''' 0 counts as success, and any other value shows ResultMessage as the detail. The grid is
    ''' refreshed only when its tab is active. The Finally clears a busy state left set by an
    ''' exception.
    ''' </summary>
    Private Sub ImportDataElements()
        Try
            If Not (tcMain.ActiveTab.Key = tpDataElements.Tab.Key) Then

                If (MaintSave(True, False, False) = Windows.Forms.DialogResult.Cancel) Then
                    Exit Sub
                End If

            End If
            If MessageBox.Show("Do you want to import Data Elements?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            FormBusy(True, "Importing Data Elements...")
            ' The import file is looked up in Application.StartupPath, so it must sit next to the
            ' executable.
            Dim result As NortaNix.UpdateResults = DirectCast(Me.BusLayer, JalnoRen.Business.Payroll).EISImportDataElements(IO.Path.Combine(Application.StartupPath, "IL_EIS.AR"))
            FormBusy(False, "")
            If result.ErrorNumber = 0 Then
                StatusMessage("Data was imported successfully.")
            Else
                StatusMessage("Import was unsuccessful", True, result.ResultMessage)
            End If

            If tcMain.ActiveTab.Key = tpDataElements.Tab.Key Then
                FilterDataElements()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            If Me.FormIsBusy Then
                FormBusy(False, "")

            End If
        End Try
    End Sub
#End Region

#Region "Tab Events"

#Region "Report Options"
    ''' <summary>
    ''' The Static flag persists between calls on this form and stops a nested run while MaintSave
    ''' is working. The Finally resets it on every exit path, including the early Exit Sub inside
    ''' the Try.
    ''' </summary>
    Private Sub txtFieldID_TextBoxGotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFieldID.TextBoxGotFocus
        Static Running As Boolean
        If Running Then
            Exit Sub
        End If
        Try

            Running = True

            If Me.EntryIdTextBoxGotFocusSkip Then

                Exit Sub
            End If
            MaintSave(True, False, False)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            Running = False
        End Try
    End Sub

    ''' <summary>
    ''' Returning True means no save prompt when the entry field gets focus. Design mode, an edit or
    ''' save already in progress, data not yet loaded, closing and cancelling always skip. On report
    ''' options with a fiscal year filled in, the prompt is skipped only when nothing changed. On
    ''' data elements it is skipped when the field ID is blank or nothing changed. Every other case
    ''' reaches the end without a Return and yields False, so the save runs.
    ''' </summary>
    Protected Overrides Function EntryIdTextBoxGotFocusSkip() As Boolean

        If Me.DesignMode OrElse _
            dcMainDataControl.InDataEditEvents OrElse _
            dcMainDataControl.InDataSaveEvents OrElse _
            Not bolFormDataIsLoaded OrElse _
            FormIsClosing OrElse _
            FormCanceled Then
            Return (True)
        End If

        Select Case tcMain.ActiveTab.Key
            Case tpReportOptions.Tab.Key
                If Not (txtFiscalYearEnd.TextBoxText = "") Then
                    Return (Not (dcMainDataControl.DataIsChanged))

                End If

            Case tpDataElements.Tab.Key

                Return ((txtFieldID.TextBoxText = "") Or Not (dcDataElements.DataIsChanged))

        End Select
    End Function

    ''' <summary>
    ''' Each time a field ID is validated, the data-element grid reloads for that field.
    ''' </summary>
    Private Sub txtFieldID_TextBoxValidated(ByVal sender As System.Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtFieldID.TextBoxValidated
        FilterDataElements()
    End Sub

    ''' <summary>
    ''' Loads the value rows for the selected report field into dcDataElements. With no field key it
    ''' hides the grid and starts a new empty set instead. The key is kept in BatchKey, the grid
    ''' views table 0 of the returned set, and the ReportFieldValue column gets the length stored in
    ''' the selected field's FieldLength. The Finally clears the change flags of both controls even
    ''' after an error, so a reload never leaves a pending-save prompt behind.
    ''' </summary>
    Private Sub FilterDataElements()

        Try
            grdDataElements.Initialized = False
            If txtFieldID.PrimaryKeyValue Is System.DBNull.Value Then
                grdDataElements.Visible = False
                dcDataElements.DataNew()
                Exit Sub
            End If

            dcDataElements.BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(txtFieldID.PrimaryKeyValue)

            dcDataElements.EditDataSet = BusLayer.GetDataSet(SU.Procedures.Search.TableDataSearch.ToString, "@" & SU.Fields.ReportFieldKey.ToString, dcDataElements.BatchKey)

            grdDataElements.DataView = New DataView(Me.dcDataElements.EditDataSet.Tables(0))
            grdDataElements.ColumnLength(SU.Fields.ReportFieldValue.ToString, EVDEREL.EVDERELNumbers.IntegerValue(txtFieldID.SearchDataRow, SU.Fields.FieldLength.ToString), 0)
            ' Only the field whose key is 17508 shows the AnnualHourlyHours column, titled "Annual
            ' Hours". For any other field the column is hidden.
            If dcDataElements.BatchKey = 17508 Then
                grdDataElements.ColumnHeader(SU.Fields.AnnualHourlyHours.ToString, "Annual Hours")
                grdDataElements.ColumnHide(SU.Fields.AnnualHourlyHours.ToString, False)
            Else
                grdDataElements.ColumnHide(SU.Fields.AnnualHourlyHours.ToString, True)
            End If
            Me.grdDataElements.Visible = True
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            ' This also runs on the early Exit Sub path where no field is selected.
            Me.dcDataElements.DataIsChanged = False
            dcMainDataControl.DataIsChanged = False
        End Try
    End Sub


    ''' <summary>
    ''' After a data-element save, the result is reported, the grid is reloaded from the database,
    ''' and the main change flag is cleared so the reload does not count as an edit.
    ''' </summary>
    Private Sub dcDataElements_SaveDone(ByVal Sender As Object, ByVal e As SasControls.UpdateEventArgs) Handles dcDataElements.SaveDone
        Try
            SaveDone(e.ErrorNumber, e.Message, e.ErrorDetail)
            FilterDataElements()
            dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#End Region

#Region "Tab Changing"

    ''' <summary>
    ''' Binds the incoming tab's data control before the base form handles the change. The base call
    ''' sits in the Finally, so the change proceeds even if binding fails. Before the form is loaded
    ''' the method returns early, and the base handler is not called either.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs)
        If Not Me.Loaded Then
            Exit Sub
        End If

        Try

            SetTabBusinessLayer(e.Tab.Key)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            MyBase.SelectedTabChanging(sender, e)
        End Try

    End Sub

    ''' <summary>
    ''' Gives the data-element, edit or reconcile control its data group and business layer the
    ''' first time that tab is needed. The BusLayer Is Nothing check makes repeated calls no-ops.
    ''' InDataEditEvents is held True while the control is configured and reset afterwards.
    ''' CreatePositionReport and ImportEIS also call this so they can load the edit grids without
    ''' the user opening that tab.
    ''' </summary>
    Private Sub SetTabBusinessLayer(ByVal TabKey As String)
        Try
            Select Case TabKey

                Case tpDataElements.Tab.Key

                    If dcDataElements.BusLayer Is Nothing Then
                        dcDataElements.InDataEditEvents = True
                        dcDataElements.DataGroup = tpDataElements.Tab.Key
                        dcDataElements.MainDataGroup = tpDataElements.Tab.Key
                        dcDataElements.BusLayer() = BusLayer
                        SetBusinessLayer(tpDataElements, tpDataElements.Tab.Key)
                        dcDataElements.InDataEditEvents = False
                    End If

                Case tpEdit.Tab.Key

                    If dcEdit.BusLayer Is Nothing Then
                        dcEdit.InDataEditEvents = True
                        dcEdit.DataGroup = tpEdit.Tab.Key
                        dcEdit.MainDataGroup = tpEdit.Tab.Key
                        dcEdit.BusLayer() = BusLayer
                        SetBusinessLayer(tpEdit, tpEdit.Tab.Key)
                        dcEdit.InDataEditEvents = False
                    End If

                Case tpReconcile.Tab.Key
                    If dcReconcile.BusLayer Is Nothing Then
                        dcReconcile.InDataEditEvents = True
                        dcReconcile.DataGroup = tpReconcile.Tab.Key
                        dcReconcile.MainDataGroup = tpReconcile.Tab.Key
                        dcReconcile.BusLayer() = BusLayer
                        SetBusinessLayer(tpReconcile, tpReconcile.Tab.Key)
                        dcReconcile.InDataEditEvents = False
                    End If

            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

#End Region


#Region "Tab Events"

    ''' <summary>
    ''' Shows or hides the toolbar tools for the new tab and loads its data. Report options hides
    ''' both Save-and-Clear and Print Grid. Reconcile prints but hides Save-and-Clear. Data elements
    ''' shows both and starts with an empty field ID. After the switch, the main change flag is
    ''' cleared so changing tabs alone never prompts for a save.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)

        If Not (Me.Loaded) Then
            Exit Sub
        End If

        Try

            Select Case e.Tab.Key

                Case tpReportOptions.Tab.Key
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    mainMenuBar.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = False
                Case tpEdit.Tab.Key
                    ' EditTab sets and clears the busy state itself as well, so the form is no
                    ' longer busy once it returns.
                    FormBusy(True, "Loading...")
                    mainMenuBar.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                    EditTab()
                    FormBusy(False, "")

                Case tpReconcile.Tab.Key
                    mainMenuBar.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                    ReconcileTab()
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False

                Case tpDataElements.Tab.Key
                    mainMenuBar.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = True
                    txtFieldID.NewData()
                    FilterDataElements()

                Case Else
                    barMenu.Tools(Tools.SaveAndClear.ToString).SharedProps.Visible = False
                    mainMenuBar.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
            End Select
            dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

            Exit Sub
        End Try

    End Sub

#Region "Reconcile"
    ''' <summary>
    ''' Loads the payroll history for the fiscal year in the text box into the reconcile control.
    ''' </summary>
    Private Sub ReconcileTab()
        Try
            FormBusy(True, "Loading...")
            dcReconcile.DataEdit(BusLayer.GetDataSet(SU.Procedures.Select.PayrollHistory_Select.ToString, "@" & SU.Fields.FiscalYearEnd.ToString, EVDEREL.EVDERELNumbers.IntegerValue(txtFiscalYearEnd.TextBoxValue)))
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Walks the reconcile grid three levels deep. For each second-level row with children, it adds
    ''' up Percent over the child rows whose TotalHoursYear is not null, and rows with null hours
    ''' are ignored. If at least one row was counted and the total is not exactly 100, it shows an
    ''' error, marks the main data invalid, reveals the last child row the loop reached and stops at
    ''' that first failure. For example, counted rows of 40, 35 and 20 total 95 and fail, while 60
    ''' and 40 plus a null-hours row of 10 pass. The comparison is exact Decimal, so three rows of
    ''' 33.33 total 99.99 and fail.
    ''' </summary>
    Private Sub Validate100percent()
        ' The busy state is set and cleared here only if the caller had not already set it, so an
        ' outer busy state stays in place.
        Dim wasBusy As Boolean = Me.FormIsBusy

        Try
            If Not (wasBusy) Then
                FormBusy(True, "Validating...")
            End If
            Dim dataRow As UltraWinGrid.UltraGridRow
            For Each dataRow In grdReconcile.Rows


                If dataRow.HasChild Then
                    Dim dataRow2 As UltraWinGrid.UltraGridRow
                    dataRow2 = dataRow.GetChild(UltraWinGrid.ChildRow.First)
                    Do
                        If dataRow2.HasChild Then

                            Dim currentSum As Decimal = 0
                            Dim count As Integer = 0
                            Dim childRow As UltraWinGrid.UltraGridRow

                            childRow = dataRow2.GetChild(UltraWinGrid.ChildRow.First)
                            Do
                                ' Sum up the percent field only for those records 
                                ' that have the original report hours amount.
                                If Not (childRow.Cells(SU.Fields.TotalHoursYear.ToString).Value Is System.DBNull.Value) Then
                                    count += 1
                                    currentSum += EVDEREL.EVDERELNumbers.DecimalValue(childRow.Cells(SU.Fields.Percent.ToString).Value)

                                End If

                                If Not (childRow.HasNextSibling) Then
                                    Exit Do
                                End If
                                childRow = childRow.GetSibling(UltraWinGrid.SiblingRow.Next)
                                If (childRow Is Nothing) Then
                                    Exit Do
                                End If
                            Loop

                            ' At this point childRow is the last sibling the loop visited, which
                            ' need not be one of the counted rows.
                            If count > 0 AndAlso (Not (currentSum = 100)) Then
                                Dim message As String = "Percents must add up to 100."
                                ' The note is added when the reported row, its parent or its
                                ' grandparent is filtered out, so the user knows why the row may
                                ' not be visible.
                                If childRow.IsFilteredOut OrElse childRow.ParentRow.IsFilteredOut OrElse childRow.ParentRow.ParentRow.IsFilteredOut Then
                                    message &= " (Row with error is filtered out.)"
                                End If
                                Windows.Forms.MessageBox.Show(message, NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                Me.StatusMessage("Percents must add up to 100.", True)
                                dcMainDataControl.DataValid = False
                                childRow.ExpandAncestors()
                                Me.grdReconcile.ActiveRow = childRow
                                Exit Sub
                            End If
                        End If
                        If Not (dataRow2.HasNextSibling) Then
                            Exit Do
                        End If
                        dataRow2 = dataRow2.GetSibling(UltraWinGrid.SiblingRow.Next)
                        If (dataRow2 Is Nothing) Then
                            Exit Do
                        End If
                    Loop
                End If
            Next
        Catch ex As Exception

        Finally
            If Not (wasBusy) Then
                FormBusy(False)
            End If
        End Try
    End Sub
#End Region

#Region "Edit Tab"
    ''' <summary>
    ''' Clears the columns of both edit grids and reloads the edit data set for the fiscal year. The
    ''' details grid is read right after this call by the export, the import and the delete handler.
    ''' A blank or non-numeric fiscal year makes Convert.ToInt32 throw, and the Catch logs it after
    ''' the grids have already been cleared.
    ''' </summary>
    Private Sub EditTab()
        Try
            FormBusy(True, "Loading...")
            grdIXRATRO.Initialized = False
            grdIXRATRODetails.Initialized = False
            grdIXRATRO.ColumnCollectionClear()
            grdIXRATRODetails.ColumnCollectionClear()

            ' Both grids receive the fiscal year as an integer through ValidationInformation.
            grdIXRATRO.ValidationInformation = Convert.ToInt32(txtFiscalYearEnd.TextBoxValue)

            ' Set this value for IEIS Details grid so that it can use the Hire Date to
            ' populate the StartDate column
            grdIXRATRODetails.ValidationInformation = Convert.ToInt32(txtFiscalYearEnd.TextBoxValue)

            ' Call a stored procedure to get the datsset, but set it into
            ' the data control to display.
            dcEdit.DataEdit(BusLayer.GetDataSet(SU.Procedures.Select.PayrollIXRATRO_Select.ToString, "@" & SU.Fields.FiscalYearEnd.ToString, EVDEREL.EVDERELNumbers.IntegerValue(txtFiscalYearEnd.TextBoxValue)))
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            FormBusy(False, "")
        End Try
    End Sub
    ''' <summary>
    ''' The grid is reloaded before the save result is reported, then the main change flag is
    ''' cleared so the reload is not treated as a pending edit.
    ''' </summary>
    Private Sub dcEdit_SaveDone(ByVal Sender As Object, ByVal e As SasControls.UpdateEventArgs) Handles dcEdit.SaveDone
        EditTab()
        SaveDone(e.ErrorNumber, e.Message, e.ErrorDetail)
        dcMainDataControl.DataIsChanged = False
    End Sub

    ''' <summary>
    ''' Deleting a top row asks for confirmation. An unsaved add-row is simply cancelled. For a
    ''' saved row, its IEISRef is read before the row is deleted. Then every detail row with the
    ''' same IEISRef is deleted through a separate view on the details table. The loop always
    ''' deletes item 0 because a deleted row drops out of the view. For example, a key of 42 with
    ''' three position rows gives the filter "IEISRef =  42" and three passes through the loop.
    ''' </summary>
    Private Sub grdIXRATRO_ButtonClicked(ByVal sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdIXRATRO.ButtonClicked
        Try
            If e.Operation = SasControls.ButtonPressed.Delete Then
                If MessageBox.Show("Delete this row (and any related position data)?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    If (e.Cell.Row.IsAddRow) Then
                        e.Cell.Row.CancelUpdate()
                    Else
                        Dim rowsView As DataView
                        Dim intKey As Integer = EVDEREL.EVDERELNumbers.IntegerValue(e.Row.Cells(SU.Fields.IEISRef.ToString).Value)

                        e.Cell.Row.Delete(False)
                        rowsView = New DataView(grdIXRATRODetails.DataView.Table)
                        rowsView.RowFilter = SU.Fields.IEISRef.ToString & " =  " & intKey.ToString


                        While rowsView.Count > 0
                            rowsView(0).Row.Delete()
                        End While

                        ' The detail rows were deleted on the table directly, so the grid is
                        ' marked changed by hand. The designer sets DeleteExecute False on
                        ' grdIXRATRO, so this handler does the delete.
                        grdIXRATRO.DataIsChanged(True) = True
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region


#End Region

#Region "Report Options"

    ''' <summary>
    ''' For a new record the fiscal year is plain data entry. For an existing record, focusing it
    ''' runs the base entry-field handling, which can prompt to save.
    ''' </summary>
    Private Sub txtFiscalYearEnd_TextBoxGotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFiscalYearEnd.TextBoxGotFocus

        If dcMainDataControl.DataIsNew Then
            Exit Sub
        End If
        Me.EntryIDTextBoxGotFocus(sender)
    End Sub

    ''' <summary>
    ''' When the fiscal year is validated on an existing record, the IEIS figures for that year are
    ''' reloaded.
    ''' </summary>
    Private Sub txtFiscalYearEnd_TextBoxValidated(ByVal sender As System.Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtFiscalYearEnd.TextBoxValidated

        If dcMainDataControl.DataIsNew Then
            Exit Sub
        End If
        FiscalYearEndValidated()
    End Sub

    ''' <summary>
    ''' Fetches the IEIS rows for the current employee key and the entered year, and swaps them into
    ''' the main edit set in place of the PayrollReportsIEIS table. A copy is added because a
    ''' DataTable can belong to only one DataSet at a time. The report-options group is then
    ''' re-edited, the year and validation code captured beforehand are put back, and the data is
    ''' marked changed so the year counts as a pending edit.
    ''' </summary>
    Private Sub FiscalYearEndValidated()
        Try

            Dim strFiscalYear As Integer
            Dim ds As DataSet
            Dim vcCode As SasControls.ValidationCodes
            Dim strDefaultFiscalYear As String = Me.BusLayer.SystemDataRead(SU.SystemFields.PR.Payroll_IXRATRO_FiscalYearEnd.ToString, SU.LookUpValues.Modules.Payroll)
            strFiscalYear = Convert.ToInt32(txtFiscalYearEnd.TextBoxValue)
            vcCode = txtFiscalYearEnd.ValidCode

            ds = Me.BusLayer.GetDataSet(SU.Procedures.Select.PayrollReportsIEIS_Data_Select.ToString, _
                                        New SqlClient.SqlParameter("@" & SU.Fields.EmplKey.ToString, _
                                                                   dcMainDataControl.PrimaryKey),
                                        New SqlClient.SqlParameter("@" & SU.Fields.FiscalYearEnd.ToString, strFiscalYear))
            If Not ds Is Nothing AndAlso Not ds.Tables Is Nothing AndAlso Not ds.Tables(0) Is Nothing Then
                ds.Tables(0).TableName = SU.Tables.PayrollReportsIEIS.ToString

                ' Removing a table by name throws if the edit set has no table with that name, and
                ' control then goes to the Catch without any reload.
                dcMainDataControl.EditDataSet.Tables.Remove(SU.Tables.PayrollReportsIEIS.ToString)
                dcMainDataControl.EditDataSet.Tables.Add(ds.Tables(SU.Tables.PayrollReportsIEIS.ToString).Copy)
            End If

            dcMainDataControl.DataEdit(tpReportOptions.Tab.Key)
            txtFiscalYearEnd.NewData(strFiscalYear, vcCode)
            dcMainDataControl.DataIsChanged = True

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Handles the three date boxes. txtDate5 is the start, and txtDate6 and txtDate7 must each be
    ''' strictly later. A DateCompare result of zero or more is an error, so an end date equal to
    ''' the start fails. An error is cleared only when the box's current message is exactly this
    ''' one, so errors set by other checks are left alone. While the start is blank nothing is
    ''' checked, and any earlier message stays.
    ''' </summary>
    Private Sub FiscalDatesTextBoxValidated(ByVal sender As System.Object, ByVal e As JalnoRen.SasControls.DataValidationArgs) Handles txtDate7.TextBoxValidated, txtDate6.TextBoxValidated, txtDate5.TextBoxValidated
        Try
            If Not (txtDate5.TextBoxText = "") Then
                If Not (txtDate6.TextBoxText = "") Then
                    If EVDEREL.EVDERELDates.DateCompare(txtDate5.DateValue, txtDate6.DateValue) >= 0 Then
                        txtDate6.ValidationChange("End Date must be later than Start Date.", SasControls.ValidationCodes.ErrorCategory)
                    ElseIf txtDate6.ValidationMessageError = "End Date must be later than Start Date." Then
                        txtDate6.ValidationChange("", SasControls.ValidationCodes.NoError)
                    End If
                End If

                If Not (txtDate7.TextBoxText = "") Then
                    If EVDEREL.EVDERELDates.DateCompare(txtDate5.DateValue, txtDate7.DateValue) >= 0 Then
                        txtDate7.ValidationChange("End Date must be later than Start Date.", SasControls.ValidationCodes.ErrorCategory)
                    ElseIf txtDate7.ValidationMessageError = "End Date must be later than Start Date." Then
                        txtDate7.ValidationChange("", SasControls.ValidationCodes.NoError)
                    End If
                End If


            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Prints the grid of the selected tab. Report options has no case here, so nothing is printed
    ''' from it, and the Print Grid tool is hidden on that tab anyway.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        Try
            Select Case tcMain.SelectedTab.Key

                Case tpDeductions.Tab.Key
                    PrintGrid(grdDeducts)

                Case tpPayCodes.Tab.Key
                    PrintGrid(grdPayCodes)

                Case tpPayGroups.Tab.Key
                    PrintGrid(grdPayGroups)

                Case tpEdit.Tab.Key
                    PrintGrid(grdIXRATRO)

                Case tpLeaves.Tab.Key
                    PrintGrid(grdLeaves)

                Case tpDataElements.Tab.Key
                    PrintGrid(grdDataElements)

                Case tpReconcile.Tab.Key
                    PrintGrid(grdReconcile)

                Case tpTaxes.Tab.Key
                    PrintGrid(grdTaxes)
            End Select
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#Region "IEIS Report "
    ''' <summary>
    ''' Handles the module's own toolbar tools: Generate, creating the position file, and listing
    ''' contracts without positions. Each file or search action first saves pending edits, and
    ''' Cancel stops it. The Finally clears any busy state still set when the tool finishes or
    ''' fails.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            Select Case e.Tool.Key
                Case Tools.Generate.ToString
                    Generate()

                Case Tools.CreateReportFile.ToString

                    If Me.MaintSave(True, False, False) = System.Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If
                    With dlgSave
                        .Tag = "Position"
                        .Title = "Create Employment/Position Report File"
                        .DefaultExt = "csv"
                        .Filter = "csv (comma separated values)|*.csv|All Files|*.*"
                        .FilterIndex = 1
                        ' The suggested name is the RCDTS text, an underscore, today's date as
                        ' MMddyyyy, then "_001.csv".
                        .FileName = txtEmployerRCDTS.TextBoxText & "_" & Date.Today.ToString("MMddyyyy") & "_001.csv"
                    End With


                    If dlgSave.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                        CreatePositionReport(dlgSave.FileName)
                    End If

                Case Tools.CreateReportFile2.ToString
                    If Me.MaintSave(True, False, False) = System.Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If


                Case Tools.Display2.ToString  ' Display Employees without Positions
                    If Me.MaintSave(True, False, False) = System.Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    End If

                    Dim dr As DataRow = Nothing
                    ' The search is limited to the entered fiscal year and returns the chosen row
                    ' through dr. Only a selected or new-record selection opens the employee; any
                    ' other result ends the tool.
                    Select Case SearchScreen("Contracts without Positions", False, SU.Procedures.Search.Employees_No_Positions_Search.ToString, _
                                             New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.FiscalYearEnd.ToString, _
                                              Convert.ToInt32(txtFiscalYearEnd.TextBoxValue))}, dr)

                        Case SearchSelection.NewRecordSelected, SearchSelection.RecordSelected

                            DisplayEmployee(dr)

                        Case Else    ' user cancelled search
                            Exit Sub
                    End Select


            End Select

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            If Me.FormIsBusy Then
                FormBusy(False, "")

            End If


        End Try

    End Sub

    ''' <summary>
    ''' Shows the wage view for the employee in the chosen row. It does nothing without a module
    ''' right, a row or a non-zero EmployeeKey. An already open payroll employee form is used first,
    ''' then an open HR employee form. Only if neither is open does it create a new one, picked by
    ''' _EmployeeModule. After showing a new payroll form, DoEvents lets it process pending messages
    ''' before EmployeeWagesDisplay runs; the HR branch calls it right after Show.
    ''' </summary>
    Private Sub DisplayEmployee(ByVal dr As DataRow)
        Try

            If _EmployeeModule = 0 Or dr Is Nothing Then
                Exit Sub
            End If

            Dim intEmployee As Int32 = EVDEREL.EVDERELNumbers.IntegerValue(dr, SU.Fields.EmployeeKey.ToString)

            If intEmployee = 0 Then
                Exit Sub
            End If

            ' The module should already be loaded
            ' since this is part of the reconciliation process.
            ' If not, load it and view it.

            Dim child As Form = Me.GetLoadedForm(SU.Forms.PrEmployees.ToString)

            If child IsNot Nothing Then
                DirectCast(child, frmPrEmployees).EmployeeWagesDisplay(intEmployee)
                Exit Sub
            End If

            child = Me.GetLoadedForm(SU.Forms.HrEmployee.ToString)
            If child IsNot Nothing Then
                DirectCast(child, frmHrEmployees).EmployeeWagesDisplay(intEmployee)
                Exit Sub
            End If

            If _EmployeeModule = SU.LookUpValues.Modules.Payroll Then
                child = New frmPrEmployees
                child.Show()
                System.Windows.Forms.Application.DoEvents()
                DirectCast(child, frmPrEmployees).EmployeeWagesDisplay(intEmployee)
                Exit Sub
            End If

            child = New frmHrEmployees
            child.Show()
            DirectCast(child, frmHrEmployees).EmployeeWagesDisplay(intEmployee)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try

    End Sub

    ''' <summary>
    ''' Runs the report-generation stored procedure for the fiscal year and the chosen option.
    ''' Outside the edit tab, pending edits are saved first. A missing option marks the picker
    ''' invalid and switches to report options. The edit data set and grid are cleared before the
    ''' run so old rows are not shown during it. The edit tab is reloaded if active, and on success
    ''' the report-options figures are reloaded too.
    ''' </summary>
    Protected Sub Generate()
        Dim sqlParameters As System.Data.SqlClient.SqlParameter()
        Dim result As NortaNix.UpdateResults
        Try

            If (Me.tcMain.ActiveTab.Key <> tpEdit.Tab.Key) AndAlso (MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel) Then

                Exit Sub

            End If


            If txtGenerateOption.PrimaryKeyValue Is DBNull.Value Then
                txtGenerateOption.ValidationChange("Invalid data", "", SasControls.ValidationCodes.ErrorCategory, True)

                If Me.tcMain.ActiveTab.Key <> tpReportOptions.Tab.Key Then
                    Me.tcMain.SelectedTab = tpReportOptions.Tab
                End If
                Exit Sub
            End If

            FormBusy(True, "Generating report...")

            dcEdit.EditDataSet = Nothing
            grdIXRATRO.DataSource = Nothing


            ' @GenerateOption receives the selected OptionID text, "Beginning" or "Current".
            sqlParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey), _
                                                          New SqlClient.SqlParameter("@FiscalYearEnd", Convert.ToInt32(txtFiscalYearEnd.TextBoxValue)),
                                                          New SqlClient.SqlParameter("@GenerateOption", EVDEREL.EVDERELStrings.ToString(txtGenerateOption.PrimaryKeyValue))}

            result = Me.BusLayer.AsyncExecuteStoredProcedure(SU.Procedures.Process.PayrollReportsIEIS_Generate.ToString, sqlParameters)

            If Me.tcMain.ActiveTab Is Me.tpEdit.Tab Then
                EditTab()
            End If

            If result.ErrorNumber = 0 Then
                ' View the amounts in the report options.
                FiscalYearEndValidated()

                ' FiscalYearEndValidated marks the data changed; clearing the flag here stops the
                ' reload from prompting for a save.
                dcMainDataControl.DataIsChanged = False
                StatusMessage("Data was generated successfully.")

            Else
                FormBusy(False)
                StatusMessage("Generate was unsuccessful", True, result.ResultMessage)

            End If

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            If Me.FormIsBusy Then
                FormBusy(False)

            End If
        End Try
    End Sub
#End Region

#Region "Internal Employment Report"

#Region "Employment Report"
    ''' <summary>
    ''' Writes the position report: a header line and then one line per eligible detail row. The
    ''' edit tab is bound and reloaded first, so the file reflects the database and not unsaved grid
    ''' edits. An empty details grid only shows a status message and creates no file. The detail
    ''' fields begin with IEIN, SSN, last, first, middle and maiden name and date of birth, the
    ''' positions ImportEIS reads back. Any exception is logged and ends the export.
    ''' </summary>
    Private Sub CreatePositionReport(ByVal FileName As String)

        Try
            SetTabBusinessLayer(tpEdit.Tab.Key)
            EditTab()
            Dim rcdtsNumber As String = txtEmployerRCDTS.TextBoxText
            ' Check is grid has rows; if not show danger message to user.
            If grdIXRATRODetails.Rows.Count = 0 Then
                StatusMessage("Nothing to Report", True)
                Exit Sub

            End If

            FormBusy(True, "Creating EIS Report File...")
            ' Creating and closing the file first leaves an empty file, which the writer then
            ' opens and fills.
            Dim myFile As System.IO.FileStream = System.IO.File.Create(FileName)
            myFile.Close()
            Using sw As IO.StreamWriter = New IO.StreamWriter(FileName)

            ' Open file and write the First Header record.
            Dim MyFileInfo As New IO.FileInfo(FileName)
            ' The header line reads: Employment, the number of detail rows written, the file name
            ' without path, today as MM/dd/yyyy, and the RCDTS.
            Dim intRecordCount As Integer = 0
            ' A detail row is counted only if its IEISRef is still in grdIXRATRO and its
            ' TotalHoursYear is not null, the same test the write loop uses. The header count
            ' therefore equals the number of lines written. For example, five detail rows with one
            ' null-hours row and one orphaned row give a count of 3.
            For Each countRow As Infragistics.Win.UltraWinGrid.UltraGridRow In grdIXRATRODetails.Rows
                If (grdIXRATRO.SearchGrid(SU.Fields.IEISRef.ToString, -1, EVDEREL.EVDERELNumbers.IntegerValue(countRow.Cells(SU.Fields.IEISRef.ToString).Value)) IsNot Nothing) AndAlso _
                    Not (countRow.Cells(SU.Fields.TotalHoursYear.ToString).Value Is DBNull.Value) Then
                    intRecordCount += 1
                End If
            Next
            sw.WriteLine(String.Concat("Employment,", intRecordCount.ToString, ",", MyFileInfo.Name, ",", DateTime.Today.ToString("MM/dd/yyyy"), ",", rcdtsNumber))

            MyFileInfo = Nothing

            Dim ixraTroDetailRow As Infragistics.Win.UltraWinGrid.UltraGridRow
            Dim ixraTroRow As Infragistics.Win.UltraWinGrid.UltraGridRow

            Dim intIEIS As Integer
            Dim strLine As System.Text.StringBuilder
            For Each ixraTroDetailRow In grdIXRATRODetails.Rows

                intIEIS = EVDEREL.EVDERELNumbers.IntegerValue(ixraTroDetailRow.Cells(SU.Fields.IEISRef.ToString).Value)

                ixraTroRow = grdIXRATRO.SearchGrid(SU.Fields.IEISRef.ToString, -1, intIEIS)
                If (ixraTroRow Is Nothing) OrElse (ixraTroDetailRow.Cells(SU.Fields.TotalHoursYear.ToString).Value Is DBNull.Value) Then
                    ' There are only two conditions 
                    ' that justify a row rejection. 
                    ' Either the IXRATRO key is no longer present in the grdIXRATRO 
                    ' grid or the Total Hours contains a NULL value. Neither
                    ' case is probably the reason for this but we'll just
                    ' skip this record and go on to the next record.
                Else


                    ' Create the columns for this position row
                    strLine = New System.Text.StringBuilder("")
                    ' When IEIN is blank, the first field is empty and the second holds the SSN
                    ' with every non-digit removed, so a value with dashes keeps only its digits.
                    ' When IEIN is present, it fills the first field and the SSN field is left
                    ' empty.
                    If ixraTroRow.Cells("IEIN").Text = "" Then
                        ' New employees will not have an IEIN yet.
                        strLine.Append(String.Concat(",", System.Text.RegularExpressions.Regex.Replace(ixraTroRow.Cells(SU.Fields.SocialSecurityNumber.ToString).Text, "[^0-9]", ""), ","))
                    Else
                        strLine.Append(String.Concat(ixraTroRow.Cells("IEIN").Text, ",,"))
                    End If
                    ' Names keep only letters, hyphens and spaces. Last and maiden names are cut
                    ' to 30 characters by Left; first and middle names are not cut.
                    strLine.Append(String.Concat(EVDEREL.EVDERELStrings.Left(System.Text.RegularExpressions.Regex.Replace(ixraTroRow.Cells("LegalLastName").Text, "[^A-Za-z\-\ ]", ""), 30), ","))

                    strLine.Append(String.Concat(System.Text.RegularExpressions.Regex.Replace(ixraTroRow.Cells("LegalFirstName").Text, "[^A-Za-z\-\ ]", ""), ","))
                    strLine.Append(String.Concat(System.Text.RegularExpressions.Regex.Replace(ixraTroRow.Cells("LegalMiddleName").Text, "[^A-Za-z\-\ ]", ""), ","))
                    strLine.Append(String.Concat(EVDEREL.EVDERELStrings.Left(System.Text.RegularExpressions.Regex.Replace(ixraTroRow.Cells("MaidenName").Text, "[^A-Za-z\-\ ]", ""), 30), ","))
                    DateAppend(strLine, ixraTroRow, "DateOfBirth")

                    strLine.Append(ixraTroRow.Cells(SU.Fields.Gender.ToString).Text & ",")
                    strLine.Append(ixraTroRow.Cells("RaceReferenceKey").Text & ",")
                    strLine.Append(ixraTroRow.Cells(SU.Fields.HighEducLevelAttained.ToString).Text & ",")
                    ' Writes the RCDTS and then a 15-character location field: the first (15 minus
                    ' code length) characters of the RCDTS followed by the department code. For
                    ' example, RCDTS "ABCDEFGHIJKLMNO" and code "1234" give "ABCDEFGHIJK1234". If
                    ' the code is longer than 15 characters, or the RCDTS is too short for the
                    ' prefix, Substring throws and the export ends in the Catch.
                    strLine.Append(String.Concat(rcdtsNumber, ",", rcdtsNumber.Substring(0, 15 - ixraTroDetailRow.Cells(SU.Fields.DepartmentCodeAocId.ToString).Text.Length), ixraTroDetailRow.Cells(SU.Fields.DepartmentCodeAocId.ToString).Text, ","))
                    DateAppend(strLine, ixraTroRow, SU.Fields.EmploymentStartDate.ToString)

                    strLine.Append(ixraTroDetailRow.Cells(SU.Fields.TotalHoursYear.ToString).Text & ",")
                    BitAppend(strLine, ixraTroRow, SU.Fields.TenureRollOver.ToString)
                    BitAppend(strLine, ixraTroDetailRow, SU.Fields.CreditedHours.ToString)
                    strLine.Append(ixraTroDetailRow.Cells(SU.Fields.PositionControlNumber.ToString).Text & ",")
                    DateAppend(strLine, ixraTroDetailRow, SU.Fields.PositionStartDate.ToString)
                    ' Full-time equivalent always has three decimals: 1 becomes "1.000" and 0.5
                    ' becomes "0.500".
                    strLine.Append(EVDEREL.EVDERELNumbers.DecimalValue(ixraTroDetailRow.Cells(SU.Fields.FullTimeEquivalent.ToString).Value).ToString("0.000") & ",")
                    strLine.Append(ixraTroDetailRow.Cells(SU.Fields.AssignmentCode.ToString).Text & ",")
                    DateAppend(strLine, ixraTroDetailRow, SU.Fields.PositionEndDate.ToString)
                    DateAppend(strLine, ixraTroRow, SU.Fields.TerminationRetirementDate.ToString)

                    ' Write the line
                    strLine.Append(ixraTroRow.Cells(SU.Fields.EmployeePermanentHome.ToString).Text)

                    sw.WriteLine(strLine.ToString)

                End If
            Next
            sw.Close()
            End Using
            FormBusy(False, "")
            StatusMessage(String.Concat(FileName, " has been created."))

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub


    ''' <summary>
    ''' Appends "Y," when the cell converts to True and "N," otherwise.
    ''' </summary>
    Private Sub BitAppend(ByRef strLine As Text.StringBuilder, ByVal row As UltraWinGrid.UltraGridRow, ByVal ColumnKey As String)
        If EVDEREL.EVDERELMisc.ToBoolean(row.Cells(ColumnKey).Value) Then
            strLine.Append("Y,")
        Else
            strLine.Append("N,")
        End If
    End Sub

    ''' <summary>
    ''' A blank cell gives an empty field, and any other value is written as MM/dd/yyyy. Each "/" in
    ''' the custom format is the current culture's date separator.
    ''' </summary>
    Private Sub DateAppend(ByRef strLine As Text.StringBuilder, ByVal row As UltraWinGrid.UltraGridRow, ByVal ColumnKey As String)
        If row.Cells(ColumnKey).Text = "" Then
            strLine.Append(",")
        Else
            strLine.Append(EVDEREL.EVDERELDates.DateValue(row.Cells(ColumnKey).Value).ToString("MM/dd/yyyy") & ",")
        End If

    End Sub

#End Region

#Region "Salary Report"
    Private Sub CreateSalaryReport(ByVal FileName As String)

    End Sub

#End Region

#End Region

#Region "Import EIS"
    ''' <summary>
    ''' Reads an IEIN file and links each record to an employee. The IEIN text box must be filled,
    ''' because its key is sent with each insert. The first line must start with "Employment". Each
    ''' following line is matched by name against the edit data. A single match is inserted through
    ''' a stored procedure, and every unmatched record or failed insert goes into an error table the
    ''' user can open at the end.
    ''' </summary>
    Private Sub ImportEIS()
        ' Declared outside the Try so the Finally can close the reader on every exit path.
        Dim ExistingFile As System.IO.StreamReader = Nothing
        Try
            If txtIEIN.TextBoxText = "" Then
                StatusMessage("Cannot import without IEIN field set.", True)
                Exit Sub
            End If
            dlgOpen.ShowDialog()
            If dlgOpen.FileName = "" Then
                Exit Sub
            End If
            If MessageBox.Show("Do you want to import " & dlgOpen.FileName & "?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            FormBusy(True, "Importing IEIN...")


            ExistingFile = New IO.StreamReader(dlgOpen.FileName)
            ' For an empty file ReadLine returns Nothing, Split then throws, and the import ends
            ' in the Catch.
            Dim sdata As String = ExistingFile.ReadLine
            Dim strRecord As String() = sdata.Split(CChar(","))

            Select Case strRecord(0)

                Case "Employment"

                Case Else
                    FormBusy(False, "")
                    StatusMessage("Invalid file format.", True)
                    Exit Sub
            End Select

            ' The edit data is loaded to provide the employee rows that records are matched
            ' against.
            SetTabBusinessLayer(tpEdit.Tab.Key)
            EditTab()
            Dim dvEIS As DataView = New DataView(dcEdit.EditDataSet.Tables(SU.Tables.PayrollIXRATRO.ToString))
            Dim drrResult As NortaNix.UpdateResults

            Dim dtErrors As DataTable = New DataTable("Errors")
            dtErrors.Columns.Add("IEIN")
            dtErrors.Columns.Add("LegalLastName")
            dtErrors.Columns.Add("LegalFirstName")
            dtErrors.Columns.Add("LegalMiddleName")
            dtErrors.Columns.Add("MaidenName")
            dtErrors.Columns.Add("DateOfBirth")
            dtErrors.Columns.Add("Error")
            sdata = ExistingFile.ReadLine
            While (Not sdata Is Nothing)
                ' Apostrophes are removed from the whole line because the values are put inside
                ' quoted RowFilter strings. A name like O'Neil becomes ONeil and matches only a
                ' stored name spelled that way. The next line is read at once so the loop test
                ' looks ahead. Field 0 is the IEIN, 2 to 5 are the names and 6 is the date of
                ' birth. A line with fewer than seven fields throws and ends the whole import.
                strRecord = sdata.Replace("'", "").Split(CChar(","))
                sdata = ExistingFile.ReadLine

                ' Matching starts with last and first name; further conditions are added only
                ' while more than one row still matches.
                dvEIS.RowFilter = String.Concat("LegalLastName='", strRecord(2), "' And LegalFirstName ='", strRecord(3), "'")

                ' Each narrowing step re-checks the count and runs only while more than one row
                ' matches and the file field is not blank, in this order: middle name, date of
                ' birth, maiden name. For example, two rows for the same last and first name that
                ' differ in middle name drop to one match, and the date and maiden-name filters
                ' are skipped.
                If dvEIS.Count > 1 AndAlso (Not strRecord(4) = "") Then
                    dvEIS.RowFilter &= " And LegalMiddleName ='" & strRecord(4) & "'"

                End If
                If dvEIS.Count > 1 AndAlso (Not strRecord(6) = "") Then
                    dvEIS.RowFilter &= " And DateOfBirth = #" & strRecord(6) & "#"
                End If
                If dvEIS.Count > 1 AndAlso (Not strRecord(5) = "") Then
                    dvEIS.RowFilter &= " And MaidenName ='" & strRecord(5) & "'"
                End If
                Select Case dvEIS.Count

                    ' Only exactly one match is imported. Zero matches, or several left after all
                    ' the narrowing, are recorded as "Unable to Match Employee".
                    Case 1
                        drrResult = BusLayer.ExecuteStoredProcedure(SU.Procedures.Insert.PayrollIXRATRO_Insert.ToString,
                                                                    New SqlClient.SqlParameter("@" & SU.Fields.EmployeeKey.ToString, dvEIS(0)(SU.Fields.EmployeeKey.ToString)),
                                                                    New SqlClient.SqlParameter("@" & SU.Fields.EmployeeTextKey.ToString, txtIEIN.PrimaryKeyValue),
                                                                    New SqlClient.SqlParameter("@" & SU.Fields.IEIN.ToString, strRecord(0)),
                                                                    New SqlClient.SqlParameter("@CurrentUserKey", SystemSettings.CurrentUserKey))

                        ' A failed insert is logged in the error table with the procedure's
                        ' message, and the loop goes on with the next record.
                        If (drrResult.ErrorNumber <> 0) Then
                            dtErrors.Rows.Add(strRecord(0), strRecord(2), strRecord(3), strRecord(4), strRecord(5), strRecord(6), drrResult.ResultMessage)
                        End If
                    Case Else
                        dtErrors.Rows.Add(strRecord(0), strRecord(2), strRecord(3), strRecord(4), strRecord(5), strRecord(6), "Unable to Match Employee")
                End Select

            End While

            ExistingFile.Close()
            dtErrors.AcceptChanges()
            FormBusy(False, "Import completed.")
            If dtErrors.Rows.Count > 0 Then

                If MessageBox.Show(dtErrors.Rows.Count & " row(s) did not import." & ControlChars.NewLine &
                                   "List errors?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                    Dim search As JalnoRen.Business.Search = New JalnoRen.Business.Search()
                    ' The error table is shown read-only in a search window titled "IEIN Import
                    ' Errors".
                    search.SearchShow("", "IEIN Import Errors", dtErrors.DefaultView, False, False, False, KeyFieldName, "", Nothing, Nothing, Nothing, mBusLayer, Nothing, HelpNamespace, "", "")


                End If
            End If

            ' The edit tab is reloaded, if it is showing, so the new IEIN values appear.
            If tcMain.ActiveTab.Key = tpEdit.Tab.Key Then
                EditTab()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            If Me.FormIsBusy Then
                FormBusy(False)

            End If
            ' Closing a reader that was already closed after the loop does no harm, and this also
            ' closes it when an exception cut the loop short.
            If ExistingFile IsNot Nothing Then
                ExistingFile.Close()
            End If
        End Try
    End Sub
#End Region

End Class
