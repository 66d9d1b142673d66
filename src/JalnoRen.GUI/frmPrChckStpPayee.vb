' Builds and saves a payee check report from a wizard form. On load it ties the check layout,
' check height and stub height inputs to one shared validation dictionary, looks up the wizard
' group key and the list of insertable fields, then finds or loads the report.
' ChecksDataSaveExecute parses the chosen layout into section flags and rebuilds the stub and
' detail sections and the positioned check fields in a fresh field set. It then hands the old and
' new field sets to the payroll business layer and reloads the saved report. Fields picked from
' the field grid go under the top-level report row with the same check section, and imports read
' an XML data set and then rerun that save. Option Compare Text makes every "=" string test in
' this file case-insensitive.
Option Compare Text

Imports System.Reflection
Imports System.ComponentModel
Imports NortaNix

<System.CLSCompliant(False)> _
Partial Public Class frmPrChckStpPayee
    Inherits frmSuWizardBaseForm

#Region " Private Methods "
    ''' <summary>
    ''' The wizard type is stored in the report name's Tag and copied to the search entry's Tag.
    ''' </summary>
    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '
        'Set Needed information on search entry
        '
        txtReportName.Tag = Me.mintWizardType
        suEntryIDSearch.Tag = txtReportName.Tag
        '
        'Show Checks Tab
        '
        tpChecks.Tab.Visible = True
        '
        'Needed for validation of stub height
        '      
        txtCheckHeight.ValidationInformation = txtCheckLayoutLkUpKey
        '
        ' Hide Sorting And Grouping tab for payee report
        '
        tpSortingAndGrouping.Tab.Visible = False
        '
        ' Set name of section that will be frozen,
        ' we need to see this when designing the report.
        '
        Me.mstrFrozenSectionName = "StubHeading"
        '
        'Needed for validation of check height and check layout
        '      
        Dim objHeightLayoutControls As New Dictionary(Of SU.Fields, SasControls.SuControlParent)
        objHeightLayoutControls.Add(SU.Fields.vprChecks_CheckLayoutLkUpKey, txtCheckLayoutLkUpKey)
        objHeightLayoutControls.Add(SU.Fields.vprChecks_CheckHeight, txtCheckHeight)
        objHeightLayoutControls.Add(SU.Fields.vprChecks_StubHeight, txtStubHeight)
        ' One dictionary instance is shared by all three controls, so whichever is validated can
        ' reach the other two by field key.
        txtCheckLayoutLkUpKey.ValidationInformation = objHeightLayoutControls
        txtCheckHeight.ValidationInformation = objHeightLayoutControls
        txtStubHeight.ValidationInformation = objHeightLayoutControls
        SetBusinessLayer(Me.panChecks, Me.dcMainDataControl.MainDataGroup)
    End Sub
#End Region

#Region " Protected Methods "

#Region " Structures and Constants "

    ''' <summary>
    ''' Skipped in the designer. Loads the lookup data, then either runs a plain find or loads the
    ''' search row that was supplied.
    ''' </summary>
    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            If Me.DesignMode Then Exit Sub
            'Get WizardGroupKey from the database. This is the primary key of the Wizard in the lups.tblGroups table. 
            Dim drLookUp As DataRow = Me.BusLayer.GetDataRow(SU.Procedures.LookUp.sp_lupsSelectOne.ToString, "@Description", "PR Checks - Payee")
            ' The group key comes from the lookup row whose description is "PR Checks - Payee".
            Me.ViewGroupKey = EVDEREL.EVDERELNumbers.IntegerValue(drLookUp, SU.Fields.lups_GroupKey.ToString)
            '
            ' Get list of fields to be shown on the report.
            ' 
            grdFields.DataView = Me.BusLayer.GetDataView(SU.Procedures.[Select].vReportFieldsToInsertSP.ToString, "@WizardType", Me.WizardType.ToString)
            '
            ' Since the tab for accounts was visible we need to repaint the accounts grid
            ' otherwise the buttons don't look right.
            '
            Me.grdCheckingAccounts.FixPosition()

            'Call to get grid to fill before trying to add reportfields.
            If drSearchDataRow Is Nothing Then
                ' With no search row the main data control runs a find; otherwise the supplied row
                ' is loaded, so the grid is filled before report fields are added.
                Me.dcMainDataControl.DataFind()
            Else
                LoadSearchDataRow()
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Set in Finally, so the loaded flag is recorded even when a lookup above throws.
            Me.bolFormDataIsLoaded = FormDataIsLoaded
        End Try
    End Sub
#End Region

#Region "Properties "
    ''' <summary>
    ''' The setter ignores the value passed in and always installs a new JalnoRen.Business.Payroll.
    ''' The casts to Payroll in the save and import code depend on that type.
    ''' </summary>
    Public Overrides Property BusLayer() As Interfaces.IBusiness
        Get
            Return MyBase.BusLayer
        End Get
        Set(ByVal value As Interfaces.IBusiness)
            MyBase.BusLayer = New JalnoRen.Business.Payroll
        End Set
    End Property
#End Region

#Region "Check Methods"
    Protected Overrides Sub AddNewAdditional(ByVal e As SasControls.DataEventArgs)
        ChecksAddNewAdditional(e)
    End Sub

    ''' <summary>
    ''' Left empty, so a group edit request does nothing on this form.
    ''' </summary>
    Protected Overrides Sub DataEdit(ByVal GroupName As String)
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As SasControls.DataEventArgs)
        ChecksEditAdditional(e)
    End Sub

    Protected Overrides Sub Execute()
        ChecksExecute()
    End Sub

    ''' <summary>
    ''' The Clear argument is not passed on.
    ''' </summary>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Return ChecksDataSave()
    End Function

    ''' <summary>
    ''' Returns None unless the business call changes DialogResult, and Cancel if anything throws. A
    ''' layout name that is missing from any of the three section enums makes Enum.Parse throw,
    ''' which ends here as Cancel.
    ''' </summary>
    Protected Overrides Function ChecksDataSaveExecute() As System.Windows.Forms.DialogResult
        Dim DialogResult As DialogResult = Windows.Forms.DialogResult.None
        Dim ForDirectDeposit As Boolean
        Dim MultiColumns, CreateNewEntry As Boolean
        Dim ColumnHeight, LeftMargin, TopMargin As Decimal
        Dim objFields As DataSet
        Dim objOldFields As DataSet
        Dim SectionToBegin As FirstSections
        Dim ColumnVisibility As Integer
        Dim SectionToEnd As LastSections
        Dim ReturnKey As Integer
        Dim udtResult As NortaNix.UpdateResults
        Dim SelectedLayout As String
        Dim StubHeight As Decimal
        Dim SelectedSections As VisibleSections

        Try


            MultiColumns = False
            CreateNewEntry = True
            ' Sets the default fonts for the Detail section from the detail and header font
            ' controls.
            SetDefaultFonts(Me.dcMainDataControl.EditDataSet, "Detail", txtDetailFont, txtHeaderFont)
            '
            ' Set up fields on report.
            '
            Me.dcMainDataControl.EditDataRow(SU.Fields.vrptReports_FixedFont.ToString) = True

            ' Clone copies only the schema, so objFields starts empty and receives the rebuilt
            ' fields. Copy keeps the current rows, and AcceptChanges turns them into an unchanged
            ' baseline of the previous layout.
            objFields = Me.dcMainFields.EditDataSet.Clone
            objOldFields = Me.dcMainFields.EditDataSet.Copy
            objOldFields.AcceptChanges()

            'Need to recreate check layout based on selection of either top, stub, check or both
            SelectedLayout = EVDEREL.EVDERELStrings.StringValue(txtCheckLayoutLkUpKey.SearchDataRow, SU.Fields.lupsCheckLayouts_Layout.ToString)
            ' The layout string is parsed three ways: which sections are visible, which section
            ' begins the check and which ends it. Each later flag is a bitwise And tested with
            ' ToBoolean.
            SelectedSections = CType(System.Enum.Parse(GetType(VisibleSections), SelectedLayout), VisibleSections)
            SectionToBegin = CType(System.Enum.Parse(GetType(FirstSections), SelectedLayout), FirstSections)
            SectionToEnd = CType(System.Enum.Parse(GetType(LastSections), SelectedLayout), LastSections)

            'Print signature images in the StubHeader section (has no data, thus always appears at top).
            CheckStubSection(objFields, "vprChecks.CheckNumber", "Group_01", 1, objOldFields, EVDEREL.EVDERELMisc.ToBoolean(SelectedSections And CheckSections.GrpHdr1), EVDEREL.EVDERELMisc.ToBoolean(SelectedSections And CheckSections.GrpFtr1), EVDEREL.EVDERELMisc.ToBoolean(SectionToBegin And CheckSections.GrpHdr1), EVDEREL.EVDERELMisc.ToBoolean(SectionToEnd And CheckSections.GrpFtr1), True, txtStubHeight.TextBoxValue, mstrFrozenSectionName, txtStubTopMargin.TextBoxValue)
            ' The second group breaks on CheckKey at level 2, using the Group_02 header and footer
            ' flags.
            CheckStubSection(objFields, "vprChecks.CheckKey", "Group_02", 2, objOldFields, EVDEREL.EVDERELMisc.ToBoolean(SelectedSections And CheckSections.GrpHdr2), EVDEREL.EVDERELMisc.ToBoolean(SelectedSections And CheckSections.GrpFtr2), EVDEREL.EVDERELMisc.ToBoolean(SectionToBegin And CheckSections.GrpHdr2), EVDEREL.EVDERELMisc.ToBoolean(SectionToEnd And CheckSections.GrpFtr2), False, txtStubHeight.TextBoxValue, mstrFrozenSectionName, txtStubTopMargin.TextBoxValue)
            ' Set ColumnVisibility to detail - will turn alternate section off if false.
            ' Implemented to avoid duplicate code. 
            ForDirectDeposit = EVDEREL.EVDERELMisc.ToBoolean(SectionToBegin And CheckSections.Detail)
            ' The Detail section uses level 255 and the check height. Its return value becomes the
            ' visibility for every check field added below, so a hidden detail hides them all.
            ColumnVisibility = CheckStubSection(objFields, "",
                                                DataDynamics.ActiveReports.SectionType.Detail.ToString, 255, objOldFields,
                                                EVDEREL.EVDERELMisc.ToBoolean(SelectedSections And CheckSections.Detail), False, ForDirectDeposit,
                                                EVDEREL.EVDERELMisc.ToBoolean(SectionToEnd And CheckSections.Detail), False, txtCheckHeight.TextBoxValue, mstrFrozenSectionName, txtStubTopMargin.TextBoxValue)

            ' The top margin is subtracted only when Detail begins the layout; the left margin
            ' always is. Example: date top 2.5 and left 1.0 with margins 0.5 and 0.25 give 2.0 and
            ' 0.75 when Detail begins, or 2.5 and 0.75 otherwise.
            TopMargin = 0
            If ForDirectDeposit Then
                TopMargin = txtMarginTop.TextBoxValue
            End If
            LeftMargin = txtMarginLeft.TextBoxValue

            ' Ordinals 1 to 4 fix field order. For the amount, the final argument carries the
            ' dollar-sign setting; the others pass 0.
            CheckFieldsAdd(objFields.Tables(SU.Tables.vpr_Sheet.ToString), "vprChecks.CheckDate", "Check Date", txtDateWidth.TextBoxValue, 1, ColumnVisibility, txtDateTop.TextBoxValue - TopMargin, txtDateLeft.TextBoxValue - LeftMargin, 0)
            CheckFieldsAdd(objFields.Tables(SU.Tables.vpr_Sheet.ToString), "vprChecks.CheckAmount", "Check Amount", txtNumbersWidth.TextBoxValue, 2, ColumnVisibility, txtNumbersTop.TextBoxValue - TopMargin, txtNumbersLeft.TextBoxValue - LeftMargin, CType(Me.DisplayDollarSign(chkDisplayDollarSign.Checked), Integer))
            CheckFieldsAdd(objFields.Tables(SU.Tables.vpr_Sheet.ToString), "Formulas.AlphaAmountPR", "Alpha Amount", txtWordsWidth.TextBoxValue, 3, ColumnVisibility, txtWordsTop.TextBoxValue - TopMargin, txtWordsLeft.TextBoxValue - LeftMargin, 0)
            CheckFieldsAdd(objFields.Tables(SU.Tables.vpr_Sheet.ToString), "vprPayees.AddressWithLegalBusinessName", "Address", txtNameWidth.TextBoxValue, 4, ColumnVisibility, txtNameTop.TextBoxValue - TopMargin, txtNameLeft.TextBoxValue - LeftMargin, 0)

            'Signature images. 
            CheckFieldsAdd(objFields.Tables(SU.Tables.vpr_Sheet.ToString), 5, ColumnVisibility, txtSignatureImageTop1.TextBoxValue - TopMargin, txtSignatureImageLeft1.TextBoxValue - LeftMargin, txtSignatureImageWidth1.TextBoxValue, txtSignatureImageHeight1.TextBoxValue, txtSignatureImagePath1.TextBoxText)
            ' Signature images use ordinals 5 and 6 and carry their own width, height and image
            ' path instead of a field name.
            CheckFieldsAdd(objFields.Tables(SU.Tables.vpr_Sheet.ToString), 6, ColumnVisibility, txtSignatureImageTop2.TextBoxValue - TopMargin, txtSignatureImageLeft2.TextBoxValue - LeftMargin, txtSignatureImageWidth2.TextBoxValue, txtSignatureImageHeight2.TextBoxValue, txtSignatureImagePath2.TextBoxText)

            ' Marks the rebuilt rows unchanged before both sets go to the business layer.
            objFields.AcceptChanges()


            '  Print Report
            ReturnKey = Me.mintReportKey
            ' Stub height drops the margins before saving. Stub 3.5 with bottom 0.25 and stub top
            ' 0.25 gives 3.0 when Detail begins. Otherwise it drops the larger of top margin and
            ' stub top margin, so top 0.5 against stub top 0.25 gives 3.0. Equal margins take the
            ' last branch with the same result.
            StubHeight = txtStubHeight.TextBoxValue
            'Save out the stub height less margins. 
            If ForDirectDeposit Then
                'Update height to include all fields, this is check height plus bottom margin and 
                'stub margin (for multiple column gets subtracted off in the business layer),
                'approximate the stub heading height.
                StubHeight -= (txtMarginBottom.TextBoxValue + txtStubTopMargin.TextBoxValue)
            ElseIf txtMarginTop.TextBoxValue > txtStubTopMargin.TextBoxValue Then
                StubHeight -= txtMarginTop.TextBoxValue
            Else
                StubHeight -= txtStubTopMargin.TextBoxValue
            End If
            ' ReturnKey starts as the current report key, and its value after this call picks the
            ' report to reload.
            udtResult = CType(Me.BusLayer, JalnoRen.Business.Payroll).WizardPayeeChecks( _
                Me.dcMainDataControl, Me.dcMainFields, objOldFields, objFields, _
                Me.mintViewGroupKey, _
                ReturnKey, DialogResult, txtHeaderFont, MultiColumns,
                CreateNewEntry, CInt(txtNumberOfColumns.TextBoxValue), StubHeight)

            ' The search list is refreshed before the find so it reflects the save just made.
            Me.dcMainDataControl.SearchDataViewRefresh()
            Me.dcMainDataControl.DataFind(ReturnKey)
            '
            ' Add search row for later reference.
            '                    
            Me.SearchDataRow = Me.dcMainDataControl.EditDataRow

            ' The update result from the business layer is passed to SaveDone.
            SaveDone(udtResult)

        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
            DialogResult = Windows.Forms.DialogResult.Cancel
        End Try
        Return DialogResult
    End Function

    Protected Overrides Sub SaveCopy(ByVal e As SasControls.DataEventArgs)
        ChecksSaveCopy(e)
    End Sub
