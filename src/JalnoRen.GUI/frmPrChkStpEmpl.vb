' Builds and saves the layout of employee payroll checks from a wizard whose check tab holds
' positions, sizes and margins for the check and stub fields. On load, the height controls are
' wired to share one validation dictionary, and the grids and the first report record are loaded.
' On save, ChecksDataSaveExecute reads the chosen check layout and turns its name into three
' bit-flag enums. Those flags decide which stub and footer sections are shown, and the positioned
' fields are added to a cloned field dataset, which the Payroll business layer stores. Import
' reads an XML report definition and then reruns the same save path, so imported reports get the
' same generated layout.
Option Compare Text
Option Explicit On
Option Strict On

Imports System
Imports System.Data
Imports DD = DataDynamics.ActiveReports
Imports NortaNix
Imports JalnoRen.Business
Imports JalnoRen.Interfaces
Imports JalnoRen.SasControls

''' <summary>
''' Several overrides here only forward to the base form's Checks* routines, so the check-specific
''' behaviour is shared with other check wizards.
''' </summary>
<CLSCompliant(False)> _
Public Class frmPrChkStpEmpl
    Inherits frmSuWizardBaseForm

    Private Sub FormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Tag the control so that we are able to find out which form generated the call to the search engine
        txtReportName.Tag = WizardType
        suEntryIDSearch.Tag = WizardType
        ' Limits custom-field searches from this form to employee custom fields.
        txtSortCustomFieldKey.Tag = SU.LookUpValues.CustomFields.Employee.ToString
        tpChecks.Tab.Visible = True

        txtCheckHeight.ValidationInformation = txtCheckLayoutLkUpKey
        tpSortingAndGrouping.Tab.Visible = False
        mstrFrozenSectionName = "StubHeading"
        ' The same dictionary is handed to all three height controls, so validating any one of
        ' them can read the current layout, check height and stub height together.
        Dim dctHeightFields As New Dictionary(Of SU.Fields, SuControlParent)
        dctHeightFields.Add(SU.Fields.CheckLayoutLkUpKey, txtCheckLayoutLkUpKey)
        dctHeightFields.Add(SU.Fields.CheckHeight, txtCheckHeight)
        dctHeightFields.Add(SU.Fields.StubHeight, txtStubHeight)
        txtCheckLayoutLkUpKey.ValidationInformation = dctHeightFields
        txtCheckHeight.ValidationInformation = dctHeightFields
        txtStubHeight.ValidationInformation = dctHeightFields
        ' Binds the checks panel's controls to the main data group so they load and save with the
        ' report record.
        SetBusinessLayer(panChecks, dcMainDataControl.MainDataGroup)
    End Sub

    Protected Overrides Sub FormLoadedDataView(ByVal FormDataIsLoaded As Boolean)
        Try
            ' In the designer there is no business layer or data, so the load is skipped.
            If DesignMode Then
                Exit Sub
            End If
            Dim MainReportTitle As DataRow
            ' The report's view group comes from the lookup row whose description is "PR Checks -
            ' Employee"; if that lookup fails, the catch below logs it and ViewGroupKey stays
            ' unset.
            MainReportTitle = BusLayer.GetDataRow(SU.Procedures.LookUp.LookupGet.ToString, "@Description", "PR Checks - Employee")
            ViewGroupKey = EVDEREL.EVDERELNumbers.IntegerValue(MainReportTitle, SU.Fields.ViewGroupKey.ToString)

            'Set the grid and grid dataview here
            grdFields.DataView = BusLayer.MergedDataView(SU.Tables.vsuReportTemplateFields, _
                                                        BusLayer.GetDataView(SU.Procedures.Select.SelectReportTemplateField.ToString, "@WizardType", CType(WizardType, SU.LookUpValues.WizardTypes).ToString), _
                                                        BusLayer.GetDataSet(SU.Procedures.Search.LookUpSearch.ToString, "@ID", SU.LookUpValues.CustomFields.Employee.ToString))

            'Make sure the records are in the right order.
            grdCheckingAccounts.FixPosition()

            'Run a search to load the dataset, this is needed to load the reports
            'If you werent launching a report and you locked / changed the index on the table the only record you would see is 1
            If drSearchDataRow Is Nothing Then
                ' With no row passed in, a plain find loads the search dataset; otherwise the
                ' passed row is opened directly.
                dcMainDataControl.DataFind()
            Else
                LoadSearchDataRow()
            End If
        Catch dbError As Exception
            LogError(dbError, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            ' This runs in Finally, so the loaded flag is recorded even when loading failed and
            ' was logged.
            bolFormDataIsLoaded = FormDataIsLoaded
        End Try
    End Sub

    Public Overrides Property BusLayer() As IBusiness
        Get
            Return MyBase.BusLayer
        End Get
        Set(ByVal Value As IBusiness)
            ' The assigned value is not used: every assignment installs a new Payroll instance.
            ' This keeps the CType(BusLayer, Payroll) casts below valid.
            MyBase.BusLayer = New Business.Payroll
        End Set
    End Property

    Protected Overrides Sub AddNewAdditional(ByVal e As JalnoRen.SasControls.DataEventArgs)
        ChecksAddNewAdditional(e)
    End Sub

    ''' <summary>
    ''' Empty override, so this hook does nothing on this form.
    ''' </summary>
    Protected Overrides Sub DataEdit(ByVal GroupName As String)
    End Sub

    Protected Overrides Sub EditAdditional(ByVal e As DataEventArgs)
        ChecksEditAdditional(e)
    End Sub

    Protected Overrides Sub Execute()
        ChecksExecute()
    End Sub

    ''' <summary>
    ''' The Clear argument is not used; saving always goes through the checks save routine.
    ''' </summary>
    Protected Overrides Function DataSave(ByVal Clear As Boolean) As System.Windows.Forms.DialogResult
        Return ChecksDataSave()
    End Function

    Protected Overrides Function ChecksDataSaveExecute() As System.Windows.Forms.DialogResult
        Dim drExit As DialogResult = Windows.Forms.DialogResult.None
        Try
            '############################################################################
            '   Declair the variables
            '############################################################################
            Dim bolPreview As Boolean = False
            ' Preview is off and a normal save is requested, so this path always saves the layout
            ' rather than previewing it.
            Dim bolNormalSave As Boolean = True
            Dim intFieldLoop As Integer
            Dim sngDateTop As Decimal
            Dim sngDateLeft As Decimal
            Dim ActiveReportsDS As DataSet
            Dim intStartingField As FirstSections
            Dim intFirstSection As Boolean
            Dim intLastSection As LastSections
            Dim intLastReportSection As Integer
            Dim Results As UpdateResults
            Dim CheckLayoutName As String
            Dim sngStubHeight As Decimal
            Dim VisibleSection As VisibleSections
            Dim sngName As SizeF
            Dim sngNameHeight As Decimal
            Dim intTmpReportKey As Integer


            '############################################################################
            '   Rejust the zooms and font size
            '############################################################################
            'Set the Global font information
            Me.SetDefaultFonts(dcMainDataControl.EditDataSet, "Detail", txtDetailFont, txtHeaderFont)

            'Set the fields to be flagged as set so that they can continue to grow rather than overlap when exported to excel.
            dcMainDataControl.EditDataRow(SU.Fields.DesignModeUsed.ToString) = True

            '############################################################################
            '   Create the report, add it to the dataset and load the tables in the report middle layer class
            '############################################################################
            ActiveReportsDS = dcMainFields.EditDataSet.Clone

            '############################################################################
            '   Load the data into the dataset
            '############################################################################
            CheckLayoutName = EVDEREL.EVDERELStrings.StringValue(txtCheckLayoutLkUpKey.SearchDataRow, SU.Fields.CheckLayoutName.ToString)
            ' The layout name must match a member name in each of the three enums, or Enum.Parse
            ' throws and the catch returns Cancel. Each enum value is then used as a set of bit
            ' flags.
            VisibleSection = CType([Enum].Parse(GetType(VisibleSections), CheckLayoutName), VisibleSections)
            intStartingField = CType([Enum].Parse(GetType(FirstSections), CheckLayoutName), FirstSections)
            intLastSection = CType([Enum].Parse(GetType(LastSections), CheckLayoutName), LastSections)

            '############################################################################
            '   Run the generic checks stub function for both the stubs
            '############################################################################
            CheckStubSection(ActiveReportsDS, "vprChecks.CheckNumber", "Group_01", 1, dcMainFields.EditDataSet, EVDEREL.EVDERELMisc.ToBoolean(CInt(VisibleSection) And 16), EVDEREL.EVDERELMisc.ToBoolean(CInt(VisibleSection) And 1), EVDEREL.EVDERELMisc.ToBoolean(CInt(intStartingField) And 16), EVDEREL.EVDERELMisc.ToBoolean(CInt(intLastSection) And 1), True, txtStubHeight.TextBoxValue, mstrFrozenSectionName, txtStubTopMargin.TextBoxValue)

            ' Each stub group reads its own bits. Group one uses bits 16 and 1 of VisibleSection,
            ' 16 of the starting enum and 1 of the last enum; group two uses 8, 2, 8 and 2. For
            ' example, a VisibleSection value of 17 gives 16 and 1 for group one but 0 and 0 for
            ' group two.
            CheckStubSection(ActiveReportsDS, "vprChecks.CheckKey", "Group_02", 2, dcMainFields.EditDataSet, EVDEREL.EVDERELMisc.ToBoolean(CInt(VisibleSection) And 8), EVDEREL.EVDERELMisc.ToBoolean(CInt(VisibleSection) And 2), EVDEREL.EVDERELMisc.ToBoolean(CInt(intStartingField) And 8), EVDEREL.EVDERELMisc.ToBoolean(CInt(intLastSection) And 2), False, txtStubHeight.TextBoxValue, mstrFrozenSectionName, txtStubTopMargin.TextBoxValue)
            ' Bit 4 of the starting enum marks the check itself as the first section. It also
            ' decides below whether the top margin is subtracted from field positions and how the
            ' stub height is reduced.
            intFirstSection = EVDEREL.EVDERELMisc.ToBoolean(CInt(intStartingField) And 4)

            '############################################################################
            '   Set the check stub heading here to make the lines easier to understand
            '############################################################################
            intLastReportSection = CheckStubSection(ActiveReportsDS, "", DD.SectionType.PageFooter.ToString, 255, dcMainFields.EditDataSet, EVDEREL.EVDERELMisc.ToBoolean(CInt(VisibleSection) And 4), False, intFirstSection, EVDEREL.EVDERELMisc.ToBoolean(CInt(intLastSection) And 4), False, txtCheckHeight.TextBoxValue, mstrFrozenSectionName, txtStubTopMargin.TextBoxValue)

            'Add date field ot the dataset
            sngDateTop = 0D
            ' Field tops are stored relative to the section, so the page top margin is removed
            ' only when the check comes first. For example, a date top of 3.5 with a 0.5 margin
            ' becomes 3.0.
            If intFirstSection Then
                sngDateTop = txtMarginTop.TextBoxValue
            End If
            ' The left margin is always removed from left positions.
            sngDateLeft = CType(txtMarginLeft.TextBoxValue, Decimal)
            ' Slot numbering: date is 1, amount 2 and alpha amount 3. The optional sort field
            ' takes slot 4, which pushes the address to 5 and the signatures to the next two.
            intFieldLoop = 4
            sngNameHeight = 0D
            ' Every check field is placed in the section number returned by the page-footer
            ' CheckStubSection call.
            CheckFieldsAdd(ActiveReportsDS.Tables(SU.Tables.vprvprChecksPrintStub.ToString), "vprChecks.CheckDate", "Check Date", txtDateWidth.TextBoxValue, 1, intLastReportSection, CType(txtDateTop.TextBoxValue - sngDateTop, Decimal), CType(txtDateLeft.TextBoxValue - sngDateLeft, Decimal), 0)

            'Add amount fields to the dataset
            CheckFieldsAdd(ActiveReportsDS.Tables(SU.Tables.vprvprChecksPrintStub.ToString), "vprChecks.CheckAmount", "Check Amount", txtNumbersWidth.TextBoxValue, 2, intLastReportSection, CType(txtNumbersTop.TextBoxValue - sngDateTop, Decimal), CType(txtNumbersLeft.TextBoxValue - sngDateLeft, Decimal), DisplayDollarSign(chkDisplayDollarSign.Checked))

            CheckFieldsAdd(ActiveReportsDS.Tables(SU.Tables.vprvprChecksPrintStub.ToString), "Formulas.AlphaAmountPR", "Alpha Amount", txtWordsWidth.TextBoxValue, 3, intLastReportSection, CType(txtWordsTop.TextBoxValue - sngDateTop, Decimal), CType(txtWordsLeft.TextBoxValue - sngDateLeft, Decimal), 0)

            ' The print field is added only when a real sort group is chosen.
            If txtPrintCustomFieldKey.TextBoxText <> "No Sort Group" Then
                ' Ten wide W glyphs plus a descender give a width for the sort value and a line
                ' height in inches in the detail font.
                sngName = EVDEREL.EVDERELMisc.MeasureString("WWWWWWWWWy", txtDetailFont.TextBoxFontGet, GraphicsUnit.Inch)
                ' The bound field name is the group text stripped of anything not alphanumeric,
                ' plus "ID". For example, "Dept Code" becomes vprEmployeeSorts.DeptCodeID.
                CheckFieldsAdd(ActiveReportsDS.Tables(SU.Tables.vprvprChecksPrintStub.ToString), "vprEmployeeSorts." & System.Text.RegularExpressions.Regex.Replace(txtPrintCustomFieldKey.TextBoxText, "[^A-Za-z0-9]", "") & "ID", "", CType(sngName.Width, Decimal), 4, intLastReportSection, CType(txtNameTop.TextBoxValue - sngDateTop, Decimal), CType(txtNameLeft.TextBoxValue - sngDateLeft, Decimal), 0)
                intFieldLoop += 1
                ' Keeps the measured height so the address is shifted down below the sort value.
                sngNameHeight = CType(sngName.Height, Decimal)
            End If


            ' The address top adds the sort-line height, which stays 0 when no sort field was
            ' added.
            CheckFieldsAdd(ActiveReportsDS.Tables(SU.Tables.vprvprChecksPrintStub.ToString), "vprEmployees.AddressWithPersonalName", "Address", txtNameWidth.TextBoxValue, intFieldLoop, intLastReportSection, CType(txtNameTop.TextBoxValue + sngNameHeight - sngDateTop, Decimal), CType(txtNameLeft.TextBoxValue - sngDateLeft, Decimal), 0)

            '############################################################################
            '   Set the formulas for signature 1 and 2 on the check lines
            '############################################################################
            CheckFieldsAdd(ActiveReportsDS.Tables(SU.Tables.vprvprChecksPrintStub.ToString), intFieldLoop + 1, intLastReportSection, CType(txtSignatureImageTop1.TextBoxValue - sngDateTop, Decimal), CType(txtSignatureImageLeft1.TextBoxValue - sngDateLeft, Decimal), txtSignatureImageWidth1.TextBoxValue, txtSignatureImageHeight1.TextBoxValue, txtSignatureImagePath1.TextBoxText)
            ' Both signatures use the slots right after the address, with their own top, left,
            ' size and image path.
            CheckFieldsAdd(ActiveReportsDS.Tables(SU.Tables.vprvprChecksPrintStub.ToString), intFieldLoop + 2, intLastReportSection, CType(txtSignatureImageTop2.TextBoxValue - sngDateTop, Decimal), CType(txtSignatureImageLeft2.TextBoxValue - sngDateLeft, Decimal), txtSignatureImageWidth2.TextBoxValue, txtSignatureImageHeight2.TextBoxValue, txtSignatureImagePath2.TextBoxText)
            ' Marks the built rows as unchanged before they are handed to the business layer.
            ActiveReportsDS.AcceptChanges()

            '############################################################################
            '   Create the report record and save it
            '############################################################################
            sngStubHeight = txtStubHeight.TextBoxValue
            ' When the check is first, both the bottom margin and the stub top margin come off the
            ' stub height. Otherwise only the larger of the top margin and the stub top margin
            ' does. For example, 3.5 - max(0.5, 0.25) = 3.0.
            If intFirstSection Then
                sngStubHeight -= txtMarginBottom.TextBoxValue + txtStubTopMargin.TextBoxValue
            Else
                If txtMarginTop.TextBoxValue > txtStubTopMargin.TextBoxValue Then
                    sngStubHeight -= txtMarginTop.TextBoxValue
                Else
                    sngStubHeight -= txtStubTopMargin.TextBoxValue
                End If
            End If
            ' The key is passed in a local variable; that variable, not mintReportKey, is then
            ' used to find the saved record.
            intTmpReportKey = mintReportKey

            ' Sends the main record, the edited fields and the generated layout dataset to the
            ' payroll layer in one call.
            Results = CType(BusLayer, Payroll).WizardEmployeeChecks(dcMainDataControl, dcMainFields, ActiveReportsDS, mintViewGroupKey, intTmpReportKey, drExit, txtHeaderFont, bolPreview, bolNormalSave, chkPrintZeroBalanceChecks.Checked, sngStubHeight)
            ' The search view is refreshed before the find, so a newly created report can be
            ' located by its key.
            dcMainDataControl.SearchDataViewRefresh()
            dcMainDataControl.DataFind(intTmpReportKey)
            ' Makes the saved record the form's current search row.
            SearchDataRow = dcMainDataControl.EditDataRow
            SaveDone(Results)
        Catch dbError As Exception
            LogError(dbError, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ' Any failure in the steps above, including a layout name that does not parse, ends
            ' the save with Cancel.
            drExit = Windows.Forms.DialogResult.Cancel
        End Try
        '############################################################################
        '   End Procedure
        '############################################################################
        Return drExit
    End Function

    Protected Overrides Sub SaveCopy(ByVal e As DataEventArgs)
        ChecksSaveCopy(e)
    End Sub

    ''' <summary>
    ''' Report rows are always treated as expanded.
    ''' </summary>
    Protected Overrides Function WizardRowExpanded(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow) As Boolean
        Return True
    End Function

    Protected Overrides Sub WizardReportRowActivate()
        'set the filter on the pick list
        If rowMainReportGridActiveRow Is Nothing Then
            ' Nothing is filtered until a report row is active.
            Exit Sub
        End If
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow
        row = rowMainReportGridActiveRow
        If row.HasParent Then
            ' When a field row is selected, its parent section row supplies the section name.
            row = row.ParentRow
        End If

        'Set the filter fields on the pick list
        grdFields.ColumnFilterAdd(SU.Fields.ReportSectionName.ToString, 0, Infragistics.Win.UltraWinGrid.FilterComparisionOperator.Equals, row.Cells(SU.Fields.vpseReportQuestionsReportSectionName.ToString).Text, True)
    End Sub

    ''' <summary>
    ''' Picking a field in the pick list adds it to the section named in that row. A width that is
    ''' not an integer makes CInt throw, and the catch logs it.
    ''' </summary>
    Private Sub grdFields_SearchSelected(ByVal Sender As Object, ByVal e As GridEventArgs) Handles grdFields.SearchSelected
        Try
            AddField(e.Row.Cells(SU.Fields.FieldName.ToString).Text, e.Row.Cells(SU.Fields.FieldAlias.ToString).Text, CInt(e.Row.Cells(SU.Fields.FieldWidth.ToString).Text), e.Row.Cells(SU.Fields.DisplayDataType.ToString).Text, e.Row.Cells(SU.Fields.ReportSectionName.ToString).Text)
        Catch dbError As Exception
            LogError(dbError, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Overloads Sub AddField(ByVal FieldName As String, ByVal FieldAlias As String, ByVal FieldWidth As Decimal, ByVal DataType As String, ByVal CheckSection As String)
        Try
            Dim bolAllowMultiLines As Boolean
            Dim bolLineFeedAfterRow As Boolean
            Dim sumFunction As NortaNix.SU.LookUpValues.SummaryFunctions
            Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow
            ' Strips brackets from the field name, so "[vprChecks].[CheckDate]" becomes
            ' vprChecks.CheckDate.
            FieldName = FieldName.Replace("[", "").Replace("]", "")


            'Some of the lines in the grid was off, which means some of the data was off from the data in the lines.
            'Reset the grid here if the investigation turns up something else then we will add this into the logic.
            rowMainReportGridActiveRow = Nothing

            Dim enuRows As Infragistics.Win.UltraWinGrid.RowEnumerator = grdWizardReport.Rows.GetEnumerator
            ' Only top-band rows are section rows; the first one whose section name matches is
            ' used.
            While enuRows.MoveNext
                row = enuRows.Current
                If row.Band.Index = 0 AndAlso row.Cells(SU.Fields.vpseReportQuestionsReportSectionName.ToString).Text = CheckSection Then
                    rowMainReportGridActiveRow = row
                    Exit While
                End If
            End While


            ' If no section row matched, this line throws and the catch logs it. Stub heading
            ' sections get no line feed after the row; all other sections do.
            bolLineFeedAfterRow = Not (rowMainReportGridActiveRow.Cells(SU.Fields.vsuReportGridsReportGroupingType.ToString).Text = "StubHeading")

            bolAllowMultiLines = False
            sumFunction = SU.LookUpValues.SummaryFunctions.Sum
            ' Decimal fields may span several lines, except gross, YTD gross and pay rate. Other
            ' data types stay on one line, and every field is summed.
            Select Case DataType
                Case "Decimal"
                    Select Case FieldName
                        Case "vprChecksDeductions.CurrentGross", "vprChecksDeductions.YTDGross", "vprChecksEarnings.PayRate"
                            bolAllowMultiLines = False
                        Case Else
                            bolAllowMultiLines = True
                    End Select
            End Select

            'Add the entry here.
            AddField(grdWizardReport, dcMainFields.EditDataSet, rowMainReportGridActiveRow, FieldName, FieldAlias, FieldWidth, True, bolLineFeedAfterRow, bolAllowMultiLines, sumFunction)

            'Change the grid so that it is resized
            grdWizardReport.ColumnsAutoResize(Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, 1)

        Catch dbError As Exception
            LogError(dbError, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    ''' <summary>
    ''' Only the general tab and the field tabs print a grid; the check tab prints nothing.
    ''' </summary>
    Protected Overrides Sub PrintGrid()
        Dim strActiveTab As String
        strActiveTab = tcWizard.ActiveTab.Key
        If strActiveTab = tpGeneral.Tab.Key Then
            PrintGrid(grdCheckingAccounts)
        ElseIf strActiveTab = tpChecks.Tab.Key Then
            ' Do not print anything on the check tab.
        Else
            PrintGrid(grdFields, grdWizardReport)
        End If
    End Sub

    Protected Overrides Sub ModuleSpecificOptions(ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Try
            Select Case e.Tool.Key
                Case frmMaint.Tools.CheckWritingSoftware.ToString
                    ' If the setup form is already loaded, it is shown instead of creating a
                    ' second one.
                    If Not ShowLoadedForm(SU.Forms.frmPrCheckWritingSoftwareSetup.ToString) Then
                        Dim frmSetup As New frmPrCheckWritingSoftwareSetup
                        frmSetup.BusLayer = New JalnoRen.Business.Payroll
                        ' Permissions are applied to the new form before it is shown.
                        SubFormPermission(frmSetup)
                        frmSetup.Show()
                    End If
                Case Else
                    MyBase.ModuleSpecificOptions(e)
            End Select
        Catch dbError As Exception
            LogError(dbError, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        End Try
    End Sub

    Protected Overrides Sub ExportReport(ByVal FileName As String)
        ' Exports the general, checks, check layout and page panels; the last argument is not
        ' supplied.
        ExportChecks(FileName, panGeneral, panChecks, panGeneralCheckLayout, grpPage, Nothing)
    End Sub

#Region " Import and Export "
    Protected Overrides Sub ImportReportFile()
        Try
            FormBusy(True, "Importing report...")
            'Retrieve the Report definition from the file
            Dim dsReport As New DataSet
            Dim udpResult As UpdateResults
            ' Reads the file with its embedded schema, so the tables come back with their column
            ' types.
            dsReport.ReadXml(dlgImport.FileName, XmlReadMode.ReadSchema)

            udpResult = CType(BusLayer, Payroll).ReportImport(dsReport, dcMainDataControl, dcMainFields, WizardType)

            ' Puts the imported main record into edit mode before its key is read.
            dcMainDataControl.DataEdit(dcMainDataControl.MainDataGroup)
            If udpResult.ErrorNumber = 0 Then
                mintReportKey = EVDEREL.EVDERELNumbers.IntegerValue(dcMainDataControl.EditDataRow, SU.Fields.ReportKey.ToString)
                ' On success, the full check save runs again so the imported report gets a freshly
                ' generated layout.
                ChecksDataSaveExecute()
            Else
                StatusMessage("Error importing report.", True, udpResult.ResultMessage)
            End If

        Catch dbError As Exception
            LogError(dbError, System.Reflection.MethodInfo.GetCurrentMethod.Name)
        Finally
            ' This runs in Finally, so the busy state is cleared whether the import succeeds,
            ' reports an error or throws.
            FormBusy(False)
        End Try
    End Sub
#End Region
End Class
