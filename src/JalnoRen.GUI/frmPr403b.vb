' Builds payroll retirement report files from the current record's settings and the payroll
' batches the user flags. Report options, pay groups, deductions, gross wages, contributions,
' itemized and employee data are shown on separate tabs. Three dictionaries describe each report's
' columns; derived forms fill them through overridable Set...Columns hooks and fill each report
' grid through overridable ...ReportGenerate(DataSet) hooks. This class supplies batch loading and
' date filtering, the menu dispatch to generation and file writing, and per-form tab layouts
' chosen by Me.Name. It also has helpers that split deduction amounts by share, coerce field
' values, and lay out and export the grids to Excel or delimited text.
Option Compare Text

Imports NortaNix
Imports JalnoRen.SasControls
Imports System.Data
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports EVDEREL

''' <summary>
''' Derived forms inherit the load sequence and export plumbing and override the empty hooks.
''' EmployeeReportGenerate(DataSet) and ItemizedReportGenerate(DataSet) return False unless
''' overridden, so the matching file is never written until a derived form supplies them.
''' </summary>
<System.CLSCompliant(False)> _
Public Class frmPr403b

#Region " Variables "
    ''' <summary>
    ''' Column definitions for the contribution report, keyed by data column name.
    ''' ContributionReportColumnVisible flips their flags, and SetTableColumns, HideGridColumns,
    ''' ResetGridColumns and AddField read them.
    ''' </summary>
    Protected colContributionColumns As New Generic.Dictionary(Of String, ReportColumns)
    ''' <summary>
    ''' Column definitions for the employee report. Their enumeration order decides the column order
    ''' that ResetGridColumns lays out.
    ''' </summary>
    Protected colEmployeeColumns As New Generic.Dictionary(Of String, ReportColumns)
    ''' <summary>
    ''' Column definitions for the itemized report, used the same way as the other two dictionaries.
    ''' </summary>
    Protected colItemizedColumns As New Generic.Dictionary(Of String, ReportColumns)
    ''' <summary>
    ''' Set once during Load from SystemSettings.CustomerHasModule with the HRSuite module key.
    ''' </summary>
    Protected mbolHR As Boolean = False
    ''' <summary>
    ''' Backing value for PlanAdministrator. It is handed to Generate403b whenever the contribution
    ''' report is built.
    ''' </summary>
    Private mPlanAdministrator As SU.LookUpValues.PlanAdministrators
#End Region

#Region " Properties "
    ''' <summary>
    ''' Whoever opens the form assigns this before contributions are generated. Generate403b
    ''' receives whatever value it holds.
    ''' </summary>
    Friend Property PlanAdministrator() As SU.LookUpValues.PlanAdministrators
        Get
            Return mPlanAdministrator
        End Get
        Set(ByVal value As SU.LookUpValues.PlanAdministrators)
            mPlanAdministrator = value
        End Set
    End Property
#End Region