#End Region

#Region "Report Fields"

    ''' <summary>
    ''' Rows always report as expanded, since a check layout has no free-form fields.
    ''' </summary>
    Protected Overrides Function WizardRowExpanded(ByVal Row As Infragistics.Win.UltraWinGrid.UltraGridRow) As Boolean
        ' Check layout will not contain any free-form fields.
        Return True
    End Function

    ''' <summary>
    ''' Filters the field grid to the check section of the active group row. A child row is replaced
    ''' by its parent, one level up only.
    ''' </summary>
    Protected Overrides Sub WizardReportRowActivate()
        If Me.rowMainReportGridActiveRow Is Nothing Then Exit Sub
        Dim RowParent As Infragistics.Win.UltraWinGrid.UltraGridRow = Me.rowMainReportGridActiveRow
        '
        ' Find parent group row.
        '
        If RowParent.HasParent Then
            RowParent = RowParent.ParentRow
        End If
        '
        'Add filter for section type.
        '
        grdFields.ColumnFilterAdd(SU.Fields.CheckSection.ToString, 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, RowParent.Cells(SU.Fields.vSasReportToDataSectionBands_CheckSection.ToString).Text, True)
    End Sub

    ''' <summary>
    ''' The DataType cell fills the alias argument and DataTypeName fills the type argument. A
    ''' non-numeric width makes CInt throw, which is logged and adds nothing.
    ''' </summary>
    Private Sub grdFields_SearchSelected(ByVal Sender As Object, ByVal e As SasControls.GridEventArgs) Handles grdFields.SearchSelected
        Try
            AddField(e.Row.Cells(SU.Fields.vpr_Sheet_StoredProc.ToString).Text, e.Row.Cells(SU.Fields.DataType.ToString).Text, CInt(e.Row.Cells(SU.Fields.FieldWidth.ToString).Text), e.Row.Cells(SU.Fields.DataTypeName.ToString).Text, e.Row.Cells(SU.Fields.CheckSection.ToString).Text)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try
    End Sub

    ''' <summary>
    ''' Places a field under the band-0 report row whose check section matches, then resizes the
    ''' report grid columns.
    ''' </summary>
    Protected Overloads Sub AddField(ByVal FieldName As String, ByVal FieldAlias As String, ByVal FieldWidth As Decimal, ByVal DataType As String, ByVal CheckSection As String)
        Try
            Dim AllowGrouping, SuppressReptions As Boolean
            Dim DefaultSummaryFunction As SU.LookUpValues.SummaryFunctions
            Dim FieldNotFound As Boolean

            ' Brackets are stripped, so "[vprChecks].[CheckDate]" becomes "vprChecks.CheckDate".
            FieldName = FieldName.Replace("[", "").Replace("]", "")
            '
            'Determine if report already has this field, remove existing field if it does.
            'This is to ensure that a user may remove the field and add it back where they want it.

            Me.rowMainReportGridActiveRow = Nothing

            ' Only band-0 rows are scanned, and the first match wins. If none matches, the row
            ' stays Nothing, the next step throws, the Catch logs it and no field is added.
            Dim enuRow As Infragistics.Win.UltraWinGrid.RowEnumerator = Me.grdWizardReport.Rows.GetEnumerator
            While enuRow.MoveNext
                Dim rowTemp As Infragistics.Win.UltraWinGrid.UltraGridRow = enuRow.Current
                If rowTemp.Band.Index = 0 AndAlso rowTemp.Cells(SU.Fields.vSasReportToDataSectionBands_CheckSection.ToString).Text = CheckSection Then
                    Me.rowMainReportGridActiveRow = rowTemp
                    Exit While
                End If
            End While
            ' Fields in the StubHeading section cannot be grouped; the comparison ignores case.
            AllowGrouping = Not (Me.rowMainReportGridActiveRow.Cells(SU.Fields.ReportSection.ToString).Text = "StubHeading")

            SuppressReptions = False
            DefaultSummaryFunction = SU.LookUpValues.SummaryFunctions.None
            ' Decimal fields suppress repeated values, and no field gets a summary function.
            If DataType = "Decimal" Then
                SuppressReptions = True
            End If

            AddField(Me.grdWizardReport, dcMainFields.EditDataSet, Me.rowMainReportGridActiveRow, FieldName, FieldAlias, FieldWidth, True, AllowGrouping, SuppressReptions, DefaultSummaryFunction)
            ' If any columns were added then autoresize columns.
            grdWizardReport.ColumnsAutoResize(Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, 1)
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        End Try

    End Sub
#End Region

#Region " Print and Print Preview "

    ''' <summary>
    ''' Chooses the grids to print from the active tab.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        Dim grdGrid() As SasControls.SuGrid

        Select Case Me.tcWizard.ActiveTab.Key

            Case Me.tpGeneral.Tab.Key
                ReDim grdGrid(0)
                grdGrid(0) = Me.grdCheckingAccounts
                PrintGrid(grdGrid)

            ' The checks tab holds only layout inputs, so nothing is printed.
            Case Me.tpChecks.Tab.Key
                'Nothing to print.

            Case Else
                ReDim grdGrid(1)
                grdGrid(0) = Me.grdFields
                grdGrid(1) = Me.grdWizardReport
                PrintGrid(grdGrid)
        End Select

    End Sub

    ''' <summary>
    ''' Exports the check settings from the general, checks, layout and page panels and the column
    ''' count to the given file.
    ''' </summary>
    Protected Overrides Sub ExportReport(ByVal FileName As String)
        ExportChecks(FileName, Me.panGeneral, Me.panChecks, Me.panGeneralCheckLayout, Me.grpPage, Me.txtNumberOfColumns)
    End Sub

#End Region


#Region "Import Reports"

    Protected Overrides Sub ImportReportFile()
        Dim udtResult As NortaNix.UpdateResults
        Dim ds As DataSet
        Try
            Me.FormBusy(True, "Importing report...")
            ds = New System.Data.DataSet
            ' ReadSchema applies the schema embedded in the XML, so column types come from the
            ' file.
            ds.ReadXml(Me.dlgImport.FileName, XmlReadMode.ReadSchema)

            udtResult = CType(Me.BusLayer, Business.Payroll).ReportImport(ds, Me.dcMainDataControl, Me.dcMainFields, Me.WizardType)
            ' The main group is put into edit mode before the new report key is read from the edit
            ' row.
            Me.dcMainDataControl.DataEdit(Me.dcMainDataControl.MainDataGroup)

            If udtResult.ErrorNumber = 0 Then
                Me.mintReportKey = EVDEREL.EVDERELNumbers.IntegerValue(Me.dcMainDataControl.EditDataRow, SU.Fields.vrptReports_Key.ToString)
                ' Rebuilds and saves the check fields from the imported layout values; the
                ' returned dialog result is not used.
                ChecksDataSaveExecute()
            Else
                Me.StatusMessage("Error importing report.", True, udtResult.ResultMessage)
            End If
        Catch ex As Exception
            LogError(ex, System.Reflection.MethodBase.GetCurrentMethod().Name, "")
        Finally
            ' Clears the busy state in Finally, so it is reset on success, import error or
            ' exception.
            Me.FormBusy(False)
        End Try

    End Sub

#End Region

#End Region

End Class
