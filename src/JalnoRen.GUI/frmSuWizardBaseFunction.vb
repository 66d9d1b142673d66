' Shared base for report wizard forms. It adds report fields and groups from the wizard grids,
' changes their order, exports the report settings and both tables to an XML file, and guards tab
' changes and saves. Field rows live in the ReportFieldSort table and group rows in
' ReportCriteriaGroup, both reached through dcMainFields; report-level values come from
' dcMainDataControl. The grid-level AddField overloads pass their work to the DataTable overload,
' which builds the row. ToolClickMoveProcess rewrites sequence numbers, either within one section
' or among the groups. Option Compare Text makes the = and > string comparisons here ignore case,
' so a section named "detail" matches the Detail section type.
Option Compare Text

Imports JalnoRen.Interfaces
Imports System.Reflection
Imports JalnoRen.Business
Imports System.ComponentModel
Imports JalnoRen.SasControls
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports System.Data
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.Misc
Imports System.Windows.Forms
Imports EVDEREL
Imports NortaNix

Partial Public Class frmSuWizardBaseFunction
    Inherits frmSuMaint
    ''' <summary>
    ''' Upper limit on field width, applied when a field is added from the grid. A requested width
    ''' of 45 is stored as 30.
    ''' </summary>
    Protected mintMaxTextLength As Integer = 30
    ''' <summary>
    ''' Starts at -10, and AddGroup decrements it before each use. The first group added gets key
    ''' -11 and the next gets -12, so new groups never share a key within this form.
    ''' </summary>
    Protected mintWizardSectionKey As Integer = -10
    ''' <summary>
    ''' Backing value for WizardType. It defaults to the general interactive wizard.
    ''' </summary>
    Protected mintWizardType As SU.LookUpValues.WizardTypes = SU.LookUpValues.WizardTypes.GeneralInteractive
    Protected mintTextDataType As Integer = 0

    Protected mintViewGroupKey As Integer
    ''' <summary>
    ''' Set to 0 after a copy or a SaveNew. After Copy or UpdateAll it is read back from the saved
    ''' edit row.
    ''' </summary>
    Protected mintReportKey As Integer = 0
    Protected rowMainReportGridActiveRow As UltraGridRow = Nothing
    ''' <summary>
    ''' While true, Detail section fields cannot be added or resequenced from this form.
    ''' </summary>
    Protected mbolCrossTab As Boolean = False 'This determines if the cross tab tab is active

    Protected mstrFrozenSectionName As String
    ''' <summary>
    ''' The panel that the single-file ExportReport walks. It is set only through the MainPanel
    ''' property.
    ''' </summary>
    Private _MainPanel As Panel

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Hands the form's business layer to the field data control when the form loads, before
        ' any grid work begins.
        dcMainFields.BusLayer = BusLayer
    End Sub

    '
    '****************************************************************
    '** Description: Type of Report Wizard.
    '** Pre - Class.  PUBLIC property - ADVANCED or GENERAL
    '****************************************************************
    '
    <Category("Child Properties"), Browsable(True), Description("Type of Report Wizard.")> _
    Public Property WizardType() As SU.LookUpValues.WizardTypes
        Get
            Return mintWizardType
        End Get
        Set(ByVal Value As SU.LookUpValues.WizardTypes)
            mintWizardType = Value
        End Set
    End Property


    ''' <summary>
    ''' Hidden from the designer property grid. The value is written into the exported Report row.
    ''' </summary>
    <Browsable(False)> _
    Friend Property ViewGroupKey() As Integer
        Get
            Return mintViewGroupKey
        End Get
        Set(ByVal Value As Integer)
            mintViewGroupKey = Value
        End Set
    End Property


    Protected Property MainPanel() As Panel
        Get
            Return _MainPanel
        End Get
        Set(ByVal Value As Panel)
            _MainPanel = Value
        End Set
    End Property

    ''' <summary>
    ''' Moves the active grid row to the top, up one, down one or to the bottom by rewriting
    ''' sequence numbers in the underlying DataTable through a filtered DataView. A child row is a
    ''' field, ordered by FieldSequence within its section. A top-level row is a group, ordered by
    ''' GroupSortSequence among the rows selected by MoveRowFilter. Up and Down swap numbers with
    ''' the nearest neighbour. Top and Bottom shift every row between the active row and the end by
    ''' one place, and the active row then takes the freed number. Errors are logged, not raised.
    ''' </summary>
    Protected Overridable Sub ToolClickMoveProcess(ByVal ToolKey As String, _
                                                   ByVal GridToMove As SuGrid, _
                                                   ByVal GridDataSet As DataSet, _
                                                   ByVal rowMainReportGridActiveRow As UltraGridRow)
        Try
            With GridToMove
                Dim rowActive As UltraGridRow
                Dim intStartingSequence As Integer
                Dim intNewSequence As Integer
                Dim strActiveSectionName As String
                Dim objView As DataView
                Dim SequenceFieldName As SU.Fields
                Dim intResort As Integer
                Dim i As Integer
                Dim j As Integer

                rowActive = rowMainReportGridActiveRow
                ' With no active row there is nothing to move.
                If (rowActive Is Nothing) Then Exit Sub

                'End the current cell's edit mode, so their data will be saved
                rowActive.Update()

                'Determine if the group should be resorted
                intResort = 1

                ' The section name limits the field view to that section. It is also used to
                ' refuse moves in the Detail section while cross tab is active.
                strActiveSectionName = rowActive.Cells(SU.Fields.WizardSectionName.ToString).Text

                'Get the appropriate view
                objView = New DataView


                ' A row with a parent is a field listed under its group row.
                If rowActive.HasParent Then  'Then these are fields
                    If mbolCrossTab And strActiveSectionName = DataDynamics.ActiveReports.SectionType.Detail.ToString Then
                        'Cross Tab fields cannot be Sequenced on Detail Fields.  Only on Group Fields and the CriteriaField
                        Exit Sub
                    End If


                    SequenceFieldName = SU.Fields.FieldSequence
                    objView.Table = GridDataSet.Tables(SU.Tables.ReportFieldSort.ToString)
                    ' Only fields in the active row's own section take part in the reordering.
                    objView.RowFilter = SU.Fields.WizardSectionName.ToString & " = '" & strActiveSectionName & "'"

                Else
                    ' A group whose DetailFields cell is read-only is treated as fixed and is left
                    ' where it is.
                    If rowActive.Cells(SuGrid.SpecialColumnKeys.DetailFields.ToString).Activation = Activation.NoEdit Then
                        Exit Sub
                    End If


                    SequenceFieldName = SU.Fields.GroupSortSequence
                    objView.Table = GridDataSet.Tables(SU.Tables.ReportCriteriaGroup.ToString)
                    objView.RowFilter = MoveRowFilter()

                    ' intResort becomes the last argument of ColumnSortIndicator at the end. It is
                    ' 1 after a field move and 0 after a group move, the same 0 that AddGroup
                    ' passes.
                    intResort = 0
                End If

                ' Sequence numbers must be unique within the view, because each case assumes the
                ' active row sorts first after filtering on its own number.
                intStartingSequence = EVDERELNumbers.IntegerValue(rowActive.Cells(SequenceFieldName.ToString).Value)
                intNewSequence = intStartingSequence

                Select Case ToolKey
                    Case frmMaint.Tools.Top.ToString
                        ' With sequences 1 to 4 and the active row at 4, the descending view is
                        ' 4,3,2,1. Index 0 is the active row, so rows 3,2,1 become 4,3,2. The loop
                        ' leaves intNewSequence at 1, which the active row takes below.
                        objView.RowFilter = objView.RowFilter & " And " & SequenceFieldName.ToString & " <= " & intStartingSequence.ToString
                        If objView.Count > 1 Then
                            'start at 1 since the active row is the last row
                            objView.Sort = SequenceFieldName.ToString & " Desc "
                            For i = 1 To objView.Count - 1
                                objView.Item(i).Item(SequenceFieldName.ToString) = intNewSequence
                                intNewSequence = intNewSequence - 1
                            Next
                        End If

                    Case frmMaint.Tools.Up.ToString
                        ' The nearest lower row receives the active row's number, and the active
                        ' row takes that row's old number. With neighbours 1 and 5 and the active
                        ' row at 7, row 5 becomes 7 and the active row becomes 5, so gaps are
                        ' kept.
                        objView.RowFilter = objView.RowFilter & " And " & SequenceFieldName.ToString & " < " & intStartingSequence.ToString
                        If objView.Count > 0 Then
                            'need to get the next lower sequence
                            objView.Sort = SequenceFieldName.ToString & " Desc "
                            intNewSequence = objView.Item(0).Item(SequenceFieldName.ToString)
                            objView.Item(0).Item(SequenceFieldName.ToString) = intStartingSequence
                        End If

                    ' Mirror of Up: the nearest higher row, first in ascending order, swaps
                    ' numbers with the active row.
                    Case frmMaint.Tools.Down.ToString
                        objView.RowFilter = objView.RowFilter & " And " & SequenceFieldName.ToString & " > " & intStartingSequence.ToString
                        If objView.Count > 0 Then
                            'need to get the next higher sequence
                            objView.Sort = SequenceFieldName.ToString & " Asc "
                            intNewSequence = objView.Item(0).Item(SequenceFieldName.ToString)
                            objView.Item(0).Item(SequenceFieldName.ToString) = intStartingSequence
                        End If

                    Case frmMaint.Tools.Bottom.ToString
                        ' With sequences 1 to 4 and the active row at 2, the ascending view is
                        ' 2,3,4. Rows 3 and 4 become 2 and 3, and the active row ends at 4.
                        objView.RowFilter = objView.RowFilter & " And " & SequenceFieldName.ToString & " >= " & intStartingSequence.ToString
                        If objView.Count > 1 Then
                            'start at 1 since the active row is the first row
                            objView.Sort = SequenceFieldName.ToString & " Asc "
                            For j = 1 To objView.Count - 1
                                objView.Item(j).Item(SequenceFieldName.ToString) = intNewSequence
                                intNewSequence = intNewSequence + 1
                            Next
                        End If

                End Select


                'Deactivate the GridToMove
                .ActiveCell = Nothing

                ' The values are equal when the row is already at that end, for example Top on the
                ' lowest row, whose view holds only itself. In that case nothing is written or
                ' resorted.
                If intStartingSequence <> intNewSequence Then
                    rowActive.Cells(SequenceFieldName.ToString).Value = intNewSequence

                    'End the current cell's edit mode, so their data will be saved
                    rowActive.Update()

                    If SequenceFieldName = SU.Fields.GroupSortSequence Then
                        ' Group order has changed, so the grouped layout is rebuilt and the
                        ' columns are fitted again.
                        ResetGroups(GridDataSet)
                        GridToMove.ColumnsAutoResize()
                    End If
                End If

                ' Sorting by the sequence column makes the grid show the new order.
                .ColumnSortIndicator(SequenceFieldName.ToString, SortIndicator.Ascending, intResort)

            End With
        Catch excError As Exception
            LogError(excError, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a check layout report to FileName as XML. The file holds copies of the Report and
    ''' ReportCheckDetails tables, each given a blank row if empty so the controls have a row to
    ''' save into, plus the group and field tables. Controls in panGeneral save into the Report row.
    ''' Controls inside panGeneralCheckLayout save into the check details row, except
    ''' txtNumberOfColumns, which saves into the Report row. The Finally call clears the busy state
    ''' even when an error was logged.
    ''' </summary>
    Protected Sub ExportChecks(ByVal FileName As String, ByVal panGeneral As Panel, ByVal panChecks As Panel, ByVal panGeneralCheckLayout As Panel, ByVal grpPage As GroupBox, ByVal txtNumberOfColumns As SuControlParent)
        Try
            FormBusy(True, "Exporting Report.")
            Dim dsExport As New DataSet("TransferReports")
            ' Copying the table keeps the export from changing the rows the form is editing.
            dsExport.Tables.Add(dcMainDataControl.EditDataSet.Tables(0).Copy)
            dsExport.Tables(0).TableName = SU.Tables.Report.ToString

            'Add temporary rows for exporting Option fields
            If dsExport.Tables(0).Rows.Count = 0 Then
                ' An unsaved report has no row yet, so a blank one is added to receive the control
                ' values.
                dsExport.Tables(0).Rows.Add(dsExport.Tables(0).NewRow)
            End If
            Dim drExport As DataRow = dsExport.Tables(0).Rows(0)

            dsExport.Tables.Add(dcMainDataControl.EditDataSet.Tables(SU.Tables.ReportCheckDetails.ToString).Copy)
            dsExport.Tables(1).TableName = SU.Tables.ReportCheckDetails.ToString

            'Add temporary rows for exporting Options
            If dsExport.Tables(SU.Tables.ReportCheckDetails.ToString).Rows.Count = 0 Then
                dsExport.Tables(SU.Tables.ReportCheckDetails.ToString).Rows.Add(dsExport.Tables(SU.Tables.ReportCheckDetails.ToString).NewRow)
            End If
            Dim drOptionExport As DataRow = dsExport.Tables(SU.Tables.ReportCheckDetails.ToString).Rows(0)

            'General Panel
            For Each ctlGeneral As Control In panGeneral.Controls
                If TypeOf (ctlGeneral) Is ISasControls Then
                    CType(ctlGeneral, ISasControls).DataSave(drExport)
                ElseIf ctlGeneral Is grpPage Then
                    ' The page group box is walked recursively, so controls nested inside it also
                    ' save into the Report row.
                    ExportReport(drExport, grpPage)
                ElseIf ctlGeneral Is panGeneralCheckLayout Then
                    For Each ctlGeneralCheckLayout As Control In panGeneralCheckLayout.Controls
                        If TypeOf (ctlGeneralCheckLayout) Is ISasControls Then
                            ' txtNumberOfColumns sits in the check layout panel but holds a
                            ' report-level value, so it writes to the Report row.
                            If Not txtNumberOfColumns Is Nothing AndAlso ctlGeneralCheckLayout Is txtNumberOfColumns Then
                                CType(ctlGeneralCheckLayout, ISasControls).DataSave(drExport)
                            Else
                                CType(ctlGeneralCheckLayout, ISasControls).DataSave(drOptionExport)
                            End If
                        End If
                    Next
                End If
            Next

            'Check Layout
            ExportReport(drOptionExport, panChecks)

            ' Written after the controls have saved, so the form's ViewGroupKey is the value
            ' exported even if a control is bound to that column.
            drExport.Item(SU.Fields.ViewGroupKey.ToString) = ViewGroupKey
            ' The group and field tables keep their own names, so the file contains four named
            ' tables.
            dsExport.Tables.Add(dcMainFields.EditDataSet.Tables(SU.Tables.ReportCriteriaGroup.ToString).Copy)
            dsExport.Tables.Add(dcMainFields.EditDataSet.Tables(SU.Tables.ReportFieldSort.ToString).Copy)
            ' WriteSchema stores the column definitions along with the data, so the file can be
            ' read back with its types.
            dsExport.WriteXml(FileName, XmlWriteMode.WriteSchema)
            FormBusy(False, "Export is complete.")
        Catch excError As Exception
            LogError(excError, MethodBase.GetCurrentMethod.Name)
        Finally
            FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' Single-panel export: every ISasControls found on _MainPanel, at any depth, saves into one
    ''' Report row. That row is written with the group and field tables in the same layout
    ''' ExportChecks uses.
    ''' </summary>
    Protected Overridable Sub ExportReport(ByVal FileName As String)
        Try
            FormBusy(True, "Exporting Report.")
            Dim dsExport As New DataSet("TransferReports")
            dsExport.Tables.Add(dcMainDataControl.EditDataSet.Tables(0).Copy)
            dsExport.Tables(0).TableName = SU.Tables.Report.ToString

            'Add temporary row for exporting Option fields
            If dsExport.Tables(0).Rows.Count = 0 Then
                ' A blank row is added for an unsaved report, as in ExportChecks.
                dsExport.Tables(0).Rows.Add(dsExport.Tables(0).NewRow)
            End If
            Dim drExport As DataRow = dsExport.Tables(0).Rows(0)

            ExportReport(drExport, _MainPanel)

            ' Set after the panel walk so the property value is the one exported.
            drExport.Item(SU.Fields.ViewGroupKey.ToString) = ViewGroupKey
            dsExport.Tables.Add(dcMainFields.EditDataSet.Tables(SU.Tables.ReportCriteriaGroup.ToString).Copy)
            dsExport.Tables.Add(dcMainFields.EditDataSet.Tables(SU.Tables.ReportFieldSort.ToString).Copy)
            dsExport.WriteXml(FileName, XmlWriteMode.WriteSchema)
            FormBusy(False, "Export is complete.")
        Catch excError As Exception
            LogError(excError, MethodBase.GetCurrentMethod.Name)
        Finally
            FormBusy(False)
        End Try
    End Sub

    ''' <summary>
    ''' A control that implements ISasControls saves itself, and its children are not searched. Any
    ''' other control with children is searched recursively. Controls that are neither are skipped.
    ''' </summary>
    Protected Overridable Sub ExportReport(ByRef drExport As DataRow, ByVal ParentControl As Control)
        For Each ctlChild As Control In ParentControl.Controls
            If TypeOf (ctlChild) Is ISasControls Then
                CType(ctlChild, ISasControls).DataSave(drExport)
            ElseIf ctlChild.HasChildren Then  'We have a sub control
                ExportReport(drExport, ctlChild)
            End If
        Next
    End Sub

    '
    '****************************************************************
    '** Description: Sees if the user wants to save the form before importing a new report.  Then raises the file import dialal
    '****************************************************************
    '
    Protected Overrides Sub FileImport(ByVal e As ToolClickEventArgs)
        Try
            ' Choosing Cancel at the save prompt stops the import. Any other answer lets the form
            ' be cleared with RecordNew before the file dialog opens.
            If MaintSave(True, True) = Windows.Forms.DialogResult.Cancel Then Exit Sub
            RecordNew(e.Tool.Key)

            dlgImport.ShowDialog()
        Catch excError As Exception
            LogError(excError, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    Private Sub dlgImport_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dlgImport.FileOk
        ' Confirming a file in the dialog runs the import hook.
        ImportReportFile()
    End Sub

    ''' <summary>
    ''' Does nothing here; import handling comes only from an override.
    ''' </summary>
    Protected Overridable Sub ImportReportFile()
    End Sub

    ''' <summary>
    ''' Returns True when a row is given. With no row it shows a prompt and leaves the Try. The
    ''' function then ends without a Return, giving the Boolean default False. A logged exception
    ''' also yields False.
    ''' </summary>
    Protected Overridable Function TestActiveRow(ByVal row As UltraGridRow) As Boolean
        Try
            If row Is Nothing Then
                MessageBox.Show("Please select section to insert fields", SystemSettings.ApplicationTitle, _
                   MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Try
            End If

            Return True

        Catch excError As Exception
            LogError(excError, MethodBase.GetCurrentMethod.Name)
        End Try
    End Function

    Protected Overridable Sub AddField(ByVal GridToMove As SuGrid, _
                                       ByVal GridDataSet As DataSet, _
                                       ByVal row As UltraGridRow, _
                                       ByVal FieldName As String, _
                                       ByVal FieldAlias As String, _
                                       ByVal FieldWidth As Decimal, _
                                       ByVal ExpandRow As Boolean, _
                                       ByVal DisplayInSectionHeader As Boolean, _
                                       ByVal DisplayInSectionFooter As Boolean, _
                                       ByVal SummaryFunctionLkUpKey As SU.LookUpValues.SummaryFunctions)
        ' For fields named with the vprEmployeeSorts. prefix, the alias is also stored as the
        ' maintenance name. Every other field gets FriendlyName of its field name.
        If FieldName.StartsWith("vprEmployeeSorts.") Then
            AddField(GridToMove, GridDataSet, row, FieldName, FieldAlias, FieldAlias, FieldWidth, ExpandRow, _
                     DisplayInSectionHeader, DisplayInSectionFooter, SummaryFunctionLkUpKey)
        Else
            AddField(GridToMove, GridDataSet, row, FieldName, EVDERELStrings.FriendlyName(FieldName), FieldAlias, FieldWidth, ExpandRow, _
                     DisplayInSectionHeader, DisplayInSectionFooter, SummaryFunctionLkUpKey)
        End If

    End Sub

    ''' <summary>
    ''' Adds a field to the section of the given row, or to the section of its parent group when a
    ''' field row is selected. The new field goes after the highest existing FieldSequence in that
    ''' section. Its width is capped, the group can be expanded, and the field data control is
    ''' flagged as changed.
    ''' </summary>
    Protected Overridable Sub AddField(ByVal GridToMove As SuGrid, _
                                       ByVal GridDataSet As DataSet, _
                                       ByVal row As UltraGridRow, _
                                       ByVal FieldName As String, _
                                       ByVal FakeFieldNameForCluelessTraining As String, _
                                       ByVal FieldAlias As String, _
                                       ByVal FieldWidth As Decimal, _
                                       ByVal ExpandRow As Boolean, _
                                       ByVal DisplayInSectionHeader As Boolean, _
                                       ByVal DisplayInSectionFooter As Boolean, _
                                       ByVal SummaryFunctionLkUpKey As SU.LookUpValues.SummaryFunctions)
        Try
            ' No selected row means the user has already been told and nothing is added.
            If Not TestActiveRow(row) Then Exit Try

            If row.HasParent Then
                ' A selected field row stands for its group, so the new field joins that section.
                row = row.ParentRow
            End If

            ' Adding to the Detail section is refused while cross tab is active.
            If mbolCrossTab And row.Cells(SU.Fields.WizardSectionName.ToString).Text = DataDynamics.ActiveReports.SectionType.Detail.ToString Then
                MessageBox.Show("Detail fields can be changed only on the General tab.")
                Exit Try
            End If

            Dim intSequence As Integer
            Dim objView As New DataView
            Dim intWizardSectionKey As Integer

            intSequence = 1
            objView.Table = GridDataSet.Tables(SU.Tables.ReportFieldSort.ToString)
            objView.RowFilter = SU.Fields.WizardSectionName.ToString & _
                                "='" & row.Cells(SU.Fields.WizardSectionName.ToString).Text & "'"
            'Detail fields have a key of zero.  They could be different for each group, but should
            'never display as seperate groups in a report.
            intWizardSectionKey = EVDEREL.EVDERELNumbers.IntegerValue(row.Cells(SU.Fields.WizardSectionKey.ToString).Text)

            ' A section holding fields 1, 2 and 5 gives the new field sequence 6. An empty section
            ' leaves it at 1.
            If objView.Count > 0 Then
                objView.Sort = SU.Fields.FieldSequence.ToString & " Desc "
                intSequence = CInt(objView.Item(0).Item(SU.Fields.FieldSequence.ToString)) + 1
            End If

            If FieldWidth > mintMaxTextLength Then
                FieldWidth = mintMaxTextLength
            End If

            ' Wizard-added fields carry no top, left, height or image, so those columns are left
            ' unset on the new row.
            AddField(objView.Table, FieldName, FakeFieldNameForCluelessTraining, FieldAlias, FieldWidth, _
                     row.Cells(SU.Fields.WizardSectionName.ToString).Text, intSequence, intWizardSectionKey, _
                     DisplayInSectionHeader, DisplayInSectionFooter, SummaryFunctionLkUpKey, _
                     Nothing, Nothing, Nothing, "")

            ' The group is expanded only on request, and only if it is collapsed, so the new field
            ' is visible.
            If ExpandRow And Not row.IsExpanded Then
                row.ExpandAll()
            End If

            ' Flags the field data control as changed, so the added row counts as an unsaved edit.
            dcMainFields.DataIsChanged = True

        Catch excError As Exception
            LogError(excError, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub


    ''' <summary>
    ''' Builds one ReportFieldSort-style row from the arguments and appends it to dtFields. The
    ''' optional DisplayDollarSign defaults to 0.
    ''' </summary>
    Protected Overridable Sub AddField(ByVal dtFields As DataTable, _
                                        ByVal FieldName As String, _
                                        ByVal FakeFieldNameForCluelessTraining As String, _
                                        ByVal FieldAlias As String, _
                                        ByVal FieldWidth As Decimal, _
                                        ByVal SectionName As String, _
                                        ByVal Sequence As Integer, _
                                        ByVal WizardSectionKey As Integer, _
                                        ByVal DisplayInSectionHeader As Boolean, _
                                        ByVal DisplayInSectionFooter As Boolean, _
                                        ByVal SummaryFunctionLkUpKey As SU.LookUpValues.SummaryFunctions, _
                                        ByVal FieldTop As Decimal?, _
                                        ByVal FieldLeft As Decimal?, _
                                        ByVal FieldHeight As Decimal?, _
                                        ByVal ImagePath As String, _
                                        Optional ByVal DisplayDollarSign As Integer = 0)

        Dim dlFields As DataRow


        Try
            dlFields = dtFields.NewRow
            dlFields.Item(SU.Fields.ReportFieldName.ToString) = FieldName
            dlFields.Item(SU.Fields.ReportFieldMaintName.ToString) = FakeFieldNameForCluelessTraining
            dlFields.Item(SU.Fields.Alias.ToString) = FieldAlias
            dlFields.Item(SU.Fields.DisplayWidth.ToString) = FieldWidth
            dlFields.Item(SU.Fields.WizardSectionName.ToString) = SectionName
            dlFields.Item(SU.Fields.FieldSequence.ToString) = Sequence
            dlFields.Item(SU.Fields.WizardSectionKey.ToString) = WizardSectionKey
            dlFields.Item(SU.Fields.SectionHeader.ToString) = DisplayInSectionHeader
            dlFields.Item(SU.Fields.SectionFooter.ToString) = DisplayInSectionFooter
            dlFields.Item(SU.Fields.SummaryFunctionLkUpKey.ToString) = SummaryFunctionLkUpKey
            dlFields.Item(SU.Fields.DisplayDollarSign.ToString) = DisplayDollarSign

            ' Position and size are written only when given. Otherwise those columns keep their
            ' defaults.
            If FieldTop.HasValue Then dlFields.Item(SU.Fields.FieldTop.ToString) = FieldTop.Value
            If FieldLeft.HasValue Then dlFields.Item(SU.Fields.FieldLeft.ToString) = FieldLeft.Value
            If FieldHeight.HasValue Then dlFields.Item(SU.Fields.FieldHeight.ToString) = FieldHeight.Value

            ' A Nothing ImagePath compares as an empty string in VB, so both Nothing and "" skip
            ' the image column.
            If ImagePath > "" Then
                'Don't use SU.Fields.ImagePath.ToString. The crosstab session wasn't working 
                'with the text "ImagePath". It opened the path row.
                If dtFields.Columns.IndexOf("ImagePath") < 0 Then dtFields.Columns.Add("ImagePath", GetType(String))
                ' The ImagePath column is created on first use, so tables without it still accept
                ' image fields.
                dlFields.Item("ImagePath") = ImagePath
            End If

            'Custom Formulas need to have the control field set
            If FieldName.StartsWith("Formulas.") Then
                Dim dpFields(0) As SqlClient.SqlParameter
                ' "Formulas." is nine characters, so Substring(9) leaves the formula description:
                ' "Formulas.Total" passes "Total".
                dpFields(0) = New SqlClient.SqlParameter("@Description", FieldName.Substring(9))

                ' The looked-up key is stored on the row as its formula key. If the lookup throws,
                ' the error is logged and the row is never added.
                dlFields.Item(SU.Fields.FormulaKey.ToString) = BusLayer.ExecuteScalar(SU.Procedures.LookUp.FormulaKeyLookUpValue.ToString, dpFields)
            End If

            ' The row is appended only after every column has been set, so a failure part-way
            ' through adds nothing to the table.
            dtFields.Rows.Add(dlFields)

        Catch excError As Exception
            LogError(excError, MethodBase.GetCurrentMethod.Name)
        End Try

    End Sub

    ''' <summary>
    ''' Adds a new group after the highest existing GroupSortSequence and names it from that number.
    ''' It then returns the new grid row, or Nothing when the limit is reached or an error is
    ''' logged.
    ''' </summary>
    Protected Function AddGroup(ByVal GridToMove As SuGrid, _
                                ByVal GridDataSet As DataSet, _
                                ByVal GroupByFieldName As String, _
                                ByVal HeaderProperties As SU.LookUpValues.SectionPropertys, _
                                ByVal FooterProterties As SU.LookUpValues.SectionPropertys) As UltraGridRow

        Dim rowActive As UltraGridRow
        Try
            ' All rows are collapsed first, so only group rows are in view once the new group has
            ' been added.
            GridToMove.Rows.CollapseAll()

            Dim intSequence As Integer
            Dim objView As DataView
            Dim strSectionName As String


            intSequence = 1
            objView = New DataView
            objView.Table = GridDataSet.Tables(SU.Tables.ReportCriteriaGroup.ToString)
            ' The Detail section also lives in this table but does not count as a group, so it is
            ' left out of the sequence search.
            objView.RowFilter = "Not " & SU.Fields.WizardSectionName.ToString & " = '" & DataDynamics.ActiveReports.SectionType.Detail.ToString & "'"  'Never find the Details section

            If objView.Count > 0 Then
                objView.Sort = SU.Fields.GroupSortSequence.ToString & " Desc "
                ' Groups numbered 1 to 3 give the new group sequence 4. With no groups the
                ' sequence stays 1.
                intSequence = CInt(objView.Item(0).Item(SU.Fields.GroupSortSequence.ToString)) + 1
            End If

            ' When the highest group is 32 the next would be 33, so the group is refused and
            ' Nothing is returned.
            If intSequence > 32 Then
                MessageBox.Show("Cannot have more than 32 groups", SystemSettings.ApplicationTitle, _
                                 MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Try
            End If

            ' The number is padded to two digits, so sequence 4 becomes "Group_04".
            strSectionName = "Group_" & intSequence.ToString("00")
            mintWizardSectionKey = mintWizardSectionKey - 1
            BusLayer.WizardAddGroupRow(GridDataSet, GroupByFieldName, "", strSectionName, _
                                       intSequence, 0, HeaderProperties, FooterProterties, _
                                       False, False, Nothing, Nothing, 0, 0, SU.LookUpValues.SortOrders.Ascending, mintWizardSectionKey)

            ' The grid is resorted by group sequence before the new row is looked up by its
            ' section name.
            GridToMove.ColumnSortIndicator(SU.Fields.GroupSortSequence.ToString, SortIndicator.Ascending, 0)
            rowActive = GridToMove.SearchGrid(SU.Fields.WizardSectionName.ToString, -1, strSectionName)

        Catch excError As Exception
            LogError(excError, MethodBase.GetCurrentMethod.Name)
        End Try

        ' rowActive stays Nothing when the limit was hit or an exception was logged.
        Return rowActive
    End Function

    ''' <summary>
    ''' Validates the form before leaving a tab. In design mode, or when the target tab is hidden,
    ''' nothing happens. Moving to a different tab checks the data, except for a move to tab 0 while
    ''' the record is new. The tab change goes ahead and DataEdit runs for the new tab key when the
    ''' data is valid or every invalid control is hidden. Otherwise the change is cancelled.
    ''' </summary>
    Protected Overrides Sub SelectedTabChanging(ByVal sender As Object, ByVal e As SelectedTabChangingEventArgs)
        If DesignMode Then Exit Sub
        If Not e.Tab.Visible Then Exit Sub

        Try
            lblSuToolTip.Text = ""
            lblSuToolTip.Visible = False
            Dim intNewTabIndex As Integer = e.Tab.Index
            Dim intNewTabKey As String = e.Tab.Key
            If intNewTabIndex <> intPrevTab And Not (dcMainDataControl.DataIsNew And intNewTabIndex = 0) Then

                'Don't check for invalid fields unless within the general page or leaving a page
                StatusMessage("")  'clear any data controlerror message

                If DataIsValid() Or InvalidDataHidden() Then
                    ' intPrevTab is updated only when the move is allowed, so a cancelled move
                    ' keeps the old tab as the reference.
                    intPrevTab = intNewTabIndex
                    DataEdit(intNewTabKey)
                Else 'DataEdit has not been called
                    e.Cancel = True
                End If
            Else
                ' Reselecting the same tab, or opening tab 0 on a new record, just records the
                ' index without validating.
                intPrevTab = intNewTabIndex
            End If
        Catch excError As Exception
            LogError(excError, MethodBase.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when at least one control is invalid and none of the invalid controls are
    ''' visible. Any visible invalid control returns False at once. An empty set also returns False,
    ''' because bolFoundOne is never set.
    ''' </summary>
    Protected Function InvalidDataHidden() As Boolean
        'Checks if there are Error Messages that need to be checked, but are invisible
        Dim dicErrors As Dictionary(Of String, ISasControls) = dcMainDataControl.GetInvalidControlArray

        'Determine if the error is any error besides the name
        Dim bolFoundOne As Boolean = False
        For Each objError As KeyValuePair(Of String, ISasControls) In dicErrors
            If CType(objError.Value, Control).Visible Then
                Return False
            Else
                bolFoundOne = True
            End If
        Next

        Return bolFoundOne
    End Function

    Protected Function ChecksDataSave() As DialogResult
        With dcMainDataControl
            Dim UpdateOption As UpdateOptions
            Dim strOldDataGroup As String

            'determine the UpdateOption
            Dim strUpdateMessage As String = ""
            ' The data control decides the update option and may fill in strUpdateMessage.
            UpdateOption = .GetUpdateOption(strUpdateMessage)

            Select Case UpdateOption
                ' On a failed save the Select ends without a Return, so the function returns the
                ' DialogResult default, None.
                Case UpdateOptions.Copy, UpdateOptions.UpdateAll, UpdateOptions.SaveNew
                    ' Copy, UpdateAll and SaveNew save under the main data group. The current
                    ' group is restored afterwards, whether or not the save succeeds.
                    strOldDataGroup = dcMainDataControl.DataGroup
                    dcMainDataControl.DataGroup = dcMainDataControl.MainDataGroup
                    If dcMainDataControl.SaveEvents(UpdateOption) Then
                        If UpdateOption = UpdateOptions.SaveNew Then
                            ' A report saved as new has its key cleared. After Copy or UpdateAll
                            ' the key is read back from the edit row.
                            mintReportKey = 0
                        Else
                            mintReportKey = EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.ReportFieldKey.ToString)
                        End If
                        dcMainDataControl.DataGroup = strOldDataGroup

                        'Reset objMainDataControl back to the .ReportGeneral DataGroup
                        Return ChecksDataSaveExecute()
                    Else
                        dcMainDataControl.DataGroup = strOldDataGroup
                    End If

                ' These options save nothing here and report No to the caller.
                Case UpdateOptions.SaveNothing, UpdateOptions.UpdateTypical, UpdateOptions.UpdateRecommended
                    Return Windows.Forms.DialogResult.No
                Case Else
                    Return Windows.Forms.DialogResult.No
            End Select
        End With
    End Function

    ''' <summary>
    ''' Returns the DialogResult default, None, unless a derived form overrides it.
    ''' </summary>
    Protected Overridable Function ChecksDataSaveExecute() As DialogResult

    End Function

    ''' <summary>
    ''' Prepares a copy of a check report. The data control gets an empty dataset with one new
    ''' report row. The check type lookup table is carried over from the old dataset, and the new
    ''' dataset and row are handed back through the event arguments. The report key is cleared and
    ''' the field data is copied.
    ''' </summary>
    Protected Sub ChecksSaveCopy(ByVal e As DataEventArgs)
        Try
            Dim objDataControl As SuDataControl = dcMainDataControl
            ' The check type lookup is copied before the reset because EmptyDataset replaces the
            ' dataset that holds it.
            Dim dtCheckType As DataTable = objDataControl.EditDataSet.Tables(SU.Tables.vpmCheckTypes.ToString).Copy


            'reset the dataset
            objDataControl.EditDataSet = objDataControl.EmptyDataset
            objDataControl.EditDataRow = objDataControl.EditDataSet.Tables(0).NewRow


            objDataControl.EditDataSet.Tables(0).Rows.Add(objDataControl.EditDataRow)
            ' The empty copy of the table must be removed first, since the dataset cannot hold two
            ' tables with the same name.
            objDataControl.EditDataSet.Tables.Remove(SU.Tables.vpmCheckTypes.ToString)
            objDataControl.EditDataSet.Tables.Add(dtCheckType)

            e.EditDataSet = objDataControl.EditDataSet
            e.SelectedDataRow = objDataControl.EditDataRow

            objDataControl = Nothing

            ' A key of 0 marks the report as not yet saved.
            mintReportKey = 0

            dcMainFields.DataCopy()
        Catch excError As Exception
            LogError(excError, _
                    MethodBase.GetCurrentMethod.Name)

        End Try
    End Sub

    ''' <summary>
    ''' Maps the checkbox state to the Yes or No dollar sign option.
    ''' </summary>
    Protected Function DisplayDollarSign(ByVal DisplayDollarSignChecked As Boolean) As Business.ReportWizard.DisplayDollarSignOptions
        If DisplayDollarSignChecked Then
            Return Business.ReportWizard.DisplayDollarSignOptions.Yes
        Else
            Return Business.ReportWizard.DisplayDollarSignOptions.No
        End If
    End Function


End Class