#Region " SAS Form Routines "

    ''' <summary>
    ''' Order matters here. Reference tables and business layers are set per tab before the column
    ''' dictionaries are filled. DisplayOptions runs last so its per-form settings override the
    ''' defaults.
    ''' </summary>
    Private Sub frmPr403b_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The designer also raises Load, and the data and settings calls below are not made there.
        If DesignMode Then
            Return
        End If
        Try
            ' The second argument is passed as False to the module check.
            mbolHR = SystemSettings.CustomerHasModule(SU.LookUpValues.Modules.HRSuite.ToString, False)
            SetReferenceTables()
            ' Every tab page gets a business layer keyed by its own tab key, matching the keys
            ' DataEdit and SelectedTabChanged switch on.
            SetBusinessLayer(tpReportOptions, tpReportOptions.Tab.Key)
            SetBusinessLayer(tpPayGroups, tpPayGroups.Tab.Key)
            SetBusinessLayer(tpDeductions, tpDeductions.Tab.Key)
            SetBusinessLayer(tpGrossWages, tpGrossWages.Tab.Key)
            SetBusinessLayer(tpPayrollContributions, tpPayrollContributions.Tab.Key)
            SetBusinessLayer(tpItemized, tpItemized.Tab.Key)
            SetBusinessLayer(tpEmployeeInformation, tpEmployeeInformation.Tab.Key)

            ' Each date box gets the other box as its ValidationInformation, so the two boxes
            ' refer to each other.
            txtFromDate.ValidationInformation = txtToDate
            txtToDate.ValidationInformation = txtFromDate

            ' Deduction rows are sorted by deduction id.
            grdDeducts.SortFields = SU.Fields.sdDeductionId.ToString

            ' These hooks are empty here. A derived form must fill the dictionaries before any
            ' report is generated, because AddField and the grid layout helpers look columns up by
            ' key.
            SetContributionColumns()
            SetEmployeeColumns()
            SetItemizedColumns()

            ' DisplayOptions sets the default menu captions and tags first and then applies this
            ' form's overrides.
            DisplayOptions()
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs after the form's data view is ready. The batch grid reads tblprBatch from the edited
    ''' data set, so BatchDates has to run after DataFind.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            If DesignMode Then
                Exit Sub
            End If
            ' The form id parameter is always the frmPr403b value, so every derived form finds the
            ' same stored settings row set.
            SelectParameters = New SqlParameter() {New SqlParameter("@" & SU.Fields.FormId.ToString, SU.Forms.frmPr403b)}
            dcMainDataControl.DataFind()
            ' Called only after DataFind so tblprBatch is populated before the grid view is built
            ' over it.
            BatchDates()
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            ' The loaded flag and the busy indicator are reset even when loading throws.
            bolFormDataIsLoaded = FormDataIsLoaded
            FormBusy(False, "")
        End Try
    End Sub

    ''' <summary>
    ''' On the three report tabs the edit action regenerates that report from fresh data instead of
    ''' entering an edit mode. Their Boolean results are ignored here; every other tab uses the base
    ''' behaviour.
    ''' </summary>
    Protected Overrides Sub DataEdit(ByVal GroupName As String)
        Select Case GroupName
            Case tpPayrollContributions.Tab.Key
                ContributionReportGenerate()
            Case tpEmployeeInformation.Tab.Key
                EmployeeReportGenerate()
            Case tpItemized.Tab.Key
                ItemizedReportGenerate()
            Case Else
                MyBase.DataEdit(GroupName)
        End Select
    End Sub

    ''' <summary>
    ''' Seeds the date range with the whole current month, binds the batch grid and applies the date
    ''' filter. Sorting by StatusDate comes last so the filtered rows show in date order.
    ''' </summary>
    Protected Sub BatchDates()
        Try
            ' The validation code passed is vaInvalidDate, which is the same code FilterGrid
            ' checks before it adds a bound. Seeding with it makes both bounds apply at once.
            txtFromDate.NewData(EVDERELDates.FirstOfMonth(Date.Today), SasControls.ValidationCodes.vaInvalidDate)
            txtToDate.NewData(EVDERELDates.EndOfMonth(Date.Today), SasControls.ValidationCodes.vaInvalidDate)
            ' The grid gets its own DataView over tblprBatch. PayrollBatches later builds a
            ' separate view over the same table.
            grdPrBatches.DataView = New DataView(dcMainDataControl.EditDataSet.Tables(SU.Tables.tblprBatch.ToString))
            FilterGrid(SU.Fields.StatusDate.ToString)
            ' Description is sized to the widest content among all rows in the band.
            grdPrBatches.ColumnAutoResize(SU.Fields.Description.ToString, Infragistics.Win.UltraWinGrid.PerformAutoSizeType.AllRowsInBand, 0)
            grdPrBatches.SortedColumnsAdd(SU.Fields.StatusDate.ToString, 0, True)
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both date boxes. The filter is rebuilt only when the text actually changed since
    ''' the last validation.
    ''' </summary>
    Private Sub DateValidated(ByVal sender As Object, ByVal e As SasControls.DataValidationArgs) Handles txtFromDate.TextBoxValidated, txtToDate.TextBoxValidated
        If e.ValidateCode = SasControls.ValidationCodes.vaInvalidDate Then
            Dim txtChangedDate As SasControls.SuDateEntry = sender
            ' PreviousText is updated before filtering, so validating unchanged text again does
            ' nothing.
            If txtChangedDate.PreviousText <> txtChangedDate.TextBoxText Then
                txtChangedDate.PreviousText = txtChangedDate.TextBoxText
                FilterGrid(SU.Fields.StatusDate.ToString)
            End If
            txtChangedDate = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the grid's column filter on the given date column from the two date boxes. Each
    ''' bound is added only when its box has the vaInvalidDate code. With only the From box valid,
    ''' the grid shows rows on or after that date with no upper limit. The return value is always an
    ''' empty string.
    ''' </summary>
    Protected Function FilterGrid(ByVal strDateColumn As String) As String
        Try
            ' A negative index means the grid has no such column, and then no filter is touched.
            Dim intBatchDateColumn As Integer = grdPrBatches.ColumnIndex(strDateColumn)
            If intBatchDateColumn >= 0 Then
                ' Old conditions are cleared first so repeated calls never stack bounds.
                grdPrBatches.DisplayLayout.Bands(0).ColumnFilters(intBatchDateColumn).ClearFilterConditions()
                ' Both conditions sit on one column under And, so a row must fall inside the
                ' closed range.
                If txtFromDate.ValidCode = SasControls.ValidationCodes.vaInvalidDate Then
                    grdPrBatches.DisplayLayout.Bands(0).ColumnFilters(intBatchDateColumn).LogicalOperator = Infragistics.Win.UltraWinGrid.FilterLogicalOperator.And
                    grdPrBatches.DisplayLayout.Bands(0).ColumnFilters(intBatchDateColumn).FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.GreaterThanOrEqualTo, txtFromDate.Value)
                End If
                If txtToDate.ValidCode = SasControls.ValidationCodes.vaInvalidDate Then
                    grdPrBatches.DisplayLayout.Bands(0).ColumnFilters(intBatchDateColumn).LogicalOperator = Infragistics.Win.UltraWinGrid.FilterLogicalOperator.And
                    grdPrBatches.DisplayLayout.Bands(0).ColumnFilters(intBatchDateColumn).FilterConditions.Add(Infragistics.Win.UltraWinGrid.FilterComparisionOperator.LessThanOrEqualTo, txtToDate.Value)
                End If
            End If
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        ' Errors are logged and the empty string is still returned.
        Return ""
    End Function

    ''' <summary>
    ''' Returns a view of the batch rows whose rs column equals 1, or Nothing after telling the user
    ''' when none are flagged. This view ignores the grid's date filter, so a flagged batch outside
    ''' the date range is still included.
    ''' </summary>
    Protected Function PayrollBatches() As DataView
        Try
            Dim dvPayrollBatches As New DataView
            ' The view shares the grid's table, so the rs flags reflect the user's current grid
            ' edits.
            dvPayrollBatches.Table = grdPrBatches.DataView.Table
            dvPayrollBatches.RowFilter = SU.Fields.rs.ToString & "=1"
            If dvPayrollBatches.Count = 0 Then
                MessageBox.Show("There are no batches selected.", SystemSettings.ApplicationTitle, MessageBoxButtons.OK)
                Return Nothing
            Else
                Return dvPayrollBatches
            End If
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Handles this form's extra toolbar tools. Pending changes are saved first, and cancelling
    ''' that save stops everything. Then the tool's Tag (set in DisplayOptions) picks which report
    ''' file to write.
    ''' </summary>
    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            ' If MaintSave returns Cancel, no report is generated or written.
            Dim enuAction As DialogResult = MaintSave(True, True, False)
            If enuAction = DialogResult.Cancel Then
                Exit Sub
            End If
            Select Case e.Tool.Key
                ' Opens the vendor selection form in change mode and closes this one. FormClose is
                ' passed False.
                Case frmMaint.Tools.ChangeAdministrator.ToString
                    Dim frmNew As New frmPrSelectVendor
                    frmNew.ChangeVendor = True
                    frmNew.Show()
                    FormClose(False)
                Case Else
                    ' Validation runs only when the main data group is active; failing it stops
                    ' the export.
                    If dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup Then
                        If Not dcMainDataControl.DataValidate Then
                            Exit Sub
                        End If
                    End If
                    ' Dispatch uses the Tag and not the tool key, because DisplayOptions can give
                    ' the same tool different tags on different forms.
                    Select Case CType(mainMenuBar.Tools(e.Tool.Key), Infragistics.Shared.SubObjectBase).Tag.ToString
                        Case "Employees"
                            ' If the report's own tab is showing, its grid is taken as already
                            ' generated and written straight away. Otherwise the report is
                            ' generated first, and the file is written only when generation
                            ' returns True. OrElse skips generation in the first case.
                            If tc403b.SelectedTab.Key = tpEmployeeInformation.Tab.Key OrElse EmployeeReportGenerate() Then
                                EmployeeReportToDisk()
                            End If
                        Case "Allocations"
                            If tc403b.SelectedTab.Key = tpItemized.Tab.Key OrElse ItemizedReportGenerate() Then
                                ItemizedReportToDisk()
                            End If
                        Case "Contributions"
                            If tc403b.SelectedTab.Key = tpPayrollContributions.Tab.Key OrElse ContributionReportGenerate() Then
                                ContributionReportToDisk()
                            End If
                    End Select
            End Select
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Hook for writing the itemized file. It does nothing unless a derived form overrides it.
    ''' </summary>
    Protected Overridable Sub ItemizedReportToDisk()
    End Sub

    ''' <summary>
    ''' Hook for writing the employee file. It does nothing unless a derived form overrides it.
    ''' </summary>
    Protected Overridable Sub EmployeeReportToDisk()
    End Sub

    ''' <summary>
    ''' Hook for writing the contribution file. It does nothing unless a derived form overrides it.
    ''' </summary>
    Protected Overridable Sub ContributionReportToDisk()
    End Sub

    ''' <summary>
    ''' Applies default captions and tags to the three report file tools, then adjusts tabs,
    ''' captions and tool visibility by form name. A name matching no case keeps the defaults, and
    ''' no report file tool is made visible here.
    ''' </summary>
    Protected Overridable Sub DisplayOptions()
        ' The Tag set next to each caption is what ModuleSpecificOptions dispatches on. Caption
        ' and Tag must be changed together.
        mainMenuBar.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Caption = "Create Employee Information File"
        CType(mainMenuBar.Tools(frmMaint.Tools.CreateReportFile.ToString), Infragistics.Shared.SubObjectBase).Tag = "Employees"
        mainMenuBar.Tools(frmMaint.Tools.CreateReportFile2.ToString).SharedProps.Caption = "Create Allocation File"
        CType(mainMenuBar.Tools(frmMaint.Tools.CreateReportFile2.ToString), Infragistics.Shared.SubObjectBase).Tag = "Allocations"
        mainMenuBar.Tools(frmMaint.Tools.CreateReportFile3.ToString).SharedProps.Caption = "Create Payroll Contribution File"
        CType(mainMenuBar.Tools(frmMaint.Tools.CreateReportFile3.ToString), Infragistics.Shared.SubObjectBase).Tag = "Contributions"
        mainMenuBar.Tools(frmMaint.Tools.ChangeAdministrator.ToString).SharedProps.Visible = True
        ' Me.Name is compared with the enum names as text, and under Option Compare Text that
        ' comparison ignores case.
        Select Case Me.Name
            Case SU.Forms.frmPr403b1.ToString
                ' Collapsing the second panel also makes SelectedTabChanged hide the record menu
                ' on the report options tab.
                splReportOptions.Panel2Collapsed = True
                tpGrossWages.Tab.Visible = False
                tpItemized.Tab.Visible = False
                ShowRecordMenu(False)
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile3.ToString).SharedProps.Visible = True
            Case SU.Forms.frmPr403b2.ToString
                tpGrossWages.Tab.Visible = False
                tpItemized.Tab.Visible = False
                tpEmployeeInformation.Tab.Text = "Participant Data"
                grdEmployees.Text = "Participant Data"
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Caption = "Create Participant Data File"
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile3.ToString).SharedProps.Visible = True
            Case SU.Forms.frmPr403b3.ToString
                tpGrossWages.Tab.Visible = True
                tpItemized.Tab.Text = "Policy Data"
                grdItemized.Text = "Policy Data"
                tpEmployeeInformation.Tab.Text = "Census Data"
                grdEmployees.Text = "Census Data"
                tpPayrollContributions.Tab.Text = "Contribution Data"
                grdContributions.Text = "Contribution Data"
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Caption = "Create Census Data File"
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile2.ToString).SharedProps.Caption = "Create Contribution Data File"
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile3.ToString).SharedProps.Caption = "Create Policy Data File"
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile2.ToString).SharedProps.Visible = True
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile3.ToString).SharedProps.Visible = True
                ' On this form the second and third tools swap reports, so their tags are swapped
                ' to match the captions set above.
                CType(mainMenuBar.Tools(frmMaint.Tools.CreateReportFile2.ToString), Infragistics.Shared.SubObjectBase).Tag = "Contributions"
                CType(mainMenuBar.Tools(frmMaint.Tools.CreateReportFile3.ToString), Infragistics.Shared.SubObjectBase).Tag = "Allocations"
            Case SU.Forms.frmPr403bAetna4b.ToString
                tpItemized.Tab.Visible = False
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile3.ToString).SharedProps.Visible = True
            Case SU.Forms.frmPr403bAetnaINGBrochTrust.ToString
                tpEmployeeInformation.Tab.Visible = False
                tpItemized.Tab.Visible = False
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile3.ToString).SharedProps.Visible = True
            Case SU.Forms.frmPr403bAetnaCFAInstrument.ToString
                tpEmployeeInformation.Tab.Visible = False
                tpItemized.Tab.Visible = False
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile3.ToString).SharedProps.Visible = True
            Case SU.Forms.frmPr403bAetnaNYCHC.ToString
                tpGrossWages.Tab.Visible = False
                tpItemized.Tab.Visible = False
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile3.ToString).SharedProps.Visible = True
            Case SU.Forms.frmPr403bAetnaOneAmerica.ToString
                tpGrossWages.Tab.Visible = False
                tpEmployeeInformation.Tab.Visible = False
                tpItemized.Tab.Visible = False
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile3.ToString).SharedProps.Visible = True
            Case SU.Forms.frmPr403bAetnaSAU.ToString
                tpEmployeeInformation.Tab.Visible = False
                tpItemized.Tab.Visible = False
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile3.ToString).SharedProps.Visible = True
            Case SU.Forms.frmPr403bINGLifePro.ToString
                tpItemized.Tab.Visible = False
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Caption = "Create Census Data File"
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile3.ToString).SharedProps.Visible = True
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile3.ToString).SharedProps.Caption = "Create Remitter File(s)"
                tpEmployeeInformation.Tab.Text = "Census Data"
                grdEmployees.Text = "Census Data"
                tpPayrollContributions.Tab.Text = "Remitter Data"
                grdContributions.Text = "Remitter Data"
            Case SU.Forms.frmPr403bALRCustom.ToString
                splReportOptions.Panel2Collapsed = True
                tpGrossWages.Tab.Visible = False
                tpEmployeeInformation.Tab.Visible = False
                tpItemized.Tab.Visible = False
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile3.ToString).SharedProps.Visible = True
                ShowRecordMenu(False)
            Case SU.Forms.frmPr403bCSW.ToString
                splReportOptions.Panel2Collapsed = True
                tpGrossWages.Tab.Visible = False
                tpEmployeeInformation.Tab.Visible = False
                tpItemized.Tab.Visible = False
                ShowRecordMenu(False)
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile3.ToString).SharedProps.Visible = True
            Case SU.Forms.frmPr403bMONY.ToString
                tpItemized.Tab.Visible = False
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Caption = "Create Historical Data File"
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile3.ToString).SharedProps.Visible = True
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile3.ToString).SharedProps.Caption = "Create Initial/Monthly Transmission File"
                tpEmployeeInformation.Tab.Text = "Historical Data"
                grdEmployees.Text = "Historical Data"
                tpPayrollContributions.Tab.Text = "Initial/Monthly Transmission Data"
                grdContributions.Text = "Initial/Monthly Transmission Data"
            Case SU.Forms.frmPr403bITTCT.ToString
                tpItemized.Tab.Visible = False
                tpGrossWages.Tab.Visible = False
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile.ToString).SharedProps.Visible = True
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile3.ToString).SharedProps.Visible = True
            Case SU.Forms.frmPr403bVOYA.ToString
                tpGrossWages.Tab.Visible = False
                tpItemized.Tab.Visible = False
                tpEmployeeInformation.Tab.Visible = False
                mainMenuBar.Tools(frmMaint.Tools.CreateReportFile3.ToString).SharedProps.Visible = True
        End Select
        ' Control positions are fixed only after all tab visibility changes have been applied.
        FixControlPosition(panBatches)
        grdPrBatches.FixPosition()
    End Sub

    ''' <summary>
    ''' Keeps the deduction columns of a row consistent whenever one of them is validated with a
    ''' value. A null value triggers nothing.
    ''' </summary>
    Private Sub grdDeducts_CellValidated(ByVal Sender As Object, ByVal e As GridEventArgs) Handles grdDeducts.CellValidated
        ' The Static flag keeps its value between calls. While it is set, any nested call exits at
        ' once, so changes made by UncheckOtherCells cannot start another pass.
        Static buseless As Boolean
        If buseless Then
            Exit Sub
        End If
        Try
            Dim strColumnKey As String = e.Cell.Column.Key
            If strColumnKey.StartsWith(SU.Fields.sdDeduction.ToString) Then
                ' The flag is raised before any cell is changed and cleared in Finally even when
                ' an error occurs. Errors in between are swallowed.
                buseless = True
                If e.Cell.Value IsNot DBNull.Value Then
                    UncheckOtherCells(strColumnKey, e.Cell.Row, e.Cell.Value)
                End If
            End If
        Catch
        Finally
            buseless = False
        End Try
    End Sub

    ''' <summary>
    ''' Clears the other deduction cells in the row that conflict with the share just chosen. The
    ''' variable named enuToUncheck holds the one value that is kept. For example, choosing
    ''' EmployeeDeduction keeps EmployerContribution cells elsewhere in the row and clears any other
    ''' EmployeeDeduction or combined value.
    ''' </summary>
    Private Sub UncheckOtherCells(ByVal ColumnKey As String, ByVal Row As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal DeductionShare As SU.LookUpValues.DeductionShares)
        Dim enuToUncheck As SU.LookUpValues.DeductionShares
        ' A share other than the two single shares, such as the combined one, maps to 0. Then
        ' every other non-null deduction cell whose value is not 0 is cleared.
        Select Case DeductionShare
            Case SU.LookUpValues.DeductionShares.EmployeeDeduction
                enuToUncheck = SU.LookUpValues.DeductionShares.EmployerContribution
            Case SU.LookUpValues.DeductionShares.EmployerContribution
                enuToUncheck = SU.LookUpValues.DeductionShares.EmployeeDeduction
            Case Else
                enuToUncheck = 0
        End Select
        Dim cell As Infragistics.Win.UltraWinGrid.UltraGridCell

        ' Only band cells in the range sdDeduction01 to sdDeduction12 are examined.
        For Each cell In Row.Cells
            Select Case cell.Column.Key
                ' The edited column matches first, so its own value is never cleared.
                Case ColumnKey
                ' This is a text range comparison on column keys. Keys such as sdDeduction05 fall
                ' inside it, while sdDeductionId sorts after sdDeduction12 and is left alone.
                Case SU.Fields.sdDeduction01.ToString To SU.Fields.sdDeduction12.ToString
                    If cell.Value IsNot DBNull.Value Then
                        ' CInt reads the stored share code so it can be compared with the enum
                        ' value being kept.
                        If CInt(cell.Value) <> enuToUncheck Then
                            cell.Value = DBNull.Value
                        End If
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Loads employee data for the current record's prCodeId and hands it to the DataSet overload.
    ''' Errors are logged and give False, and the busy indicator is cleared either way.
    ''' </summary>
    Protected Overridable Function EmployeeReportGenerate() As Boolean
        Try
            FormBusy(True, "Generating report...")
            ' IntegerValue reads prCodeId from the row being edited, and that value is sent as the
            ' procedure's @prCodeId parameter.
            Dim dsEmployees As DataSet = BusLayer.GetDataSet(SU.Procedures.Select.sppr403bEmployeeInformationSelect.ToString, "@" & SU.Fields.prCodeId.ToString, EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.prCodeId.ToString))
            Return EmployeeReportGenerate(dsEmployees)
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False, "")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' The empty body returns False. The employee file is then never written from the menu unless a
    ''' derived form overrides this.
    ''' </summary>
    Protected Overridable Function EmployeeReportGenerate(ByVal dsEmployees As DataSet) As Boolean
    End Function

    ''' <summary>
    ''' Looks up a value taken from the first row of a custom field view. An empty view or a null
    ''' field leaves an empty string to look up.
    ''' </summary>
    Protected Function PersonnelField(ByVal dvValidate As DataView, ByVal dvCustomField As DataView, ByVal CustomFieldKey As String, ByVal drReport As DataRow, ByVal FieldName As String) As String
        Dim strCustomValue As String = ""
        ' Only the first row of the custom field view is consulted.
        If dvCustomField.Count > 0 Then
            If dvCustomField(0)(CustomFieldKey) IsNot DBNull.Value Then
                strCustomValue = EVDERELStrings.StringValue(dvCustomField(0).Row, CustomFieldKey)
            End If
        End If
        Return PersonnelField(dvValidate, strCustomValue, drReport, FieldName)
    End Function

    ''' <summary>
    ''' Matches strTest against the reference view's Code column first and then its Description
    ''' column. Only when exactly one row matches does it write that row's Code into drReport and
    ''' return it. Zero or several matches return an empty string and leave drReport untouched. The
    ''' RowFilter stays set on the caller's view afterwards.
    ''' </summary>
    Protected Function PersonnelField(ByVal dvValidate As DataView, ByVal strTest As String, ByVal drReport As DataRow, ByVal FieldName As String) As String
        ' FormatSQL builds the literal compared against Code in the RowFilter.
        dvValidate.RowFilter = "Code=" & EVDERELStrings.FormatSQL(strTest)
        If dvValidate.Count = 0 Then
            dvValidate.RowFilter = "Description=" & EVDERELStrings.FormatSQL(strTest)
        End If
        ' A Description that matches two rows counts as ambiguous and yields nothing.
        If dvValidate.Count = 1 Then
            drReport(FieldName) = dvValidate(0).Item("Code")
            Return dvValidate(0).Item("Code").ToString
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Builds the header line from band 0 column captions in visible order. Hidden columns and
    ''' columns with empty captions are skipped. The final character is then cut off, which removes
    ''' the trailing delimiter when Delimiter is one character. For example, captions A then B with
    ''' a comma delimiter and double quotes give "A","B" followed by LineSuffix.
    ''' </summary>
    Protected Overridable Function ExportReportHeader(ByVal ReportGrid As SasControls.SuGrid, ByVal Delimiter As String, ByVal LinePrefix As String, ByVal LineSuffix As String, ByVal QuoteCharacter As String) As String
        Dim sbHeader As New System.Text.StringBuilder(LinePrefix)
        Dim intLoop As Integer
        ' Positions are scanned from 0 upward, and for each one the first qualifying column at
        ' that position is taken. This is the same ordering ExportDelimitedReport uses for data,
        ' so headers and values line up.
        For intLoop = 0 To ReportGrid.DisplayLayout.Bands(0).Columns.Count()
            Dim ugcColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
            For Each ugcColumn In ReportGrid.DisplayLayout.Bands(0).Columns
                With ugcColumn
                    If Not .Hidden And .Header.Caption <> "" And
                            .Header.VisiblePosition = intLoop Then
                        sbHeader.Append(QuoteCharacter & .Header.Caption & QuoteCharacter & Delimiter)
                        Exit For
                    End If
                End With
            Next
        Next
        ' Substring removes exactly one trailing character whatever the delimiter length.
        Return sbHeader.ToString.Substring(0, sbHeader.Length - 1) & LineSuffix
    End Function

    ''' <summary>
    ''' Writes a report grid to FileName as an Excel workbook or a delimited text file. When column
    ''' definitions are given, the grid switches to its reported layout for the export and back to
    ''' its display layout afterwards. Access and I/O errors are shown to the user and other errors
    ''' are logged.
    ''' </summary>
    Protected Sub ExportReport(ByVal ReportGrid As SasControls.SuGrid, ByVal colColumns As Generic.Dictionary(Of String, ReportColumns),
            ByVal FileName As String, ByVal Delimiter As String, ByVal LinePrefix As String, ByVal LineSuffix As String,
            ByVal DateFormat As String, ByVal DecimalFormat As String, ByVal IntegerFormat As String, ByVal PositiveSign As String, ByVal QuoteCharacter As String)

        Try
            ' An empty grid produces only a message, and no file is created.
            If ReportGrid.DisplayLayout.Rows.Count = 0 Then
                MessageBox.Show("There is no data to export", SystemSettings.ApplicationTitle)
                Exit Sub
            End If
            Dim bolGridsReset As Boolean = False
            ' ResetGridColumns returns True when the reported layout differs from the displayed
            ' one; that result decides whether the display layout is restored below.
            If colColumns IsNot Nothing Then
                bolGridsReset = ResetGridColumns(ReportGrid, colColumns, ResetGridColumnsOption.Reported)
            End If
            ' String.EndsWith is not affected by Option Compare Text. Only a lowercase .xls ending
            ' selects Excel export; any other non-empty name goes to the delimited writer.
            If FileName.EndsWith(".xls") Then
                FormBusy(True, "Creating report file...")
                ' The PhantomDelete column is hidden so it does not appear in the workbook.
                ReportGrid.ColumnHide(SuGrid.SpecialColumnKeys.PhantomDelete.ToString, True)
                Dim uultExporter As New Infragistics.Win.UltraWinGrid.ExcelExport.UltraGridExcelExporter
                uultExporter.Export(ReportGrid, FileName)
                ' When the grid was reset, the Display reset below lays the columns out again, so
                ' PhantomDelete is not unhidden here.
                If Not bolGridsReset Then
                    ReportGrid.ColumnHide(SuGrid.SpecialColumnKeys.PhantomDelete.ToString, False)
                End If
            ElseIf FileName > "" Then
                FormBusy(True, "Creating report file...")
                ExportDelimitedReport(ReportGrid, FileName, Delimiter,
                    LinePrefix, LineSuffix, DateFormat, DecimalFormat, IntegerFormat, PositiveSign, QuoteCharacter, False)
            End If
            ' Puts the grid back into its on-screen layout after the reported layout was used for
            ' export.
            If bolGridsReset Then
                ResetGridColumns(ReportGrid, colColumns, ResetGridColumnsOption.Display)
            End If
            ' Reports the file name on the status bar once the export steps have run.
            StatusMessage(FileName & " created.")
        Catch exError As Security.SecurityException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch exError As UnauthorizedAccessException
            MessageBox.Show("You don't have rights to create this file.", SystemSettings.ApplicationTitle)
        Catch exError As IO.IOException
            MessageBox.Show(exError.Message, SystemSettings.ApplicationTitle)
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a header and one delimited line per grid row. The return value is the count of data
    ''' lines written. Exceptions are rethrown so ExportReport can show them.
    ''' </summary>
    Protected Function ExportDelimitedReport(ByVal ReportGrid As SasControls.SuGrid, ByVal FileName As String, ByVal Delimiter As String,
            ByVal LinePrefix As String, ByVal LineSuffix As String,
            ByVal DateFormat As String, ByVal DecimalFormat As String, ByVal IntegerFormat As String, ByVal PositiveSign As String, ByVal QuoteCharacter As String, ByVal IgnoreFilteredRows As Boolean) As Integer
        Dim intRecordCount As Integer = 0
        Try
            ' Creating and closing the file first creates it, or empties an existing one, before
            ' the writer opens it.
            Dim fsFile As FileStream = File.Create(FileName)
            fsFile.Close()
            ' Using disposes the writer even if a row fails part way through.
            Using swFile As New StreamWriter(FileName)
                With ReportGrid
                    Dim strLine As String = ExportReportHeader(ReportGrid, Delimiter, LinePrefix, LineSuffix, QuoteCharacter)
                    ' The header is written only when ExportReportHeader returns text.
                    If strLine <> "" Then
                        swFile.WriteLine(strLine)
                    End If
                    Dim drGrid As Infragistics.Win.UltraWinGrid.UltraGridRow
                    For Each drGrid In ReportGrid.Rows
                        ' When IgnoreFilteredRows is False, as ExportReport passes, every row is
                        ' written, including rows hidden by grid filters.
                        If Not IgnoreFilteredRows OrElse Not drGrid.IsFilteredOut Then
                            Dim sbLine As New System.Text.StringBuilder(LinePrefix)
                            Dim intLoop As Integer
                            ' Fields follow the same visible position order as the header, so each
                            ' value sits under its caption.
                            For intLoop = 0 To ReportGrid.DisplayLayout.Bands(0).Columns.Count()
                                Dim ugcColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
                                For Each ugcColumn In ReportGrid.DisplayLayout.Bands(0).Columns
                                    With ugcColumn
                                        If Not .Hidden And .Header.Caption <> "" And
                                                .Header.VisiblePosition = intLoop Then
                                            ' Formatting is chosen by the column's data type name.
                                            ' Null dates, decimals and integers become empty
                                            ' fields.
                                            Select Case .DataType.Name
                                                Case "String"
                                                    ' String values are quoted, and any delimiter
                                                    ' characters inside them are removed so they cannot
                                                    ' split the field.
                                                    sbLine.Append(QuoteCharacter & drGrid.Cells.Item(.Index).Text.Replace(Delimiter, "") & QuoteCharacter & Delimiter)
                                                Case "DateTime"
                                                    If drGrid.Cells.Item(.Index).Value Is DBNull.Value Then
                                                        sbLine.Append(Delimiter)
                                                    Else
                                                        sbLine.Append(CDate(drGrid.Cells.Item(.Index).Value).ToString(DateFormat) & Delimiter)
                                                    End If
                                                Case "Decimal"
                                                    If drGrid.Cells.Item(.Index).Value Is DBNull.Value Then
                                                        sbLine.Append(Delimiter)
                                                    Else
                                                        Dim decValue As Decimal = drGrid.Cells.Item(.Index).Value
                                                        ' PositiveSign is prefixed to zero and positive
                                                        ' values only. With "+" and format 0.00, 12.5
                                                        ' becomes +12.50 and -3 becomes -3.00.
                                                        If decValue >= 0 And PositiveSign <> "" Then
                                                            sbLine.Append(PositiveSign & decValue.ToString(DecimalFormat) & Delimiter)
                                                        Else
                                                            sbLine.Append(decValue.ToString(DecimalFormat) & Delimiter)
                                                        End If
                                                    End If
                                                Case "Int16", "Int32"
                                                    If drGrid.Cells.Item(.Index).Value Is DBNull.Value Then
                                                        sbLine.Append(Delimiter)
                                                    Else
                                                        ' Integers are converted to Decimal so IntegerFormat
                                                        ' can apply decimal-style format strings to them.
                                                        sbLine.Append(CDec(drGrid.Cells.Item(.Index).Value).ToString(IntegerFormat) & Delimiter)
                                                    End If
                                                Case Else
                                                    ' Other types are written with ToString, unquoted
                                                    ' and unformatted.
                                                    sbLine.Append(drGrid.Cells.Item(.Index).Value.ToString & Delimiter)
                                            End Select
                                            Exit For
                                        End If
                                    End With
                                Next
                            Next
                            ' The last character, the trailing delimiter, is dropped before
                            ' LineSuffix is added.
                            swFile.WriteLine(sbLine.ToString.Substring(0, sbLine.Length - 1) & LineSuffix)
                            intRecordCount += 1
                        End If
                    Next
                End With
                swFile.Close()
            End Using
        Catch exError As Exception
            ' The exception is passed on to the caller unchanged.
            Throw
        End Try
        Return intRecordCount
    End Function

    ''' <summary>
    ''' Builds the contribution data from the flagged payroll batches and hands it to the DataSet
    ''' overload. With no flagged batches it returns False after PayrollBatches has informed the
    ''' user. AdditionalInfo is passed through to Generate403b.
    ''' </summary>
    Protected Overridable Function ContributionReportGenerate(Optional ByVal AdditionalInfo As String = "") As Boolean
        Try
            FormBusy(True, "Generating report...")
            ' PayrollBatches shows its own message, so nothing more is shown here when it returns
            ' Nothing.
            Dim dvPayrollBatches As DataView = PayrollBatches()
            If dvPayrollBatches Is Nothing Then
                Return False
            End If
            ' The business layer must be a Payroll object; any other type throws on the cast, and
            ' the error is logged with False returned.
            Dim blPayroll As JalnoRen.Business.Payroll = CType(BusLayer, JalnoRen.Business.Payroll)
            ' Generate403b receives the data control, the flagged batches, AdditionalInfo and the
            ' current PlanAdministrator.
            Dim dsRetirement As DataSet = blPayroll.Generate403b(dcMainDataControl, dvPayrollBatches, AdditionalInfo, PlanAdministrator)
            Return ContributionReportGenerate(dsRetirement)
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False, "")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' The default returns True, so ModuleSpecificOptions goes on to ContributionReportToDisk even
    ''' when nothing was generated.
    ''' </summary>
    Protected Overridable Function ContributionReportGenerate(ByVal ds As DataSet) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Adds a typed column to ParentTable, with an optional default value.
    ''' </summary>
    Protected Sub AddDataColumn(ByVal ColumnName As String, ByVal ParentTable As DataTable, ByVal DataType As System.Type, ByVal DefaultValue As Object)
        Dim dc As New DataColumn(ColumnName, DataType)
        ' A default that cannot be assigned to the column type is dropped silently, and the column
        ' is still added without a default. Nothing means no default.
        Try
            If DefaultValue IsNot Nothing Then
                dc.DefaultValue = DefaultValue
            End If
        Catch
        End Try
        ParentTable.Columns.Add(dc)
    End Sub

    ''' <summary>
    ''' Shows and reports a contribution column only when at least one row has a share value in
    ''' DeductionShareLkUpKey. If none do, the column is hidden and left out of the file. The row
    ''' filter stays set on dv.
    ''' </summary>
    Protected Sub ContributionReportColumnVisible(ByVal dv As DataView, ByVal DeductionShareLkUpKey As SU.Fields, ByVal columnKey As String)
        Try
            dv.RowFilter = "Not " & DeductionShareLkUpKey.ToString & " Is Null"
            ' The key must exist in colContributionColumns. A missing key throws, which is logged,
            ' and no flag changes.
            With colContributionColumns(columnKey)
                If dv.Count > 0 Then
                    .ColumnVisible = True
                    .ColumnReported = True
                Else
                    .ColumnVisible = False
                    .ColumnReported = False
                End If
            End With
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Loads itemized deduction data with no parameters and hands it to the DataSet overload.
    ''' BusLayer must be a Payroll object or the cast fails, which is logged and returns False.
    ''' </summary>
    Protected Overridable Function ItemizedReportGenerate() As Boolean
        Try
            FormBusy(True, "Generating report...")
            Dim blPayroll As JalnoRen.Business.Payroll = CType(BusLayer, JalnoRen.Business.Payroll)
            ' The stored procedure is named by a literal string here rather than through
            ' SU.Procedures.
            Dim dsItemized As DataSet = BusLayer.GetDataSet("sppr403bDeductionsItemizedSelect")
            Return ItemizedReportGenerate(dsItemized)
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        Finally
            FormBusy(False, "")
        End Try
        Return False
    End Function

    ''' <summary>
    ''' The empty body returns False, so itemized files are not written from the menu unless a
    ''' derived form overrides this.
    ''' </summary>
    Protected Overridable Function ItemizedReportGenerate(ByVal dsItemized As DataSet) As Boolean
    End Function

    ''' <summary>
    ''' Changes tool and menu state to fit the selected tab and picks the grid the export tool uses.
    ''' Changes made before the form finishes loading are ignored.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs)
        ' Tab changes during loading do nothing here.
        If Not Loaded Then
            Exit Sub
        End If
        Select Case e.Tab.Key
            Case tpPayrollContributions.Tab.Key
                mainMenuBar.Tools(frmMaint.Tools.ExportGrid.ToString).SharedProps.Visible = True
                ShowRecordMenu(False)
                ExportableGrid = grdContributions
            Case tpEmployeeInformation.Tab.Key
                mainMenuBar.Tools(frmMaint.Tools.ExportGrid.ToString).SharedProps.Visible = True
                ShowRecordMenu(False)
                ExportableGrid = grdEmployees
            Case tpItemized.Tab.Key
                mainMenuBar.Tools(frmMaint.Tools.ExportGrid.ToString).SharedProps.Visible = True
                ShowRecordMenu(False)
                ExportableGrid = grdItemized
            ' On the options tab the record menu follows the second panel. Forms that collapse
            ' that panel in DisplayOptions never show the record menu there.
            Case tpReportOptions.Tab.Key
                mainMenuBar.Tools(frmMaint.Tools.ExportGrid.ToString).SharedProps.Visible = False
                If splReportOptions.Panel2Collapsed Then
                    ShowRecordMenu(False)
                Else
                    ShowRecordMenu(True)
                End If
            ' The other tabs hide the export tool and show the record menu.
            Case Else
                mainMenuBar.Tools(frmMaint.Tools.ExportGrid.ToString).SharedProps.Visible = False
                ShowRecordMenu(True)
        End Select
    End Sub

    ''' <summary>
    ''' Shows or hides the whole record toolbar on barMenu.
    ''' </summary>
    Protected Sub ShowRecordMenu(ByVal Show As Boolean)
        barMenu.Toolbars(frmMaint.ToolBars.mnuRecord.ToString).Visible = Show
    End Sub

    ''' <summary>
    ''' Prints the grid that belongs to the selected tab. A tab that matches no case leaves the
    ''' array as Nothing, and that is passed on as is.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        Try
            Dim sgPrintGrids() As SasControls.SuGrid = Nothing
            Select Case tc403b.SelectedTab.Key
                Case tpDeductions.Tab.Key
                    ReDim sgPrintGrids(0)
                    sgPrintGrids(0) = grdDeducts
                Case tpPayrollContributions.Tab.Key
                    ReDim sgPrintGrids(0)
                    sgPrintGrids(0) = grdContributions
                Case tpGrossWages.Tab.Key
                    ReDim sgPrintGrids(0)
                    sgPrintGrids(0) = grdPayCodes
                Case tpPayGroups.Tab.Key
                    ReDim sgPrintGrids(0)
                    sgPrintGrids(0) = grdPayGroups
                Case tpReportOptions.Tab.Key
                    ReDim sgPrintGrids(0)
                    sgPrintGrids(0) = grdPrBatches
                Case tpItemized.Tab.Key
                    ReDim sgPrintGrids(0)
                    sgPrintGrids(0) = grdItemized
                Case tpEmployeeInformation.Tab.Key
                    ReDim sgPrintGrids(0)
                    sgPrintGrids(0) = grdEmployees
            End Select
            ' The array overload receives the chosen grid, or Nothing.
            PrintGrid(sgPrintGrids)
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Hook for derived forms to bind reference tables. Load calls it before the business layers
    ''' are set.
    ''' </summary>
    Protected Overridable Sub SetReferenceTables()
    End Sub

    ''' <summary>
    ''' Binds an email type combo to a fixed list of three choices, Business, Personal and Other.
    ''' Value and display both use the description.
    ''' </summary>
    Protected Sub SetEmail(ByVal txtEmail As SuComboEntry)
        Dim dtTable As New DataTable("Email")
        dtTable.Columns.Add(New DataColumn("Description", GetType(String)))
        dtTable.Rows.Add(New Object() {"Business"})
        dtTable.Rows.Add(New Object() {"Personal"})
        dtTable.Rows.Add(New Object() {"Other"})
        dtTable.AcceptChanges()
        With txtEmail
            .ValueMember = "Description"
            .DisplayMember = "Description"
            ' Key and text both map to the combo's own data field, so the stored value is the
            ' description text itself.
            .KeyFieldName = .DataFieldName
            .TextFieldName = .DataFieldName
            .SearchDataView = New DataView(dtTable)
        End With
    End Sub

    ''' <summary>
    ''' Hook that fills colContributionColumns. Load calls it before DisplayOptions.
    ''' </summary>
    Protected Overridable Sub SetContributionColumns()
    End Sub

    Protected Overridable Sub SetEmployeeColumns()
    End Sub

    Protected Overridable Sub SetItemizedColumns()
    End Sub

    ''' <summary>
    ''' Adds every column in colColumns that the table lacks. Existing columns of the same name keep
    ''' their current type and default. AddField can then write by name without missing-column
    ''' errors.
    ''' </summary>
    Protected Overridable Sub SetTableColumns(ByVal dt As DataTable, ByVal colColumns As Generic.Dictionary(Of String, ReportColumns))
        Try
            Dim dccColumns As DataColumnCollection = dt.Columns
            Dim colKVP As Generic.KeyValuePair(Of String, ReportColumns)
            For Each colKVP In colColumns
                ' A negative IndexOf means the table has no column by that name.
                If dccColumns.IndexOf(colKVP.Key) < 0 Then
                    AddDataColumn(colKVP.Key, dt, colKVP.Value.ColumnType, colKVP.Value.DefaultValue)
                End If
            Next
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Shows only grid columns that the dictionary marks visible, and applies their MaxLength when
    ''' it is positive. Columns missing from the dictionary are hidden. All headers are unfixed
    ''' first, then PhantomDelete is positioned and fixed.
    ''' </summary>
    Protected Overridable Sub HideGridColumns(ByVal grd As SuGrid, ByVal colColumns As Generic.Dictionary(Of String, ReportColumns))
        Try
            Dim ugcColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
            For Each ugcColumn In grd.DisplayLayout.Bands(0).Columns
                ugcColumn.Header.Fixed = False
                ' ContainsKey is checked before Item so unlisted columns do not throw.
                If Not colColumns.ContainsKey(ugcColumn.Key) Then
                    ugcColumn.Hidden = True
                ElseIf colColumns.Item(ugcColumn.Key).ColumnVisible Then
                    ugcColumn.Hidden = False
                    If colColumns.Item(ugcColumn.Key).MaxLength > 0 Then
                        ugcColumn.MaxLength = colColumns.Item(ugcColumn.Key).MaxLength
                    End If
                Else
                    ugcColumn.Hidden = True
                End If
            Next
            ' PhantomDelete is handled after the loop so its placement and fixed state are the
            ' last settings applied.
            grd.ColumnVisiblePositionSet(SuGrid.SpecialColumnKeys.PhantomDelete.ToString, 0)
            grd.ColumnFixed(SuGrid.SpecialColumnKeys.PhantomDelete.ToString, True, 0)
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Band 0 shortcut for the main overload.
    ''' </summary>
    Protected Overridable Function ResetGridColumns(ByVal grd As SasControls.SuGrid, ByVal colColumns As Generic.Dictionary(Of String, ReportColumns),
            ByVal ResetOption As ResetGridColumnsOption) As Boolean
        Return ResetGridColumns(grd, colColumns, ResetOption, 0)
    End Function

    ''' <summary>
    ''' Lays out one band from the dictionary. Every column is hidden and unfixed, then the selected
    ''' entries are shown in dictionary order at positions 1, 2, 3 and so on. Entries are selected
    ''' by ColumnVisible for Display and by ColumnReported for Reported. The result is True when any
    ''' entry's visible and reported flags differ.
    ''' </summary>
    Protected Overridable Function ResetGridColumns(ByVal grd As SasControls.SuGrid, ByVal colColumns As Generic.Dictionary(Of String, ReportColumns),
            ByVal ResetOption As ResetGridColumnsOption, ByVal BandIndex As Integer) As Boolean
        Dim bolResetGrid As Boolean = False
        Try
            Dim ugcColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
            ' Hiding everything first means only dictionary entries selected by the option end up
            ' visible.
            For Each ugcColumn In grd.DisplayLayout.Bands(BandIndex).Columns
                ugcColumn.Header.Fixed = False
                ugcColumn.Hidden = True
            Next
            ' Each shown column takes the next position after the previous one.
            Dim intNextPosition As Integer = 0
            grd.ColumnVisiblePositionSet(SuGrid.SpecialColumnKeys.PhantomDelete.ToString, BandIndex)
            grd.ColumnFixed(SuGrid.SpecialColumnKeys.PhantomDelete.ToString, True, BandIndex)
            Dim colKVP As Generic.KeyValuePair(Of String, ReportColumns)
            For Each colKVP In colColumns
                ' And binds tighter than Or, so this reads as (visible and Display) or (reported
                ' and Reported). With A visible and reported, B visible only and C reported only,
                ' Reported lays out A at position 1 and C at position 2.
                If colKVP.Value.ColumnVisible And ResetOption = ResetGridColumnsOption.Display Or
                            colKVP.Value.ColumnReported And ResetOption = ResetGridColumnsOption.Reported Then
                    intNextPosition += 1
                    grd.ColumnVisiblePositionSet(colKVP.Key, intNextPosition, BandIndex)
                    If colKVP.Value.MaxLength > 0 Then
                        grd.ColumnLength(colKVP.Key, colKVP.Value.MaxLength, 0, BandIndex)
                    End If
                    If colKVP.Value.ColumnHeader > "" Then
                        grd.ColumnHeader(colKVP.Key, colKVP.Value.ColumnHeader, BandIndex)
                    End If
                End If
                ' The flag is checked for every entry, whatever the option. In that example B and
                ' C make the result True.
                If colKVP.Value.ColumnVisible <> colKVP.Value.ColumnReported Then
                    bolResetGrid = True
                End If
            Next
        Catch exError As Exception
            LogError(exError, System.Reflection.MethodBase.GetCurrentMethod.Name, "")
        End Try
        Return bolResetGrid
    End Function

    ''' <summary>
    ''' Returns the per-period amount with its sign flipped, so a stored -25 comes back as 25. Zero
    ''' stays zero.
    ''' </summary>
    Protected Overridable Function DeductionAmount(ByVal dr As DataRow) As Decimal
        Dim decValue As Decimal = EVDERELNumbers.DecimalValue(dr, SU.Fields.sdPPAmount.ToString)
        If decValue <> 0 Then
            Return -decValue
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Returns a deduction amount only when the row's share is the combined employer and employee
    ''' share or exactly the requested one. The ColumnPP value is used when it is non-zero,
    ''' otherwise ColunmWeeks. For example, with the combined share, PP 0 and weeks 40, the result
    ''' is 40. Unlike the one-argument overload, no sign is flipped, and any error returns 0.
    ''' </summary>
    Protected Function DeductionAmount(ByVal dr As DataRow, ByVal DeductionShareLkUpKey As SU.Fields, ByVal DeductionShare As SU.LookUpValues.DeductionShares,
            ByVal ColumnPP As String, ByVal ColunmWeeks As String) As Decimal
        Try
            Dim bolGood As Boolean = False
            Dim intSD2 As Integer = EVDERELNumbers.IntegerValue(dr, DeductionShareLkUpKey.ToString)
            ' Any other share value, including 0 for a missing share, gives 0.
            Select Case intSD2
                Case SU.LookUpValues.DeductionShares.EmployerAndEeContribution
                    bolGood = True
                Case CInt(DeductionShare)
                    bolGood = True
            End Select
            If bolGood Then
                Dim decPP As Decimal = EVDERELNumbers.DecimalValue(dr, ColumnPP)
                Dim decWeeks As Decimal = EVDERELNumbers.DecimalValue(dr, ColunmWeeks)
                ' A zero per-period value makes the weeks column the fallback.
                If decPP <> 0 Then
                    Return decPP
                End If
                Return decWeeks
            Else
                Return 0
            End If
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Returns DBNull when the field holds no usable date. Otherwise it returns the field's
    ''' original value, not the parsed date.
    ''' </summary>
    Protected Function DateConvert(ByVal dr As DataRow, ByVal FieldName As String) As Object
        Dim dte As Date = EVDERELDates.DateValue(dr, FieldName, False, True)
        ' DateValue returning the default Date value is taken as meaning no date.
        If dte = Nothing Then
            Return DBNull.Value
        Else
            Return dr(FieldName)
        End If
    End Function

    ''' <summary>
    ''' Converts a field to text and cuts it to MaxLength characters; for example, ABCDEFG with 5
    ''' gives ABCDE. DBNull gives an empty string. Failures such as a negative MaxLength or a
    ''' Nothing value also give an empty string.
    ''' </summary>
    Protected Function TruncateField(ByVal FieldValue As Object, ByVal MaxLength As Integer) As String
        Try
            If FieldValue Is DBNull.Value Then
                Return ""
            ElseIf FieldValue.ToString.Length > MaxLength Then
                Return FieldValue.ToString.Substring(0, MaxLength)
            Else
                Return FieldValue.ToString
            End If
        Catch
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Stores a value in drNew, coerced by the column type recorded in colColumns. The target
    ''' column must already exist, as SetTableColumns ensures. A missing key or a failed conversion
    ''' is swallowed and leaves the field unchanged.
    ''' </summary>
    Protected Sub AddField(ByVal drNew As DataRow, ByVal FieldName As String, ByVal FieldValue As Object, ByVal colColumns As Generic.Dictionary(Of String, ReportColumns))
        Try
            ' The dictionary's declared type decides the coercion, not the DataTable column type.
            Select Case colColumns(FieldName).ColumnType.Name
                Case "String"
                    ' Strings are truncated to the dictionary MaxLength, so an entry with
                    ' MaxLength 0 stores an empty string.
                    drNew(FieldName) = TruncateField(FieldValue, colColumns(FieldName).MaxLength)
                Case "Date", "DateTime"
                    drNew(FieldName) = EVDERELDates.DateValue(FieldValue, False, True)
                Case "Decimal"
                    drNew(FieldName) = EVDERELNumbers.DecimalValue(FieldValue)
                Case Else
                    drNew(FieldName) = FieldValue
            End Select
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Returns the Code of the single reference row whose Code, or failing that whose Description,
    ''' equals Value. No match, several matches or an error return an empty string. The RowFilter
    ''' stays set on the view.
    ''' </summary>
    Protected Function ValidateReference(ByVal Value As String, ByVal ReferenceDataView As DataView) As String
        Try
            ' Code is tried first, so a Code match wins even when a Description also matches.
            ReferenceDataView.RowFilter = "Code=" & EVDERELStrings.FormatSQL(Value)
            If ReferenceDataView.Count = 0 Then
                ReferenceDataView.RowFilter = "Description=" & EVDERELStrings.FormatSQL(Value)
            End If
            If ReferenceDataView.Count = 1 Then
                Return ReferenceDataView(0)("Code").ToString
            End If
        Catch
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Reads a share code from the row. A null field becomes 0, which matches none of the named
    ''' shares used in this class.
    ''' </summary>
    Protected Function DeductionShare(ByVal dr As DataRow, ByVal ColumnKey As SU.Fields) As SU.LookUpValues.DeductionShares
        If dr(ColumnKey.ToString) Is DBNull.Value Then
            Return 0
        Else
            Return CType(EVDERELNumbers.IntegerValue(dr, ColumnKey.ToString), SU.LookUpValues.DeductionShares)
        End If
    End Function

    ''' <summary>
    ''' Splits one deduction row into employer and employee parts by share. The employer part comes
    ''' from sdPPWages and the employee part is the negated sdPPAmount. With the combined share,
    ''' wages 50 and amount -30, Employer is 50 and Employee is 30. The result is True when either
    ''' part is non-zero.
    ''' </summary>
    Protected Function DeductionShareAmount(ByVal dr As DataRow, ByVal ColumnKey As SU.Fields, ByRef Employee As Decimal, ByRef Employer As Decimal) As Boolean
        Employee = 0
        Employer = 0
        If dr(ColumnKey.ToString) Is DBNull.Value Then
            Return False
        End If
        ' Both outputs start at 0, so a share matching no case leaves them at 0 and returns False.
        Select Case EVDERELNumbers.IntegerValue(dr, ColumnKey.ToString)
            Case SU.LookUpValues.DeductionShares.EmployerContribution
                Employer = EVDERELNumbers.DecimalValue(dr, SU.Fields.sdPPWages.ToString)
            Case SU.LookUpValues.DeductionShares.EmployeeDeduction
                Employee = -EVDERELNumbers.DecimalValue(dr, SU.Fields.sdPPAmount.ToString)
            Case SU.LookUpValues.DeductionShares.EmployerAndEeContribution
                Employer = EVDERELNumbers.DecimalValue(dr, SU.Fields.sdPPWages.ToString)
                Employee = -EVDERELNumbers.DecimalValue(dr, SU.Fields.sdPPAmount.ToString)
        End Select
        ' A share present with both amounts zero still returns False.
        If Employee <> 0 Or Employer <> 0 Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the running total already in drAddTo's AddColumn plus this row's share amount;
    ''' drAddTo itself is not written. With a total of 100, the combined share, wages 50 and amount
    ''' -30, the result is 100 + 50 + 30 = 180.
    ''' </summary>
    Protected Function DeductionShareAdd(ByVal drAddFrom As DataRow, ByVal drAddTo As DataRow, ByVal AddColumn As String, ByVal ColumnKey As SU.Fields) As Object
        ' An empty or null total in the target reads through DecimalValue as the starting sum.
        Dim decSum As Decimal = EVDERELNumbers.DecimalValue(drAddTo, AddColumn)
        Select Case EVDERELNumbers.IntegerValue(drAddFrom, ColumnKey.ToString)
            Case SU.LookUpValues.DeductionShares.EmployerContribution
                decSum += EVDERELNumbers.DecimalValue(drAddFrom, SU.Fields.sdPPWages.ToString)
            Case SU.LookUpValues.DeductionShares.EmployeeDeduction
                decSum += -EVDERELNumbers.DecimalValue(drAddFrom, SU.Fields.sdPPAmount.ToString)
            Case SU.LookUpValues.DeductionShares.EmployerAndEeContribution
                ' The combined share adds employer wages and subtracts the amount, the same rule
                ' DeductionShareAmount uses.
                decSum += EVDERELNumbers.DecimalValue(drAddFrom, SU.Fields.sdPPWages.ToString) - EVDERELNumbers.DecimalValue(drAddFrom, SU.Fields.sdPPAmount.ToString)
        End Select
        Return decSum
    End Function

    ''' <summary>
    ''' Returns one row's total share amount. A null share gives 0. The combined share gives wages
    ''' minus amount, so wages 50 and amount -30 give 80.
    ''' </summary>
    Protected Function DeductionShareAmount(ByVal dr As DataRow, ByVal ColumnKey As SU.Fields) As Decimal
        If dr(ColumnKey.ToString) Is DBNull.Value Then
            Return 0
        End If
        Select Case EVDERELNumbers.IntegerValue(dr, ColumnKey.ToString)
            Case SU.LookUpValues.DeductionShares.EmployerContribution
                Return EVDERELNumbers.DecimalValue(dr, SU.Fields.sdPPWages.ToString)
            Case SU.LookUpValues.DeductionShares.EmployeeDeduction
                Return -EVDERELNumbers.DecimalValue(dr, SU.Fields.sdPPAmount.ToString)
            Case SU.LookUpValues.DeductionShares.EmployerAndEeContribution
                Return EVDERELNumbers.DecimalValue(dr, SU.Fields.sdPPWages.ToString) - EVDERELNumbers.DecimalValue(dr, SU.Fields.sdPPAmount.ToString)
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Report parameters are set from the From date only.
    ''' </summary>
    Protected Overrides Sub ReportParametersSet(ByRef ReportDefaults As ReportDefaults)
        StateReportParametersSet(ReportDefaults, txtFromDate.DateValue)
    End Sub

    ''' <summary>
    ''' Picks which ReportColumns flag ResetGridColumns uses: ColumnVisible for the on-screen
    ''' layout, ColumnReported for exported files.
    ''' </summary>
    Protected Enum ResetGridColumnsOption
        Display
        Reported
    End Enum

#End Region
End Class
