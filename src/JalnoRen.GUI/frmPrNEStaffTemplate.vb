' Runs a staff-reporting maintenance form whose tab pages each bind to a data control sharing the
' form's BusLayer, and turns staff data into tab-separated export files. Report Options,
' Deductions, Pay Codes, Pay Groups and Taxes are wired at load; Assignments, Permitted Values,
' Demographics and Update Dates are wired by SetTabBusinessLayer the first time they are needed.
' dcMainDataControl.DataGroup holds the active tab's key, and DataIsValid and DataSave branch on
' it to pick the matching data control. The export, import and generate tools all start by saving
' pending edits through MaintSave. Option Compare Text makes every = and Select Case string test
' here case-insensitive, including the tab-key and dialog-button checks.
Option Compare Text

Imports NortaNix

''' <summary>
''' A maintenance form built on frmPrMaint. Loading, tab switching, saving, printing and toolbar
''' clicks are hooked through base overrides, and the form adds its own export, import and generate
''' steps.
''' </summary>
<System.CLSCompliant(False)> _
Public Class frmPrNEStaffTemplate
    Inherits JalnoRen.GUI.frmPrMaint

#Region "INITIALIZATIONS AND CLENAUP."

    '' FORM LOADING AND UNLOADING.
    ' SINCE THE TAB PAGES' CONTROLS AREN'T CONSIDERED PART OF THE ACTUAL FORM'S CONTROLS, THEY ARE NOT HANDLED BY THE COMMON CODE AND SO THE SAME CODE IS DUPLICATED HERE (SearchMode, BusLayer).
    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Holds txtEducation, txtDfltEducation and chkHrEducation under keys 0, 1 and 2. The same
        ' dictionary instance is handed to both education text boxes.
        Dim DctValidation As Generic.Dictionary(Of Integer, Interfaces.ISasControls)
        ' Inside the designer the form is only being drawn, so no lookups or business layers are
        ' set up.
        If Me.DesignMode Then Exit Sub

        ' Fixed in-memory lookup lists are attached to grid columns and default text boxes before
        ' any tab's business layer is set.
        Me.SetReferenceTables()

        'set up tabs control business layers.
        Me.SetBusinessLayer(tpReportOptions, Me.tpReportOptions.Tab.Key)
        ' Only these five tabs are wired at load. The other four are wired on first use by
        ' SetTabBusinessLayer, so their queries wait until the tab is opened or an export or
        ' import needs them.
        Me.SetBusinessLayer(tpDeductions, Me.tpDeductions.Tab.Key)
        Me.SetBusinessLayer(tpPayCodes, Me.tpPayCodes.Tab.Key)
        Me.SetBusinessLayer(tpPayGroups, Me.tpPayGroups.Tab.Key)
        Me.SetBusinessLayer(tpTaxes, Me.tpTaxes.Tab.Key)

        DctValidation = New Generic.Dictionary(Of Integer, Interfaces.ISasControls)
        DctValidation.Add(0, txtEducation)
        DctValidation.Add(1, txtDfltEducation)
        DctValidation.Add(2, chkHrEducation)
        ' chkHrEducation gets no dictionary of its own. Its changes are pushed onto both text
        ' boxes by chkHrEducation_CheckStateChangedByUser.
        txtEducation.ValidationInformation = DctValidation
        txtDfltEducation.ValidationInformation = DctValidation

    End Sub

    '' Overrides.
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Dim boolHR As Boolean

        Try

            If Me.DesignMode Then Exit Sub

            ' DataIsValid and DataSave branch on DataGroup. With both groups set to the Report
            ' Options key, a save right after loading takes the base path.
            Me.dcMainDataControl.MainDataGroup = Me.tpReportOptions.Tab.Key
            Me.dcMainDataControl.DataGroup = Me.tpReportOptions.Tab.Key

            ' A single parameter whose name is "@" plus the enum member name, so it reads
            ' "@stfKey", and whose value is FormKey. DataFind then loads that one record into the
            ' main data control.
            Me.SelectParameters = New SqlClient.SqlParameter() { _
                                     New SqlClient.SqlParameter("@" & SU.Fields.stfKey.ToString, Me.FormKey)}
            Me.dcMainDataControl.DataFind()

            '' if the customer doesn't have human resources, disable human resources elements.
            boolHR = NortaNix.SystemSettings.CustomerHasModule(NortaNix.SU.LookUpValues.Modules.Human_Resources.ToString, False)
            ' When CustomerHasModule reports no Human Resources module, the checkbox stays
            ' disabled, so the user cannot switch off the education requirement it controls.
            Me.chkHrEducation.Enabled = boolHR
        Catch ex As Exception
            ' Load errors are logged and not rethrown. The form still opens, possibly without
            ' data.
            MyBase.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            ' Runs whether or not loading threw, so the loaded flag always reflects the argument
            ' and the busy state is always cleared.
            MyBase.bolFormDataIsLoaded = FormDataIsLoaded
            MyBase.FormBusy(False, "")
        End Try

    End Sub

    ''handles the tab changing within this form.
    Protected Overrides Sub SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs)
        ' Tab events raised while the form is still being built are ignored until Loaded is set.
        If Not Me.Loaded Then Exit Sub

        Try
            ' Changing fires before Changed, so the tab being entered is wired here before
            ' SelectedTabChanged calls DataFind or a refresh on its data control.
            Me.SetTabBusinessLayer(e.Tab.Key)
        Catch ex As Exception
            MyBase.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            ' The base handler runs even if wiring failed and was logged.
            MyBase.SelectedTabChanging(sender, e)
        End Try
    End Sub

    ''' <summary>
    ''' Wires a lazily set-up tab at most once: each case acts only while its data control's
    ''' BusLayer is Nothing. Any other key, such as Report Options or Taxes, falls through and does
    ''' nothing. It is also called directly by CreateAssignment, CreateDemographics and
    ''' ImportAssignments, so they work even if the user never opened the tab.
    ''' </summary>
    Private Sub SetTabBusinessLayer(ByVal TabKey As String)
        Try
            Select Case TabKey
                Case Me.tpAssignments.Tab.Key
                    '' if business layer isn't set, set it.
                    If Me.dcAssignments.BusLayer Is Nothing Then
                        ' InDataEditEvents is raised while the data groups and business layer are
                        ' assigned and lowered once SetBusinessLayer has finished.
                        Me.dcAssignments.InDataEditEvents = True
                        Me.dcAssignments.DataGroup = Me.tpAssignments.Tab.Key
                        Me.dcAssignments.MainDataGroup = Me.tpAssignments.Tab.Key
                        ' The form's own BusLayer is shared, so this tab's queries and saves go
                        ' through the same business object as the rest of the form.
                        Me.dcAssignments.BusLayer = Me.BusLayer
                        Me.SetBusinessLayer(Me.tpAssignments, Me.tpAssignments.Tab.Key)
                        Me.dcAssignments.InDataEditEvents = False
                    End If

                ' Same one-time wiring as the Assignments case, for the Permitted Values tab.
                Case Me.tpPermittedValues.Tab.Key
                    '' if business layer isn't set, set it.
                    If Me.dcPermittedValues.BusLayer Is Nothing Then
                        Me.dcPermittedValues.InDataEditEvents = True
                        Me.dcPermittedValues.DataGroup = Me.tpPermittedValues.Tab.Key
                        Me.dcPermittedValues.MainDataGroup = Me.tpPermittedValues.Tab.Key
                        Me.dcPermittedValues.BusLayer = Me.BusLayer
                        Me.SetBusinessLayer(Me.tpPermittedValues, Me.tpPermittedValues.Tab.Key)
                        Me.dcPermittedValues.InDataEditEvents = False
                    End If

                ' Same one-time wiring, for the Demographics tab.
                Case Me.tpDemographics.Tab.Key
                    '' if business layer isn't set, set it.
                    If Me.dcDemographics.BusLayer Is Nothing Then
                        Me.dcDemographics.InDataEditEvents = True
                        Me.dcDemographics.DataGroup = Me.tpDemographics.Tab.Key
                        Me.dcDemographics.MainDataGroup = Me.tpDemographics.Tab.Key
                        Me.dcDemographics.BusLayer = Me.BusLayer
                        Me.SetBusinessLayer(Me.tpDemographics, Me.tpDemographics.Tab.Key)
                        Me.dcDemographics.InDataEditEvents = False
                    End If

                ' Same one-time wiring, for the Update Dates tab.
                Case Me.tpUpdateDates.Tab.Key
                    '' if business layer isn't set, set it.
                    If Me.dcUpdateDates.BusLayer Is Nothing Then
                        Me.dcUpdateDates.InDataEditEvents = True
                        Me.dcUpdateDates.DataGroup = Me.tpUpdateDates.Tab.Key
                        Me.dcUpdateDates.MainDataGroup = Me.tpUpdateDates.Tab.Key
                        Me.dcUpdateDates.BusLayer = Me.BusLayer
                        Me.SetBusinessLayer(Me.tpUpdateDates, Me.tpUpdateDates.Tab.Key)
                        Me.dcUpdateDates.InDataEditEvents = False
                    End If
            End Select
        Catch ex As Exception
            MyBase.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    '' Overrides.
    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        ' Same Loaded guard as SelectedTabChanging.
        If Not Me.Loaded Then Exit Sub

        Try
            Select Case e.Tab.Key
                Case Me.tpReportOptions.Tab.Key
                    ' Report Options shows one record rather than a grid, so both grid tools are
                    ' hidden.
                    Me.mainMenuBar.Tools(frmMaint.Tools.ExportGrid.ToString).SharedProps.Visible = False
                    Me.mainMenuBar.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = False

                Case Me.tpDemographics.Tab.Key
                    ' Busy is set for tabs that load rows here. The Finally block clears it
                    ' whether or not loading succeeds.
                    Me.FormBusy(True, "Loading...")
                    Me.mainMenuBar.Tools(frmMaint.Tools.ExportGrid.ToString).SharedProps.Visible = True
                    Me.mainMenuBar.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = True
                    ' Points the export tool at the grid of the tab now shown.
                    Me.ExportableGrid = grdDemographics
                    Me.dcDemographics.SearchDataViewRefresh(True)

                Case Me.tpAssignments.Tab.Key
                    Me.FormBusy(True, "Loading...")
                    Me.mainMenuBar.Tools(frmMaint.Tools.ExportGrid.ToString).SharedProps.Visible = True
                    Me.mainMenuBar.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = True
                    Me.ExportableGrid = grdAssignments
                    ' The district number text is copied at the moment the tab is entered. Later
                    ' edits to txtCountyDistrictNumber reach the grid only when the tab is entered
                    ' again.
                    Me.grdAssignments.ValidationInformation = Me.txtCountyDistrictNumber.TextBoxText
                    ' The grid's Initialized flag is reset before DataFind reloads the assignment
                    ' rows.
                    Me.grdAssignments.Initialized = False
                    Me.dcAssignments.DataFind()

                Case Me.tpPermittedValues.Tab.Key
                    Me.mainMenuBar.Tools(frmMaint.Tools.ExportGrid.ToString).SharedProps.Visible = True
                    Me.mainMenuBar.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = True
                    Me.ExportableGrid = grdPermittedValues
                    ' The parameter is named "@ColCode" and its value is the text "per_deflt_val".
                    ' The same parameter is rebuilt before every refresh of this view, in
                    ' ImportPermittedValues and dcPermittedValues_SaveDone as well.
                    Me.dcPermittedValues.Parameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.ColCode.ToString, SU.Fields.per_deflt_val.ToString)}
                    Me.dcPermittedValues.SearchDataViewRefresh()

                Case Me.tpUpdateDates.Tab.Key
                    Me.FormBusy(True, "Loading...")
                    Me.mainMenuBar.Tools(frmMaint.Tools.ExportGrid.ToString).SharedProps.Visible = True
                    Me.mainMenuBar.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = True
                    Me.ExportableGrid = grdUpdateDates
                    Me.dcUpdateDates.SearchDataViewRefresh()

                ' Reached for Deductions, Pay Codes, Pay Groups and Taxes. Print stays available
                ' for them through PrintGrid, but Export is hidden.
                Case Else
                    Me.mainMenuBar.Tools(frmMaint.Tools.ExportGrid.ToString).SharedProps.Visible = False
                    Me.mainMenuBar.Tools(frmMaint.Tools.PrintGrid.ToString).SharedProps.Visible = True

            End Select

            '' set this to false so the save button automatically gets disabled.
            Me.dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            MyBase.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            ' The base handler runs and busy is cleared even when the tab work above threw.
            MyBase.SelectedTabChanged(sender, e)
            MyBase.FormBusy(False, "")
        End Try
    End Sub

    '' Overrides.
    Protected Overrides Function DataIsValid(ByRef ValidationToolTip As String, ByRef StatusMessage As String) As Boolean

        '' the tab determines which grid is to be updated.
        Select Case Me.dcMainDataControl.DataGroup
            ' Only the three lazily wired grid tabs validate through their own data control.
            ' Update Dates and the eagerly wired tabs go to the base check, which is the only path
            ' that can fill ValidationToolTip and StatusMessage.
            Case Me.tpAssignments.Tab.Key
                Return Me.dcAssignments.DataValidate()

            Case Me.tpPermittedValues.Tab.Key
                Return Me.dcPermittedValues.DataValidate()

            Case Me.tpDemographics.Tab.Key
                Return Me.dcDemographics.DataValidate()

            Case Else
                ' Covers Report Options, Deductions, Pay Codes, Pay Groups, Taxes and Update
                ' Dates.
                Return MyBase.DataIsValid(ValidationToolTip, StatusMessage)
        End Select

    End Function

    '' Overrides.
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult

        Try
            ' Busy is set before branching. The tab branches leave by Exit Function and do not
            ' clear it here.
            MyBase.FormBusy(True, "Saving...")

            Select Case Me.dcMainDataControl.DataGroup
                Case Me.tpAssignments.Tab.Key
                    ' The grid stays hidden while the save runs. dcAssignments_SaveDone shows it
                    ' again when the save is done.
                    Me.grdAssignments.Visible = False
                    ' Exit Function without a Return gives the default DialogResult, which is
                    ' None. Callers comparing with Cancel therefore treat a tab save as not
                    ' cancelled.
                    Me.dcAssignments.DataSaveAll()
                    Exit Function

                Case Me.tpPermittedValues.Tab.Key
                    ' Before saving, the batch key is read from the PermittedValuesLookUp row for
                    ' @ID "per_deflt_val" and @Description set to the PermittedValues enum name.
                    ' Its lkudListKey column is converted to an Integer.
                    Me.dcPermittedValues.BatchKey = EVDEREL.EVDERELNumbers.IntegerValue(Me.BusLayer.GetDataRow(SU.Procedures.LookUp.PermittedValuesLookUp.ToString, _
                                  New SqlClient.SqlParameter("@ID", SU.Fields.per_deflt_val.ToString), _
                                  New SqlClient.SqlParameter("@Description", SU.LookUpValues.LookUpListDescriptions.PermittedValues.ToString)), _
                                  SU.Fields.lkudListKey.ToString)
                    Me.dcPermittedValues.DataSaveAll()
                    Exit Function

                Case Me.tpDemographics.Tab.Key
                    Me.dcDemographics.DataSaveAll()
                    Exit Function

                Case Me.tpUpdateDates.Tab.Key
                    Me.dcUpdateDates.DataSaveAll()
                    Exit Function
            End Select

            ' Only tabs with no case above reach the base save, and it is the only branch that
            ' returns the base's DialogResult.
            Return MyBase.DataSave(Clear)
        Catch ex As Exception
            ' On an exception the error is logged and the function returns DialogResult.None.
            MyBase.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Function

    '' Overrides.
    Protected Overrides Sub SaveAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ' Sets dstdPeriodEnd to June 30 of the year typed in txtFiscalYearEnd. Text CDate cannot
        ' read as part of a date throws, is logged, and leaves the column unchanged.
        Try
            '' year end date.
            e.SelectedDataRow.Item(SU.Fields.dstdPeriodEnd.ToString) = CDate("06/30/" & Me.txtFiscalYearEnd.TextBoxText)
        Catch ex As Exception
            MyBase.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    '' Used to set up any lookups this form needs that arent derived from a sql lookup.
    Private Sub SetReferenceTables()
        ' Builds lookup tables in memory, for columns whose choices do not come from a SQL lookup.
        Dim dtEd, dtParaprof, dtPayTypes, dtRace, dtYesNo As DataTable

        '' set up any non-sql dataviews.
        Try

            ' Pay types are keyed by Integer 1 to 3 and sorted by ColumnNumber, then bound to the
            ' pstPayTypeId column of grdPayCodes.
            dtPayTypes = New DataTable("PayType")
            dtPayTypes.Columns.Add(New DataColumn("ColumnNumber", GetType(Integer)))
            dtPayTypes.Columns.Add(New DataColumn("PayType", GetType(String)))
            dtPayTypes.Rows.Add(1, "Basic Salary")
            dtPayTypes.Rows.Add(2, "Additional Compensation")
            dtPayTypes.Rows.Add(3, "Benefits")
            ' AcceptChanges marks the seeded rows Unchanged, so they are not treated as new data.
            dtPayTypes.AcceptChanges()
            dtPayTypes.DefaultView.Sort = "ColumnNumber"
            Me.grdPayCodes.ColumnDataViewSet(SU.Fields.pstPayTypeId.ToString, dtPayTypes.DefaultView)

            dtRace = New DataTable("Race")
            dtRace.Columns.Add(New DataColumn("Code", GetType(String)))
            dtRace.Columns.Add(New DataColumn("Description", GetType(String)))
            dtRace.Rows.Add("AS", "Asian")
            dtRace.Rows.Add("BL", "Black or African American")
            dtRace.Rows.Add("AM", "American Indian/Alaska Native")
            dtRace.Rows.Add("PI", "Native Hawaiian or Other Pacific Islander")
            dtRace.Rows.Add("WH", "White")
            dtRace.AcceptChanges()
            ' Each of the five race columns gets its own DataView over the one table, sorted by
            ' Code with no filter. The columns share rows but not view state.
            Me.grdDemographics.ColumnDataViewSet(SU.Fields.stdRace1st.ToString, New DataView(dtRace, "", "Code", DataViewRowState.CurrentRows))
            Me.grdDemographics.ColumnDataViewSet(SU.Fields.stdRace2nd.ToString, New DataView(dtRace, "", "Code", DataViewRowState.CurrentRows))
            Me.grdDemographics.ColumnDataViewSet(SU.Fields.stdRace3rd.ToString, New DataView(dtRace, "", "Code", DataViewRowState.CurrentRows))
            Me.grdDemographics.ColumnDataViewSet(SU.Fields.stdRace4th.ToString, New DataView(dtRace, "", "Code", DataViewRowState.CurrentRows))
            Me.grdDemographics.ColumnDataViewSet(SU.Fields.stdRace5th.ToString, New DataView(dtRace, "", "Code", DataViewRowState.CurrentRows))

            dtParaprof = New DataTable("Paraprofessional")
            dtParaprof.Columns.Add(New DataColumn("Code", GetType(String)))
            dtParaprof.Columns.Add(New DataColumn("Description", GetType(String)))
            dtParaprof.Rows.Add("0", "Not Applicable")
            dtParaprof.Rows.Add("1", "Parapro by ETS")
            dtParaprof.Rows.Add("2", "Workkeys by ACT")
            dtParaprof.Rows.Add("3", "Para Educator by Master Teacher")
            dtParaprof.Rows.Add("4", "Project par by UNL")
            dtParaprof.AcceptChanges()
            dtParaprof.DefaultView.Sort = "Code"
            ' The grid column uses the table's DefaultView sorted by Code. The default text box
            ' below gets a separate DataView with no sort set, which shows rows in the order they
            ' were added.
            Me.grdDemographics.ColumnDataViewSet(SU.Fields.stfParaprof_Assess.ToString, dtParaprof.DefaultView)
            With Me.txtDfltParaprofAss
                .ValueMember = "Code"
                .DisplayMember = "Code"
                .RefFieldName = SU.Fields.dwltext
                ' The key field is the control's own data field, so the picked Code is matched
                ' against the value bound to that text box.
                .KeyFieldName = .DataFieldName
                .SearchDataView = New DataView(dtParaprof)
            End With

            ' Every education code is two characters, so sorting by Code as text gives the same
            ' order as numeric order; for example "09" sorts before "12".
            dtEd = New DataTable("Education")
            dtEd.Columns.Add(New DataColumn("Code", GetType(String)))
            dtEd.Columns.Add(New DataColumn("Description", GetType(String)))
            dtEd.Rows.Add("00", "No High school diploma")
            dtEd.Rows.Add("09", "High school diploma/GED")
            dtEd.Rows.Add("12", "No College Preparation")
            dtEd.Rows.Add("14", "Associate Degree")
            dtEd.Rows.Add("20", "Less Than Bachelors Degree (40 or less semester hours)")
            dtEd.Rows.Add("21", "Less Than Bachelors Degree (41-47 semester hours)")
            dtEd.Rows.Add("22", "Less Than Bachelors Degree (48-59 semester hours)")
            dtEd.Rows.Add("30", "Less Than Bachelors Degree (60 or more semester hours)")
            dtEd.Rows.Add("40", "Bachelors Degree")
            dtEd.Rows.Add("45", "Bachelors Degree plus (< 30 semester hours)")
            dtEd.Rows.Add("48", "Bachelors Degree Plus at Least 30 Gradulate-level hours")
            dtEd.Rows.Add("50", "Masters Degree")
            dtEd.Rows.Add("55", "Masters Degree Plus Hours")
            dtEd.Rows.Add("60", "Education Specialist")
            dtEd.Rows.Add("70", "Doctorate")

            dtEd.AcceptChanges()
            dtEd.DefaultView.Sort = "Code"
            Me.grdDemographics.ColumnDataViewSet(SU.Fields.stfEdAttFac.ToString, dtEd.DefaultView)
            With txtDfltEducation
                .ValueMember = "Code"
                .DisplayMember = "Code"
                .RefFieldName = SU.Fields.dwltext
                .KeyFieldName = .DataFieldName
                .SearchDataView = New DataView(dtEd)
            End With

            ' No AcceptChanges is called here, so both rows stay in the Added state. A new
            ' DataView's default CurrentRows filter still includes Added rows, so No and Yes both
            ' appear.
            dtYesNo = New DataTable("YesNo")
            dtYesNo.Columns.Add(New DataColumn("Code", GetType(String)))
            dtYesNo.Columns.Add(New DataColumn("Description", GetType(String)))
            dtYesNo.Rows.Add("N", "No")
            dtYesNo.Rows.Add("Y", "Yes")

            With txtDfltNSSRS
                .ValueMember = "Code"
                .DisplayMember = "Code"
                .RefFieldName = SU.Fields.dwltext
                .KeyFieldName = .DataFieldName
                .SearchDataView = New DataView(dtYesNo)
            End With

            ' txtDfltNSSRS and txtDfltContract get separate views over the same Yes/No table.
            With txtDfltContract
                .ValueMember = "Code"
                .DisplayMember = "Code"
                .RefFieldName = SU.Fields.dwltext
                .KeyFieldName = .DataFieldName
                .SearchDataView = New DataView(dtYesNo)
            End With

        Catch ex As Exception
            ' A failure in any table is logged, and the lists built after it are not set up.
            MyBase.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    '' Overrides.
    Protected Overrides Sub PrintGrid()
        ' Picks the grid by the active tab. Report Options has no case, so printing from it does
        ' nothing.
        Select Case Me.tcMain.ActiveTab.Key
            Case Me.tpDeductions.Tab.Key
                Me.PrintGrid(grdDeducts)

            Case Me.tpPayCodes.Tab.Key
                Me.PrintGrid(grdPayCodes)

            Case Me.tpPayGroups.Tab.Key
                Me.PrintGrid(grdPayGroups)

            Case Me.tpTaxes.Tab.Key
                Me.PrintGrid(grdTaxes)

            Case Me.tpAssignments.Tab.Key
                Me.PrintGrid(grdAssignments)

            Case Me.tpDemographics.Tab.Key
                Me.PrintGrid(grdDemographics)

            Case Me.tpUpdateDates.Tab.Key
                Me.PrintGrid(grdUpdateDates)

            Case Me.tpPermittedValues.Tab.Key
                Me.PrintGrid(grdPermittedValues)

        End Select
    End Sub

    '' SHOULD BE CALLED BY CHILD CLASS. HANDLES SOME SPECIFIC TOOLS BAR OPTIONS FROM STANDARD MAINTENANCE SCREEN.
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            ' MaintSave runs for every tool. A Cancel stops every tool except CreateReportFile,
            ' which still goes on to export.
            If Me.MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel AndAlso e.Tool.Key <> frmMaint.Tools.CreateReportFile.ToString Then Exit Sub

            Select Case e.Tool.Key
                Case frmMaint.Tools.CreateReportFile.ToString
                    With Me.dlgReportToDisk
                        ' The file dialog is shared by all three reports, so each case resets all
                        ' four properties to keep an earlier report's name or filter from carrying
                        ' over.
                        .DefaultExt = "tab"
                        .Filter = "tab (tab separated values)|*.tab|All Files|*.*"
                        .FilterIndex = 1
                        .FileName = "MissingIDs.tab"

                        '' if ok, save report to slected file.
                        If .ShowDialog() = Windows.Forms.DialogResult.OK Then Me.CreateMissingStaffID(Me.dlgReportToDisk.FileName)

                    End With

                Case frmMaint.Tools.CreateReportFile2.ToString
                    With Me.dlgReportToDisk
                        .DefaultExt = "tab"
                        .Filter = "tab (tab separated values)|*.tab|All Files|*.*"
                        .FilterIndex = 1
                        ' The suggested name is the district number text followed by
                        ' "_Staff_Demographics.tab". An empty district number gives
                        ' "_Staff_Demographics.tab".
                        .FileName = Me.txtCountyDistrictNumber.Text & "_Staff_Demographics.tab"

                        '' if ok, save report to slected file.
                        If .ShowDialog() = Windows.Forms.DialogResult.OK Then Me.CreateDemographics(Me.dlgReportToDisk.FileName)

                    End With

                Case frmMaint.Tools.CreateReportFile3.ToString
                    With Me.dlgReportToDisk
                        .DefaultExt = "tab"
                        .Filter = "tab (tab separated values)|*.tab|All Files|*.*"
                        .FilterIndex = 1
                        ' Same pattern as the demographics report, with
                        ' "_Staff_Position_Assignments.tab" after the district number.
                        .FileName = Me.txtCountyDistrictNumber.Text & "_Staff_Position_Assignments.tab"

                        '' if ok, save report to slected file.
                        If .ShowDialog() = Windows.Forms.DialogResult.OK Then Me.CreateAssignment(Me.dlgReportToDisk.FileName)

                    End With

                Case frmMaint.Tools.Generate.ToString
                    ' Generate does its own save and validation before running the stored
                    ' procedure.
                    Me.Generate()

            End Select
        Catch ex As Exception
            MyBase.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        End Try
    End Sub

    '' Creates a file of the staff missing a staff ID.
    Private Sub CreateMissingStaffID(ByVal FileName As String)
        ' Writes staff rows found by the @MissingStaffID search to a tab-separated file, one line
        ' per row, sorted by last name.
        Dim dvDemographics As DataView
        Dim fs As IO.FileStream
        Dim intRowNumber As Integer
        Dim strendYear, strtextDelimiter, strDistrictNumber, strTabDelimiter As String
        Dim srStreamWriter As IO.StreamWriter
        Dim drvDemographics As DataRowView

        Try
            ' StaffMultipleJoinSearch is run with @MissingStaffID set to True. The export reads
            ' this fresh result, not the Demographics grid.
            dvDemographics = Me.BusLayer.GetDataView(SU.Procedures.Search.StaffMultipleJoinSearch.ToString, "@MissingStaffID", True)

            '' make sure there's at least one row.
            If dvDemographics.Count = 0 Then
                MessageBox.Show("There is no data to export", NortaNix.SystemSettings.ApplicationTitle)
                Exit Sub
            End If

            ' The file is ordered by last name only, so staff with the same last name follow the
            ' search's own order.
            dvDemographics.Sort = SU.Fields.stfLastName.ToString

            Me.FormBusy(True, "Creating report file...")

            strtextDelimiter = Chr(34)
            strTabDelimiter = vbTab
            ' A fiscal year CDate cannot read throws here, before the file exists. It is logged by
            ' the last Catch, and no file is written.
            strendYear = CDate("6/30/" & Me.txtFiscalYearEnd.TextBoxText).ToString("yyyy-MM-dd")
            strDistrictNumber = strtextDelimiter & Me.txtCountyDistrictNumber.TextBoxText & strtextDelimiter

            '' initialize row counter.
            intRowNumber = 0

            '' create file.
            fs = IO.File.Create(FileName)
            ' Creating and closing the file first truncates any existing file and makes permission
            ' or path failures surface here. The StreamWriter then reopens the file by name and
            ' overwrites it.
            fs.Close()

            '' create a new stream writer.
            srStreamWriter = New IO.StreamWriter(FileName)

            Using srStreamWriter

                For Each drvDemographics In dvDemographics
                    intRowNumber += 1

                    ' Seven fields per line, in this order: employee number, last name, first
                    ' name, stfMI, MiddleInitial, SSN, and the hr_recnt_hst_date date as
                    ' yyyy-MM-dd. Text fields are quoted only when they are non-empty.
                    srStreamWriter.WriteLine(SnapText(drvDemographics.Row, SU.Fields.stfEmployeeNo) _
                                           & strTabDelimiter & SnapText(drvDemographics.Row, SU.Fields.stfLastName) _
                                           & strTabDelimiter & SnapText(drvDemographics.Row, SU.Fields.stfFirstName) _
                                           & strTabDelimiter & SnapText(drvDemographics.Row, SU.Fields.stfMI) _
                                           & strTabDelimiter & SnapText(drvDemographics.Row, "MiddleInitial") _
                                           & strTabDelimiter & SnapText(drvDemographics.Row, SU.Fields.stfSocSecNumber) _
                                           & strTabDelimiter & EVDEREL.EVDERELDates.Format(drvDemographics.Item(SU.Fields.hr_recnt_hst_date.ToString), "yyyy-MM-dd"))
                Next

                '' close the stream writer.
                srStreamWriter.Close()

            End Using
            ' The status message is shown only after every row has been written.
            MyBase.StatusMessage(FileName & " created.")
        Catch ex As Security.SecurityException
            ' Security and access failures both give the same rights message. Other IO errors show
            ' their own message, and anything else is logged.
            MessageBox.Show("You don't have rights to create this file.", NortaNix.SystemSettings.ApplicationTitle)
        Catch ex As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", NortaNix.SystemSettings.ApplicationTitle)
        Catch ex As IO.IOException
            MessageBox.Show(ex.Message, NortaNix.SystemSettings.ApplicationTitle)
        Catch ex As Exception
            MyBase.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' A Finally block runs on Exit Sub too, so the busy state is also cleared after the
            ' no-data message.
            MyBase.FormBusy(False)
        End Try
    End Sub

    '' EVENT HANDLERS.
#Region "Staff Position Assignments!"

    '' Handles saves done.
    Private Sub dcAssignments_SaveDone(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.UpdateEventArgs) Handles dcAssignments.SaveDone
        ' Dirty flags are cleared only after a clean save. The grid is shown again and the base
        ' SaveDone always runs.
        If e.ErrorNumber = 0 Then
            ' Both dirty flags are cleared, so the save button turns off for the main control as
            ' well as the assignments control.
            Me.dcAssignments.DataIsChanged = False
            Me.dcMainDataControl.DataIsChanged = False
            ' Grid control properties are reapplied from the business layer after rows were saved.
            Me.BusLayer.SetControlProperties(Me.grdAssignments)

        End If
        Me.grdAssignments.Visible = True

        MyBase.SaveDone(e)
    End Sub

    ' Creates a file of the Staff Position Assignmen.
    Private Sub CreateAssignment(ByVal FileName As String)
        ' Writes one tab-separated line per assignment child row for each staff parent row,
        ' ordered by staff ID.
        Dim dvAssignment As DataView
        Dim fs As IO.FileStream
        Dim intRowNumber As Integer
        Dim strendYear, strtextDelimiter, strDistrictNumber, strTabDelimiter As String
        Dim srStreamWriter As IO.StreamWriter
        Dim datarowChildArray As DataRow()
        Dim drvAssignment As DataRowView
        Dim drChild As DataRow
        Dim strLeaveDate As String

        Try
            ' Makes sure dcAssignments is wired even if the Assignments tab was never opened, then
            ' runs DataFind before its EditDataSet is read.
            Me.SetTabBusinessLayer(Me.tpAssignments.Tab.Key)
            Me.dcAssignments.DataFind()

            '' make sure there's at least one row.
            If Me.dcAssignments.EditDataSet.Tables(0).Rows.Count = 0 Then
                ' The check uses the table's raw row count before any view is built.
                MessageBox.Show("There is no data to export", NortaNix.SystemSettings.ApplicationTitle)
                Exit Sub
            End If

            Me.FormBusy(True, "Creating report file...")

            ' The CurrentRows filter leaves out rows marked deleted. The view is sorted by staff
            ' ID text.
            dvAssignment = New DataView(Me.dcAssignments.EditDataSet.Tables(0), "", SU.Fields.stfStaffNoID.ToString, DataViewRowState.CurrentRows)
            fs = IO.File.Create(FileName)
            fs.Close()

            strDistrictNumber = Me.txtCountyDistrictNumber.TextBoxText
            ' This parse comes after the file was created above. A year CDate cannot read throws
            ' here, is logged, and leaves that empty file in place.
            strendYear = CDate("6-30-" & txtFiscalYearEnd.TextBoxText).ToString("yyyy-MM-dd")
            strtextDelimiter = Chr(34)			'Put double quotes around the String value fields
            strTabDelimiter = vbTab

            '' initialize row counter.
            intRowNumber = 0

            '' create a new stream writer.
            srStreamWriter = New IO.StreamWriter(FileName)
            Using srStreamWriter

                For Each drvAssignment In dvAssignment
                    ' Assignments come from the "EmployeeKeyRelation" child rows. A staff row with
                    ' no children writes nothing.
                    datarowChildArray = drvAssignment.Row.GetChildRows("EmployeeKeyRelation")
                    For Each drChild In datarowChildArray
                        strLeaveDate = ""
                        ' DBNull leave dates become an empty field; any other value is written as
                        ' yyyy-MM-dd.
                        If drChild.Item(SU.Fields.stfDateLeave.ToString) IsNot DBNull.Value Then strLeaveDate = CDate(drChild.Item(SU.Fields.stfDateLeave.ToString)).ToString("yyyy-MM-dd")
                        intRowNumber += 1
                        srStreamWriter.WriteLine(intRowNumber.ToString _
                                                & strTabDelimiter & strtextDelimiter & EVDEREL.EVDERELStrings.StringValue(drChild, SU.Fields.stfCtyDistNo.ToString) & strtextDelimiter _
                                                & strTabDelimiter & strtextDelimiter & EVDEREL.EVDERELStrings.StringValue(drChild, SU.Fields.permvalDescriptUnique.ToString) & strtextDelimiter _
                                                & strTabDelimiter & strtextDelimiter & EVDEREL.EVDERELStrings.StringValue(drvAssignment.Row, SU.Fields.stfStaffNoID.ToString) & strtextDelimiter _
                                                & strTabDelimiter & strtextDelimiter & EVDEREL.EVDERELStrings.StringValue(drvAssignment.Row, SU.Fields.stfLastName.ToString) & strtextDelimiter _
                                                & strTabDelimiter & strtextDelimiter & EVDEREL.EVDERELStrings.StringValue(drvAssignment.Row, SU.Fields.stfFirstName.ToString) & strtextDelimiter _
                                                & strTabDelimiter & strtextDelimiter & EVDEREL.EVDERELStrings.StringValue(drvAssignment.Row, SU.Fields.stfMI.ToString) & strtextDelimiter _
                                                & strTabDelimiter & strtextDelimiter & EVDEREL.EVDERELStrings.StringValue(drvAssignment.Row, "MiddleInitial") & strtextDelimiter _
                                                & strTabDelimiter & strtextDelimiter & EVDEREL.EVDERELStrings.StringValue(drvAssignment.Row, SU.Fields.stfTabNoID.ToString) & strtextDelimiter _
                                                & strTabDelimiter & strDistrictNumber _
                                                & strTabDelimiter & strtextDelimiter & EVDEREL.EVDERELStrings.StringValue(drChild, SU.Fields.per_deflt_val.ToString) & strtextDelimiter _
                                                & strTabDelimiter & EVDEREL.EVDERELNumbers.IntegerValue(drChild, SU.Fields.stfAssignHours.ToString).ToString _
                                                & strTabDelimiter & EVDEREL.EVDERELDates.DateValue(drChild, SU.Fields.dwltf_startdate.ToString, False, False).ToString("yyyy-MM-dd") _
                                                & strTabDelimiter & strLeaveDate _
                                                & strTabDelimiter & strendYear)

                    Next
                Next

                '' close the stream writer.
                srStreamWriter.Close()

            End Using
            ' The status message is shown only after every parent and child row has been written.
            MyBase.StatusMessage(FileName & " created.")
        Catch ex As Security.SecurityException
            MessageBox.Show("You don't have rights to create this file.", NortaNix.SystemSettings.ApplicationTitle)
        Catch ex As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", NortaNix.SystemSettings.ApplicationTitle)
        Catch ex As IO.IOException
            MessageBox.Show(ex.Message, NortaNix.SystemSettings.ApplicationTitle)
        Catch ex As Exception
            MyBase.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            MyBase.FormBusy(False)
        End Try
    End Sub

    '' Handles initializing row events for the grid.
    Private Sub grdAssignments_InitializeRow(ByVal SENDER As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles grdAssignments.InitializeRow
        ' Band 1 is the child assignment band. A null stfCtyDistNo there is filled with the form's
        ' district number when the row is initialized, and values already present are left alone.
        Try
            '' set county code from district to assignment if null.
            If e.Row.Band.Index = 1 AndAlso e.Row.Cells(SU.Fields.stfCtyDistNo.ToString).Value Is DBNull.Value Then e.Row.Cells(SU.Fields.stfCtyDistNo.ToString).Value = txtCountyDistrictNumber.TextBoxText

        Catch ex As Exception
            MyBase.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
#End Region

#Region "Evaluations!"

    '' Handles saves done.
    Private Sub dcDemographics_SaveDone(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.UpdateEventArgs) Handles dcDemographics.SaveDone
        ' Clears both dirty flags only when the save reported no error. Unlike the assignments
        ' handler, it neither reapplies grid properties nor changes visibility.
        If e.ErrorNumber = 0 Then
            Me.dcDemographics.DataIsChanged = False
            Me.dcMainDataControl.DataIsChanged = False

        End If

        ' The base SaveDone runs whether the save succeeded or not.
        MyBase.SaveDone(e)
    End Sub
#End Region

    '' OVERRIDES.
#Region "Menu Items!"

    '' GENERATES PAY GROUP, DEDUCTIONS, PAYCODES AND TAX INFORMATION.
    Private Sub Generate()

        Try
            Dim dc As String
            Dim urspResults As NortaNix.UpdateResults

            ' Remembers the active tab's data group, because validating switches DataGroup to the
            ' main group.
            dc = Me.dcMainDataControl.DataGroup

            '' save last entry.
            If Me.MaintSave(True, True, False) = Windows.Forms.DialogResult.Cancel Then Exit Sub

            '' validate generate tab.
            If dc = Me.dcMainDataControl.MainDataGroup Then
                ' On Report Options itself, validation failing simply stops the run.
                If Not Me.dcMainDataControl.DataValidate() Then Exit Sub

            Else
                '' set to main dc.
                Me.dcMainDataControl.DataGroup = Me.dcMainDataControl.MainDataGroup

                '' if it fails, go to ReportOptions and dispaly.
                If Not Me.dcMainDataControl.DataValidate() Then
                    ' On failure, the user is moved to Report Options and validation runs again in
                    ' tooltip mode to show the problems there. DataGroup is left on the main group
                    ' to match that tab.
                    Me.tcMain.SelectedTab = Me.tpReportOptions.Tab
                    Me.dcMainDataControl.DataValidate(NortaNix.SearchSelection.ValidationTooltip)
                    Exit Sub

                Else
                    '' set back to original dc.
                    Me.dcMainDataControl.DataGroup = dc

                End If
            End If

            Me.FormBusy(True, "Generating report...")
            ' NEStaffGenerate receives only the current user's key, cast to Integer. The returned
            ' UpdateResults is read straight after the call.
            urspResults = Me.BusLayer.AsyncExecuteStoredProcedure(SU.Procedures.Process.NEStaffGenerate.ToString, _
                                                                 New SqlClient.SqlParameter("@CurrentUserKey", CType(SystemSettings.CurrentUserKey, Integer)))
            ' Busy is cleared before the status is shown. The Finally block clears it again only
            ' if a path left it set.
            Me.FormBusy(False, "")

            ' display save status.
            If urspResults.ErrorNumber = 0 Then
                MyBase.StatusMessage("Data was generated successfully.")

                '' if on the demographics tab, refresh grid.
                If Me.dcMainDataControl.DataGroup = Me.tpDemographics.Tab.Key Then Me.dcDemographics.SearchDataViewRefresh(True)

            Else
                ' On failure the procedure's ResultMessage is passed as detail to the status
                ' message.
                MyBase.StatusMessage("Generate was unsuccessful", True, urspResults.ResultMessage)

            End If

        Catch ex As Exception
            MyBase.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")

        Finally
            '' make sure form is not busy.
            If MyBase.FormIsBusy Then MyBase.FormBusy(False, "")

        End Try
    End Sub

    '' Creates a file of the Demographics.
    Private Sub CreateDemographics(ByVal FileName As String)
        ' Writes the Demographics grid's data as a tab-separated file after a fresh refresh and a
        ' grid validation pass.
        Dim dvDemographics As DataView
        Dim fs As IO.FileStream
        Dim intRowNumber As Integer
        Dim strendYear, strtextDelimiter, strDistrictNumber, strTabDelimiter As String
        Dim srStreamWriter As IO.StreamWriter
        Dim drvDemographics As DataRowView

        Try
            ' Wires and refreshes the Demographics tab first, so the export reads current rows
            ' even if the tab was never opened.
            Me.SetTabBusinessLayer(Me.tpDemographics.Tab.Key)
            Me.dcDemographics.SearchDataViewRefresh(True)
            ' Sorted by first name, then middle initial: for example Ann B, then Ann C, then Bob
            ' A. The CurrentRows filter leaves out deleted rows.
            dvDemographics = New DataView(Me.dcDemographics.SearchDataView.Table, "", SU.Fields.stfFirstName.ToString & "," & SU.Fields.stfMI.ToString, DataViewRowState.CurrentRows)

            '' make sure there's at least one row.
            If dvDemographics.Count = 0 Then
                MessageBox.Show("There is no data to export", NortaNix.SystemSettings.ApplicationTitle)
                Exit Sub
            End If

            '' make sure the data is valid.
            If Not Me.grdDemographics.Validate(NortaNix.SearchSelection.ValidationTooltip) Then
                ' Validation runs before the file is created, so a failing grid leaves no file on
                ' disk.
                MyBase.StatusMessage("Data failed validation.")
                Exit Sub
            End If

            Me.FormBusy(True, "Creating report file...")

            strtextDelimiter = Chr(34)
            strTabDelimiter = vbTab
            ' As in the missing-ID report, a bad fiscal year throws before any file is created.
            strendYear = CDate("6/30/" & Me.txtFiscalYearEnd.TextBoxText).ToString("yyyy-MM-dd")
            strDistrictNumber = strtextDelimiter & Me.txtCountyDistrictNumber.TextBoxText & strtextDelimiter

            '' initialize row counter.
            intRowNumber = 0

            '' create file.
            fs = IO.File.Create(FileName)
            fs.Close()

            '' create a new stream writer.
            srStreamWriter = New IO.StreamWriter(FileName)

            Using srStreamWriter

                For Each drvDemographics In dvDemographics
                    intRowNumber += 1

                    ' There are 26 fields per line. The district number is always quoted, text
                    ' fields are quoted only when non-empty, Hispanic and under-contract are
                    ' written as 1 or 2, the contract date as yyyy-MM-dd, and the six experience
                    ' counts as integers, followed by the June 30 year end.
                    srStreamWriter.WriteLine(intRowNumber.ToString _
                                           & strTabDelimiter & strDistrictNumber _
                                           & strTabDelimiter & SnapText(drvDemographics.Row, SU.Fields.stfStaffNoID) _
                                           & strTabDelimiter & SnapText(drvDemographics.Row, SU.Fields.stfLastName) _
                                           & strTabDelimiter & SnapText(drvDemographics.Row, SU.Fields.stfFirstName) _
                                           & strTabDelimiter & SnapText(drvDemographics.Row, SU.Fields.stfMI) _
                                           & strTabDelimiter & SnapText(drvDemographics.Row, "MiddleInitial") _
                                           & strTabDelimiter & SnapText(drvDemographics.Row, SU.Fields.stfTabNoID) _
                                           & strTabDelimiter & SnapText(drvDemographics.Row, SU.Fields.stfSocSecNumber) _
                                           & strTabDelimiter & SnapBit(drvDemographics.Row, SU.Fields.stfHispanic) _
                                           & strTabDelimiter & SnapText(drvDemographics.Row, SU.Fields.stdRace1st) _
                                           & strTabDelimiter & SnapText(drvDemographics.Row, SU.Fields.stdRace2nd) _
                                           & strTabDelimiter & SnapText(drvDemographics.Row, SU.Fields.stdRace3rd) _
                                           & strTabDelimiter & SnapText(drvDemographics.Row, SU.Fields.stdRace4th) _
                                           & strTabDelimiter & SnapText(drvDemographics.Row, SU.Fields.stdRace5th) _
                                           & strTabDelimiter & SnapText(drvDemographics.Row, SU.Fields.stfEdAttFac) _
                                           & strTabDelimiter & SnapText(drvDemographics.Row, SU.Fields.stfParaprof_Assess) _
                                           & strTabDelimiter & SnapBit(drvDemographics.Row, SU.Fields.stfUnderContract) _
                                           & strTabDelimiter & EVDEREL.EVDERELDates.Format(drvDemographics.Item(SU.Fields.stfContractDate.ToString), "yyyy-MM-dd") _
                                           & strTabDelimiter & EVDEREL.EVDERELNumbers.IntegerValue(drvDemographics.Row, SU.Fields.stfYrsExpDistrict.ToString).ToString _
                                           & strTabDelimiter & EVDEREL.EVDERELNumbers.IntegerValue(drvDemographics.Row, SU.Fields.stfYrsExpNebraska.ToString).ToString _
                                           & strTabDelimiter & EVDEREL.EVDERELNumbers.IntegerValue(drvDemographics.Row, SU.Fields.stfYrsExpOutOfState.ToString).ToString _
                                           & strTabDelimiter & EVDEREL.EVDERELNumbers.IntegerValue(drvDemographics.Row, SU.Fields.stfYrsExpNonPublic.ToString).ToString _
                                           & strTabDelimiter & EVDEREL.EVDERELNumbers.IntegerValue(drvDemographics.Row, SU.Fields.stfYrsExpTotal.ToString).ToString _
                                           & strTabDelimiter & EVDEREL.EVDERELNumbers.IntegerValue(drvDemographics.Row, SU.Fields.stfYrsExpAdmin.ToString).ToString _
                                           & strTabDelimiter & strendYear)
                Next

                '' close the stream writer.
                srStreamWriter.Close()

            End Using
            MyBase.StatusMessage(FileName & " created.")
        Catch ex As Security.SecurityException
            MessageBox.Show("You don't have rights to create this file.", NortaNix.SystemSettings.ApplicationTitle)
        Catch ex As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", NortaNix.SystemSettings.ApplicationTitle)
        Catch ex As IO.IOException
            MessageBox.Show(ex.Message, NortaNix.SystemSettings.ApplicationTitle)
        Catch ex As Exception
            MyBase.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            MyBase.FormBusy(False)
        End Try
    End Sub

    '' returns "1" for a true value, "2" otherwise.
    Private Function SnapBit(ByVal dr As DataRow, ByVal datafield As SU.Fields) As String
        ' Any value that BooleanValue does not return as True, including a false value, gives "2".
        If EVDEREL.EVDERELMisc.BooleanValue(dr, datafield.ToString) Then Return "1"
        Return "2"
    End Function

    ''' <summary>
    ''' The enum member's name is the column name; for example stfLastName reads column
    ''' "stfLastName".
    ''' </summary>
    Private Function SnapText(ByVal dr As DataRow, ByVal datafield As SU.Fields) As String
        Return SnapText(EVDEREL.EVDERELStrings.StringValue(dr, datafield.ToString))
    End Function

    ''' <summary>
    ''' Used for columns with no SU.Fields member, such as "MiddleInitial".
    ''' </summary>
    Private Function SnapText(ByVal dr As DataRow, ByVal datafield As String) As String
        Return SnapText(EVDEREL.EVDERELStrings.StringValue(dr, datafield))
    End Function

    '' puts double quotes around non-empty text.
    Private Function SnapText(ByVal strText As String) As String
        ' In VB, Nothing compares equal to "", so a null or empty value comes back unquoted and
        ' the field is just two adjacent tabs.
        If strText = "" Then Return strText
        ' Non-empty text is wrapped in quotes, so Smith becomes "Smith" with the quotes. The text
        ' inside is left as it is.
        Return """" & strText & """"
    End Function

    '' Handles the import tools.
    Protected Overrides Sub FileImport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        ' Import2 imports assignments and Import imports permitted values. Any other tool key is
        ' ignored.
        Select Case e.Tool.Key
            Case frmMaint.Tools.Import2.ToString
                Me.ImportAssignments()
            Case frmMaint.Tools.Import.ToString
                Me.ImportPermittedValues()
        End Select

    End Sub
    ''' <summary>
    ''' Runs the shared file-import dialog for Staff Position Assignments, built from the
    ''' Assignments grid's child-band columns, then reloads the grid.
    ''' </summary>
    Private Sub ImportAssignments()
        Dim dsImport As Business.dsImport
        Dim dcdImport As SasControls.suCustomDialog2
        Dim ufsiSpecifications As frmSuFileImport
        Dim gecColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Try

            ' Pending edits are saved first, and a Cancel ends the import.
            If Me.MaintSave(True, False, False) = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ' The Assignments data control is wired and loaded so grdAssignments has its band
            ' layout before its columns are read.
            Me.SetTabBusinessLayer(Me.tpAssignments.Tab.Key)
            dcAssignments.DataFind()


            'ask user if they want to import
            dcdImport = New SasControls.suCustomDialog2
            With dcdImport
                .FormMessage = "Continue import files?" & Environment.NewLine & _
                               "Select ""Overwrite"" to clear all records and import new data." & Environment.NewLine & _
                               "Select ""Update"" to update existing records and add new ones."
                .FormButtons = New String() {"Overwrite", "Update", "Cancel"}
                .FormText = NortaNix.SystemSettings.ApplicationTitle.ToString
                .ShowDialog()
                ' Because Option Compare Text is on, this match is case-insensitive. The chosen
                ' button text is passed on to the import form.
                If .OptionSelected = "Cancel" Then Exit Sub
            End With


            ' setup
            dsImport = New Business.dsImport
            FileImportAdditionalValues(dsImport, SU.Fields.yld_dtlfml_lvl.ToString)
            dsImport.ImportSpecificationsAddRow(Me.FormKey, True, Me.FormText, grdAssignments.DataTableName.ToString)
            ' Only band 1 (assignment) columns that FileImportControls accepts become import
            ' fields. Their required flag comes from FileImportControlRequired below.
            For Each gecColumn In grdAssignments.DisplayLayout.Bands(1).Columns
                If Me.FileImportControls(gecColumn) Then
                    dsImport.ImportSpecificationFieldsAddRow(Me.FileImportControlRequired(grdAssignments, gecColumn), grdAssignments, gecColumn, 0)
                End If
            Next
            Me.ImportEmployeeIDFields(dsImport, -9)
            ' Adds a Staff ID field of Numeric edit type that is not required, since the first
            ' argument is False.
            dsImport.ImportSpecificationFieldsAddRow(False, SU.Tables.LookUpLists.ToString, SU.Fields.stfStaffNoID.ToString, SU.Fields.NoField.ToString, "Staff ID", "", SasControls.EditTypes.Numeric, -5, 10, "", False)
            ufsiSpecifications = New frmSuFileImport
            ' Passes "Overwrite" or "Update" to the import form as its validation information.
            ufsiSpecifications.SetValidationInformation(dcdImport.OptionSelected)
            ufsiSpecifications.HasEntityColumns = True
            ufsiSpecifications.BusLayer = Me.BusLayer
            ufsiSpecifications.Module = Me.Module
            ufsiSpecifications.FormText = "Import Staff Position Assignments"
            ufsiSpecifications.ImportDataset = dsImport
            ufsiSpecifications.SelectParameters = Me.FileImportParameters(True, SU.Tables.PeriodPermittedValues)
            ufsiSpecifications.EmptyDataSet = Me.BusLayer.GetDataSet(SU.Procedures.Select.PeriodPermittedValuesImportSelect.ToString)
            Me.SubFormPermission(ufsiSpecifications)
            ufsiSpecifications.ShowDialog(Me)
            ' The import form is modal, so completion handling and disposal run only after it
            ' closes.
            MyBase.FileImportComplete()
            ufsiSpecifications.Dispose()
            dcdImport.Dispose()


            ' Reloads the assignments so the grid shows what the import wrote.
            Me.dcAssignments.DataFind()
        Catch ex As Exception
            MyBase.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            ' Both dialogs are disposed on error if they were created. Locals not yet assigned are
            ' Nothing and are skipped.
            If ufsiSpecifications IsNot Nothing Then ufsiSpecifications.Dispose()
            If dcdImport IsNot Nothing Then dcdImport.Dispose()
        End Try
    End Sub

    ''overrides;; to use grid control.
    Protected Overrides Function FileImportControlRequired(ByVal grd As SasControls.SuGrid, ByVal col As Infragistics.Win.UltraWinGrid.UltraGridColumn) As Boolean
        ' Only the default value, county-district and unique-description columns are required on
        ' import. Every other column is optional.
        Select Case col.Key
            Case SU.Fields.per_deflt_val.ToString, SU.Fields.stfCtyDistNo.ToString, SU.Fields.permvalDescriptUnique.ToString
                Return True
            Case Else
                Return False
        End Select
    End Function


    Private Sub ImportPermittedValues()

        Try
            ' The AndAlso skips MaintSave when the Permitted Values tab is active, so the save
            ' prompt comes up only from other tabs.
            Dim urspResults As NortaNix.UpdateResults

            '' make sure current tab is valid
            If Me.tcMain.ActiveTab.Key <> Me.tpPermittedValues.Tab.Key AndAlso Me.MaintSave(True, False, False) = Windows.Forms.DialogResult.Cancel Then Exit Sub

            If MessageBox.Show("Do you want to import Assignment Codes?", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            ' Busy is set only after the user says Yes to the confirmation.
            Me.FormBusy(True, "Importing Assignment Codes...")

            '' return values
            urspResults = CType(Me.BusLayer, Business.Payroll).ImportNEPermittedValues(IO.Path.Combine(Application.StartupPath, "NSSRSCodes.AR"))
            ' The codes file NSSRSCodes.AR is read from the application's startup folder. If
            ' BusLayer is not a Business.Payroll, the cast throws and the error is logged.
            Me.FormBusy(False, "")

            ' display save status.
            If urspResults.ErrorNumber = 0 Then
                MyBase.StatusMessage("Data was imported successfully.")
            Else
                MyBase.StatusMessage("Import was unsuccessful", True, urspResults.ResultMessage)
            End If

            'refresh grid
            Me.dcPermittedValues.Parameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.ColCode.ToString, SU.Fields.per_deflt_val.ToString)}
            ' The grid is refreshed whether the import succeeded or not.
            Me.dcPermittedValues.SearchDataViewRefresh()

        Catch ex As Exception
            MyBase.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            '' make sure form is not busy.
            If MyBase.FormIsBusy Then MyBase.FormBusy(False, "")
        End Try

    End Sub
