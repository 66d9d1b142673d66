' Option Compare Text makes every string "=", "<>" and Select Case test here case-insensitive,
' including the tab-key dispatch. The form drives state payroll reports from a report-options
' record, which the main data control loads by the form's batch key. Optional child tabs are shown
' by SetBusinessLayers, and their data controls are wired lazily the first time each tab is
' selected. The report date in mdatReportDate is filled on edit, or from the latest stored date,
' and feeds the payroll quarter parameters and report defaults. Saves, cancels and prints are
' routed by the current data group. Derived forms fill in the empty overridable hooks that build
' report files and grids.
Option Compare Text

Partial Public Class frmPrStateReports
    ''' <summary>
    ''' Selects which flag ResetGridColumns uses to choose columns: Display uses ColumnVisible,
    ''' Reported uses ColumnReported.
    ''' </summary>
    Protected Enum ResetGridColumnsOption As Integer
        Display = 0
        Reported = 1
    End Enum
    ''' <summary>
    ''' The report date shared by edit, save, tab-change and report-parameter code. It is set by
    ''' EditAdditional, ReportDate and SaveAdditionalUnemployment.
    ''' </summary>
    Protected mdatReportDate As Date
    ''' <summary>
    ''' Controls whether the PrintGrid tool shows while the report-options tab is active, both at
    ''' load and when returning to that tab.
    ''' </summary>
    Protected _ReportOptionsGrid As Boolean = False
    ''' <summary>
    ''' The date entry control and field last passed to ReportDate. EditAdditional reuses them to
    ''' refill the control when its text is empty.
    ''' </summary>
    Private _ReportDateControl As SasControls.SuControlParent = Nothing
    Private _ReportDateField As NortaNix.SU.Fields

    ''' <summary>
    ''' Does nothing in the designer. The hook for loading reference tables runs after the
    ''' print-grid tool visibility is set.
    ''' </summary>
    Private Sub frmPrStateReports_Load(sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode Then Exit Sub
        Me.mainMenuBar.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = _ReportOptionsGrid
        SetReferenceTables()
    End Sub

    ''' <summary>
    ''' Binds the main data control to the report-options tab and finds the record whose batch key
    ''' parameter equals FormKey. The Finally block records the loaded flag and clears the busy
    ''' state even if the find throws.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            If Me.DesignMode Then Exit Sub

            dcMainDataControl.MainDataGroup = Me.tpReportOptions.Tab.Key
            dcMainDataControl.DataGroup = Me.tpReportOptions.Tab.Key

            Me.SelectParameters = New SqlClient.SqlParameter() _
                {New SqlClient.SqlParameter("@" & _
                NortaNix.SU.Fields.BatchKey.ToString, Me.FormKey)}
            dcMainDataControl.DataFind()

        Catch ex As Exception
            ' Log the error
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            Me.bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' Always attaches a business layer to the report-options tab, then shows only the tabs whose
    ''' flags are True. The hours-worked, payrolls and view/edit tabs are only made visible here;
    ''' their business layers are attached on first selection in SelectedTabChanging.
    ''' </summary>
    Protected Sub SetBusinessLayers(ByVal AdjustHoursWorked As Boolean, ByVal Deductions As Boolean, _
        ByVal PayCodes As Boolean, ByVal Payrolls As Boolean, ByVal PayGroup As Boolean, _
        ByVal Taxes As Boolean, ByVal ViewEditData As Boolean)

        Me.SetBusinessLayer(Me.tpReportOptions, Me.tpReportOptions.Tab.Key)
        If AdjustHoursWorked Then
            Me.tpAdjustHoursWorked.Tab.Visible = True
            ' Sets up grouping on the hours grid as soon as its tab is enabled, before any data is
            ' bound to it.
            Me.grdHoursWorked.GroupByInitialize("[value]", True, True)
        End If
        If Deductions Then
            Me.tpDeductions.Tab.Visible = True
            Me.SetBusinessLayer(Me.tpDeductions, Me.tpDeductions.Tab.Key)
        End If
        If PayCodes Then
            Me.tpPayCodes.Tab.Visible = True
            Me.SetBusinessLayer(Me.tpPayCodes, Me.tpPayCodes.Tab.Key)
        End If
        If Payrolls Then
            Me.tpPayrolls.Tab.Visible = True
        End If
        If PayGroup Then
            Me.tpPayGroups.Tab.Visible = True
            Me.SetBusinessLayer(Me.tpPayGroups, Me.tpPayGroups.Tab.Key)
        End If
        If Taxes Then
            Me.tpTaxes.Tab.Visible = True
            Me.SetBusinessLayer(Me.tpTaxes, Me.tpTaxes.Tab.Key)
        End If
        If ViewEditData Then
            Me.tpViewEditData.Tab.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' For the report-options group, fills an empty registered date control with the latest stored
    ''' date. Otherwise it reads the report date from the selected row. The base edit handling runs
    ''' afterwards even if this fails.
    ''' </summary>
    Protected Overrides Sub EditAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        Try
            If e.DataGroup = Me.tpReportOptions.Tab.Key Then
                If Not (_ReportDateControl Is Nothing) AndAlso _ReportDateControl.TextBoxText = "" Then
                    Me.ReportDate(_ReportDateControl, _ReportDateField)
                Else
                    Me.mdatReportDate = EVDEREL.EVDERELDates.DateValue(e.SelectedDataRow, _
                    NortaNix.SU.Fields.PRReportDate.ToString, True, False)
                End If
            End If
        Catch ex As Exception
            ' Log the error
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
        MyBase.EditAdditional(e)
    End Sub

    ''' <summary>
    ''' Runs when the hours-worked data control finishes saving; it shares its logic with
    ''' dc12thPayrolls_SaveDone.
    ''' </summary>
    Private Sub ChildTabsSaveDone(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.UpdateEventArgs) Handles dcHoursWorked.SaveDone
        Try
            ' Set the error icon on the Tabs control for the tabs based on error condition
            ' of the grid cells that are currently visible
            Me.SaveDone(e)

            'This prevents the prompt from appearing on close
            Me.dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            ' Log the error
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Child tabs cancel by reloading their own data: the hours control reloads for BatchKey and
    ''' the payroll view is refreshed. Other groups use the base cancel.
    ''' </summary>
    Protected Overrides Sub RecordCancel()
        Select Case MyBase.dcMainDataControl.DataGroup
            Case Me.tpAdjustHoursWorked.Tab.Key
                Me.dcHoursWorked.DataFind(Me.BatchKey)
            Case Me.tpPayrolls.Tab.Key
                Me.dc12thPayrolls.SearchDataViewRefresh()
            Case Else
                MyBase.RecordCancel()
        End Select
    End Sub

    ''' <summary>
    ''' Child tabs save all their rows through their own data controls. Only other groups reach the
    ''' base save and return its result; the child branches and any caught exception fall through to
    ''' the default DialogResult.None.
    ''' </summary>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Try
            Select Case MyBase.dcMainDataControl.DataGroup
                Case Me.tpAdjustHoursWorked.Tab.Key
                    Me.dcHoursWorked.DataSaveAll()
                Case Me.tpPayrolls.Tab.Key
                    Me.dc12thPayrolls.DataSaveAll()
                Case Else
                    Return MyBase.DataSave(Clear)
            End Select
        Catch ex As Exception
            ' Log the error
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Function

    ''' <summary>
    ''' The view/edit data tab skips the save prompt entirely by returning None. Every other group
    ''' delegates to the overload with Yes/No/Cancel buttons.
    ''' </summary>
    Protected Overrides Function MaintSave(ByVal bolAsk As Boolean, _
        ByVal CancelChangesOnNo As Boolean, ByVal Clear As Boolean) As System.Windows.Forms.DialogResult

        If MyBase.dcMainDataControl.DataGroup = Me.tpViewEditData.Tab.Key Then Return DialogResult.None
        Return Me.MaintSave(bolAsk, CancelChangesOnNo, _
            MessageBoxButtons.YesNoCancel, Clear)
    End Function

    ''' <summary>
    ''' Before saving report options, derives the period from the report date as that month's first
    ''' and last day. For example, any date in a month yields that month's day 1 through its final
    ''' day.
    ''' </summary>
    Protected Overrides Sub SaveAdditional(ByVal e As SasControls.DataEventArgs)
        Try
            If e.DataGroup = Me.tpReportOptions.Tab.Key Then
                e.SelectedDataRow(NortaNix.SU.Fields.PRStartDate.ToString) = _
                    EVDEREL.EVDERELDates.FirstOfMonth(EVDEREL.EVDERELDates.DateValue(e.SelectedDataRow, _
                    NortaNix.SU.Fields.PRReportDate.ToString, True, False))

                e.SelectedDataRow(NortaNix.SU.Fields.PREndDate.ToString) = _
                    EVDEREL.EVDERELDates.EndOfMonth(EVDEREL.EVDERELDates.DateValue(e.SelectedDataRow, _
                    NortaNix.SU.Fields.PRReportDate.ToString, True, False))
            End If
        Catch ex As Exception
            ' Log the error
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Same post-save handling as ChildTabsSaveDone, for the payrolls data control.
    ''' </summary>
    Private Sub dc12thPayrolls_SaveDone(ByVal Sender As System.Object, ByVal e As JalnoRen.SasControls.UpdateEventArgs) Handles dc12thPayrolls.SaveDone
        ' Set the error icon on the Tabs control for the tabs based on error condition
        ' of the grid cells that are currently visible
        Me.SaveDone(e)

        'This prevents the prompt from appearing on close
        Me.dcMainDataControl.DataIsChanged = False
    End Sub

    ''' <summary>
    ''' Quarter-based variant of the save step. It stores the report date and writes the quarter's
    ''' first and last days plus the calendar year's first and last days into the options row.
    ''' </summary>
    Protected Sub SaveAdditionalUnemployment(ByVal e As SasControls.DataEventArgs)
        Try
            If e.DataGroup = Me.tpReportOptions.Tab.Key Then
                Me.mdatReportDate = EVDEREL.EVDERELDates.DateValue(e.SelectedDataRow, _
                        NortaNix.SU.Fields.PRReportDate.ToString, True, False)

                e.SelectedDataRow(NortaNix.SU.Fields.PRStartDate.ToString) = _
                    EVDEREL.EVDERELDates.FirstOfQuarter(Me.mdatReportDate)

                e.SelectedDataRow(NortaNix.SU.Fields.PREndDate.ToString) = _
                    EVDEREL.EVDERELDates.EndOfQuarter(Me.mdatReportDate)

                e.SelectedDataRow(NortaNix.SU.Fields.PRJanFirstDate.ToString) = _
                    EVDEREL.EVDERELDates.FirstOfCalendar(Me.mdatReportDate)

                e.SelectedDataRow(NortaNix.SU.Fields.PRDecLastDate.ToString) = _
                    EVDEREL.EVDERELDates.EndOfCalendar(Me.mdatReportDate)

            End If
        Catch ex As Exception
            ' Log the error
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Registers the control and field for EditAdditional. It then sorts a copy of the control's
    ''' lookup table descending on the field and takes the first row's value as the report date.
    ''' When that value differs from the control's text, it pushes the value into the control as
    ''' valid and flags the record as changed so it gets saved.
    ''' </summary>
    Protected Sub ReportDate(ByVal suEntry1 As SasControls.SuControlParent, _
        ByVal FieldName As NortaNix.SU.Fields)
        _ReportDateControl = suEntry1
        _ReportDateField = FieldName
        If Not (suEntry1.SearchDataView Is Nothing) Then
            Dim dFind As New DataView(suEntry1.SearchDataView.Table)
            Dim strTemp As String
            dFind.Sort = FieldName.ToString & " Desc"
            strTemp = dFind.Item(0).Item(FieldName.ToString).ToString
            Me.mdatReportDate = EVDEREL.EVDERELDates.DateValue(strTemp)
            If strTemp <> suEntry1.TextBoxText Then
                suEntry1.NewData(strTemp, Me.mdatReportDate, SasControls.ValidationCodes.Valid)
                Me.dcMainDataControl.DataIsChanged = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hands the current report date to the state report parameter setup, so the date must be set
    ''' before reports run.
    ''' </summary>
    Protected Overrides Sub ReportParametersSet(ByRef ReportDefaults As NortaNix.ReportDefaults)
        StateReportParametersSet(ReportDefaults, Me.mdatReportDate)
    End Sub

    ''' <summary>
    ''' A child data control with no business layer has not been wired yet, so it is set up only on
    ''' its first selection. It gets its tab's group keys, the form's shared BusLayer and a business
    ''' layer. InDataEditEvents stays True for the duration of that setup and is cleared afterwards.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs)
        Try

            Select Case e.Tab.Key
                Case Me.tpAdjustHoursWorked.Tab.Key
                    If Me.dcHoursWorked.BusLayer Is Nothing Then
                        Me.dcHoursWorked.InDataEditEvents = True
                        Me.dcHoursWorked.DataGroup = Me.tpAdjustHoursWorked.Tab.Key
                        Me.dcHoursWorked.MainDataGroup = Me.tpAdjustHoursWorked.Tab.Key
                        Me.dcHoursWorked.BusLayer = Me.BusLayer
                        Me.SetBusinessLayer(Me.tpAdjustHoursWorked, Me.tpAdjustHoursWorked.Tab.Key)
                        Me.dcHoursWorked.InDataEditEvents = False
                    End If
                Case Me.tpPayrolls.Tab.Key
                    If Me.dc12thPayrolls.BusLayer Is Nothing Then
                        Me.dc12thPayrolls.InDataEditEvents = True
                        Me.dc12thPayrolls.DataGroup = Me.tpPayrolls.Tab.Key
                        Me.dc12thPayrolls.MainDataGroup = Me.tpPayrolls.Tab.Key
                        Me.dc12thPayrolls.BusLayer = Me.BusLayer
                        Me.SetBusinessLayer(Me.tpPayrolls, Me.tpPayrolls.Tab.Key)
                        Me.dc12thPayrolls.InDataEditEvents = False
                    End If
                Case Me.tpViewEditData.Tab.Key
                    If Me.dcViewEditData.BusLayer Is Nothing Then
                        Me.dcViewEditData.InDataEditEvents = True
                        Me.dcViewEditData.DataGroup = Me.tpViewEditData.Tab.Key
                        Me.dcViewEditData.MainDataGroup = Me.tpViewEditData.Tab.Key
                        Me.dcViewEditData.BusLayer = Me.BusLayer
                        Me.SetBusinessLayer(Me.tpViewEditData, Me.tpViewEditData.Tab.Key)
                        Me.dcViewEditData.InDataEditEvents = False
                    End If
            End Select

            ' The base tab-change handling runs after any lazy wiring, so the newly bound control
            ' is ready for it.
            MyBase.SelectedTabChanging(sender, e)
        Catch ex As Exception
            ' Log the error
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Tab changes before the form has loaded skip all menu and data work, including the base
    ''' handler.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanged(sender As System.Object, e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        If Not Me.Loaded Then Exit Sub
        Try
            Select Case e.Tab.Key
                Case Me.tpViewEditData.Tab.Key
                    Me.mainMenuBar.Tools(frmMaint.Tools.ExportGrid.ToString).SharedProps.Visible = True
                    Me.mainMenuBar.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = True
                    Me.ShowRecordMenu(False)
                    Me.ExportableGrid = Me.grdReportData
                    Me.ViewEditData()
                Case Me.tpPayrolls.Tab.Key
                    Me.mainMenuBar.Tools(frmMaint.Tools.ExportGrid.ToString).SharedProps.Visible = False
                    Me.mainMenuBar.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = True
                    Me.ShowRecordMenu(True)
                    ' The payrolls query covers the quarter containing mdatReportDate, so the
                    ' report date must be set before this tab is opened.
                    Me.dc12thPayrolls.Parameters = New SqlClient.SqlParameter() _
                        {New SqlClient.SqlParameter("@QuarterBegin", EVDEREL.EVDERELDates.FirstOfQuarter(Me.mdatReportDate)), _
                        New SqlClient.SqlParameter("@QuarterEnd", EVDEREL.EVDERELDates.EndOfQuarter(Me.mdatReportDate))}

                    Me.dc12thPayrolls.SearchDataViewRefresh()
                Case Me.tpAdjustHoursWorked.Tab.Key
                    Me.mainMenuBar.Tools(frmMaint.Tools.ExportGrid.ToString).SharedProps.Visible = False
                    Me.mainMenuBar.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = True
                    Me.ShowRecordMenu(True)
                    Me.FilterHoursGrid()
                Case Me.tpReportOptions.Tab.Key
                    Me.mainMenuBar.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = Me._ReportOptionsGrid
                    Me.mainMenuBar.Tools(frmMaint.Tools.ExportGrid.ToString).SharedProps.Visible = False
                    Me.ShowRecordMenu(True)
                Case Else
                    Me.mainMenuBar.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = True
                    Me.mainMenuBar.Tools(frmMaint.Tools.ExportGrid.ToString).SharedProps.Visible = False
                    Me.ShowRecordMenu(True)
            End Select
            ' Switching tabs and refreshing child data leaves the main record marked unchanged, so
            ' no save prompt follows from the switch itself.
            Me.dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            ' Log the error
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        Finally
            ' The base handler runs in Finally, so it still runs when the tab-specific setup
            ' throws.
            MyBase.SelectedTabChanged(sender, e)
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides the whole Record toolbar; the view/edit data tab is the only one that hides
    ''' it.
    ''' </summary>
    Protected Sub ShowRecordMenu(ByVal Show As Boolean)

        Me.barMenu.Toolbars(frmMaint.ToolBars.mnuRecord.ToString).Visible = Show
    End Sub

    ''' <summary>
    ''' Pending changes are saved first, with a prompt; choosing Cancel aborts before any report
    ''' file is created. Unknown tool keys do nothing.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            If Me.MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then Exit Sub
            Select Case e.Tool.Key
                Case frmMaint.Tools.CreateReportFile.ToString
                    Me.CreateReportFile()
                Case frmMaint.Tools.CreateReportFile2.ToString
                    Me.CreateReportFile2()
                Case frmMaint.Tools.CreateReportFile3.ToString
                    Me.CreateReportFile3()
            End Select
        Catch ex As Exception
            ' Log the error
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Empty hook for the first report file tool; derived forms supply the file output.
    ''' </summary>
    Protected Overridable Sub CreateReportFile()

    End Sub

    Protected Overridable Sub CreateReportFile2()

    End Sub

    Protected Overridable Sub CreateReportFile3()

    End Sub

    ''' <summary>
    ''' Formats a date string for fixed-width output. An invalid or unparsable value becomes spaces
    ''' as wide as the format string, so columns stay aligned. For example, "MMddyyyy" gives eight
    ''' digits for a valid date and eight spaces otherwise.
    ''' </summary>
    Protected Function AppendDate(ByVal DateValue As String, ByVal DateFormat As String) As String
        Try
            If EVDEREL.EVDERELDates.IsDate(DateValue) Then
                Return CDate(DateValue).ToString(DateFormat)
            End If
        Catch ex As Exception
            'This should never happen, but you know, anything is possible.
        End Try
        Return "".PadRight(DateFormat.Length)

    End Function


    ''' <summary>
    ''' Row-based version of AppendDate. A null, DBNull or unconvertible field returns spaces as
    ''' wide as DateFormat.
    ''' </summary>
    Protected Function AppendDate(ByVal row As DataRow, ByVal FieldName As String, _
                                                ByVal DateFormat As String) As String
        Try
            If Not row.Item(FieldName) Is Nothing AndAlso _
               row.Item(FieldName) IsNot DBNull.Value Then
                Return CDate(row.Item(FieldName)).ToString(DateFormat)
            End If
        Catch ex As Exception
            'This should never happen, but you know, anything is possible.
        End Try
        Return "".PadRight(DateFormat.Length)

    End Function

    ''' <summary>
    ''' Empty hook called whenever the hours-worked tab is selected.
    ''' </summary>
    Protected Overridable Sub FilterHoursGrid()

    End Sub

    ''' <summary>
    ''' Empty hook called once from form load to set up lookup data.
    ''' </summary>
    Protected Overridable Sub SetReferenceTables()

    End Sub

    ''' <summary>
    ''' Convenience overload that works on the grid's first band.
    ''' </summary>
    Protected Overridable Function ResetGridColumns(ByVal grd As SasControls.SuGrid, _
            ByVal colColumns As Dictionary(Of String, ReportColumns), _
            ByVal ResetOption As ResetGridColumnsOption) As Boolean

        Return Me.ResetGridColumns(grd, colColumns, ResetOption, 0)

    End Function

    ''' <summary>
    ''' Hides and unfixes every column in the band, then pins the action column at position 0.
    ''' Selected columns get positions 1, 2, 3... in the dictionary's enumeration order. The result
    ''' is True when any entry's visible and reported flags differ, checked for all entries whatever
    ''' the option is.
    ''' </summary>
    Protected Overridable Function ResetGridColumns(ByVal grd As SasControls.SuGrid, _
            ByVal colColumns As Dictionary(Of String, ReportColumns), _
            ByVal ResetOption As ResetGridColumnsOption, ByVal BandIndex As Integer) As Boolean

        Dim bolColumnsReported As Boolean = False
        Try
            For Each col As Infragistics.Win.UltraWinGrid.UltraGridColumn In grd.DisplayLayout.Bands(BandIndex).Columns
                col.Header.Fixed = False
                col.Hidden = True
            Next

            ' We always want the special first column fixed.
            Dim PositionVisible As Integer = 0
            grd.ColumnVisiblePositionSet(JalnoRen.SasControls.SuGrid.SpecialColumnKeys.ActionColumn.ToString, PositionVisible, BandIndex)
            grd.ColumnFixed(JalnoRen.SasControls.SuGrid.SpecialColumnKeys.ActionColumn.ToString, True, BandIndex)
            For Each keyColumn As KeyValuePair(Of String, ReportColumns) _
                    In colColumns
                ' And binds tighter than Or, so this reads as (visible with Display) or (reported
                ' with Reported). For example, with Display and entries A visible, B hidden, C
                ' visible, A gets position 1 and C gets position 2.
                If keyColumn.Value.ColumnVisible And ResetOption = ResetGridColumnsOption.Display _
                        Or keyColumn.Value.ColumnReported And ResetOption = _
                        ResetGridColumnsOption.Reported Then

                    PositionVisible += 1
                    grd.ColumnVisiblePositionSet(keyColumn.Key, PositionVisible, BandIndex)

                    'Force columns to fit on paper
                    If keyColumn.Value.MaxLength > 0 Then
                        ' A MaxLength of zero or less leaves the column width unchanged.
                        grd.ColumnLength(keyColumn.Key, keyColumn.Value.MaxLength, 0, BandIndex)
                    End If

                    ' Any non-empty header text replaces the column caption; an empty header keeps
                    ' the existing one.
                    If keyColumn.Value.ColumnHeader > "" Then
                        grd.ColumnHeader(keyColumn.Key, keyColumn.Value.ColumnHeader, _
                            BandIndex)
                    End If
                End If
                If keyColumn.Value.ColumnVisible <> keyColumn.Value.ColumnReported Then
                    bolColumnsReported = True
                End If
            Next
        Catch ex As Exception
            ' Log the error
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return bolColumnsReported
    End Function

    ''' <summary>
    ''' Adds only the dictionary columns the table lacks, using each entry's type and default.
    ''' Existing columns keep their type and default.
    ''' </summary>
    Protected Overridable Sub SetTableColumns(ByVal dt As DataTable, _
            ByVal colColumns As Dictionary(Of String, ReportColumns))
        Try
            With dt.Columns
                For Each keyColumn As KeyValuePair(Of String, ReportColumns) In colColumns
                    If .IndexOf(keyColumn.Key) < 0 Then
                        Me.AddDataColumn(keyColumn.Key, dt, _
                            keyColumn.Value.ColumnType, keyColumn.Value.DefaultValue)
                    End If
                Next
            End With
        Catch ex As Exception
            ' Log the error
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' If assigning the default fails, for instance because it does not fit the column type, the
    ''' column is still added without a default.
    ''' </summary>
    Protected Sub AddDataColumn(ByVal ColumnName As String, ByVal ParentTable As DataTable, ByVal DataType As Type, ByVal DefaultValue As Object)
        Dim dc As DataColumn = New DataColumn(ColumnName, DataType)
        Try
            If Not DefaultValue Is Nothing Then dc.DefaultValue = DefaultValue
        Catch ex As Exception
            ' Do nothing
        End Try
        ParentTable.Columns.Add(dc)
    End Sub

    ''' <summary>
    ''' Picks the grid of the current data group. Groups not listed, such as report options, fall
    ''' back to the base PrintGrid.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        Dim GridToPrint() As JalnoRen.SasControls.SuGrid = Nothing
        Try
            Select Case MyBase.dcMainDataControl.DataGroup
                Case Me.tpAdjustHoursWorked.Tab.Key
                    GridToPrint = New JalnoRen.SasControls.SuGrid() {Me.grdHoursWorked}
                Case Me.tpDeductions.Tab.Key
                    GridToPrint = New JalnoRen.SasControls.SuGrid() {Me.grdDeducts}
                Case Me.tpPayCodes.Tab.Key
                    GridToPrint = New JalnoRen.SasControls.SuGrid() {Me.grdPayCodes}
                Case Me.tpPayGroups.Tab.Key
                    GridToPrint = New JalnoRen.SasControls.SuGrid() {Me.grdPayGroups}
                Case Me.tpPayrolls.Tab.Key
                    GridToPrint = New JalnoRen.SasControls.SuGrid() {Me.grd12thPayrolls}
                Case Me.tpTaxes.Tab.Key
                    GridToPrint = New JalnoRen.SasControls.SuGrid() {Me.grdTaxes}
                Case Me.tpViewEditData.Tab.Key
                    GridToPrint = New JalnoRen.SasControls.SuGrid() {Me.grdReportData}
            End Select
            If GridToPrint Is Nothing Then
                MyBase.PrintGrid()
            Else
                Me.PrintGrid(GridToPrint)
            End If
        Catch ex As Exception
            ' Log the error
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Empty hook called each time the view/edit data tab is selected, after its grid is made
    ''' exportable.
    ''' </summary>
    Protected Overridable Sub ViewEditData()

    End Sub

    ''' <summary>
    ''' Produces "1" for a value that converts to True. False, or a conversion that throws (which is
    ''' logged), produces "0".
    ''' </summary>
    Protected Function FormatBoolean(ByVal BooleanValue As Object) As String
        Try
            If EVDEREL.EVDERELMisc.ToBoolean(BooleanValue) Then Return "1"
        Catch ex As Exception
            ' Log the error
            LogError(ex, System.Reflection.MethodInfo.GetCurrentMethod.Name, "")
        End Try
        Return "0"
    End Function

    Protected Function CsvField(ByVal value As String) As String
        ' A value holding a comma or a quote is quoted, its quotes doubled, so the file keeps its fields.
        If value.IndexOf(","c) >= 0 OrElse value.IndexOf(""""c) >= 0 Then
            ' For example, a value of a"b,c becomes "a""b,c".
            Return """" & value.Replace("""", """""") & """"
        End If
        Return value
    End Function
End Class
