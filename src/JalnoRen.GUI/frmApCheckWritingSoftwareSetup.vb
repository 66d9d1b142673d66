' Defines the setup form for an accounts-payable check-writing export layout. The user picks the
' layout on a general tab, then builds it on a wizard tab by picking fields from a field list into
' the sections of a report grid. FormLoad binds the panels to data groups, and FormLoadedDataView
' then limits the search to the current WizardType and loads the field list. The active
' report-grid row, kept in rowMainReportGridActiveRow, drives the field filter, moves, deletes and
' additions, while mintReportKey links editing, saving and file creation. Execute saves first and
' writes a check file only once a positive report key exists.
Option Compare Text

Imports NortaNix.SU
Imports EVDEREL
Imports JalnoRen.SasControls
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Win.UltraWinTabControl
Imports JalnoRen.Business
Imports DataDynamics.ActiveReports
Imports NortaNix
Imports JalnoRen.Interfaces
Imports System.Data.SqlClient

Partial Class frmApCheckWritingSoftwareSetup

#Region " Windows Generated Code "
    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' The general panel and the wizard splitter are registered under different group
            ' names, so that dcMainFields handles the wizard-tab data apart from the main record.
            SetBusinessLayer(panGeneral, tpGeneral.Tab.Key)
            MainPanel = panGeneral
            SetBusinessLayer(splMainReport, tpWizard.Name)
            dcMainFields.MainDataGroup = tpWizard.Name
            ' The search control gets the same WizardType tag as the report-name box.
            txtReportName.Tag = WizardType
            suEntryIDSearch.Tag = txtReportName.Tag

        Catch
            LogError(Err.GetException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try

    End Sub
#End Region

#Region "Form Control"
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            If Me.DesignMode Then Exit Sub

            Dim dr As DataRow

            ' Restricts the main search to layouts whose check software type equals the current
            ' WizardType.
            SearchParameters = New SqlClient.SqlParameter() {New SqlClient.SqlParameter("@" + SU.Fields.CheckSoftwareType.ToString, WizardType.ToString)}

            ' The "AP Vendor Checks" lookup row supplies the report group key that the save passes
            ' on.
            dr = BusLayer.GetDataRow(SU.Procedures.LookUp.LookUpByDescription.ToString, "@Description", "AP Vendor Checks")
            ViewGroupKey = EVDERELNumbers.IntegerValue(dr, SU.Fields.LookUpReportGroup.ToString)

            'Set the List datasources
            grdFields.DataView = BusLayer.GetDataView(SU.Procedures.Select.ApCheckWritingSoftwareFieldsSelect.ToString)

            grdCheckingAccounts.FixPosition()

            ' With no preselected search row the data control runs a plain find; otherwise the row
            ' handed in is loaded.
            If drSearchDataRow Is Nothing Then
                dcMainDataControl.DataFind()
            Else
                LoadSearchDataRow()
            End If

        Catch
            LogError(Err.GetException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' Runs in Finally so the loaded flag is set even if a step above threw and was logged.
            bolFormDataIsLoaded = FormDataIsLoaded
        End Try
    End Sub

    Protected Overrides Sub AddNewAdditional(ByVal e As DataEventArgs)
        ChecksAddNewAdditional(e)
    End Sub

    Protected Overrides Sub DataEdit(ByVal GroupName As String)
        ' Nothing
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        ChecksEditAdditional(e)
    End Sub

    Protected Sub ChecksAddNewAdditional(ByVal e As DataEventArgs)
        Try
            tcMain.SelectedTab = tcMain.Tabs(0)
            dcMainDataControl.DataIsChanged = False
            dcMainFields.DataNew()
            ' A new layout starts with report key 0, and Execute refuses to write a file until a
            ' save gives it a positive key.
            mintReportKey = 0


        Catch
            LogError(Err.GetException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Sub ChecksEditAdditional(ByVal e As DataEventArgs)
        Try
            dcMainFields.DataFind(dcMainDataControl.PrimaryKey)

            ' Only while the CheckLayout column is visible is the grid's initialization cleared
            ' and its control properties reapplied.
            If Not grdWizardReport.ColumnHidden(SU.Fields.CheckLayout.ToString) Then
                grdWizardReport.Initialized = Nothing
                BusLayer.SetControlProperties(grdWizardReport)
            End If

            ' Resizes both bands, section rows in band 0 and field rows in band 1, to the rows now
            ' visible.
            grdWizardReport.ColumnsAutoResize(PerformAutoSizeType.VisibleRows, 0)
            grdWizardReport.ColumnsAutoResize(PerformAutoSizeType.VisibleRows, 1)

            ' Keeps the key of the edited layout for the later save and check-file creation.
            mintReportKey = EVDERELNumbers.IntegerValue(e.SelectedDataRow, SU.Fields.CheckReportKey.ToString)

            grdWizardReport.ActiveRowScrollRegion.Scroll(RowScrollAction.FirstRow)

            MyBase.EditAdditional(e)
        Catch
            LogError(Err.GetException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Protected Overrides Sub ToolClickMove(ByVal e As ToolClickEventArgs)
        ' Only child (field) rows can be moved; section rows have no parent and are ignored.
        If rowMainReportGridActiveRow.HasParent Then
            ToolClickMoveProcess(e.Tool.Key, grdWizardReport, dcMainFields.EditDataSet, rowMainReportGridActiveRow)
        End If
    End Sub

    Private Sub grdWizardReport_AfterRowActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdWizardReport.AfterRowActivate
        ' Every activation refreshes the shared active row that AddField, ToolClickMove and the
        ' field filter read.
        rowMainReportGridActiveRow = grdWizardReport.ActiveRow
        WizardReportRowActivate()
    End Sub

    Private Sub grdWizardReport_ButtonClicked(ByVal sender As Object, ByVal e As GridEventArgs) Handles grdWizardReport.ButtonClicked
        Try
            Select Case e.Operation
                Case ButtonPressed.DeleteItem
                    StatusMessage(Nothing)
                    ' Only field rows can be deleted, and activating the parent afterwards
                    ' refreshes the active row through AfterRowActivate.
                    If e.Row.HasParent Then
                        If MessageBox.Show("Delete this row?", SystemSettings.ApplicationTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                            e.Row.Delete(False)
                            dcMainFields.DataIsChanged = True
                            grdWizardReport.ActiveRow = e.Row.ParentRow
                        End If
                    End If
            End Select
        Catch
            LogError(Err.GetException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub WizardReportRowActivate()
        Dim rowSection As UltraGridRow

        If rowMainReportGridActiveRow Is Nothing Then Exit Sub
        ' When a field row is active, its parent section row decides the filter.
        rowSection = rowMainReportGridActiveRow

        If rowSection.HasParent Then
            rowSection = rowSection.ParentRow
        End If

        ' The Detail section lists only fields whose TableName is "Detail", and every other
        ' section lists those with "Invoice Number"; under Option Compare Text these text tests
        ' ignore case.
        Select Case rowSection.Cells(SU.Fields.Section.ToString).Text
            Case SectionType.Detail.ToString
                grdFields.ColumnFilterAdd(SU.Fields.TableName.ToString, 0, FilterComparisionOperator.Equals, "Detail", True)
            Case Else
                grdFields.ColumnFilterAdd(SU.Fields.TableName.ToString, 0, FilterComparisionOperator.Equals, "Invoice Number", True)
        End Select
    End Sub

    Protected Overrides Sub PrintGrid()
        Dim Grid() As SuGrid

        Select Case tcMain.ActiveTab.Key
            Case tpGeneral.Tab.Key
                ' ReDim Grid(0) makes a one-element array, and ReDim Grid(1) below makes two, so
                ' the wizard tab prints the field list and the report grid.
                ReDim Grid(0)
                Grid(0) = grdCheckingAccounts
                PrintGrid(Grid)
            Case tpWizard.Tab.Key
                ReDim Grid(1)
                Grid(0) = grdFields
                Grid(1) = grdWizardReport
                PrintGrid(Grid)
        End Select
    End Sub
#End Region

#Region "Grid Maint"
    Private Sub grdFields_SearchSelected(ByVal Sender As Object, ByVal e As GridEventArgs) Handles grdFields.SearchSelected
        Try
            ' Captures the report grid's active row first, since AddField checks and writes into
            ' that row; a non-numeric width text makes CInt throw, which is logged, and no field
            ' is added.
            rowMainReportGridActiveRow = grdWizardReport.ActiveRow
            AddField(e.Row.Cells(SU.Fields.FieldName.ToString).Text, e.Row.Cells(SU.Fields.FieldAlias.ToString).Text, CInt(e.Row.Cells(SU.Fields.FieldWidth.ToString).Text), e.Row.Cells(SU.Fields.TableName.ToString).Text)
        Catch
            LogError(Err.GetException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#Region "Main Report Field Procedures"
    Protected Overloads Sub AddField(ByVal FieldName As String, ByVal FieldAlias As String, ByVal FieldWidth As Decimal, ByVal CheckSection As String)
        Try
            ' Square brackets are stripped, so "[Vendor]" is stored as "Vendor".
            FieldName = FieldName.Replace("[", "").Replace("]", "")

            If Not TestActiveRow(rowMainReportGridActiveRow) Then Exit Sub

            ' Widths snap to two sizes: 40 becomes 30 and 20 becomes 15.
            If FieldWidth >= 30 Then FieldWidth = 30 Else FieldWidth = 15

            Dim blnInHeaderFooter As Boolean

            ' True only when the target row's section text is PageHeader.
            blnInHeaderFooter = (rowMainReportGridActiveRow.Cells(SU.Fields.Section.ToString).Text = SectionType.PageHeader.ToString)

            ' Fields whose source table is "Detail" are refused in every section except the Detail
            ' section.
            If rowMainReportGridActiveRow.Cells(SU.Fields.Section.ToString).Text <> SectionType.Detail.ToString And CheckSection = SectionType.Detail.ToString Then
                MessageBox.Show("This field is only valid in the ""Detail"" section.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            Dim summaryFunction As LookUpValues.SummaryFunctions

            summaryFunction = LookUpValues.SummaryFunctions.None
            ' Outside the page header, a name containing "Amount" gets a Sum; Contains is
            ' case-sensitive, so "CheckAmount" sums but "checkamount" does not.
            If Not blnInHeaderFooter Then
                If FieldName.Contains("Amount") = True Then
                    summaryFunction = LookUpValues.SummaryFunctions.Sum
                End If
            End If


            AddField(grdWizardReport, dcMainFields.EditDataSet, rowMainReportGridActiveRow, FieldName, FieldAlias, FieldWidth, True, _
                     Not blnInHeaderFooter, False, summaryFunction)

            ' Only the field band is resized, since only field rows were added.
            grdWizardReport.ColumnsAutoResize(PerformAutoSizeType.VisibleRows, 1)
        Catch
            LogError(Err.GetException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub
#End Region

#Region "Tab Change"
    Private Sub tcMain_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tcMain.KeyDown
        ' Prevent the default keyboard action for the UltraTabControl and only allow for what happens in the SelectedTabChanging event.
        ' Do this to make sure the user cannot select the incorrect tab when clicking on the tab or pressing the right/left/down/up arrows
        If e.Control Or e.Alt Then
            e.Handled = True
        End If ' If e.Control Or e.Alt Then
    End Sub

    Private Sub tcMain_SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles tcMain.SelectedTabChanged
        WizardTabSettings()
    End Sub

    Protected Overridable Sub WizardTabSettings()
        Dim row As UltraGridRow
        Try
            ' Sending Tab moves focus off the tab control or tab page into the page's controls.
            If TypeOf ActiveControl() Is UltraTabControl Then
                SendKeys.Send(vbTab)
            ElseIf TypeOf ActiveControl() Is UltraTabPageControl Then
                SendKeys.Send(vbTab)
            End If

            Select Case tcMain.ActiveTab.Key
                Case tpWizard.Tab.Key
                    splMainReport.Visible = True
                    ' The move toolbar and grid printing are offered only on the wizard tab, where
                    ' ToolClickMove has a report grid to act on.
                    barMenu.Toolbars(ToolBars.mnuMove.ToString).Visible = True
                    barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = True
                    For Each row In grdWizardReport.Rows
                        row.Selected = False

                        ' Top-level section rows are expanded, and the page header is activated,
                        ' which fires AfterRowActivate and so sets the shared active row and field
                        ' filter.
                        If Not row.HasParent Then
                            If row.Cells(SU.Fields.Section.ToString).Text = SectionType.PageHeader.ToString Then
                                row.Expanded = True
                                row.Activate()
                                row.Selected = True
                            Else
                                row.Expanded = True
                            End If
                        End If
                    Next

                    grdWizardReport.ActiveRowScrollRegion.Scroll(RowScrollAction.FirstRow)
                Case Else
                    splMainReport.Visible = False
                    barMenu.Toolbars(ToolBars.mnuMove.ToString).Visible = False
                    barMenu.Tools(Tools.PrintGrid.ToString).SharedProps.Visible = False
            End Select
        Catch
            LogError(Err.GetException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    Private Sub tcMain_SelectedTabChanging(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangingEventArgs) Handles tcMain.SelectedTabChanging
        MyBase.SelectedTabChanging(sender, e)
    End Sub
#End Region

#Region "Execute Procedure"
    Protected Overrides Sub Execute()

        ' Only an OK or Yes result from the save goes on to ask for a file name.
        Select Case MaintSave()
            Case DialogResult.OK, DialogResult.Yes
                ' A key still at 0 after saving means no layout record exists, so the form reports
                ' the error and closes.
                If mintReportKey > 0 Then
                    dlgChecksSave.Title = "Checks File Name"
                    If dlgChecksSave.ShowDialog = Windows.Forms.DialogResult.OK Then
                        CheckWritingSoftware(dlgChecksSave.FileName)
                    End If
                Else
                    MessageBox.Show("Error Saving Report", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    FormIsClosing = True
                    Me.Close()
                End If
        End Select


    End Sub

    Protected Sub CheckWritingSoftware(ByVal FileName As String)
        Dim UpdateResults As UpdateResults

        ' A non-zero error number in the returned results means the file was not written.
        UpdateResults = CType(BusLayer, AccountsPayable).CreateCheckFile(FileName, -1, -1, -1, -1, LookUpValues.TranCodes.APCheck, mintReportKey)
        If UpdateResults.ErrorNumber <> 0 Then
            MessageBox.Show("Error Creating Checks File", SystemSettings.ApplicationTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

    End Sub
#End Region

#Region "DataSave"

    Protected Overrides Function DataSave(ByVal Clear As Boolean) As DialogResult
        ' The Clear argument is not used, and all saving goes through ChecksDataSave.
        Return ChecksDataSave()
    End Function

    Protected Overrides Function ChecksDataSaveExecute() As DialogResult
        Dim UpdateResults As UpdateResults

        Try
            ' The general record, the wizard field data, the report group and the report key are
            ' saved in one business-layer call.
            UpdateResults = CType(BusLayer, AccountsPayable).CheckWritingSoftwareSave(dcMainDataControl, dcMainFields, mintViewGroupKey, mintReportKey)

            ' An error number of 0 maps to Yes, which lets Execute go on; any other value maps to
            ' Cancel.
            If UpdateResults.ErrorNumber = 0 Then
                ChecksDataSaveExecute = DialogResult.Yes
            Else
                ChecksDataSaveExecute = DialogResult.Cancel
            End If

            ' Refreshing the search view and finding by mintReportKey makes SearchDataRow the
            ' saved record; this runs whether or not the save succeeded.
            dcMainDataControl.SearchDataViewRefresh()
            dcMainDataControl.DataFind(mintReportKey)
            SearchDataRow = dcMainDataControl.EditDataRow
            SaveDone(UpdateResults)

        Catch
            LogError(Err.GetException, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            ' Any exception during saving is reported as Cancel, so Execute writes no file.
            ChecksDataSaveExecute = DialogResult.Cancel
        End Try
    End Function

    Protected Overrides Sub SaveCopy(ByVal e As DataEventArgs)
        ' Copying is handed to the shared ChecksSaveCopy logic.
        ChecksSaveCopy(e)
    End Sub

#End Region

End Class