#End Region

#Region "Control Events!"

    ''' <summary>
    ''' Acts only while both education boxes are empty. Checked makes both not required, unchecked
    ''' marks both as required fields, and any text in either box leaves validation untouched.
    ''' Exceptions are caught without logging.
    ''' </summary>
    Private Sub chkHrEducation_CheckStateChangedByUser(ByVal Sender As Object, ByVal e As System.EventArgs) Handles chkHrEducation.CheckStateChangedByUser
        Try

            If txtEducation.TextBoxText = "" AndAlso txtDfltEducation.TextBoxText = "" Then
                If chkHrEducation.Checked = True Then
                    txtEducation.ValidationChange("", "", SasControls.ValidationCodes.NotRequired)
                    txtDfltEducation.ValidationChange("", "", SasControls.ValidationCodes.NotRequired)
                Else
                    txtEducation.ValidationChange("This is a required field.", "", SasControls.ValidationCodes.NotValid)
                    txtDfltEducation.ValidationChange("This is a required field.", "", SasControls.ValidationCodes.NotValid)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    '' Permitted values saved.
    Private Sub dcPermittedValues_SaveDone(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.UpdateEventArgs) Handles dcPermittedValues.SaveDone
        ' Refreshes the view with the same "@ColCode" parameter, hands the result to the base,
        ' then clears the main dirty flag whatever ErrorNumber was.
        Try
            '' refresh.
            Me.dcPermittedValues.Parameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" & SU.Fields.ColCode.ToString, SU.Fields.per_deflt_val.ToString)}
            Me.dcPermittedValues.SearchDataViewRefresh()

            MyBase.SaveDone(e.ErrorNumber, e.Message, e.ErrorDetail)

            Me.dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            MyBase.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub


    '' Update dates saved.
    Private Sub dcdcUpdateDates_SaveDone(ByVal Sender As Object, ByVal e As JalnoRen.SasControls.UpdateEventArgs) Handles dcUpdateDates.SaveDone
        ' Same order as the permitted-values handler: refresh, report to the base, then clear the
        ' main dirty flag regardless of errors.
        Try
            '' refresh.
            Me.dcUpdateDates.SearchDataViewRefresh()

            MyBase.SaveDone(e.ErrorNumber, e.Message, e.ErrorDetail)

            Me.dcMainDataControl.DataIsChanged = False
        Catch ex As Exception
            MyBase.LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

#End Region

#End Region

End Class
