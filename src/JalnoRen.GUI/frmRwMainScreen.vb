' This is the main report-writer screen: a grid of report groups drives a second grid of reports,
' and toolbar tools, keyboard shortcuts and grid events route the active rows to designer, wizard,
' run, field, export, import, category and default-settings forms. Activating a group row reloads
' the report grid for that group, so most actions read both grids and expect a group row whenever
' a report row is active. Forms that should have one instance are created only when ShowLoadedForm
' returns False. Exceptions in most handlers go to LogError instead of propagating. Option Compare
' Text makes every tool-key string comparison below case-insensitive.
Option Compare Text

Imports JalnoRen.Business
Imports EVDEREL.EVDERELNumbers
Imports EVDEREL.EVDERELMisc
Imports EVDEREL.EVDERELControl
Imports NortaNix

''' <summary>
''' Marked not CLS-compliant, so the compiler does not warn about non-compliant types exposed
''' through this public form's members.
''' </summary>
<CLSCompliant(False)> _
Public Class frmRwMainScreen

#Region " Windows Form Designer generated code "

	''' <summary>
	''' InitializeComponent builds the designer controls, so any setup that touches grids or
	''' toolbars must come after it.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' fImport stays Nothing when ShowLoadedForm finds an import form already loaded, so no second
    ''' one opens. A form shown with ShowDialog is not disposed on close, which is why Dispose is
    ''' called once the dialog returns.
    ''' </summary>
    Protected Overrides Sub FileImport(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            Dim fImport As frmRwReportImport = Nothing
            If Not ShowLoadedForm(SU.Forms.frmRwReportImport.ToString) Then
                fImport = New frmRwReportImport
            End If
            If Not fImport Is Nothing Then
                fImport.FormPermission = FormPermission
                fImport.ShowDialog(Me)
                fImport.Dispose()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Matches the clicked tool's key against enum member names. A key that matches no branch does
    ''' nothing.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            Dim ClickedTool As String = e.Tool.Key

            If ClickedTool = Tools.Execute.ToString Then
                Execute()
            ElseIf ClickedTool = Tools.Edit.ToString Then
                ReportEdit(False)
            ElseIf ClickedTool = Tools.Export.ToString Then
                Dim fExport As frmRwReportExport = Nothing
                ' This follows the same single-instance pattern as import, but the form is shown
                ' modeless, so it is not disposed here.
                If Not ShowLoadedForm(SU.Forms.frmRwReportExport.ToString) Then
                    fExport = New frmRwReportExport
                End If
                If Not fExport Is Nothing Then
                    fExport.FormPermission = FormPermission
                    fExport.Show()
                End If
            ElseIf ClickedTool = Tools.ReportWizard.ToString Then
                ReportWizard()
            ElseIf ClickedTool = Tools.Tree.ToString Then
                ' The Tree tool needs an active group row. Its ViewGroupKey builds both the
                ' view-group details and the formulas objects handed to the field form, which is
                ' then shown modally and disposed.
                If Not grdReportGroups.ActiveRow Is Nothing Then
                    Dim ViewGroupKey As Integer = CInt(grdReportGroups.ActiveRow.Cells(SU.Fields.ViewGroupKey.ToString).Value)
                    Dim ViewGroupDetailsClass As New clsRwViewGroupDetails(ViewGroupKey)
                    Dim FormulasClass As New clsRwFormulas(ViewGroupKey)
                    Dim FieldForm As New frmRwFields
                    FieldForm.ViewGroupDetailsClass = ViewGroupDetailsClass
                    FieldForm.FormulasClass = FormulasClass
                    FieldForm.ShowDialog(Me)
                    FieldForm.Dispose()
                End If
            ElseIf ClickedTool = Tools.ReportCategories.ToString Then
                Dim frmReportProperties As frmRwCategories = Nothing
                If Not ShowLoadedForm(SU.Forms.frmRwCategories.ToString) Then
                    frmReportProperties = New frmRwCategories
                End If
                If Not frmReportProperties Is Nothing Then
                    frmReportProperties.FormPermission = FormPermission
                    frmReportProperties.Show()
                End If
            ElseIf ClickedTool = Tools.ReportWriterDefaults.ToString Then
                Dim fDefaults As frmRwDefaultSettings = Nothing
                If Not ShowLoadedForm(SU.Forms.frmRwDefaultSettings.ToString) Then
                    fDefaults = New frmRwDefaultSettings
                End If
                If Not fDefaults Is Nothing Then
                    fDefaults.FormPermission = FormPermission
                    fDefaults.Show()
                End If
            ElseIf ClickedTool = Tools.View.ToString Then
                ' The View tool reuses ReportSearch with a different search procedure and title.
                ReportSearch("View Reports with Images", SU.Procedures.Search.SearchReportDetailsForGroup)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Chooses which row feeds the two-argument overload. With a group row but no report row, it
    ''' forces new-report mode and passes the group row, which carries the ViewGroupKey. For
    ''' example, if group 7 is selected and the report grid is empty, the call becomes
    ''' ReportEdit(True, groupRow).
    ''' </summary>
    Private Sub ReportEdit(ByVal NewReport As Boolean)
        Try
            If grdReportGroups.ActiveRow Is Nothing Then Exit Sub
            If grdReports.ActiveRow Is Nothing Then
                ReportEdit(True, CType(grdReportGroups.ActiveRow.ListObject, DataRowView).Row)
            Else
                ReportEdit(NewReport, CType(grdReports.ActiveRow.ListObject, DataRowView).Row)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Creates a designer only if none is loaded. A new report needs only the ViewGroupKey. An
    ''' existing report gets its ReportKey, a chance to cancel if it was made by the wizard, and
    ''' read-only rights when it is predefined.
    ''' </summary>
    Private Sub ReportEdit(ByVal NewReport As Boolean, ByVal ReportDataRow As DataRow)
        Try
            If Not ShowLoadedForm(SU.Forms.frmRwDesigner.ToString) Then
                Dim fDesign As New frmRwDesigner
                fDesign.FormPermission = FormPermission
                If NewReport Then
                    fDesign.ViewGroupKey = IntegerValue(ReportDataRow, SU.Fields.ViewGroupKey.ToString)
                    fDesign.Show()
                Else
                    If BooleanValue(ReportDataRow, SU.Fields.WizardCreated.ToString) Then
                        If MessageBox.Show("This report was created using a wizard. Changes made through report writer will not be reflected in the wizard.", NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then
                            Exit Sub
                        End If
                    End If
                    fDesign.ReportKey = IntegerValue(ReportDataRow, SU.Fields.ReportKey.ToString)
                    ' With PredefinedReport True and GodMode False this is True And True, so
                    ' ReadOnlyRights is True. In GodMode it is always False.
                    fDesign.ReadOnlyRights = BooleanValue(ReportDataRow, SU.Fields.PredefinedReport.ToString) And (Not NortaNix.SystemSettings.GodMode)
                    fDesign.Show()
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
    ''' <summary>
    ''' Needs an active group row. The wizard receives the business layer and the group key rather
    ''' than a report row.
    ''' </summary>
    Private Sub ReportWizard()
        Try
            If grdReportGroups.ActiveRow Is Nothing Then Exit Sub
            If Not ShowLoadedForm(SU.Forms.frmRwWizard.ToString) Then
                Dim fDesign As New frmRwWizard
                fDesign.FormPermission = FormPermission
                fDesign.BusLayer = BusLayer
                fDesign.ViewGroupKey = CType(grdReportGroups.ActiveRow.Cells(SU.Fields.ViewGroupKey.ToString).Value, Integer)
                fDesign.Show()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' ToolKey is not used. A new-record request behaves like Ctrl+N.
    ''' </summary>
    Protected Overrides Sub RecordNew(ByVal ToolKey As String)
        ReportEdit(True)
    End Sub

    ''' <summary>
    ''' Requires an active report row. The group row is read without a check, relying on a report
    ''' row existing only after a group row has been activated. The report is validated against its
    ''' group before the run form opens.
    ''' </summary>
    Protected Overrides Sub Execute()
        Try
            If grdReports.ActiveRow Is Nothing Then
                MessageBox.Show("You must select a report to run.", NortaNix.SystemSettings.ApplicationTitle)
                Exit Sub
            End If

            Dim ReportKey As Integer = CType(grdReports.ActiveRow.Cells(SU.Fields.ReportKey.ToString).Value, Integer)
            Dim ViewGroupKey As Integer = CType(grdReportGroups.ActiveRow.Cells(SU.Fields.ViewGroupKey.ToString).Value, Integer)

            Dim Report As New clsRwReport(ReportKey)
            Dim cvf As New clsRwValidateFields(ViewGroupKey)
            cvf.ValidateReportFields(Report.ActiveReport, Report.ReportType, False, True, True, False, False, True)
            If cvf.ErrorsExist Then
                ' Yes shows the errors and stops, and Cancel stops. No falls through and runs the
                ' report despite the errors.
                Select Case MessageBox.Show("Report errors detected. View the errors?" & Environment.NewLine & Environment.NewLine & _
                "Otherwise, click No to run the report. (Doing so may take longer, result in [?] fields, or it may not run at all.)", "Report Errors", _
                MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                    Case Windows.Forms.DialogResult.Yes
                        cvf.DisplayErrors(Nothing)
                        Exit Sub
                    Case Windows.Forms.DialogResult.Cancel
                        Exit Sub
                End Select
            End If

            ' The defaults are keyed by this form's FormKey and filled by ReportParametersSet
            ' first. The calls after it supply today-based period values: for example,
            ' PeriodYearNumeric gets the current year, PeriodElapsedDaysEnd gets 0 and
            ' PeriodUserDefinedLength gets 50.
            Dim Defaults As New NortaNix.ReportDefaults(Me.FormKey)
            ReportParametersSet(Defaults)
            Defaults.SetMonthParameter(SU.RwParameterTypes.IncludeMonths, Date.Today)
            Defaults.SetPreviousMonths()
            Defaults.SetValues(SU.RwParameterTypes.PeriodDate, Date.Today)
            Defaults.SetValues(SU.RwParameterTypes.PeriodElapsedDaysEnd, 0)
            Defaults.SetValues(SU.RwParameterTypes.PeriodUserDefinedLength, 50)
            Defaults.SetValues(SU.RwParameterTypes.PeriodYearNumeric, Date.Today.Year)

            ' The run form receives the report key as ParentKey along with the prepared defaults,
            ' and it is shown modeless.
            Dim fX As New frmRwRunReport
            fX.FormPermission = FormPermission
            fX.ParentKey = ReportKey
            fX.ReportDefaults = Defaults
            fX.Show()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    ''' <summary>
    ''' When no report row is active, Exit Function returns the default False, so nothing is
    ''' deleted. It returns True only when the user answers Yes.
    ''' </summary>
    Protected Overrides Function DeleteQuestion() As Boolean
        'Series of if checks to determine whether user wants to delete a record.
        Dim ReportDataRow As DataRow

        If grdReports.ActiveRow Is Nothing Then Exit Function
        ReportDataRow = CType(grdReports.ActiveRow.ListObject, DataRowView).Row

        If MessageBox.Show("Do you want to delete '" & ReportDataRow("ReportName").ToString & "'?", _
         NortaNix.SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Closing this screen brings the master menu back if it is loaded.
    ''' </summary>
    Private Sub frmRwMainScreen_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ShowLoadedForm(frmSuMasterMenu.Name)
    End Sub

    Private Sub frmRwMainScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            dcReports.BusLayer = mBusLayer
            SetBusinessLayer(panInner)
            If Not NortaNix.SystemSettings.Supervisor And Not NortaNix.SystemSettings.GodMode Then
                'don't show the developer fields
                SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Key", NortaNix.SystemSettings.CurrentUserKey)}
            ElseIf NortaNix.SystemSettings.GodMode Then
                SearchParameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@Developer", 1)}
                Me.grdReportGroups.AllowFiltering = True
            End If
            ' Export, Import and Options appear only when CustomerKey is 1 and the Developer flag
            ' is set.
            If NortaNix.SystemSettings.CustomerKey = 1 AndAlso NortaNix.SystemSettings.Developer Then
                Me.barMenu.Tools(Tools.Export.ToString).SharedProps.Visible = True
                Me.barMenu.Tools(Tools.Export.ToString).SharedProps.Caption = "Export Reports..."
                Me.barMenu.Tools(Tools.Import.ToString).SharedProps.Visible = True
                Me.barMenu.Tools(Tools.Import.ToString).SharedProps.Caption = "Import Reports..."
                Me.barMenu.Tools(Tools.Options.ToString).SharedProps.Visible = True
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub

    Private Sub grdReportGroups_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdReportGroups.AfterRowActivate
        Try
            StatusMessage()

            Dim ViewGroupKey As Integer = CType(grdReportGroups.ActiveRow.Cells(SU.Fields.ViewGroupKey.ToString).Value, Integer)
            dcReports.Parameters = New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@ViewGroupKey", ViewGroupKey)}
            dcReports.BatchKey = ViewGroupKey
            dcReports.SearchDataViewRefresh()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Handles only the Delete button. Predefined reports are refused unless in GodMode, and
    ''' wizard-made reports get an extra sentence in the prompt.
    ''' </summary>
    Private Sub grdReports_ButtonClicked(ByVal sender As Object, ByVal e As JalnoRen.SasControls.GridEventArgs) Handles grdReports.ButtonClicked
        Try
            'handles delete
            StatusMessage()
            If e.Operation = SasControls.ButtonPressed.Delete Then
                Dim drv As DataRowView = CType(e.Row.ListObject, DataRowView)

                If CType(drv.Item(SU.Fields.PredefinedReport.ToString), Boolean) And Not NortaNix.SystemSettings.GodMode Then
                    MessageBox.Show("System Reports cannot be deleted.", NortaNix.SystemSettings.ApplicationTitle)
                    Exit Sub
                End If

                Dim sDescription As String = ""
                If CType(drv.Item(SU.Fields.WizardCreated.ToString), Boolean) Then sDescription = "This report was created using a wizard. "
                If MessageBox.Show(sDescription & "Do you want to delete this report?", NortaNix.SystemSettings.ApplicationTitle, _
                   MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ' EditDataSet is pointed at the row's own DataSet before DataDelete. An
                    ' ErrorNumber of 0 counts as success, and any other value shows ResultMessage.
                    dcReports.EditDataSet = drv.Row.Table.DataSet
                    Dim ResultsDescription As NortaNix.UpdateResults = dcReports.DataDelete(drv.Row)
                    If ResultsDescription.ErrorNumber = 0 Then
                        StatusMessage("Record Deleted")
                    Else
                        StatusMessage(ResultsDescription.ResultMessage, True)
                    End If
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Picking a row from the report grid's search runs that report at once.
    ''' </summary>
    Private Sub grdReports_SearchSelected(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdReports.SearchSelected
        StatusMessage()
        Execute()
    End Sub

    ''' <summary>
    ''' A shortcut fires when Ctrl is held, or when the previous key was Ctrl itself. Or evaluates
    ''' both sides, which is harmless here. Any exception in this handler is swallowed without
    ''' logging.
    ''' </summary>
    Protected Overrides Sub FormKeyUp(ByVal LastKey As Windows.Forms.Keys, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If Not e.Handled AndAlso (e.Control Or LastKey = Keys.ControlKey) Then
                Select Case e.KeyCode
                    Case Keys.E : e.Handled = True : Execute()
                    Case Keys.F : e.Handled = True : MainSearch()
                    Case Keys.N : e.Handled = True : ReportEdit(True)
                End Select
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The main data view is refreshed before the loaded flag is recorded.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        dcMainDataControl.SearchDataViewRefresh()
        bolFormDataIsLoaded = FormDataIsLoaded
    End Sub
    Protected Overrides Sub MainSearch()
        ReportSearch("Reports Search", SU.Procedures.Search.SearchReportDetails)
    End Sub

    ''' <summary>
    ''' FormBusy is cleared in Finally, so the early Exit Sub still restores the form.
    ''' </summary>
    Private Sub ReportSearch(ByVal SearchTitle As String, ByVal SearchProcedure As SU.Procedures.Search)
        Dim rowNew As Infragistics.Win.UltraWinGrid.UltraGridRow
        Try
            FormBusy(True, "Search...")

            Dim dr As DataRow = Nothing
            Dim sSearchRtn As NortaNix.SearchSelection
            sSearchRtn = SearchScreen(SearchTitle, False, SearchProcedure.ToString, Nothing, dr)
            If sSearchRtn = NortaNix.SearchSelection.Selected Then
                ' The group row must be activated before the report is searched. Activating it
                ' fires AfterRowActivate, which reloads grdReports with that group's reports, so
                ' the ReportKey lookup runs against the reloaded grid. If the group is not found,
                ' nothing is selected.
                rowNew = grdReportGroups.SearchGrid(grdReportGroups.ColumnIndex("ViewGroupKey"), -1, CInt(dr.Item("ViewGroupKey")))
                If Not rowNew Is Nothing Then
                    grdReportGroups.ActiveRow = rowNew
                    rowNew = grdReports.SearchGrid(grdReports.ColumnIndex("ReportKey"), -1, CInt(dr.Item("ReportKey")))
                    If Not rowNew Is Nothing Then
                        grdReports.ActiveRow = rowNew
                    End If
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False, "")
        End Try
    End Sub

End Class
